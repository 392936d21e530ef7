Public Class ProcessorTests

    Private Shared ReadOnly xs() As Double = {0, 1, 2, 3}

    <Fact>
    Public Sub ClampedSplineReproducesACubic()
        ' y = x^3 - 2x^2 + x + 1, with its slopes 1 and 16 at the ends.
        Dim p As New Processor(xs, {1, 1, 3, 13}, 1, 16)
        Assert.Equal(2.5 ^ 3 - 2 * 2.5 ^ 2 + 2.5 + 1, p.Execute(2.5), 9)
    End Sub

    <Fact>
    Public Sub NaturalEndsDifferFromGivenSlopes()
        ' y = x^2: given its end slopes the spline is exact, natural ends bend less.
        Assert.Equal(2.25, New Processor(xs, {0, 1, 4, 9}, 0, 6).Execute(1.5), 9)
        Assert.Equal(2.2, New Processor(xs, {0, 1, 4, 9}).Execute(1.5), 9)
    End Sub

    <Fact>
    Public Sub BindXYReplacesTheData()
        Dim p As New Processor(xs, {1, 3, 5, 7})
        Assert.Equal(4.0, p.Execute(1.5), 9)
        p.BindXY(xs, {0, 3, 6, 9})
        Assert.Equal(4.5, p.Execute(1.5), 9)
    End Sub

    <Fact>
    Public Sub SplineSampleGivesTheProcessorItsPoints()
        ' Form1's hidden スプライン button loads twelve points and zero coefficients, so between
        ' points 7 and 8 the processor draws the straight line joining them.
        GetType(Form1).GetMethod("Button5_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New Form1, {Nothing, EventArgs.Empty})
        Assert.Equal((331.56408 + 207.24521) / 2, New Processor().Execute((369.84864 + 414.91423) / 2), 9)
    End Sub

End Class
