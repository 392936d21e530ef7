Public Class StartTests

    ''' <summary>
    ''' Loads the first window with the given stored trial value, answering its windows; returns
    ''' what they showed and the value stored afterwards. The user's own value is put back. It runs
    ''' on a thread of its own, since Application.Exit leaves a quit message on the thread's queue.
    ''' </summary>
    Private Shared Function Start(ByVal stored As String, ByRef seen As List(Of String)) As String
        Dim saved As String = GetSetting(regName, "editReg", "ID", "")
        Try
            SaveSetting(regName, "editReg", "ID", stored)
            Dim shown As List(Of String) = Nothing
            Dim ui As New Threading.Thread(Sub()
                                               Using answer As New DialogAnswerer(), fm As New frmRight
                                                   fm.Show()
                                                   shown = answer.Seen
                                               End Using
                                           End Sub)
            ui.Start()
            ui.Join()
            seen = shown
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

End Class
