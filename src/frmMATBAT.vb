' Provides a window that lists script files under a root folder and its subfolders, shows the
' selected file's text, and lets the user create, edit, save, delete and run files, optionally
' elevated. Startup reads the settings XML, creating it from an embedded template if absent, then
' builds the extension list from it and loads the run history. The group list drives LoadFile,
' which fills the file list and the diGroup map from row index to folder. Selection state lives in
' strBatPath, intEditFlg and intHistoryFlg, which the selection, save and run handlers read and
' reset. Each successful run copies the file into the history folder under a timestamp name and
' rewrites the history XML, whose entries are "name?copy?time" joined by "|".
Imports System.Text
Imports System.ComponentModel

Public Class frmMATBAT

  'バッチフォルダパス (グループのフォルダを置くルート)
  Public Shared strFolderPath As String = ""

  'exeのディレクトリ
  Private strExeFilePath As String = IO.Directory.GetCurrentDirectory()
  'グループフォルダパス
  Private strGroupPath As String
  'バッチフルパス
  Private strBatPath As String
  'バッチ区切り記号
  Private strDelimiter As String = "-------------------------"

  'バッチ画面の初期サイズ
  Public Const wndSizeWidth As String = "852"
  ''' <summary>
  ''' The sizes are strings because CheckConfigValue stores them in the string settings dictionary,
  ''' and Load converts them back with CInt.
  ''' </summary>
  Public Const wndSizeHeight As String = "533"

  ''' <summary>
  ''' The save and run paths branch on this flag: 1 saves through Save As and runs the editor text
  ''' from a temp file, while 2 overwrites strBatPath and blocks running until the edit is saved.
  ''' </summary>
  Private intEditFlg As Integer = 0             ' 0:通常(閲覧のみ) 1:新規 2:編集  
  ''' <summary>
  ''' While this is 1, strBatPath points at a copy in the history folder. Delete refuses to act, and
  ''' the group and combo handlers leave the editor as it is.
  ''' </summary>
  Private intHistoryFlg As Integer = 0          ' 0:通常 1:選択中の実行ファイルが履歴対象 
  ''' <summary>
  ''' ChangeStatetboxBat code 0 paints the read-only editor with these default colours, and code 1
  ''' paints the editable editor with the two enabled colours below.
  ''' </summary>
  Private colorBackDefault As Color = Color.Black        ' コントロールの背景色がnullの場合の初期値
  Private colorTextDefault As Color = Color.Lime        ' コントロールの文字色がnullの場合の初期値  
  Private colorBackEnabled As Color = Color.FromArgb(25, 53, 74)       ' コントロールの背景色が有効の場合の初期値     
  Private colorTextEnabled As Color = Color.FromArgb(119, 255, 253)      ' コントロールの文字色が有効の場合の初期値    

  'Batファイル用キー Value フルパス
  Private diGroup As New Dictionary(Of String, String)
  'バッチ一時作業用ファイル名
  Private strTmpFileName As String = "tmp.bat"
  'バッチ一時作業用フォルダパス
  Private strTmpFolderPath As String = strExeFilePath + "\tmp"
  'バッチ一時作業用パス
  Private strTmpPath As String = strTmpFolderPath + "\" + strTmpFileName

  '履歴用フォルダ名
  Public Const hstFolderName As String = "history"
  '履歴用ファイル名
  Public Const hstName As String = "History.xml"
  '履歴用ファイル ParentNode名
  Public Const hstPName As String = "root/History"
  '履歴用ファイル RepeatNode名
  Public Const hstREPID As String = "xxxxxxx"
  '履歴用フォルダパス
  Public hstFolderPath As String = strExeFilePath + "\" + hstFolderName
  '履歴用パス
  Public hstPath As String = strExeFilePath + "\" + hstFolderName + "\" + hstName

  '履歴格納用リスト (バッチ名?ファイル名?実行時間)
  Private lstHistory As New List(Of String)()
  '履歴に名称を保持している間は、その間だけ上書きする。
  Private strHistExecName As String = ""

  '設定用フォルダ名
  Public Const cfgFolderName As String = "cfg"
  '設定用ファイル名
  Public Const cfgName As String = "Setting.xml"
  '設定用ファイル ParentNode名
  Public Const cfgPName As String = "root/Setting"
  '設定用ファイル RepeatNode名
  Public Const cfgREPID As String = "xxxxxxx"
  '設定用フォルダパス
  Public cfgFolderPath As String = strExeFilePath + "\" + cfgFolderName
  '設定用パス
  Public cfgPath As String = strExeFilePath + "\" + cfgFolderName + "\" + cfgName
  '設定リスト
  Public cfgSetting As Dictionary(Of String, String)

  '拡張子リスト
  Public lstExtensions As New List(Of String)()
  'サーチの最後に実行した検索ワード
  Private strSearchBefore As String = ""

  Private Sub test()

  End Sub

