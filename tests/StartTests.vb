Public Class StartTests

    ''' <summary>
    ''' Runs the first window as the program does, with the given stored trial value, answering its
    ''' windows and closing it once shown; returns what they showed and the value stored afterwards.
    ''' The user's own value is put back.
    ''' </summary>
    Private Shared Function Start(ByVal stored As String, ByRef seen As List(Of String)) As String
        Dim saved As String = GetSetting(regName, "editReg", "ID", "")
        Try
            SaveSetting(regName, "editReg", "ID", stored)
            Using answer As New DialogAnswerer(), fm As New frmRight
                AddHandler fm.Shown, Sub() fm.Close()
                Application.Run(fm)
                seen = answer.Seen
            End Using
            Return GetSetting(regName, "editReg", "ID", "")
        Finally
            SaveSetting(regName, "editReg", "ID", saved)
        End Try
    End Function

    <Fact>
    Public Sub ALaunchIsCountedDownAndOpensTheMainWindow()
        Dim seen As List(Of String) = Nothing
        Assert.Equal("2", Start("3", seen))
        Assert.Equal({"試用確認|本ソフトはあと 3 回起動することができます", "展開図作成|frmMain"}, seen)
    End Sub

    <Fact>
    Public Sub UsedUpLaunchesWithoutACodeKeepTheMainWindowShut()
        Dim seen As List(Of String) = Nothing
        Assert.Equal("0", Start("0", seen))
        Assert.Equal(2, seen.Count)
        Assert.StartsWith("試用確認|試用回数が規定を超えました", seen(0))
        Assert.StartsWith("登録されますか？|", seen(1))
    End Sub

    <Fact>
    Public Sub TheMainWindowOpensEachDrawingAndTheVersionWithoutTheCheck()
        Using answer As New DialogAnswerer(), fm As New frmMain
            fm.Show()
            fm.Button1.PerformClick()
            fm.Button2.PerformClick()
            fm.Button3.PerformClick()
            Assert.Equal({"円柱斜めカット|Form1", "メガフォン|Form2", "frmRight|frmRight"}, answer.Seen)
        End Using
    End Sub

End Class
