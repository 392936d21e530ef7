Imports System.Reflection

' The windows under test share one display and one set of settings: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal windows that the code under test opens, from a timer running in their
''' message loop. Each window is recorded in Seen as "caption|message" (the message box's text,
''' or the window's type name); a save dialog gets saveAs typed in and saved when saveAs is given,
''' and every other window is closed.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly saveAs As String
    Private WithEvents tick As New Timer With {.Interval = 100}

    Public Sub New(Optional ByVal saveAs As String = "")
        Me.saveAs = saveAs
        tick.Start()
    End Sub

    Private Sub tick_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tick.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Seen.Add(f.Text & "|" & If(text Is Nothing, f.GetType().Name, CStr(text.GetValue(f))))
            Dim fileBox As ComboBox = FindFileNameBox(f)
            If fileBox IsNot Nothing AndAlso saveAs <> "" Then
                fileBox.Text = saveAs
                DirectCast(f.AcceptButton, Button).PerformClick()
            Else
                f.Close()
            End If
        Next
    End Sub

    Private Function FindFileNameBox(ByVal parent As Control) As ComboBox
        For Each c As Control In parent.Controls
            If TypeOf c Is ComboBox AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then Return c
            Dim inner As ComboBox = FindFileNameBox(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tick.Dispose()
    End Sub

End Class
