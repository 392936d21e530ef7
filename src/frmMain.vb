Public Class frmMain

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fm As New Form1
        fm.ShowDialog(Me)
        fm.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fm As New Form2
        fm.ShowDialog(Me)
        fm.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' frmRight skips the trial check for this one load and only shows the version.
        rightShow = True
        Dim fm As New frmRight
        fm.ShowDialog(Me)
        fm.Dispose()
    End Sub

End Class
