Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses

            ' 多重起動を禁止するか (設定がない・空なら禁止、"0" のときだけ許可)
            Dim cfgPath As String = IO.Directory.GetCurrentDirectory() + "\" + frmMATBAT.cfgFolderName + "\" + frmMATBAT.cfgName
            Dim cfg As New Dictionary(Of String, String)
            If IO.File.Exists(cfgPath) Then
                cfg = clsLibrary.comXML.ReadXML(cfgPath, frmMATBAT.cfgPName + "/" + frmMATBAT.cfgREPID)
            End If
            Me.IsSingleInstance = Not (cfg.ContainsKey("disMltFlg") AndAlso cfg("disMltFlg") = "0")
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.まとめてバッチ.frmMATBAT
        End Sub

    End Class

End Namespace
