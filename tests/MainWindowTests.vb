''' <summary>The main window's own jobs: start, browse, search, view, write, edit, delete, reload, close, copy, context menu.</summary>
Public Class MainWindowTests : Inherits WindowTest

    ''' <summary>
    ''' Not a file: the separator line the batch list shows between folders in the 全件 view;
    ''' selecting it shows no text.
    ''' </summary>
    Private Const Delimiter As String = "-------------------------"

    <Fact>
    Public Sub StartMakesSettingsHistoryAndBatchFolder()
        Open()
        Assert.True(Directory.Exists(Path.Combine(Dir, "bat")))
        Assert.True(File.Exists(Path.Combine(Dir, "history", "History.xml")))
        Assert.Equal("bat", ReadSetting("extension"))
        Assert.Equal("10", ReadSetting("history"))
        Assert.Equal("1", ReadSetting("disMltFlg"))
        Assert.Equal("1", ReadSetting("doubleClickExec"))
        ' The default window size when no width or height is stored yet.
        Assert.Equal(New Size(852, 533), Main.ClientSize)
        Assert.Equal({"全件"}, Items(Main.lbGroup))
    End Sub

    <Fact>
    Public Sub GroupsListTheirFilesAndAllListsEveryFolder()
        Write("bat/a.bat", "")
        Write("bat/b.txt", "")
        Write("bat/g1/c.bat", "")
        Write("bat/g1/sub/d.bat", "")
        Write("bat/g2/e.bat", "")
        ' A history entry is one string whose fields are split by "?": the shown name, then the
        ' copy's file name, then a third field.
        Write("history/History.xml", "<root><History><xxxxxxx><history>a.bat?a.bat?t</history></xxxxxxx></History></root>")
        Open()
        Assert.Equal({"g1", "g2", "全件"}, Items(Main.lbGroup).OrderBy(Function(s) s))
        Dim all = Items(Main.lbBat)
        Assert.Equal("a.bat", all(0))
        ' b.txt is left out because only the bat extension is set; d.bat in g1/sub still appears
        ' in 全件.
        Assert.Equal({"a.bat", "c.bat", "d.bat", "e.bat"}, all.Where(Function(s) s <> Delimiter).OrderBy(Function(s) s))
        ' Four folders hold files (top, g1, g1/sub, g2), so 全件 lists four blocks with three
        ' separators between them.
        Assert.Equal(3, all.Count(Function(s) s = Delimiter))

        Main.lbGroup.SelectedItem = "g1"
        ' A group shows only its own folder's files, so d.bat from g1/sub is absent here.
        Assert.Equal({"c.bat"}, Items(Main.lbBat))
        ' The combo box selects groups too, and it drives the same list as lbGroup.
        Main.cmbGroup.SelectedItem = "g2"
        Assert.Equal({"e.bat"}, Items(Main.lbBat))
        Main.cmbGroup.SelectedItem = "全件"
        Assert.Equal(all, Items(Main.lbBat))

        Main.lbGroup.SelectedItem = "g1"
        ' Viewing a history row first must not change what 全件 rebuilds afterward.
        Main.lvHistory.Items(0).Selected = True
        Main.lbGroup.SelectedItem = "全件"
        Assert.Equal(all, Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub AllListsTheTopOfTheFolderSetting()
        ' A folder setting replaces bat/ as the root, so other.bat must not show.
        Write("cfg/Setting.xml", "<root><Setting><xxxxxxx><folder>" & Path.Combine(Dir, "mine") & "</folder></xxxxxxx></Setting></root>")
        Write("mine/top.bat", "")
        Write("mine/g/in.bat", "")
        Write("bat/other.bat", "")
        Open()
        ' Top-level files come first, then a separator, then each subfolder's files.
        Assert.Equal({"top.bat", Delimiter, "in.bat"}, Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub SearchKeepsNamesStartingWithTheText()
        Write("bat/abc.bat", "")
        Write("bat/xab.bat", "")
        Open()
        Main.txtSearch.Text = "ab"
        ' Filtering runs on key-up and not on the text change, so the event is raised by hand; it
        ' is a prefix match, so xab.bat is dropped.
        Raise(Main.txtSearch, "OnKeyUp", New KeyEventArgs(Keys.B))
        Assert.Equal({"abc.bat"}, Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub SelectingAFileShowsItsShiftJisTextReadOnly()
        ' Write stores Shift-JIS, so the Japanese text only round-trips if the viewer decodes
        ' Shift-JIS.
        Write("bat/a.bat", "echo こんにちは")
        Write("bat/g/b.bat", "")
        Open()
        Main.lbBat.SelectedItem = "a.bat"
        Assert.Equal("echo こんにちは", Main.tboxBat.Text)
        Assert.True(Main.tboxBat.ReadOnly)
        Main.lbBat.SelectedItem = Delimiter
        Assert.Equal("", Main.tboxBat.Text)
    End Sub

    <Fact>
    Public Sub NewFileIsSavedInTheBatchFolderAsShiftJisWithCrLf()
        Open()
        Main.btnNew.PerformClick()
        Assert.False(Main.tboxBat.ReadOnly)
        ' The text is typed with LF only; the saved bytes must have CRLF.
        Main.tboxBat.Text = "echo 新規" & vbLf & "pause"
        Dim offered As String = Nothing
        Answer(AddressOf Main.btnSave.PerformClick,
               Sub(f)
                   ' The default file name is read from the save dialog's combo box before Save is
                   ' clicked.
                   offered = Find(Of ComboBox)(f, Function(c) c.Text.StartsWith("新しいファイル")).Text
                   Click("Save")(f)
               End Sub)
        Assert.Equal("新しいファイル.bat", offered)
        Dim saved = Path.Combine(Dir, "bat", "新しいファイル.bat")
        Assert.Equal(Encoding.GetEncoding("Shift-JIS").GetBytes("echo 新規" & vbCrLf & "pause"), File.ReadAllBytes(saved))
        Assert.Contains("新しいファイル.bat", Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub EditAsksThenOverwrites()
        Dim bat = Write("bat/a.bat", "echo one" & vbCrLf & "echo two" & vbCrLf)
        Open()
        Main.lbBat.SelectedItem = "a.bat"
        Main.btnModify.PerformClick()
        Main.tboxBat.AppendText("echo three")
        ' No must leave the file unchanged, and the question must be the only window shown.
        Assert.Equal({"'a.bat'への変更を保存しますか？"}, Answer(AddressOf Main.btnSave.PerformClick, Click("No")))
        Assert.Equal("echo one" & vbCrLf & "echo two" & vbCrLf, File.ReadAllText(bat))
        ' The menu's Save goes through the same question; after Yes the box is read-only again.
        Answer(AddressOf Main.tsmSave.PerformClick, Click("Yes"))
        Assert.Equal("echo one" & vbCrLf & "echo two" & vbCrLf & "echo three", File.ReadAllText(bat))
        Assert.True(Main.tboxBat.ReadOnly)
    End Sub

    <Fact>
    Public Sub EditIsRefusedForOtherFileTypes()
        ' Even with exe set as the listed extension, Modify leaves the box read-only.
        Write("cfg/Setting.xml", "<root><Setting><xxxxxxx><extension>exe</extension></xxxxxxx></Setting></root>")
        Write("bat/a.exe", "")
        Open()
        Main.lbBat.SelectedItem = "a.exe"
        Main.btnModify.PerformClick()
        Assert.True(Main.tboxBat.ReadOnly)
    End Sub

    <Fact>
    Public Sub SaveAsWritesIntoTheCurrentGroup()
        Write("bat/g1/a.bat", "")
        Open()
        Main.lbGroup.SelectedItem = "g1"
        Main.tsmNew.PerformClick()
        Main.tboxBat.Text = "echo x"
        Answer(AddressOf Main.tsmSaveAs.PerformClick,
               Sub(f)
                   ' Renaming in the dialog, and the file must land in the selected group g1, not
                   ' in bat/.
                   Find(Of ComboBox)(f, Function(c) c.Text.StartsWith("新しいファイル")).Text = "x.bat"
                   Click("Save")(f)
               End Sub)
        Assert.Equal("echo x", File.ReadAllText(Path.Combine(Dir, "bat", "g1", "x.bat")))
        Assert.Equal({"a.bat", "x.bat"}, Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub DeleteAsksThenDeletes()
        Dim bat = Write("bat/a.bat", "")
        Open()
        Main.lbBat.SelectedItem = "a.bat"
        Answer(AddressOf Main.btnDelete.PerformClick, Click("No"))
        Assert.True(File.Exists(bat))
        ' Yes to the question, then OK to the done message; the list is empty afterward.
        Dim said = Answer(AddressOf Main.btnDelete.PerformClick, Click("Yes"), Click("OK"))
        Assert.Equal({"a.bat を削除しますか？", "削除しました。"}, said)
        Assert.False(File.Exists(bat))
        Assert.Empty(Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub ReloadReadsGroupsAndFilesAgain()
        Open()
        ' Written after Open, so only the reload can show it; with an empty top folder, 全件 shows
        ' a.bat without any separator.
        Write("bat/g/a.bat", "")
        Main.btnReload.PerformClick()
        Assert.Equal({"全件", "g"}, Items(Main.lbGroup))
        Assert.Equal({"a.bat"}, Items(Main.lbBat))
        Write("bat/b.bat", "")
        ' F5 on the main window does the same reload, now giving b.bat, a separator, then a.bat.
        Raise(Main, "OnKeyDown", New KeyEventArgs(Keys.F5))
        Assert.Equal({"b.bat", Delimiter, "a.bat"}, Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub CloseAsksWhileEditingAndKeepsTheSize()
        Open()
        ' The width and height set here must be written on close and restored by the next Open.
        Main.ClientSize = New Size(700, 500)
        Main.btnNew.PerformClick()
        ' Closing with an unsaved new file asks first; No must keep the window open.
        Assert.Equal({"編集中のファイルが保存されていません。" & Environment.NewLine & "破棄してもよろしいですか？"},
                     Answer(AddressOf Main.tsmClose.PerformClick, Click("No")))
        Assert.True(Main.Visible)
        Answer(AddressOf Main.tsmClose.PerformClick, Click("Yes"))
        Assert.True(Main.IsDisposed)
        Assert.Equal("700", ReadSetting("width"))
        Open()
        Assert.Equal(New Size(700, 500), Main.ClientSize)
    End Sub

    <Fact>
    Public Sub CtrlCCopiesTheSelectionAsPlainText()
        Write("bat/a.bat", "echo copy")
        Open()
        Main.lbBat.SelectedItem = "a.bat"
        ' Start 5, length 4 selects "copy" in "echo copy".
        Main.tboxBat.Select(5, 4)
        Raise(Main.tboxBat, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
        Assert.Equal("copy", Clipboard.GetText())
        ' Only plain text may reach the clipboard, with no RTF alongside it.
        Assert.False(Clipboard.ContainsData(DataFormats.Rtf))
    End Sub

    <Fact>
    Public Sub RightClickSelectsTheFileAndOpensTheMenuButNotOnADelimiter()
        Write("bat/a.bat", "")
        Write("bat/g/b.bat", "")
        Open()
        Dim rightClick = Sub(index As Integer)
                             ' Offset 2,2 into the item's rectangle so that the click lands on
                             ' that item.
                             Dim at = Main.lbBat.GetItemRectangle(index).Location + New Size(2, 2)
                             Raise(Main.lbBat, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, at.X, at.Y, 0))
                             Raise(Main.lbBat, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X, at.Y, 0))
                         End Sub
        ' The list is a.bat, separator, b.bat; index 1 is the separator, so no menu appears.
        rightClick(1)
        Assert.False(Main.ContextMenuStrip1.Visible)
        rightClick(2)
        Assert.Equal("b.bat", Main.lbBat.SelectedItem)
        Assert.True(Main.ContextMenuStrip1.Visible)
        ' The empty text is the separator between the run and edit items.
        Assert.Equal({"実行", "管理者として実行", "", "編集", "削除"}, Main.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Main.ContextMenuStrip1.Close()
    End Sub

End Class
