' Decides at load whether to open the main form, based on a value kept under regName, section
' "editReg", key "ID" through the VB registry settings functions. An empty value marks a first
' launch, a value equal to keyCoad marks registration, and any other value is read as the count of
' launches left. Each launch allowed by the count opens frmMain modally and stores the count one
' lower.
Imports Microsoft.Win32

Public Class frmRight

    Private Sub frmRight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When the shared rightShow flag is set, the check is skipped for this load only and the
        ' flag is cleared.
        If rightShow = True Then
            rightShow = False
            Exit Sub
        End If
        Dim fileCtrl As New fileOperate

        Dim tmp1 As String = GetSetting(regName, "editReg", "ID", "")
        If tmp1 = "" Then
            MessageBox.Show("本ソフトは5回起動することができます", "試用確認", MessageBoxButtons.OK)

            Dim tmp As String = InputBox("登録コードを入力ください", "登録されますか？")
            If tmp = keyCoad Then
                SaveSetting(regName, "editReg", "ID", tmp)

            Else
                ' A wrong or cancelled code stores "4" as the launches left, and the main form
                ' still opens on this first run.
                SaveSetting(regName, "editReg", "ID", "4")

            End If
            Dim fm As New frmMain
            fm.ShowDialog(Me)
            fm.Dispose()

        ElseIf tmp1 = keyCoad Then

            Dim fm As New frmMain
            fm.ShowDialog(Me)
            fm.Dispose()

        Else
            Dim nTemp As Integer
            ' A non-numeric stored value throws here; after the message, nTemp keeps its default
            ' of 0, so the zero-count branch below runs.
            Try
                nTemp = tmp1
            Catch ex As Exception
                MessageBox.Show("登録情報取得に失敗しました" & ControlChars.CrLf & "　ソフトを起動できません", "エラー", MessageBoxButtons.OK)

            End Try

            If nTemp = 0 Then

                MessageBox.Show("試用回数が規定を超えました" & ControlChars.CrLf & "　おきに召しましたら是非ベクターシェレジでご登録ください", "試用確認", MessageBoxButtons.OK)

                Dim tmp As String = InputBox("登録コードを入力ください", "登録されますか？")
                If tmp = keyCoad Then
                    SaveSetting(regName, "editReg", "ID", tmp)
                    MessageBox.Show("ご登録ありがとうございます" & ControlChars.CrLf & "　末永く特図作成をよろしくお願いいたします", "登録", MessageBoxButtons.OK)
                    Dim fm As New frmMain
                    fm.ShowDialog(Me)
                    fm.Dispose()
                Else
                    ' Without the code at zero count, the application closes instead of opening
                    ' the main form.
                    Application.Exit()
                End If


            ElseIf nTemp > 0 Then
                ' The count shown is the value before the decrement; a stored "4" shows 4 and
                ' saves "3".
                MessageBox.Show("本ソフトはあと " & nTemp.ToString & " 回起動することができます", "試用確認", MessageBoxButtons.OK)
                nTemp = nTemp - 1
                SaveSetting(regName, "editReg", "ID", nTemp.ToString)

                Dim fm As New frmMain
                fm.ShowDialog(Me)
                fm.Dispose()

            End If

        End If

    End Sub


End Class