#Region "メイン画面"
  ''' <summary>
  ''' Order matters: SetExtensions reads cfgSetting, so SetConfigSetting must run first, and
  ''' LoadHistory shows lstHistory, which SetExecHistory fills. The window size uses width and
  ''' height, which CheckConfigValue guarantees are present.
  ''' </summary>
  Private Sub frmMATBAT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    'UI初期化
    InitDisp()
    '設定を読込
    SetConfigSetting()
    '拡張子読込
    SetExtensions()
    '実行履歴格納
    SetExecHistory()
    '履歴読込
    LoadHistory()
    '履歴一覧の設定
    With lvHistory
      .View = View.Details
      .FullRowSelect = True
      .HideSelection = False
      .OwnerDraw = True
    End With
    '起動時ウィンドウサイズ取得
    Me.ClientSize = New Size(CInt(cfgSetting.Item("width")),
                             CInt(cfgSetting.Item("height")))
    'フォルダパス読込
    strFolderPath = cfgSetting.Item("folder")
    ' An empty "folder" setting means the bat folder under the working directory. The setting
    ' itself stays empty, so this default is chosen again on every start.
    If strFolderPath = "" Then
      strFolderPath = strExeFilePath + "\bat"
      strGroupPath = strFolderPath
    End If
    '設定されたフォルダがない場合、EXEのフォルダのbatフォルダを作る。
    If Not System.IO.Directory.Exists(strFolderPath) Then
      ' A configured folder that no longer exists is replaced for this session only. cfgSetting
      ' still holds the old value, and SaveConfigSetting writes that value back.
      strFolderPath = strExeFilePath + "\bat"
      If Not System.IO.Directory.Exists(strFolderPath) Then
        Call System.IO.Directory.CreateDirectory(strFolderPath)
      End If
    End If
    'その他初期設定
    Me.KeyPreview = True
    ' Owner drawing routes item painting through lbGroup_DrawItem and lbBat_DrawItem, which use
    ' the colour scheme in lb_DrawItem.
    lbGroup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    lbBat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    tboxBat.LanguageOption = System.Windows.Forms.RichTextBoxLanguageOptions.UIFonts
    'フォルダ名の読込
    Call LoadFolder()

    Call test()
  End Sub

  ''' <summary>
  ''' The settings are saved even when the user cancels the close, so the current window size is
  ''' written either way.
  ''' </summary>
  Private Sub frmMATBAT_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' 編集中の場合、破棄していいか確認する。
    If Not intEditFlg = 0 Then
      If MessageBox.Show("編集中のファイルが保存されていません。" & Environment.NewLine & "破棄してもよろしいですか？", "",
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
        'キャンセルの場合
        e.Cancel = True
      End If
    End If
    '設定を保存
    Call SaveConfigSetting()
  End Sub

  Private Sub F5_KeyDown(ByVal sender As Object,
                       ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' KeyPreview, set in Load, lets F5 reach the form while a child control has focus. LoadFolder
    ' resets the group list to its first row, and LoadFile then rebuilds the file list for the
    ' current group.
    If e.KeyData = Keys.F5 Then
      Call LoadFolder()
      Call LoadFile()
    End If
  End Sub

  Private Sub frmMATBAT_SizeChanged() Handles MyBase.SizeChanged
    ' A width of -2 asks the ListView to autosize column 1 to its header text. If it is the last
    ' column, the ListView stretches it over the remaining width, so each resize refits the
    ' history view.
    lvHistory.Columns(1).Width = -2
  End Sub

  Private Sub frmMATBAT_Resize() Handles MyBase.Resize
    lvHistory.Columns(1).Width = -2
  End Sub

#Region "メニュー"
  Private Sub tsmNew_Click(sender As Object, e As EventArgs) Handles tsmNew.Click
    Call btnNew.PerformClick()
  End Sub
  Private Sub tsmModify_Click(sender As Object, e As EventArgs) Handles tsmModify.Click
    Call btnModify.PerformClick()
  End Sub
  Private Sub tsmSave_Click(sender As Object, e As EventArgs) Handles tsmSave.Click
    ' When no file is selected, or a history copy is, the menu save falls back to Save As in the
    ' current group.
    If Not strBatPath = "" AndAlso intHistoryFlg = 0 Then
      Call SaveOverWrite(strBatPath)
    Else
      Call SaveAs(strGroupPath)
    End If

  End Sub
  Private Sub tsmSaveAs_Click(sender As Object, e As EventArgs) Handles tsmSaveAs.Click
    Call SaveAs(strGroupPath)
  End Sub
  Private Sub tsmReload_Click(sender As Object, e As EventArgs) Handles tsmReload.Click
    Call LoadFolder()
    Call LoadFile()
  End Sub
  Private Sub tsmClose_Click(sender As Object, e As EventArgs) Handles tsmClose.Click
    Me.Close()
  End Sub
  Private Sub tsmSetting_Click(sender As Object, e As EventArgs) Handles tsmSetting.Click
    '設定ウィンドウ
    Dim setting As New wndSetting
    setting.ShowDialog()
    ' Only when the dialog's intBtnType is 1 is the settings file reread. The extension list is
    ' rebuilt from it before the search is cleared and LoadFile runs, because LoadFile uses
    ' lstExtensions.
    If setting.intBtnType = 1 Then
      Call SetConfigSetting()
      Call SetExtensions()
      txtSearch.Text = ""
      Call LoadFile()
    End If
  End Sub
  Private Sub tsmVersion_Click(sender As Object, e As EventArgs) Handles tsmVersion.Click
    'バージョン情報
    Dim ver As New clsLibrary.wndVersion
    ver.ShowDialog()
  End Sub
  Private Sub tsmHelp_Click(sender As Object, e As EventArgs) Handles tsmHelp.Click
    ' The help file is given as a relative name, so the shell resolves it against the current
    ' working directory.
    Process.Start("まとめてバッチ.chm")
  End Sub
#End Region

#Region "コンテキストメニュー"
  ''' <summary>
  ''' The context menu items reuse the button handlers, so they follow the same flag checks as the
  ''' buttons.
  ''' </summary>
  Private Sub cmsExec_Click() Handles cmsExec.Click
    Call btnExec_Click()

  End Sub
  Private Sub cmsExecAdmin_Click() Handles cmsExecAdmin.Click
    Call btnExecAdmin_Click()

  End Sub
  Private Sub cmsModify_Click() Handles cmsModify.Click
    Call btnModify_Click()

  End Sub
  Private Sub cmsDel_Click() Handles cmsDel.Click
    Call btnDelete_Click()

  End Sub
#End Region

#Region "追加・更新ボタン"
  Private Sub btnAddGroup_Click() Handles btnAddGroup.Click
    'グループ追加ウィンドウ
    Dim wg As New wndAddGroup
    wg.ShowDialog()
    ' The group and file lists are rebuilt only when intBtnType is 1. The search box is cleared
    ' first so that LoadFile lists every file again.
    If wg.intBtnType = 1 Then
      '追加された場合、更新する
      Call LoadFolder()
      txtSearch.Text = ""
      Call LoadFile()
    End If

  End Sub

  ''' <summary>
  ''' Starting a new file drops both selections and sets strBatPath to empty. The editor is cleared
  ''' and made editable, and the run button switches to immediate run, which executes the unsaved
  ''' text.
  ''' </summary>
  Private Sub btnNew_Click() Handles btnNew.Click
    ' 新規を押下した 
    lbBat.ClearSelected()
    lvHistory.SelectedItems.Clear()
    strBatPath = ""
    intEditFlg = 1
    Call ChangeStatetboxBat(1, True)
    Call ChangeStateExecBtn(1)
    tboxBat.Focus()
  End Sub

  ''' <summary>
  ''' Only the extensions the editor can show are editable. A normal file, flag 0, enters overwrite
  ''' mode 2. A history copy, flag 1, enters mode 1, so saving creates a new file instead of
  ''' changing the copy. Registry files are excluded in that case.
  ''' </summary>
  Private Sub btnModify_Click() Handles btnModify.Click
    '編集ボタン押下処理 (batが選択されている場合のみ有効)
    If Not strBatPath = "" Then
      Select Case intHistoryFlg
        Case 0
          If Not ((LCase(IO.Path.GetExtension(strBatPath)) = ".bat" Or
                   LCase(IO.Path.GetExtension(strBatPath)) = ".cmd" Or
                   LCase(IO.Path.GetExtension(strBatPath)) = ".reg" Or
                   LCase(IO.Path.GetExtension(strBatPath)) = ".txt")) Then
            Exit Sub
          End If
          intEditFlg = 2
          Call ChangeStateExecBtn(0)
        Case 1
          If Not ((LCase(IO.Path.GetExtension(strBatPath)) = ".bat" Or
                   LCase(IO.Path.GetExtension(strBatPath)) = ".cmd" Or
                   LCase(IO.Path.GetExtension(strBatPath)) = ".txt")) Then
            Exit Sub
          End If
          intEditFlg = 1
          Call ChangeStateExecBtn(1)
      End Select
      Call ChangeStatetboxBat(1)
      tboxBat.Focus()
    End If
  End Sub

  ''' <summary>
  ''' In new mode this saves through Save As starting in the root folder, not the current group as
  ''' the menu does. The two Ifs are separate, but SaveAs never sets the flag to 2, so at most one
  ''' branch runs.
  ''' </summary>
  Private Sub btnSave_Click() Handles btnSave.Click
    '上書き保存
    If intEditFlg = 1 Then
      SaveAs(strFolderPath)
      Call ChangeStateExecBtn(0)
    End If
    If intEditFlg = 2 Then
      SaveOverWrite(strBatPath)
    End If

  End Sub

  ''' <summary>
  ''' Any answer other than No deletes the file. LoadFile then rebuilds the list before the editor
  ''' and flags are reset.
  ''' </summary>
  Private Sub btnDelete_Click() Handles btnDelete.Click
    If intHistoryFlg = 1 Then Exit Sub
    Dim strFileBefore As String = IO.Path.GetFileName(strBatPath)
    If Not strFileBefore = "" Then

      If Not MessageBox.Show(strFileBefore & " を削除しますか？", "削除",
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
        '削除後処理
        IO.File.Delete(strBatPath)
        Call LoadFile()
        MessageBox.Show("削除しました。", "削除",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        Call ChangeStatetboxBat(0, True)
        strBatPath = ""
        intEditFlg = 0
      End If
    End If
  End Sub
#End Region

#Region "そのほかのボタン"
  ''' <summary>
  ''' Opens the root folder with the shell's default handler for folders.
  ''' </summary>
  Private Sub btnFolderSelect_Click() Handles btnFolderSelect.Click
    'フォルダを開く
    System.Diagnostics.Process.Start(strFolderPath)
  End Sub
  Private Sub btnReload_Click() Handles btnReload.Click
    'フォルダ種類・ファイル種類の更新
    LoadFolder()
    LoadFile()
  End Sub
  Private Sub btnExec_Click() Handles btnExec.Click
    '実行ボタン押下処理
    Call ExecBat(False)
  End Sub
  Private Sub btnExecAdmin_Click() Handles btnExecAdmin.Click
    '管理者として実行ボタン押下処理
    Call ExecBat(True)
  End Sub
#End Region

#Region "一覧表示部"
  ''' <summary>
  ''' lb_DrawItem takes the text colour first, so selected group rows are drawn as black text on
  ''' lime.
  ''' </summary>
  Private Sub lbGroup_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbGroup.DrawItem
    'グループのListboxのアイテム グループはBatとライン色分けしない
    Call lb_DrawItem(sender, e, Color.Black, Color.Lime)

  End Sub
  ''' <summary>
  ''' Selected file rows are drawn as black text on orange.
  ''' </summary>
  Private Sub lbBat_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbBat.DrawItem
    Call lb_DrawItem(sender, e, Color.Black, Color.Orange)
  End Sub

  ''' <summary>
  ''' With OwnerDraw on, the header is painted fully here, black with lime text, without the default
  ''' header look.
  ''' </summary>
  Private Sub lvHistory_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lvHistory.DrawColumnHeader
    'ヘッダーの描画
    'ヘッダーの背景の描画
    e.Graphics.FillRectangle(System.Drawing.Brushes.Black, e.Bounds)

    'ヘッダーの文字列の描画
    Dim s As String = DirectCast(sender, ListView).Columns(e.ColumnIndex).Text
    e.Graphics.DrawString(s, e.Font, Brushes.Lime,
        e.Bounds.X,
        e.Bounds.Y)

  End Sub

  ''' <summary>
  ''' Each subitem cell is painted by hand. Selected rows are black on orange, and all other rows
  ''' are lime on black, matching the list boxes.
  ''' </summary>
  Private Sub lvHistory_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles lvHistory.DrawSubItem
    '選択されたら背景描画
    If e.Item.Selected = True Then
      Dim s As String = e.SubItem.Text
      e.Graphics.FillRectangle(System.Drawing.Brushes.Orange, e.Bounds)
      e.Graphics.DrawString(s, e.Item.Font, Brushes.Black,
          e.Bounds.X,
          e.Bounds.Y)
    Else
      '描画される色を上書きする
      Dim s As String = e.SubItem.Text
      e.Graphics.FillRectangle(System.Drawing.Brushes.Black, e.Bounds)
      e.Graphics.DrawString(s, e.Item.Font, Brushes.Lime,
          e.Bounds.X,
          e.Bounds.Y)
    End If

  End Sub


  ''' <summary>
  ''' Unless a history row is active, changing the group discards the open file and any edit. Row 0
  ''' is the "全件" entry and stands for the whole root.
  ''' </summary>
  Private Sub lbGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbGroup.SelectedIndexChanged
    '選択に応じて変わるのは、履歴以外
    If Not intHistoryFlg = 1 Then
      Call ChangeStatetboxBat(0, True)
      strBatPath = ""
      intEditFlg = 0
      strGroupPath = strFolderPath
      Call ChangeStateExecBtn(0)
    End If

    ' Index 0 is the "全件" row inserted by LoadFolder, and it sets strGroupPath to the root.
    If lbGroup.SelectedIndex = 0 Then
      '全件の時
      strGroupPath = strFolderPath
    Else
      ' lbGroup.Text is the selected folder name, so a group named "tools" gives the path
      ' root\tools.
      strGroupPath = strFolderPath + "\" + lbGroup.Text
    End If

    ' Keeps the combo box pointing at the same group as the list box.
    cmbGroup.SelectedItem = lbGroup.SelectedItem
    Call LoadFile()
  End Sub

  ''' <summary>
  ''' Selecting a file row ends any history selection and edit mode. The file's folder is looked up
  ''' in diGroup by row index, so a row's position must match what LoadFile recorded.
  ''' </summary>
  Private Sub lbBat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbBat.SelectedIndexChanged
    '通常の編集を選択に応じて初期化する。
    intEditFlg = 0
    'Batは過去選択時に設定した履歴の状態を初期化する
    intHistoryFlg = 0
    strHistExecName = ""

    ' strItm is Nothing while the list is being cleared or nothing is selected. In that case the
    ' handler only resets the flags.
    Dim strItm = lbBat.SelectedItem

    ' 空白でないとき
    If Not IsNothing(strItm) Then
      lvHistory.SelectedItems.Clear()
    End If

    ' 空白でないとき
    If Not IsNothing(strItm) Then
      ' A delimiter row maps to an empty folder in diGroup, so the path built below does not exist
      ' and nothing is loaded for it.
      If strItm = strDelimiter Then
        '区切り線を選択
        strBatPath = ""
        Call ChangeStatetboxBat(0, True)
      End If

      'バッチ名が登録されたリストにあるもの
      If System.IO.File.Exists(diGroup(lbBat.SelectedIndex) + "\" & strItm) Then
        'フルパスを表示
        strBatPath = diGroup(lbBat.SelectedIndex) + "\" & strItm
        ' Example: a row mapped to root\tools with the name a.bat gives root\tools\a.bat. Only
        ' text-like extensions are read into the editor. Any other matched file keeps strBatPath
        ' set, so it can still be run, but shows no text.
        If LCase(IO.Path.GetExtension(strBatPath)) = ".txt" Or
           LCase(IO.Path.GetExtension(strBatPath)) = ".bat" Or
           LCase(IO.Path.GetExtension(strBatPath)) = ".cmd" Or
           LCase(IO.Path.GetExtension(strBatPath)) = ".reg" Then

          ' The file is read as Shift-JIS, the same encoding every save path uses for writing.
          Dim sr As New System.IO.StreamReader(strBatPath,
          System.Text.Encoding.GetEncoding("Shift-JIS"))
          tboxBat.Text = sr.ReadToEnd()
          Call ChangeStatetboxBat(0)
          sr.Close()
        Else
          tboxBat.Text = ""
        End If

      End If
      Call ChangeStateExecBtn(0)
    End If
  End Sub

  ''' <summary>
  ''' Double-clicking runs the selection only when the setting is "1". The run still asks for
  ''' confirmation in ExecBat.
  ''' </summary>
  Private Sub lb_DoubleClick() Handles lbBat.DoubleClick, lvHistory.DoubleClick
    If cfgSetting.Item("doubleClickExec") = "1" Then
      Call btnExec_Click()
    End If
  End Sub


  ''' <summary>
  ''' A history row turns strBatPath into the path of its copy and sets intHistoryFlg. ExecBat then
  ''' runs the copy and records the run under the original name held in strHistExecName.
  ''' </summary>
  Private Sub lvHistory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvHistory.SelectedIndexChanged
    '通常の編集を選択に応じて初期化する。
    intEditFlg = 0

    ' batのlistbox選択を解除する
    If Not lvHistory.SelectedItems.Count = 0 Then
      lbBat.ClearSelected()
      strBatPath = ""
    End If

    ' 選択項目がある場合
    If Not lvHistory.SelectedItems.Count = 0 Then
      ' The row index is used directly on lstHistory. This works because LoadHistory adds one row
      ' per entry in list order whenever every entry splits into three parts.
      Dim strHistFileName As String = lstHistory.Item(lvHistory.SelectedIndices(0)).Split(New Char() {"?"c})(1)
      strHistExecName = lstHistory.Item(lvHistory.SelectedIndices(0)).Split(New Char() {"?"c})(0)
      'ファイルの存在を確認　なければ空文字。
      If System.IO.File.Exists(hstFolderPath + "\" + strHistFileName) Then
        If LCase(IO.Path.GetExtension(strHistFileName)) = ".txt" Or
           LCase(IO.Path.GetExtension(strHistFileName)) = ".bat" Or
           LCase(IO.Path.GetExtension(strHistFileName)) = ".cmd" Or
           LCase(IO.Path.GetExtension(strHistFileName)) = ".reg" Then
          Dim sr As New System.IO.StreamReader(hstFolderPath + "\" + strHistFileName,
          System.Text.Encoding.GetEncoding("Shift-JIS"))
          tboxBat.Text = sr.ReadToEnd()
          sr.Close()
        Else
          tboxBat.Text = ""
        End If
      Else
        tboxBat.Clear()
      End If

      ' strBatPath is set even if the copy is missing, so running reports the missing file instead
      ' of running nothing.
      strBatPath = hstFolderPath + "\" + strHistFileName
      intHistoryFlg = 1
      Call ChangeStatetboxBat(0)
      Call ChangeStateExecBtn(0)
    End If

  End Sub

  ''' <summary>
  ''' Selects the row under the cursor on a right click, so the context menu acts on that row.
  ''' </summary>
  Private Sub lbBat_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbBat.MouseDown
    ' Selecting the row under the cursor raises lbBat_SelectedIndexChanged, so the file is loaded
    ' before the context menu opens on mouse up.
    If e.Button = Windows.Forms.MouseButtons.Right Then
      '右クリックしたときに項目を選択

      If lbBat.IndexFromPoint(e.Location) = ListBox.NoMatches Then
        'Bat部分にて項目のない場所をクリックされた時は何もしない
      Else
        '右クリックでもListBoxは選択状態となる
        lbBat.SelectedIndex = lbBat.IndexFromPoint(e.Location)
      End If
    End If
  End Sub

  ''' <summary>
  ''' This handler serves both lists. The delimiter check applies only to lbBat, and intIdx is
  ''' computed from lbBat's coordinates either way.
  ''' </summary>
  Private Sub lb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbBat.MouseUp, lvHistory.MouseUp
    ' バッチのリストボックスでマウスが離された時
    If e.Button = Windows.Forms.MouseButtons.Right Then
      Dim intIdx As Integer = lbBat.IndexFromPoint(e.Location)
      ' Delimiter rows of the batch list get no context menu.
      If sender Is lbBat AndAlso Not intIdx = ListBox.NoMatches AndAlso lbBat.Items.Item(intIdx) = strDelimiter Then
        '区分け線の場合、メニューを表示しない
        Exit Sub
      End If
      ' The menu opens at the screen cursor position, not at control coordinates, so it appears
      ' where the mouse was released.
      Dim p As System.Drawing.Point = System.Windows.Forms.Cursor.Position
      ContextMenuStrip1.Show(p)
    End If
  End Sub

  ''' <summary>
  ''' Ctrl+C without Alt copies the selection as plain text through the Clipboard. Handled stops the
  ''' RichTextBox from copying its own formatted text, even when nothing is selected.
  ''' </summary>
  Private Sub tboxBat_KeyDown(sender As Object, e As KeyEventArgs) Handles tboxBat.KeyDown
    If ((e.Modifiers And Keys.Control) = Keys.Control) AndAlso ((e.Modifiers And Keys.Alt) <> Keys.Alt) AndAlso (e.KeyCode = Keys.C) Then
      If Not tboxBat.SelectedText = "" Then
        Clipboard.SetText(tboxBat.SelectedText)
      End If
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' Choosing a group in the combo box clears the editor and selects the same group in the list
  ''' box. The list box handler then loads the files.
  ''' </summary>
  Private Sub cmbGroup_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGroup.TextChanged
    If intHistoryFlg = 1 Then
      Exit Sub
    End If
    strBatPath = ""
    Call ChangeStatetboxBat(0, True)
    lbGroup.SelectedItem = cmbGroup.SelectedItem
  End Sub

  ''' <summary>
  ''' The search runs only when the text has actually changed, so arrow or modifier keys do not
  ''' reload the list.
  ''' </summary>
  Private Sub txtSearch_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearch.KeyUp
    '検索ワードが変わっていたら実行
    If Not strSearchBefore = txtSearch.Text Then
      strSearchBefore = txtSearch.Text
      'Bat検索
      SearchBat()
    End If
  End Sub

  Private Sub txtSearch_MouseUp() Handles txtSearch.MouseUp
    '検索ワードが変わっていたら実行
    If Not strSearchBefore = txtSearch.Text Then
      strSearchBefore = txtSearch.Text
      'Bat検索
      SearchBat()
    End If
  End Sub

  Private Sub SearchBat()
    ' A search text with characters not allowed in paths matches no file, so the list stays empty.
    Try
      ' LoadFile builds patterns like search + "*." + extension, so the search is a name prefix.
      ' For example, "bk" with extension "bat" matches names beginning with "bk" that end in .bat.
      Call LoadFile(txtSearch.Text)
    Catch ex As ArgumentException
    End Try
    Call ChangeStatetboxBat(0, True)
    strBatPath = ""
    intEditFlg = 0

  End Sub
#End Region


#End Region

#Region "初期表示処理 (起動時のみ)"
  Private Sub InitDisp()
  End Sub

  ''' <summary>
  ''' Falls back to the working directory when the root is missing. Both group controls get "全件" at
  ''' index 0, followed by the immediate subfolder names in the same order.
  ''' </summary>
  Public Sub LoadFolder()
    'フォルダ指定がない場合、EXE位置にする
    If Not System.IO.Directory.Exists(strFolderPath) Then
      strFolderPath = strExeFilePath
    End If

    'フォルダ名の読込
    Dim ary As New ArrayList
    For Each nowFolderName_fullPath As String In System.IO.Directory.GetDirectories(strFolderPath)
      ary.Add(System.IO.Path.GetFileName(nowFolderName_fullPath))
    Next

    cmbGroup.Items.Clear()
    cmbGroup.Items.Insert(0, "全件")
    cmbGroup.Items.AddRange(ary.ToArray())
    cmbGroup.SelectedIndex = 0
    lbGroup.Items.Clear()
    lbGroup.Items.Insert(0, "全件")
    lbGroup.Items.AddRange(ary.ToArray())
    ' Selecting row 0 after the clear raises lbGroup_SelectedIndexChanged, which sets strGroupPath
    ' to the root and loads the files.
    lbGroup.SelectedIndex = 0

    Call ChangeStatetboxBat(0, True)
    strBatPath = ""
    intEditFlg = 0

  End Sub
#End Region

#Region "ファイル読み込み"
  ''' <summary>
  ''' The list and diGroup are rebuilt together. Each row index maps to its file's folder, and
  ''' delimiter rows map to "". Extensions form the outer loop, so within one folder the files are
  ''' grouped by extension in lstExtensions order.
  ''' </summary>
  Public Sub LoadFile(Optional ByVal inSearch As String = "")
    'ファイル読込
    lbBat.Items.Clear()
    Dim dirInfo As New System.IO.DirectoryInfo(strGroupPath)
    Dim intIndex As Integer = 0


    Dim strFolderName As String = ""
    diGroup.Clear()

    ' "全件" (strGroupPath equal to the root) first lists the top level of the root. It then lists
    ' every subfolder under the root at any depth, one section per folder.
    If strGroupPath = strFolderPath Then
      Dim dirInfoRoot As New System.IO.DirectoryInfo(strFolderPath)
      For Each strType As String In lstExtensions
        For Each File As System.IO.FileInfo In dirInfoRoot.GetFiles(inSearch + "*." + strType, System.IO.SearchOption.TopDirectoryOnly)
          ' The first match records its folder, so no delimiter comes before the first row.
          If intIndex = 0 Then
            strFolderName = dirInfoRoot.ToString
          End If
          If Not strFolderName = dirInfoRoot.ToString Then
            strFolderName = dirInfoRoot.ToString
            lbBat.Items.Add(strDelimiter)
            diGroup.Add(intIndex, "")
            intIndex = intIndex + 1
          End If

          lbBat.Items.Add(File.Name)
          diGroup.Add(intIndex, File.DirectoryName)
          intIndex = intIndex + 1
        Next
      Next
      ' dirInfo points at the root here, so AllDirectories visits nested folders at every depth,
      ' not just the groups shown in lbGroup.
      For Each Folder As System.IO.DirectoryInfo In dirInfo.GetDirectories("*", System.IO.SearchOption.AllDirectories)
        For Each strType As String In lstExtensions
          For Each File As System.IO.FileInfo In Folder.GetFiles(inSearch + "*." + strType, System.IO.SearchOption.TopDirectoryOnly)
            If intIndex = 0 Then
              strFolderName = Folder.ToString
            End If
            If Not strFolderName = Folder.ToString Then
              strFolderName = Folder.ToString
              lbBat.Items.Add(strDelimiter)
              diGroup.Add(intIndex, "")
              intIndex = intIndex + 1
            End If
            lbBat.Items.Add(File.Name)
            diGroup.Add(intIndex, File.DirectoryName)
            intIndex = intIndex + 1
          Next
        Next
      Next

    Else
      ' Only one folder is scanned here, so the folder name never changes and no delimiter rows
      ' are added.
      For Each strType As String In lstExtensions
        For Each File As System.IO.FileInfo In dirInfo.GetFiles(inSearch + "*." + strType, System.IO.SearchOption.TopDirectoryOnly)
          If intIndex = 0 Then
            strFolderName = dirInfo.ToString
          End If
          If Not strFolderName = dirInfo.ToString Then
            strFolderName = dirInfo.ToString
            lbBat.Items.Add(strDelimiter)
            diGroup.Add(intIndex, "")
            intIndex = intIndex + 1
          End If
          lbBat.Items.Add(File.Name)
          diGroup.Add(intIndex, File.DirectoryName)
          intIndex = intIndex + 1
        Next
      Next


    End If
  End Sub
#End Region

#Region "バッチ ファイル書き込み"

  ''' <summary>
  ''' The prompt names strBatPath's file, but the text is written to inFileName; both callers pass
  ''' strBatPath. After saving, the editor keeps its text and becomes read-only again.
  ''' </summary>
  Private Sub SaveOverWrite(inFileName As String)
    Dim strFileBefore As String = IO.Path.GetFileName(strBatPath)
    If MessageBox.Show("'" + strFileBefore + "'への変更を保存しますか？", "",
                       MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
      Exit Sub
    End If

    Dim strResult As String
    ' RichTextBox text may hold LF or CRLF line breaks, so each becomes one CRLF before writing.
    strResult = tboxBat.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    'ファイル保存
    System.IO.File.WriteAllText(inFileName, strResult, System.Text.Encoding.GetEncoding("Shift-JIS"))
    Call ChangeStatetboxBat(0, False)
    intEditFlg = 0

  End Sub
  ''' <summary>
  ''' The dialog proposes "新しいファイル" with the first configured extension. SaveFD returning "" means
  ''' nothing was chosen, and then nothing is written. The list reloads either way.
  ''' </summary>
  Private Sub SaveAs(inFolder As String)
    'フルパスを作成する
    Dim strFileName As String = "新しいファイル"           ' ファイル名
    If lstExtensions.Count > 0 Then
      strFileName = strFileName + "." + lstExtensions(0) ' 拡張子
    End If

    Dim strResult As String                  ' 保存フルパス
    strResult = clsLibrary.comfunc.SaveFD(inFolder, strFileName, lstExtensions)

    If Not strResult = "" Then
      ' Example: "a" LF "b" CRLF "c" becomes "a" CR LF "b" CR LF "c". Folding CRLF to LF first
      ' keeps existing CRLF pairs from doubling their CR.
      Dim saveData As String = tboxBat.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
      'ファイル保存
      System.IO.File.WriteAllText(strResult, saveData, System.Text.Encoding.GetEncoding("Shift-JIS"))
      ' After Save As the editor is cleared and strBatPath is left unchanged, so the new file has
      ' to be selected from the reloaded list.
      Call ChangeStatetboxBat(0, True)
      intEditFlg = 0
    End If
    Call LoadFile()

  End Sub

  ''' <summary>
  ''' Writes the editor text to the temporary file used for immediate runs, creating the folder if
  ''' needed. Any previous temp file is overwritten.
  ''' </summary>
  Private Sub SaveBat(inFolderPath As String, inFileName As String)
    'インフォルダ ～ に保存する
    If Not System.IO.Directory.Exists(inFolderPath) Then
      System.IO.Directory.CreateDirectory(inFolderPath)
    End If
    Dim saveData As String = tboxBat.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    'ファイル保存
    System.IO.File.WriteAllText(inFolderPath + "\" + inFileName, saveData, System.Text.Encoding.GetEncoding("Shift-JIS"))
  End Sub

#End Region

#Region "設定関連処理"
  ''' <summary>
  ''' A missing settings file is created from the embedded Setting resource, so ReadXML always has a
  ''' file to read.
  ''' </summary>
  Private Sub CheckCfgFolderExists()
    '設定に用いるxmlがあるかを確認する
    If Not IO.Directory.Exists(cfgFolderPath) Then
      IO.Directory.CreateDirectory(cfgFolderPath)
    End If
    If Not IO.File.Exists(cfgPath) Then
      My.Computer.FileSystem.WriteAllText(cfgPath, My.Resources.Resources.Setting, False)
    End If
  End Sub
  Public Sub SetConfigSetting()
    'フォルダ存在確認
    Call CheckCfgFolderExists()
    '設定情報の読込
    cfgSetting = clsLibrary.comXML.ReadXML(cfgPath, cfgPName + "/" + cfgREPID)
    '読み込んだ設定に不足する値がある場合、設定する
    Call CheckConfigValue(cfgSetting)
  End Sub
  ''' <summary>
  ''' The file is recreated from the template and then written with exactly these seven keys. Width
  ''' and height come from the live window. Every other value must already be in cfgSetting, which
  ''' CheckConfigValue ensures.
  ''' </summary>
  Public Sub SaveConfigSetting()
    '  設定をxmlファイルに書き込む
    Call IO.File.Delete(cfgPath)
    My.Computer.FileSystem.WriteAllText(cfgPath, My.Resources.Resources.Setting, False)

    Dim SiDi As New Dictionary(Of String, String)
    With SiDi
      .Add("extension", cfgSetting.Item("extension"))
      .Add("folder", cfgSetting.Item("folder"))
      .Add("width", CStr(Me.ClientSize.Width))
      .Add("height", CStr(Me.ClientSize.Height))
      .Add("disMltFlg", cfgSetting.Item("disMltFlg"))
      .Add("doubleClickExec", cfgSetting.Item("doubleClickExec"))
      .Add(hstFolderName, cfgSetting.Item(hstFolderName))
    End With
    clsLibrary.comXML.WriteXML(cfgPath, cfgPName, cfgREPID, SiDi)

  End Sub

  ''' <summary>
  ''' Adds each missing key and replaces empty values with defaults: width 852, height 533, both
  ''' flags "1" and history count "10". "folder" is left empty on purpose, because Load reads empty
  ''' as the default bat folder.
  ''' </summary>
  Public Sub CheckConfigValue(ByRef inDi As Dictionary(Of String, String))
    '空白ならば初期値へ
    '拡張子
    If Not inDi.ContainsKey("extension") Then
      inDi.Add("extension", "bat")
    End If
    'フォルダ
    If Not inDi.ContainsKey("folder") Then
      inDi.Add("folder", "")
    End If
    If inDi.Item("folder") = "" Then
      inDi.Item("folder") = ""
    End If
    'ウィンドウ幅・高さ
    '幅
    If Not inDi.ContainsKey("width") Then
      inDi.Add("width", "")
    End If
    If inDi.Item("width") = "" Then
      inDi.Item("width") = wndSizeWidth
    End If
    '高さ
    If Not inDi.ContainsKey("height") Then
      inDi.Add("height", "")
    End If
    If inDi.Item("height") = "" Then
      inDi.Item("height") = wndSizeHeight
    End If

    '二重起動防止フラグ
    If Not inDi.ContainsKey("disMltFlg") Then
      inDi.Add("disMltFlg", "")
    End If
    If inDi.Item("disMltFlg") = "" Then
      inDi.Item("disMltFlg") = "1"
    End If

    'ダブルクリックで実行
    If Not inDi.ContainsKey("doubleClickExec") Then
      inDi.Add("doubleClickExec", "")
    End If
    If inDi.Item("doubleClickExec") = "" Then
      inDi.Item("doubleClickExec") = "1"
    End If
    '保持履歴数
    If Not inDi.ContainsKey(hstFolderName) Then
      inDi.Add(hstFolderName, "")
    End If
    If inDi.Item(hstFolderName) = "" Then
      inDi.Item(hstFolderName) = "10"
    End If

  End Sub

  ''' <summary>
  ''' "bat|cmd" becomes ["bat", "cmd"]. The first entry also supplies the default extension in
  ''' SaveAs.
  ''' </summary>
  Public Sub SetExtensions()
    '対象ファイル読み込み
    lstExtensions = New List(Of String)(cfgSetting.Item("extension").Split(New Char() {"|"c}))
  End Sub
#End Region

#Region "実行・履歴関連処理"

  ''' <summary>
  ''' Each entry "name?copy?time" becomes a row with the time in column 0 and the name in column 1.
  ''' Entries that do not split into exactly three parts get no row.
  ''' </summary>
  Private Sub LoadHistory()
    lvHistory.Items.Clear()
    For Each History As String In lstHistory
      'バッチ名?ファイル名?実行時間
      Dim lstHis As New List(Of String)(History.Split(New Char() {"?"c}))
      If lstHis.Count = 3 Then
        Dim lvis() As String = {lstHis.Item(2), lstHis.Item(0)}
        lvHistory.Items.Add(New ListViewItem(lvis))
      End If
    Next
  End Sub

  ''' <summary>
  ''' As with settings, a missing history file is created from the embedded History template.
  ''' </summary>
  Private Sub CheckHistExists()
    '履歴格納用ファイル/フォルダがあるかを確認す
    If Not IO.Directory.Exists(hstFolderPath) Then
      IO.Directory.CreateDirectory(hstFolderPath)
    End If
    If Not IO.File.Exists(hstPath) Then
      My.Computer.FileSystem.WriteAllText(hstPath, My.Resources.History, False)
    End If
  End Sub


  ''' <summary>
  ''' The whole history is stored as one value under the "history" key. Splitting on "|" gives the
  ''' entries newest first, in the order SaveHistory wrote them.
  ''' </summary>
  Public Sub SetExecHistory()
    CheckHistExists()
    '履歴用xmlを読み込み、最終実行日、実行ファイルパスを保持する。
    'まず、読み込むあたり、何件格納されていてもすべて取得する。
    '選択中の設定読込
    Dim hstTmp As Dictionary(Of String, String)
    'パスの取得
    hstTmp = clsLibrary.comXML.ReadXML(hstPath, hstPName + "/" + hstREPID)

    Call CheckHistoryValue(hstTmp)
    ' Empty entries are dropped, so an empty stored value gives an empty list.
    lstHistory = New List(Of String)(hstTmp.Item(hstFolderName).Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries))

  End Sub

  Public Sub CheckHistoryValue(ByRef inDi As Dictionary(Of String, String))
    '履歴格納値
    If Not inDi.ContainsKey(hstFolderName) Then
      inDi.Add(hstFolderName, "")
    End If
    If inDi.Item(hstFolderName) = "" Then
      inDi.Item(hstFolderName) = ""
    End If
  End Sub

  ''' <summary>
  ''' The copy is named by the finish time, for example a run ending 2:03:04 PM on a given day gives
  ''' yyyyMMddHHmmss plus ".bat". Two runs ending in the same second overwrite one copy.
  ''' </summary>
  Private Sub SaveHistory(inFilePath As String, inFileName As String, inTime As DateTime)
    '履歴データ=実行日時 + 元の拡張子
    Dim strHistFileName As String = inTime.ToString("yyyyMMddHHmmss") + System.IO.Path.GetExtension(inFilePath)
    Dim strHistFilePath As String = hstFolderPath + "\" + strHistFileName

    ' 履歴先にコピー、拡張子は明示する。
    System.IO.File.Copy(inFilePath, strHistFilePath, True)

    '履歴用xmlへの登録文字列 バッチ名?ファイル名?実行時間
    Dim strWriteVal As String = inFileName + "?" +
                      strHistFileName + "?" +
                      CStr(inTime)

    '先頭に挿入
    lstHistory.Insert(0, strWriteVal)

    '件数オーバー分、古いものを削除する。
    Dim cnt As Integer = 1
    ' Entries past the configured count are removed. For example, with a limit of 10, inserting an
    ' 11th entry drops the oldest one and deletes its copy. The removals are collected first
    ' because the list cannot change while it is being enumerated.
    Dim lstDeleteKey As New List(Of String)
    For Each h As String In lstHistory
      '削除時、まず一時リストへ挿入
      If cnt > CDbl(cfgSetting.Item(hstFolderName)) Then
        lstDeleteKey.Add(h)
      End If
      cnt = cnt + 1
    Next
    For Each d As String In lstDeleteKey
      lstHistory.Remove(d)
      '履歴ファイルの実体も削除する
      System.IO.File.Delete(hstFolderPath + "\" + d.Split(New Char() {"?"c})(1))
    Next

    '保存
    ' | をデリミタとする
    Dim strData As String = ""
    ' blnAfterFirst is set after the first item, which gets no separator, so the list is stored as
    ' "a|b|c".
    ' SetExecHistory splits it on the same "|" character.
    Dim blnAfterFirst As Boolean = False
    For Each data As String In lstHistory
      If blnAfterFirst Then
        strData = strData + "|"
      End If
      blnAfterFirst = True
      strData = strData + data
    Next

    Dim di As New Dictionary(Of String, String)
    di.Add(hstFolderName, strData)

    ' If the XML cannot be written, the file is reset from the template and written once more. A
    ' second failure is not caught.
    Try
      '書き込み
      clsLibrary.comXML.WriteXML(hstPath, hstPName, hstREPID, di)
    Catch ex As Exception
      'ファイル異常時
      My.Computer.FileSystem.DeleteFile(hstPath)
      My.Computer.FileSystem.WriteAllText(hstPath, My.Resources.History, False)                                     'ファイル初期化
      '書き込み
      clsLibrary.comXML.WriteXML(hstPath, hstPName, hstREPID, di)
    End Try

    ' Rebuilding the view after each run keeps the row order equal to lstHistory, which
    ' lvHistory_SelectedIndexChanged depends on.
    Call LoadHistory()
  End Sub

  ''' <summary>
  ''' Runs only in new mode (1) or with a saved or history file selected and no edit open; mode 2
  ''' does nothing. New-mode text runs from tmp.bat and is recorded as "即時実行". A default DateTime
  ''' result means the run failed, so no history is written.
  ''' </summary>
  Private Sub ExecBat(ByVal inAdmin As Boolean)
    Dim clsDate As DateTime

    ' 実行ファイルが選択されている場合のみ有効
    If intEditFlg = 1 Or Not strBatPath = "" Then
      If Not intEditFlg = 2 Then
        '二重確認

        If MessageBox.Show("実行します。",
                       "バッチ実行", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) _
          = Windows.Forms.DialogResult.OK Then
          If intEditFlg = 1 Then
            '編集中のもの(はじめから作成されたもの)を実行する場合
            Call SaveBat(strTmpFolderPath, strTmpFileName)
            clsDate = RunBat(strTmpPath, Me, inAdmin)
            If Not clsDate = Nothing Then
              Call SaveHistory(strTmpPath, "即時実行", clsDate)
            End If
            IO.File.Delete(strTmpPath)
          Else
            '保存されているものを実行する場合
            Dim strEx As String
            strEx = IO.Path.GetExtension(strBatPath)
            ' The comparison is exact, so only a lower-case ".reg" takes the registry branch. That
            ' branch opens the file through its shell association, without runas, so the admin
            ' option does not apply.
            If Not strEx = ".reg" Then
              clsDate = RunBat(strBatPath, Me, inAdmin)
            End If
            'RegFileの場合
            If strEx = ".reg" Then
              Try
                Dim proc As Process = Diagnostics.Process.Start(strBatPath)
                ' プロセスが終了するまで待機する
                proc.WaitForExit()

                clsDate = proc.ExitTime
                proc.Close()
              Catch ex As System.ComponentModel.Win32Exception
                MessageBox.Show("起動に失敗しました。")
              End Try

            End If
            If Not clsDate = Nothing Then
              'バッチ名を設定する (すでに設定されていた場合はそれを使用する)
              Dim strBatName As String
              strBatName = IO.Path.GetFileName(strBatPath)
              If Not strHistExecName = "" Then
                '既に設定されていた場合
                strBatName = strHistExecName
              End If
              Call SaveHistory(strBatPath,
                                strBatName,
                                clsDate)
            End If
          End If
        End If

      End If
    End If


  End Sub

  ''' <summary>
  ''' UseShellExecute lets the shell open any associated file type and is required for the "runas"
  ''' verb that requests elevation. The call blocks until the process exits and returns its exit
  ''' time.
  ''' </summary>
  Public Function RunBat(ByVal fileName As String,
                         ByVal parentForm As Form, ByVal admin As Boolean) As DateTime

    Dim clsDate As DateTime
    Dim psi As New System.Diagnostics.ProcessStartInfo()
    psi.UseShellExecute = True
    psi.FileName = fileName
    '管理者で実行する場合
    If admin Then
      psi.Verb = "runas"
    End If
    'エラーが発生した場合、ダイアログを表示する
    If parentForm IsNot Nothing Then
      psi.ErrorDialog = True
      psi.ErrorDialogParentHandle = parentForm.Handle
    End If

    ' Missing files and files with no association are reported before anything is started. The
    ' last Catch also shows the association message for any other failure.
    Try
      'ファイルの存在チェック
      If Not System.IO.File.Exists(fileName) Then
        Throw New System.IO.FileNotFoundException()
      End If

      '関連付けられているかチェック
      If FindExecutableFile(fileName) = String.Empty Then
        Throw New Exception()
      End If

      'アプリケーションの起動
      Dim p As Process = Process.Start(psi)
      ' プロセスが終了するまで待機する
      p.WaitForExit()

      clsDate = p.ExitTime
      p.Close()
    Catch ex As System.ComponentModel.Win32Exception
      MessageBox.Show("起動に失敗しました。")
    Catch ex As System.IO.FileNotFoundException
      MessageBox.Show("ファイルが存在しません。")
    Catch ex As Exception
      MessageBox.Show("関連付けされたアプリケーションがありません。")
    End Try

    ' On any failure clsDate keeps its default value, which callers compare with Nothing to skip
    ' recording history.
    RunBat = clsDate

  End Function

#End Region

#Region "共通"
  ''' <summary>
  ''' Code 0 makes the editor read-only in the default colours, and code 1 makes it editable in the
  ''' enabled colours. Clearing is optional and happens before the mode changes.
  ''' </summary>
  Private Sub ChangeStatetboxBat(inCD As Integer, Optional inClear As Boolean = False)
    If inClear Then
      tboxBat.Clear()
    End If
    Select Case inCD
      Case 0
        tboxBat.ReadOnly = True
        tboxBat.BackColor = colorBackDefault
        tboxBat.ForeColor = colorTextDefault

      Case 1
        tboxBat.ReadOnly = False
        tboxBat.BackColor = colorBackEnabled
        tboxBat.ForeColor = colorTextEnabled
    End Select
  End Sub

  ''' <summary>
  ''' "即時実行" marks that the run button will execute the unsaved editor text.
  ''' </summary>
  Private Sub ChangeStateExecBtn(inCd As Integer)
    Select Case inCd
      Case 0
        btnExec.Text = "実行"
      Case 1
        btnExec.Text = "即時実行"
    End Select
  End Sub

  ''' <summary>
  ''' Unselected items use the control's own colours, and selected items use the passed pair. The
  ''' text colour comes first. An index of -1, painted when the list is empty, draws only the
  ''' background and focus rectangle.
  ''' </summary>
  Private Sub lb_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs, ByVal inForeColor As Color, ByVal inBackColor As Color)
    e.DrawBackground()
    'ゼロ件は抜ける
    If e.Index > -1 Then
      Dim brushText As Brush = Nothing
      Dim brushBack As Brush = Nothing
      If (e.State And DrawItemState.Selected) <> DrawItemState.Selected Then
        brushText = New System.Drawing.SolidBrush(e.ForeColor)
        brushBack = New System.Drawing.SolidBrush(e.BackColor)
      Else
        brushText = New System.Drawing.SolidBrush(inForeColor)
        brushBack = New System.Drawing.SolidBrush(inBackColor)
      End If

      Dim strItem As String = DirectCast(sender, System.Windows.Forms.ListBox).Items(e.Index).ToString()
      e.Graphics.FillRectangle(brushBack, e.Bounds)
      e.Graphics.DrawString(strItem, e.Font, brushText, e.Bounds.X, e.Bounds.Y)
      brushText.Dispose()
      brushBack.Dispose()
    End If
    e.DrawFocusRectangle()
  End Sub


  ''' <summary>
  ''' FindExecutable returns a value above 32 on success and an error code otherwise. An empty
  ''' result tells RunBat that no application is associated.
  ''' </summary>
  Public Shared Function FindExecutableFile(ByVal fileName As String) As String
    '実行ファイルを探していく
    Dim strAppPath As New System.Text.StringBuilder(255)

    If FindExecutable(fileName, Nothing, strAppPath) <= 32 Then
      '関連付けられていない
      FindExecutableFile = String.Empty
    Else
      FindExecutableFile = strAppPath.ToString()
    End If

  End Function

  ''' <summary>
  ''' Binds to the shell32 export that finds the program registered for a file, writing its path
  ''' into lpResult.
  ''' </summary>
  <System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="FindExecutable")>
  Private Shared Function FindExecutable(ByVal lpFile As String, ByVal lpDirectory As String,
                                         ByVal lpResult As System.Text.StringBuilder) As Integer
  End Function

#End Region

End Class
