<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMATBAT
  Inherits System.Windows.Forms.Form

  'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Windows フォーム デザイナーで必要です。
  Private components As System.ComponentModel.IContainer

  'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
  'Windows フォーム デザイナーを使用して変更できます。  
  'コード エディターを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMATBAT))
    Me.cmbGroup = New System.Windows.Forms.ComboBox()
    Me.lbGroup = New System.Windows.Forms.ListBox()
    Me.lbBat = New System.Windows.Forms.ListBox()
    Me.txtSearch = New System.Windows.Forms.TextBox()
    Me.btnFolderSelect = New System.Windows.Forms.Button()
    Me.btnNew = New System.Windows.Forms.Button()
    Me.btnModify = New System.Windows.Forms.Button()
    Me.btnSave = New System.Windows.Forms.Button()
    Me.btnDelete = New System.Windows.Forms.Button()
    Me.btnExec = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.tboxBat = New System.Windows.Forms.RichTextBox()
    Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
    Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmNew = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmModify = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmSaveAs = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsmReload = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
    Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmSetting = New System.Windows.Forms.ToolStripMenuItem()
    Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmVersion = New System.Windows.Forms.ToolStripMenuItem()
    Me.btnAddGroup = New System.Windows.Forms.Button()
    Me.btnReload = New System.Windows.Forms.Button()
    Me.btnExecAdmin = New System.Windows.Forms.Button()
    Me.lvHistory = New System.Windows.Forms.ListView()
    Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.cmsExec = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmsExecAdmin = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmsModify = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmsDel = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem()
    Me.MenuStrip1.SuspendLayout()
    Me.ContextMenuStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'cmbGroup
    '
    Me.cmbGroup.BackColor = System.Drawing.Color.Black
    Me.cmbGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmbGroup.ForeColor = System.Drawing.Color.Lime
    Me.cmbGroup.FormattingEnabled = True
    Me.cmbGroup.Location = New System.Drawing.Point(21, 36)
    Me.cmbGroup.Name = "cmbGroup"
    Me.cmbGroup.Size = New System.Drawing.Size(121, 20)
    Me.cmbGroup.TabIndex = 0
    '
    'lbGroup
    '
    Me.lbGroup.BackColor = System.Drawing.Color.Black
    Me.lbGroup.ForeColor = System.Drawing.Color.Lime
    Me.lbGroup.FormattingEnabled = True
    Me.lbGroup.ItemHeight = 12
    Me.lbGroup.Location = New System.Drawing.Point(21, 90)
    Me.lbGroup.Name = "lbGroup"
    Me.lbGroup.Size = New System.Drawing.Size(207, 208)
    Me.lbGroup.TabIndex = 1
    '
    'lbBat
    '
    Me.lbBat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lbBat.BackColor = System.Drawing.Color.Black
    Me.lbBat.ForeColor = System.Drawing.Color.Lime
    Me.lbBat.FormattingEnabled = True
    Me.lbBat.IntegralHeight = False
    Me.lbBat.ItemHeight = 12
    Me.lbBat.Location = New System.Drawing.Point(21, 362)
    Me.lbBat.Name = "lbBat"
    Me.lbBat.Size = New System.Drawing.Size(207, 154)
    Me.lbBat.TabIndex = 1
    '
    'txtSearch
    '
    Me.txtSearch.BackColor = System.Drawing.Color.Black
    Me.txtSearch.ForeColor = System.Drawing.Color.Lime
    Me.txtSearch.Location = New System.Drawing.Point(21, 336)
    Me.txtSearch.Name = "txtSearch"
    Me.txtSearch.Size = New System.Drawing.Size(207, 19)
    Me.txtSearch.TabIndex = 2
    '
    'btnFolderSelect
    '
    Me.btnFolderSelect.BackColor = System.Drawing.Color.Black
    Me.btnFolderSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnFolderSelect.ForeColor = System.Drawing.Color.Lime
    Me.btnFolderSelect.Location = New System.Drawing.Point(150, 33)
    Me.btnFolderSelect.Name = "btnFolderSelect"
    Me.btnFolderSelect.Size = New System.Drawing.Size(75, 23)
    Me.btnFolderSelect.TabIndex = 3
    Me.btnFolderSelect.Text = "参照"
    Me.btnFolderSelect.UseVisualStyleBackColor = False
    '
    'btnNew
    '
    Me.btnNew.BackColor = System.Drawing.Color.Black
    Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnNew.ForeColor = System.Drawing.Color.Lime
    Me.btnNew.Location = New System.Drawing.Point(459, 39)
    Me.btnNew.Name = "btnNew"
    Me.btnNew.Size = New System.Drawing.Size(75, 23)
    Me.btnNew.TabIndex = 3
    Me.btnNew.Text = "新規"
    Me.btnNew.UseVisualStyleBackColor = False
    '
    'btnModify
    '
    Me.btnModify.BackColor = System.Drawing.Color.Black
    Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnModify.ForeColor = System.Drawing.Color.Orange
    Me.btnModify.Location = New System.Drawing.Point(538, 39)
    Me.btnModify.Name = "btnModify"
    Me.btnModify.Size = New System.Drawing.Size(75, 23)
    Me.btnModify.TabIndex = 3
    Me.btnModify.Text = "編集"
    Me.btnModify.UseVisualStyleBackColor = False
    '
    'btnSave
    '
    Me.btnSave.BackColor = System.Drawing.Color.Black
    Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSave.ForeColor = System.Drawing.Color.Orange
    Me.btnSave.Location = New System.Drawing.Point(617, 39)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.Size = New System.Drawing.Size(75, 23)
    Me.btnSave.TabIndex = 3
    Me.btnSave.Text = "保存"
    Me.btnSave.UseVisualStyleBackColor = False
    '
    'btnDelete
    '
    Me.btnDelete.BackColor = System.Drawing.Color.Black
    Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnDelete.ForeColor = System.Drawing.Color.Crimson
    Me.btnDelete.Location = New System.Drawing.Point(696, 39)
    Me.btnDelete.Name = "btnDelete"
    Me.btnDelete.Size = New System.Drawing.Size(75, 23)
    Me.btnDelete.TabIndex = 3
    Me.btnDelete.Text = "削除"
    Me.btnDelete.UseVisualStyleBackColor = False
    '
    'btnExec
    '
    Me.btnExec.BackColor = System.Drawing.Color.Black
    Me.btnExec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnExec.ForeColor = System.Drawing.Color.Lime
    Me.btnExec.Location = New System.Drawing.Point(243, 39)
    Me.btnExec.Name = "btnExec"
    Me.btnExec.Size = New System.Drawing.Size(75, 23)
    Me.btnExec.TabIndex = 3
    Me.btnExec.Text = "実行"
    Me.btnExec.UseVisualStyleBackColor = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.Black
    Me.Label1.ForeColor = System.Drawing.Color.Lime
    Me.Label1.Location = New System.Drawing.Point(18, 69)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(43, 12)
    Me.Label1.TabIndex = 4
    Me.Label1.Text = "グループ"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.Black
    Me.Label2.ForeColor = System.Drawing.Color.Lime
    Me.Label2.Location = New System.Drawing.Point(21, 318)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(43, 12)
    Me.Label2.TabIndex = 4
    Me.Label2.Text = "バッチ名"
    '
    'tboxBat
    '
    Me.tboxBat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tboxBat.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.tboxBat.ForeColor = System.Drawing.Color.Lime
    Me.tboxBat.Location = New System.Drawing.Point(243, 78)
    Me.tboxBat.Name = "tboxBat"
    Me.tboxBat.ReadOnly = True
    Me.tboxBat.Size = New System.Drawing.Size(516, 315)
    Me.tboxBat.TabIndex = 5
    Me.tboxBat.Text = ""
    '
    'MenuStrip1
    '
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.設定ToolStripMenuItem, Me.ヘルプToolStripMenuItem})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(782, 26)
    Me.MenuStrip1.TabIndex = 6
    Me.MenuStrip1.Text = "MenuStrip1"
    '
    'ファイルToolStripMenuItem
    '
    Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNew, Me.tsmModify, Me.tsmSave, Me.tsmSaveAs, Me.ToolStripSeparator1, Me.tsmReload, Me.ToolStripSeparator2, Me.tsmClose})
    Me.ファイルToolStripMenuItem.ForeColor = System.Drawing.Color.Black
    Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
    Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(68, 22)
    Me.ファイルToolStripMenuItem.Text = "ファイル"
    '
    'tsmNew
    '
    Me.tsmNew.Name = "tsmNew"
    Me.tsmNew.Size = New System.Drawing.Size(172, 22)
    Me.tsmNew.Text = "新規作成"
    '
    'tsmModify
    '
    Me.tsmModify.Name = "tsmModify"
    Me.tsmModify.Size = New System.Drawing.Size(172, 22)
    Me.tsmModify.Text = "編集"
    '
    'tsmSave
    '
    Me.tsmSave.Name = "tsmSave"
    Me.tsmSave.Size = New System.Drawing.Size(172, 22)
    Me.tsmSave.Text = "上書き保存"
    '
    'tsmSaveAs
    '
    Me.tsmSaveAs.Name = "tsmSaveAs"
    Me.tsmSaveAs.Size = New System.Drawing.Size(172, 22)
    Me.tsmSaveAs.Text = "名前を付けて保存"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(169, 6)
    '
    'tsmReload
    '
    Me.tsmReload.Name = "tsmReload"
    Me.tsmReload.Size = New System.Drawing.Size(172, 22)
    Me.tsmReload.Text = "更新"
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    Me.ToolStripSeparator2.Size = New System.Drawing.Size(169, 6)
    '
    'tsmClose
    '
    Me.tsmClose.Name = "tsmClose"
    Me.tsmClose.Size = New System.Drawing.Size(172, 22)
    Me.tsmClose.Text = "閉じる"
    '
    '設定ToolStripMenuItem
    '
    Me.設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSetting})
    Me.設定ToolStripMenuItem.ForeColor = System.Drawing.Color.Black
    Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
    Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
    Me.設定ToolStripMenuItem.Text = "設定"
    '
    'tsmSetting
    '
    Me.tsmSetting.Name = "tsmSetting"
    Me.tsmSetting.Size = New System.Drawing.Size(124, 22)
    Me.tsmSetting.Text = "環境設定"
    '
    'ヘルプToolStripMenuItem
    '
    Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmHelp, Me.tsmVersion})
    Me.ヘルプToolStripMenuItem.ForeColor = System.Drawing.Color.Black
    Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
    Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(56, 22)
    Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
    '
    'tsmVersion
    '
    Me.tsmVersion.Name = "tsmVersion"
    Me.tsmVersion.Size = New System.Drawing.Size(160, 22)
    Me.tsmVersion.Text = "バージョン情報"
    '
    'btnAddGroup
    '
    Me.btnAddGroup.BackColor = System.Drawing.Color.Black
    Me.btnAddGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAddGroup.ForeColor = System.Drawing.Color.Lime
    Me.btnAddGroup.Location = New System.Drawing.Point(63, 63)
    Me.btnAddGroup.Name = "btnAddGroup"
    Me.btnAddGroup.Size = New System.Drawing.Size(24, 23)
    Me.btnAddGroup.TabIndex = 8
    Me.btnAddGroup.Text = "＋"
    Me.btnAddGroup.UseVisualStyleBackColor = False
    '
    'btnReload
    '
    Me.btnReload.BackColor = System.Drawing.Color.Black
    Me.btnReload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnReload.ForeColor = System.Drawing.Color.Lime
    Me.btnReload.Location = New System.Drawing.Point(150, 63)
    Me.btnReload.Name = "btnReload"
    Me.btnReload.Size = New System.Drawing.Size(75, 23)
    Me.btnReload.TabIndex = 8
    Me.btnReload.Text = "更新"
    Me.btnReload.UseVisualStyleBackColor = False
    '
    'btnExecAdmin
    '
    Me.btnExecAdmin.BackColor = System.Drawing.Color.Black
    Me.btnExecAdmin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnExecAdmin.ForeColor = System.Drawing.Color.Red
    Me.btnExecAdmin.Location = New System.Drawing.Point(321, 39)
    Me.btnExecAdmin.Name = "btnExecAdmin"
    Me.btnExecAdmin.Size = New System.Drawing.Size(108, 23)
    Me.btnExecAdmin.TabIndex = 3
    Me.btnExecAdmin.Text = "管理者として実行"
    Me.btnExecAdmin.UseVisualStyleBackColor = False
    '
    'lvHistory
    '
    Me.lvHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lvHistory.BackColor = System.Drawing.Color.Black
    Me.lvHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
    Me.lvHistory.ForeColor = System.Drawing.Color.Lime
    Me.lvHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvHistory.Location = New System.Drawing.Point(243, 402)
    Me.lvHistory.MultiSelect = False
    Me.lvHistory.Name = "lvHistory"
    Me.lvHistory.Size = New System.Drawing.Size(516, 114)
    Me.lvHistory.TabIndex = 13
    Me.lvHistory.UseCompatibleStateImageBehavior = False
    '
    'ColumnHeader1
    '
    Me.ColumnHeader1.Text = "完了日時"
    Me.ColumnHeader1.Width = 130
    '
    'ColumnHeader2
    '
    Me.ColumnHeader2.Text = "バッチ名"
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsExec, Me.cmsExecAdmin, Me.ToolStripSeparator3, Me.cmsModify, Me.cmsDel})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    Me.ContextMenuStrip1.Size = New System.Drawing.Size(173, 98)
    '
    'cmsExec
    '
    Me.cmsExec.Name = "cmsExec"
    Me.cmsExec.Size = New System.Drawing.Size(172, 22)
    Me.cmsExec.Text = "実行"
    '
    'cmsExecAdmin
    '
    Me.cmsExecAdmin.Name = "cmsExecAdmin"
    Me.cmsExecAdmin.Size = New System.Drawing.Size(172, 22)
    Me.cmsExecAdmin.Text = "管理者として実行"
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    Me.ToolStripSeparator3.Size = New System.Drawing.Size(169, 6)
    '
    'cmsModify
    '
    Me.cmsModify.Name = "cmsModify"
    Me.cmsModify.Size = New System.Drawing.Size(172, 22)
    Me.cmsModify.Text = "編集"
    '
    'cmsDel
    '
    Me.cmsDel.Name = "cmsDel"
    Me.cmsDel.Size = New System.Drawing.Size(172, 22)
    Me.cmsDel.Text = "削除"
    '
    'tsmHelp
    '
    Me.tsmHelp.Name = "tsmHelp"
    Me.tsmHelp.Size = New System.Drawing.Size(160, 22)
    Me.tsmHelp.Text = "ヘルプ"
    '
    'frmMATBAT
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Black
    Me.ClientSize = New System.Drawing.Size(782, 533)
    Me.Controls.Add(Me.lvHistory)
    Me.Controls.Add(Me.btnReload)
    Me.Controls.Add(Me.btnAddGroup)
    Me.Controls.Add(Me.tboxBat)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.btnExecAdmin)
    Me.Controls.Add(Me.btnExec)
    Me.Controls.Add(Me.btnDelete)
    Me.Controls.Add(Me.btnSave)
    Me.Controls.Add(Me.btnModify)
    Me.Controls.Add(Me.btnNew)
    Me.Controls.Add(Me.btnFolderSelect)
    Me.Controls.Add(Me.txtSearch)
    Me.Controls.Add(Me.lbBat)
    Me.Controls.Add(Me.lbGroup)
    Me.Controls.Add(Me.cmbGroup)
    Me.Controls.Add(Me.MenuStrip1)
    Me.ForeColor = System.Drawing.Color.Lime
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MainMenuStrip = Me.MenuStrip1
    Me.MinimumSize = New System.Drawing.Size(322, 498)
    Me.Name = "frmMATBAT"
    Me.Text = "まとめてバッチ"
    Me.MenuStrip1.ResumeLayout(False)
    Me.MenuStrip1.PerformLayout()
    Me.ContextMenuStrip1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents cmbGroup As System.Windows.Forms.ComboBox
  Friend WithEvents lbGroup As System.Windows.Forms.ListBox
  Friend WithEvents lbBat As System.Windows.Forms.ListBox
  Friend WithEvents txtSearch As System.Windows.Forms.TextBox
  Friend WithEvents btnFolderSelect As System.Windows.Forms.Button
  Friend WithEvents btnNew As System.Windows.Forms.Button
  Friend WithEvents btnModify As System.Windows.Forms.Button
  Friend WithEvents btnSave As System.Windows.Forms.Button
  Friend WithEvents btnDelete As System.Windows.Forms.Button
  Friend WithEvents btnExec As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents tboxBat As System.Windows.Forms.RichTextBox
  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmSetting As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmVersion As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmNew As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmModify As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmSaveAs As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents btnAddGroup As System.Windows.Forms.Button
  Friend WithEvents tsmReload As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents btnReload As System.Windows.Forms.Button
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btnExecAdmin As System.Windows.Forms.Button
  Friend WithEvents lvHistory As System.Windows.Forms.ListView
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents cmsExec As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmsExecAdmin As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmsModify As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmsDel As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsmHelp As ToolStripMenuItem
End Class
