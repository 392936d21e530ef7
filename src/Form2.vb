''' <summary>
''' Draws the flat pattern of a truncated cone as a DXF file, using the larger diameter, the smaller
''' diameter and the slant length typed into three text boxes. The inputs are checked first, then
''' the user picks a file name. The sector geometry is computed and written as two arcs and two
''' lines between a header and a footer.
''' </summary>
Public Class Form2

    Dim pi As Double = Math.PI

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim d2 As Double
        Dim d1 As Double
        Dim length As Double

        ' Implicit Double conversion throws on empty or non-numeric text, so any bad box aborts
        ' with a message.
        Try
            d2 = TextBox1.Text
            d1 = TextBox2.Text
            length = TextBox3.Text
        Catch ex As Exception
            MessageBox.Show("必要な数値はすべて入力ください", "計算エラー", MessageBoxButtons.OK)
            Exit Sub
        End Try


        If d1 = 0 Or d2 = 0 Or length = 0 Then
            MessageBox.Show("寸法に 0 は入力できません", "計算エラー", MessageBoxButtons.OK)
            Exit Sub
        End If


        ' d1 >= d2 would make d2 - d1 zero or negative in the radius formula below.
        If d1 >= d2 Then
            MessageBox.Show("大きい直径の方の数値を大きくしてください", "計算エラー", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim aryWork As ArrayList = New ArrayList
        aryWork.Add("CADファイル/dxf")
        aryWork.Add("すべてのファイル/*")
        Dim fo As fileOperate = New fileOperate
        Dim dispFName As String = savefileName(aryWork, fo.IndexFld(3))
        If dispFName = "" Then
            Exit Sub
        End If
        Call SaveSetting(regName, "file1", "column", dispFName)

        ' The inner radius comes from similar triangles; d2=200, d1=100, length=100 gives dl=100
        ' and dr=200.
        Dim dl As Double = length * d1 / (d2 - d1)
        Dim dr As Double = dl + length

        ' Arc length of the small edge (pi*d1) divided by its radius; the example gives pi, a
        ' half-disc.
        Dim anglePai As Double = d1 / dl * pi


        Dim p1x As Double
        Dim p1y As Double
        Dim p2x As Double
        Dim p2y As Double
        Dim p3x As Double
        Dim p3y As Double
        Dim p4x As Double
        Dim p4y As Double

        ' The sector is symmetric about the positive y-axis, so its end rays sit at 90° ± half the
        ' angle.
        p2x = dr * Math.Cos((pi - anglePai) / 2)
        p2y = dr * Math.Sin((pi - anglePai) / 2)
        p1x = dr * Math.Cos(pi / 2 + anglePai / 2)
        p1y = dr * Math.Sin(pi / 2 + anglePai / 2)

        p4x = dl * Math.Cos((pi - anglePai) / 2)
        p4y = dl * Math.Sin((pi - anglePai) / 2)
        p3x = dl * Math.Cos((pi + anglePai) / 2)
        p3y = dl * Math.Sin((pi + anglePai) / 2)

        Dim sita As Double = pi / 2 - anglePai / 2
        Dim angleEd As Double = pi / 2 + anglePai / 2


        Dim dxfG As dxfOperate
        dxfG = New dxfOperate
        ' The header must come before the entities and the footer last, all to the same file.
        Call dxfG.writeHeader(dispFName)
        Call dxfG.writeArc("1", "CONTINUOUS", 1, 0, 0, dr, sita * 180 / pi, angleEd * 180 / pi, dispFName)
        Call dxfG.writeArc("1", "CONTINUOUS", 1, 0, 0, dl, sita * 180 / pi, angleEd * 180 / pi, dispFName)


        Call dxfG.writeLine("1", "CONTINUOUS", 1, p2x, p2y, p4x, p4y, dispFName)
        Call dxfG.writeLine("1", "CONTINUOUS", 1, p1x, p1y, p3x, p3y, dispFName)

        Call dxfG.writeFooter(dispFName)

    End Sub

    ''' <summary>
    ''' Each "label/ext" entry becomes "label (*.ext)|*.ext" and entries are joined with "|".
    ''' </summary>
    Private Function savefileName(ByVal fileKind As ArrayList, ByVal initFolder As String) As String

        Dim k0 As String = fileKind.Item(0)
        Dim k() As String = k0.Split("/")
        Dim kind As String = k(0) & " (*." & k(1) & ")|*." & k(1)

        For cnt As Int16 = 1 To fileKind.Count - 1
            k0 = fileKind.Item(cnt)
            k = k0.Split("/")

            kind = kind & "|" & k(0) & " (*." & k(1) & ")|*." & k(1)
        Next

        Dim sf As SaveFileDialog = New SaveFileDialog()
        sf.Filter = kind
        sf.FilterIndex = 1
        sf.InitialDirectory = initFolder
        sf.FileName = "無題"
        ' Cancel returns "", which the caller treats as abort.
        If sf.ShowDialog() = DialogResult.OK Then
            Return sf.FileName
        Else
            Return ""
        End If

    End Function



End Class
