' A settings dialog that fills its controls from frmMATBAT.cfgSetting when shown and, on OK,
' rewrites the config file from those controls. Two toggle buttons keep their on/off state in
' their Text: "✔" means on and an empty string means off. The extension list is stored as one
' "|"-joined string; it is split into the list box on load and joined back on save. intBtnType
' tells the caller whether OK (1) closed the window.
Imports clsLibrary

Public Class wndSetting : Inherits clsWnd

    Public intBtnType As Integer

    Protected Overrides Sub InitDisp()
        Call MyBase.InitDisp()

        frmMATBAT.SetConfigSetting()
        ' This is reset on every display, and only btnOk_Click sets it to 1, so Cancel or closing
        ' the window leaves it at 0.
        intBtnType = 0

        ' 多重起動を禁止するか
        If frmMATBAT.cfgSetting("disMltFlg") = "1" Then
            btnDisMltFlg.Text = "✔"
        End If

        ' バッチリスト上でダブルクリック実行するか
        If frmMATBAT.cfgSetting("doubleClickExec") = "1" Then
            btnDoubleClickExec.Text = "✔"
        End If

        ' フォルダ
        txtFolderPath.Text = frmMATBAT.cfgSetting("folder")
        If txtFolderPath.Text = "" Then
            ' An empty saved folder falls back to "bat" under the current working directory, e.g.
            ' C:\work becomes C:\work\bat.
            txtFolderPath.Text = System.IO.Directory.GetCurrentDirectory() & "\bat"
        End If

        ' 拡張子
        Call SetListValue(frmMATBAT.cfgSetting("extension").Split("|"c))

        ' 履歴保存数
        txtHISKB.Text = frmMATBAT.cfgSetting("history")
    End Sub

    ''' <summary>OK</summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The file is replaced by the Setting resource before WriteXML runs, so the values are
        ' written into that template rather than into the old contents.
        System.IO.File.Delete(frmMATBAT.cfgPath)

        ' 初期化書き込み
        My.Computer.FileSystem.WriteAllText(frmMATBAT.cfgPath, My.Resources.Resources.Setting, False)

        Dim disMltFlg As String = "0"
        ' Any non-empty Text counts as on, matching the toggle handlers.
        If btnDisMltFlg.Text <> "" Then disMltFlg = "1"

        Dim doubleClickExec As String = "0"
        If btnDoubleClickExec.Text <> "" Then doubleClickExec = "1"

        Dim data As New Dictionary(Of String, String)
        ' The "|" separator must match the Split in InitDisp so the list round-trips.
        data.Add("extension", JoinListBoxItem(lbExtension))
        data.Add("folder", txtFolderPath.Text)
        ' Width and height are always saved as the main window's initial size.
        data.Add("width", frmMATBAT.wndSizeWidth)
        data.Add("height", frmMATBAT.wndSizeHeight)
        data.Add("disMltFlg", disMltFlg)
        data.Add("doubleClickExec", doubleClickExec)
        data.Add("history", txtHISKB.Text)
        Call comXML.WriteXML(frmMATBAT.cfgPath, frmMATBAT.cfgPName, frmMATBAT.cfgREPID, data)

        ' This is set only after WriteXML returns; if writing throws, the value stays 0.
        intBtnType = 1

        Call Me.Close()
    End Sub

    ''' <summary>キャンセル</summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Call Me.Close()
    End Sub

    ''' <summary>参照</summary>
    Private Sub btnBrows_Click(sender As Object, e As EventArgs) Handles btnBrows.Click
        Dim win As New FolderBrowserDialog()
        win.Description = "フォルダを指定してください。"
        If win.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtFolderPath.Text = win.SelectedPath
        End If
        ' Dispose runs whether the dialog was confirmed or cancelled.
        win.Dispose()
    End Sub

    ''' <summary>多重起動を禁止する</summary>
    Private Sub btnDisMltFlg_Click() Handles btnDisMltFlg.Click
        If btnDisMltFlg.Text = "" Then
            btnDisMltFlg.Text = "✔"
        Else
            btnDisMltFlg.Text = ""
        End If
    End Sub

    ''' <summary>多重起動を禁止する</summary>
    Private Sub labDisMltFlg_Click() Handles labDisMltFlg.Click
        ' Clicking the label toggles the same state as clicking the button.
        Call btnDisMltFlg_Click()
    End Sub

    ''' <summary>バッチリスト上でダブルクリック実行する</summary>
    Private Sub btnDoubleClickExec_Click() Handles btnDoubleClickExec.Click
        If btnDoubleClickExec.Text = "" Then
            btnDoubleClickExec.Text = "✔"
        Else
            btnDoubleClickExec.Text = ""
        End If
    End Sub

    ''' <summary>追加</summary>
    Private Sub btnAdd_Click() Handles btnAdd.Click
        ' "." is rejected, so users enter "bat" rather than ".bat".
        Dim invalidCharList As Char() = ".\/:*?""<>|".ToCharArray()
        If txtExtension.Text.IndexOfAny(invalidCharList) > -1 Then
            Call MessageBox.Show("拡張子には次の文字は使えません:" & Environment.NewLine & ". \ / : * ? """" < > |", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        '空欄と重複を登録しない
        If Not txtExtension.Text = "" AndAlso lbExtension.FindStringExact(txtExtension.Text) = ListBox.NoMatches Then
            lbExtension.Items.Add(txtExtension.Text)
            txtExtension.Clear()
        End If
    End Sub

    ''' <summary>削除</summary>
    Private Sub btnDel_Click() Handles btnDel.Click
        ' Removal uses the text box, not the list selection; lbExtension_Click copies the clicked
        ' item into the box first, and text that isn't in the list removes nothing.
        lbExtension.Items.Remove(txtExtension.Text)
        txtExtension.Clear()
    End Sub

    ''' <summary>拡張子のクリック</summary>
    Private Sub lbExtension_Click() Handles lbExtension.Click
        ' With nothing selected, SelectedItem is Nothing, which VB treats as equal to "", so the
        ' text box is left unchanged.
        If lbExtension.SelectedItem <> "" Then
            txtExtension.Text = lbExtension.SelectedItem.ToString
        End If
    End Sub

    ''' <summary>バッチリスト上でダブルクリック実行する</summary>
    Private Sub labDoubleClickExec_Click() Handles labDoubleClickExec.Click
        Call btnDoubleClickExec_Click()
    End Sub

    ''' <summary>ListBoxItem連結</summary>
    Private Function JoinListBoxItem(ByVal inListBox As ListBox) As String
        Dim strRet As String = ""
        Dim index As Integer = 0
        For Each obj In inListBox.Items
            ' The counter keeps the separator off the front: items bat and cmd give "bat|cmd", and
            ' an empty list gives "".
            If index > 0 Then
                strRet = strRet & "|"
            End If
            strRet = strRet & obj.ToString()
            index = index + 1
        Next
        Return strRet
    End Function

    ''' <summary>ListBoxItem追加</summary>
    Private Sub SetListValue(inList As String())
        ' Items are added as they are, with none of the empty or duplicate checks that
        ' btnAdd_Click applies.
        For Each strVal As String In inList
            lbExtension.Items.Add(strVal)
        Next
    End Sub

End Class
