Namespace My.Resources

    ''' <summary>Resources.resx の文字列リソース</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("まとめてバッチ.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>cfg/Setting.xml のひな形</summary>
        Friend ReadOnly Property Setting() As String
            Get
                Return ResourceManager.GetString("Setting")
            End Get
        End Property

        ''' <summary>history/History.xml のひな形</summary>
        Friend ReadOnly Property History() As String
            Get
                Return ResourceManager.GetString("History")
            End Get
        End Property

    End Module

End Namespace
