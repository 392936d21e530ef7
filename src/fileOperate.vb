Imports System.IO

Public Class fileOperate

    ''' <summary>
    ''' The folder a file dialog opens in: that of the file last chosen (stored under "file1" /
    ''' "column"), or the user's documents folder when none is stored or its folder is gone. Every
    ''' caller shares that one stored file, so fldNo does not change the folder.
    ''' </summary>
    Public Function IndexFld(ByVal fldNo As Integer) As String
        Dim lastFile As String = GetSetting(regName, "file1", "column", "")
        If lastFile <> "" Then
            Dim folder As String = Path.GetDirectoryName(lastFile)
            If Directory.Exists(folder) Then Return folder
        End If
        Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    End Function

End Class
