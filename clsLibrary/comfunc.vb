''' <summary>共通処理</summary>
Public Class comfunc

    ''' <summary>保存ダイアログ (拡張子ごとにフィルタ)。選択されたパス、キャンセル時は ""</summary>
    Public Shared Function SaveFD(ByVal inFolder As String, ByVal inFileName As String, ByVal inExtensions As List(Of String)) As String
        Using sfd As New SaveFileDialog()
            sfd.InitialDirectory = inFolder
            sfd.FileName = inFileName
            Dim lstFilter As New List(Of String)
            For Each strExt As String In inExtensions
                ' For {"bat", "cmd"} this builds "bat ファイル (*.bat)|*.bat|cmd ファイル (*.cmd)|*.cmd",
                ' with one filter per extension in list order.
                lstFilter.Add(strExt & " ファイル (*." & strExt & ")|*." & strExt)
            Next
            sfd.Filter = String.Join("|", lstFilter)
            If sfd.ShowDialog() = DialogResult.OK Then
                Return sfd.FileName
            End If
        End Using
        ' Reached on Cancel or close; Using has already disposed the dialog on both paths.
        Return ""
    End Function

End Class
