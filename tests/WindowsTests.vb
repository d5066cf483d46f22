''' <summary>The windows the main window opens: settings, group, version.</summary>
Public Class WindowsTests : Inherits WindowTest

    <Fact>
    Public Sub SettingsOkRewritesTheFileAndReloadsTheList()
        Write("bat/a.bat", "")
        Write("bat/b.cmd", "")
        Open()
        Dim folderShown As String = Nothing
        Answer(AddressOf Main.tsmSetting.PerformClick,
               Sub(f)
                   ' The settings window is a wndSetting.
                   Dim w = DirectCast(f, wndSetting)
                   folderShown = w.txtFolderPath.Text
                   ' Toggles the multi-start ban from its default 1 to 0.
                   w.btnDisMltFlg.PerformClick()
                   w.txtExtension.Text = "cmd"
                   w.btnAdd.PerformClick()
                   w.txtHISKB.Text = "5"
                   w.btnOk.PerformClick()
               End Sub)
        ' The folder is shown joined with a backslash.
        Assert.Equal(Dir & "\bat", folderShown)
        ' Extensions are stored joined by "|", and OK reloads the list, so b.cmd now appears.
        Assert.Equal("bat|cmd", ReadSetting("extension"))
        Assert.Equal("0", ReadSetting("disMltFlg"))
        Assert.Equal("5", ReadSetting("history"))
        Assert.Equal({"a.bat", "b.cmd"}, Items(Main.lbBat))
    End Sub

    <Fact>
    Public Sub SettingsCancelChangesNothing()
        Open()
        ' Cancel must leave the settings file byte for byte as it was.
        Dim before = File.ReadAllText(Path.Combine(Dir, "cfg", "Setting.xml"))
        Answer(AddressOf Main.tsmSetting.PerformClick,
               Sub(f)
                   Dim w = DirectCast(f, wndSetting)
                   w.txtHISKB.Text = "5"
                   w.btnCancel.PerformClick()
               End Sub)
        Assert.Equal(before, File.ReadAllText(Path.Combine(Dir, "cfg", "Setting.xml")))
    End Sub

    <Fact>
    Public Sub ExtensionsRefuseBadCharactersIgnoreDuplicatesAndDelete()
        Open()
        Dim w As New wndSetting
        w.Show()
        ' Splitting on spaces gives ten characters; each one, placed after "b", must be refused
        ' with the same message. Unlike group names, "." is also barred here.
        For Each bad In ". \ / : * ? "" < > |".Split(" "c)
            w.txtExtension.Text = "b" & bad
            Assert.Equal({"拡張子には次の文字は使えません:" & Environment.NewLine & ". \ / : * ? """" < > |"},
                         Answer(AddressOf w.btnAdd.PerformClick, Click("OK")))
        Next
        w.txtExtension.Text = "bat"
        ' bat is already loaded from the default setting, so adding it again keeps one entry.
        w.btnAdd.PerformClick()
        Assert.Equal({"bat"}, Items(w.lbExtension))
        w.txtExtension.Text = "bat"
        ' Delete removes the extension matching the typed text.
        w.btnDel.PerformClick()
        Assert.Empty(Items(w.lbExtension))
        w.Close()
    End Sub

    <Fact>
    Public Sub AddGroupMakesTheFolderAndReloads()
        Open()
        Answer(AddressOf Main.btnAddGroup.PerformClick,
               Sub(f)
                   Dim w = DirectCast(f, wndAddGroup)
                   ' The dialog takes the base window's black background.
                   Assert.Equal(Color.Black, w.BackColor)
                   w.txtGroupName.Text = "仕事"
                   w.btnOk.PerformClick()
               End Sub)
        Assert.True(Directory.Exists(Path.Combine(Dir, "bat", "仕事")))
        ' The main window reloads its groups after the dialog's OK.
        Assert.Equal({"全件", "仕事"}, Items(Main.lbGroup))
    End Sub

    <Fact>
    Public Sub AddGroupRefusesAnEmptyOrInvalidName()
        Open()
        Dim w As New wndAddGroup
        w.Show()
        w.txtGroupName.Text = ""
        Assert.Equal({"グループ名を入力してください。"}, Answer(AddressOf w.btnOk.PerformClick, Click("OK")))
        w.txtGroupName.Text = "a:b"
        Assert.Equal({"グループ名には次の文字は使えません:" & Environment.NewLine & "\ / : * ? """" < > |"},
                     Answer(AddressOf w.btnOk.PerformClick, Click("OK")))
        ' After both refusals, intBtnType stays 0, the window stays open and no folder is made.
        Assert.Equal(0, w.intBtnType)
        Assert.True(w.Visible)
        Assert.Empty(Directory.GetDirectories(Path.Combine(Dir, "bat")))
        w.Close()
    End Sub

    <Fact>
    Public Sub VersionShowsTheProgramsNameAndVersion()
        Open()
        Dim shown As String() = Nothing
        Dim said = Answer(AddressOf Main.tsmVersion.PerformClick,
                          Sub(f)
                              ' The labels' texts in control order: the version line first, then
                              ' the name.
                              shown = f.Controls.OfType(Of Label).Select(Function(l) l.Text).ToArray()
                              Click("OK")(f)
                          End Sub)
        Assert.Equal({"バージョン情報"}, said)
        ' Under the test host the running program is not まとめてバッチ.exe, so only the form is checked.
        Assert.Matches("^Version \d+\.\d+", shown(0))
        ' The name is not compared, since the host process's name is reported here.
        Assert.NotEqual("", shown(1))
    End Sub

End Class
