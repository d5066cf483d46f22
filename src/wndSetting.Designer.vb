<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndSetting
    Inherits clsLibrary.clsWnd

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndSetting))
        Me.btnBrows = New System.Windows.Forms.Button()
        Me.txtFolderPath = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDisMltFlg = New System.Windows.Forms.Button()
        Me.labDisMltFlg = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.labDoubleClickExec = New System.Windows.Forms.Label()
        Me.btnDoubleClickExec = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.lbExtension = New System.Windows.Forms.ListBox()
        Me.txtExtension = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHISKB = New clsLibrary.CustomTextBox()
        Me.SuspendLayout()
        '
        'btnBrows
        '
        Me.btnBrows.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrows.BackColor = System.Drawing.Color.Black
        Me.btnBrows.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrows.ForeColor = System.Drawing.Color.Lime
        Me.btnBrows.Location = New System.Drawing.Point(429, 36)
        Me.btnBrows.Name = "btnBrows"
        Me.btnBrows.Size = New System.Drawing.Size(48, 23)
        Me.btnBrows.TabIndex = 14
        Me.btnBrows.Text = "参照"
        Me.btnBrows.UseVisualStyleBackColor = False
        '
        'txtFolderPath
        '
        Me.txtFolderPath.BackColor = System.Drawing.Color.Black
        Me.txtFolderPath.ForeColor = System.Drawing.Color.Lime
        Me.txtFolderPath.Location = New System.Drawing.Point(21, 39)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.Size = New System.Drawing.Size(393, 19)
        Me.txtFolderPath.TabIndex = 13
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Black
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.Color.Yellow
        Me.btnCancel.Location = New System.Drawing.Point(261, 405)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Black
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.ForeColor = System.Drawing.Color.Lime
        Me.btnOk.Location = New System.Drawing.Point(159, 405)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 12
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.ForeColor = System.Drawing.Color.Lime
        Me.Label2.Location = New System.Drawing.Point(18, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "初期表示フォルダ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.ForeColor = System.Drawing.Color.Lime
        Me.Label1.Location = New System.Drawing.Point(19, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "使用するファイルの種類"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.ForeColor = System.Drawing.Color.Lime
        Me.Label3.Location = New System.Drawing.Point(18, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "起動"
        '
        'btnDisMltFlg
        '
        Me.btnDisMltFlg.FlatAppearance.BorderColor = System.Drawing.Color.Lime
        Me.btnDisMltFlg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDisMltFlg.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDisMltFlg.ForeColor = System.Drawing.Color.Lime
        Me.btnDisMltFlg.Location = New System.Drawing.Point(29, 87)
        Me.btnDisMltFlg.Name = "btnDisMltFlg"
        Me.btnDisMltFlg.Size = New System.Drawing.Size(23, 23)
        Me.btnDisMltFlg.TabIndex = 15
        Me.btnDisMltFlg.UseVisualStyleBackColor = True
        '
        'labDisMltFlg
        '
        Me.labDisMltFlg.AutoSize = True
        Me.labDisMltFlg.BackColor = System.Drawing.Color.Black
        Me.labDisMltFlg.ForeColor = System.Drawing.Color.Lime
        Me.labDisMltFlg.Location = New System.Drawing.Point(60, 92)
        Me.labDisMltFlg.Name = "labDisMltFlg"
        Me.labDisMltFlg.Size = New System.Drawing.Size(105, 12)
        Me.labDisMltFlg.TabIndex = 6
        Me.labDisMltFlg.Text = "多重起動を禁止する"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.ForeColor = System.Drawing.Color.Lime
        Me.Label4.Location = New System.Drawing.Point(19, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "実行"
        '
        'labDoubleClickExec
        '
        Me.labDoubleClickExec.AutoSize = True
        Me.labDoubleClickExec.BackColor = System.Drawing.Color.Black
        Me.labDoubleClickExec.ForeColor = System.Drawing.Color.Lime
        Me.labDoubleClickExec.Location = New System.Drawing.Point(61, 146)
        Me.labDoubleClickExec.Name = "labDoubleClickExec"
        Me.labDoubleClickExec.Size = New System.Drawing.Size(178, 12)
        Me.labDoubleClickExec.TabIndex = 6
        Me.labDoubleClickExec.Text = "バッチリスト上でダブルクリック実行する"
        '
        'btnDoubleClickExec
        '
        Me.btnDoubleClickExec.FlatAppearance.BorderColor = System.Drawing.Color.Lime
        Me.btnDoubleClickExec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDoubleClickExec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDoubleClickExec.ForeColor = System.Drawing.Color.Lime
        Me.btnDoubleClickExec.Location = New System.Drawing.Point(30, 141)
        Me.btnDoubleClickExec.Name = "btnDoubleClickExec"
        Me.btnDoubleClickExec.Size = New System.Drawing.Size(23, 23)
        Me.btnDoubleClickExec.TabIndex = 15
        Me.btnDoubleClickExec.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Black
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.ForeColor = System.Drawing.Color.Lime
        Me.btnAdd.Location = New System.Drawing.Point(228, 196)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "追加"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.Color.Black
        Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDel.ForeColor = System.Drawing.Color.Red
        Me.btnDel.Location = New System.Drawing.Point(312, 196)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(75, 23)
        Me.btnDel.TabIndex = 12
        Me.btnDel.Text = "削除"
        Me.btnDel.UseVisualStyleBackColor = False
        '
        'lbExtension
        '
        Me.lbExtension.BackColor = System.Drawing.Color.Black
        Me.lbExtension.ForeColor = System.Drawing.Color.Lime
        Me.lbExtension.FormattingEnabled = True
        Me.lbExtension.IntegralHeight = False
        Me.lbExtension.ItemHeight = 12
        Me.lbExtension.Location = New System.Drawing.Point(21, 225)
        Me.lbExtension.Name = "lbExtension"
        Me.lbExtension.Size = New System.Drawing.Size(198, 117)
        Me.lbExtension.TabIndex = 16
        '
        'txtExtension
        '
        Me.txtExtension.BackColor = System.Drawing.Color.Black
        Me.txtExtension.ForeColor = System.Drawing.Color.Lime
        Me.txtExtension.Location = New System.Drawing.Point(21, 198)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(198, 19)
        Me.txtExtension.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Black
        Me.Label5.ForeColor = System.Drawing.Color.Lime
        Me.Label5.Location = New System.Drawing.Point(21, 351)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "履歴"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.ForeColor = System.Drawing.Color.Lime
        Me.Label6.Location = New System.Drawing.Point(30, 375)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "実行履歴保存数"
        '
        'txtHISKB
        '
        Me.txtHISKB.BackColor = System.Drawing.Color.Black
        Me.txtHISKB.ForeColor = System.Drawing.Color.Lime
        Me.txtHISKB.FormatOn = True
        Me.txtHISKB.FormatType = Nothing
        Me.txtHISKB.Location = New System.Drawing.Point(126, 372)
        Me.txtHISKB.MaxByteLength = 2
        Me.txtHISKB.MaxLength = 2
        Me.txtHISKB.Name = "txtHISKB"
        Me.txtHISKB.PermitChars = New Char(-1) {}
        Me.txtHISKB.PermitCharsOn = True
        Me.txtHISKB.Require = False
        Me.txtHISKB.Size = New System.Drawing.Size(45, 19)
        Me.txtHISKB.TabIndex = 19
        '
        'wndSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(496, 443)
        Me.Controls.Add(Me.txtHISKB)
        Me.Controls.Add(Me.txtExtension)
        Me.Controls.Add(Me.lbExtension)
        Me.Controls.Add(Me.btnDoubleClickExec)
        Me.Controls.Add(Me.btnDisMltFlg)
        Me.Controls.Add(Me.btnBrows)
        Me.Controls.Add(Me.txtFolderPath)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.labDoubleClickExec)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.labDisMltFlg)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "wndSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "環境設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnBrows As Button
    Friend WithEvents txtFolderPath As TextBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnDisMltFlg As Button
    Friend WithEvents labDisMltFlg As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents labDoubleClickExec As Label
    Friend WithEvents btnDoubleClickExec As Button
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDel As Button
    Friend WithEvents lbExtension As ListBox
    Friend WithEvents txtExtension As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtHISKB As clsLibrary.CustomTextBox
End Class
