''' <summary>
''' プログラムの各ウィンドウの基底フォーム。読込時に InitDisp を呼び、黒地にライムの配色にする。
''' </summary>
Public Class clsWnd : Inherits Form

    Private Sub clsWnd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call InitDisp()
    End Sub

    ''' <summary>画面初期化 (派生ウィンドウは MyBase.InitDisp() を先に呼ぶ)</summary>
    Protected Overridable Sub InitDisp()
        Me.BackColor = Color.Black
        Me.ForeColor = Color.Lime
    End Sub

End Class
