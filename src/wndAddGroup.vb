''' <summary>
''' Asks for a group name, refuses an empty one or one holding a character a folder name cannot
''' hold, and creates that folder under the main window's batch folder. Callers read intBtnType
''' after the dialog closes: 1 means the folder was made, 0 means it was cancelled or refused.
''' </summary>
Public Class wndAddGroup : Inherits clsLibrary.clsWnd

    Public intBtnType As Integer

    Protected Overrides Sub InitDisp()
        Call MyBase.InitDisp()

        ' Reset on each load, so a reused instance never reports an earlier OK.
        intBtnType = 0
    End Sub

    ''' <summary>OK</summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If txtGroupName.Text = "" Then
            Call MessageBox.Show("グループ名を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' フォルダ名に使えない文字
        Dim invalidCharList As Char() = "\/:*?""<>|".ToCharArray()
        If txtGroupName.Text.IndexOfAny(invalidCharList) > -1 Then
            Call MessageBox.Show("グループ名には次の文字は使えません:" & Environment.NewLine & "\ / : * ? """" < > |", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        'バッチフォルダにグループのフォルダを作る
        System.IO.Directory.CreateDirectory(frmMATBAT.strFolderPath + "\" + txtGroupName.Text)
        intBtnType = 1

        Call Me.Close()
    End Sub

    ''' <summary>キャンセル</summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Call Me.Close()
    End Sub

End Class
