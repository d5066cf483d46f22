''' <summary>バージョン情報</summary>
Public Class wndVersion : Inherits clsWnd

    Protected Overrides Sub InitDisp()
        Call MyBase.InitDisp()

        '実行中のプログラムの名前とバージョン
        labName.Text = Application.ProductName
        ' ProductName and ProductVersion come from the running program's assembly, so under
        ' another host process the label text differs.
        labVersion.Text = "Version " & Application.ProductVersion
    End Sub

    ''' <summary>OK</summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Call Me.Close()
    End Sub

End Class
