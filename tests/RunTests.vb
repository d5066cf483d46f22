''' <summary>Runs through the shell and the history of runs.</summary>
Public Class RunTests : Inherits WindowTest

    ''' <summary>
    ''' A shell script, because runs go through the shell here; each run appends one "hi" line to
    ''' out.txt in the working folder.
    ''' </summary>
    Private Const Hello As String = "#!/bin/sh" & vbLf & "echo hi >> out.txt" & vbLf

    Private Function Run(button As Button, ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim said = Answer(AddressOf button.PerformClick, answers)
        Threading.Thread.Sleep(1100) ' the history copy is named by the second the run ended
        Return said
    End Function

    Private Function HistoryRows() As String()
        ' Sub-item 1 holds the file name that was run.
        Return Main.lvHistory.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    Private Function Copies() As String()
        ' Copies are the .bat files in history/, sorted by name; History.xml itself is excluded by
        ' the pattern.
        Return Directory.GetFiles(Path.Combine(Dir, "history"), "*.bat").Select(AddressOf Path.GetFileName).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub RunStartsTheFileAndRecordsIt()
        Write("bat/hello.bat", Hello, executable:=True)
        Open()
        Main.lbBat.SelectedItem = "hello.bat"
        Assert.Equal({"実行します。"}, Run(Main.btnExec, Click("OK")))
        Assert.Equal("hi", File.ReadAllText(Path.Combine(Dir, "out.txt")).Trim())
        Assert.Equal({"hello.bat"}, HistoryRows())
        Dim copy = Assert.Single(Copies())
        Assert.Equal(Hello, File.ReadAllText(Path.Combine(Dir, "history", copy)))
        ' History.xml must pair the run file's name with its copy's name.
        Assert.Contains("hello.bat?" & copy & "?", File.ReadAllText(Path.Combine(Dir, "history", "History.xml")))
    End Sub

    <Fact>
    Public Sub CancelRunsNothing()
        Write("bat/hello.bat", Hello, executable:=True)
        Open()
        Main.lbBat.SelectedItem = "hello.bat"
        ' Cancel on the confirmation must run nothing and record nothing.
        Run(Main.btnExec, Click("Cancel"))
        Assert.False(File.Exists(Path.Combine(Dir, "out.txt")))
        Assert.Empty(HistoryRows())
    End Sub

    <Fact>
    Public Sub RunAsAdministratorStartsTheFileAndRecordsIt()
        Write("bat/hello.bat", Hello, executable:=True)
        Open()
        Main.lbBat.SelectedItem = "hello.bat"
        Run(Main.btnExecAdmin, Click("OK"))
        Assert.True(File.Exists(Path.Combine(Dir, "out.txt")))
        Assert.Equal({"hello.bat"}, HistoryRows())
    End Sub

    <Fact>
    Public Sub RegFileIsStartedAndRecorded()
        Write("cfg/Setting.xml", "<root><Setting><xxxxxxx><extension>reg</extension></xxxxxxx></Setting></root>")
        ' A .reg file takes the same run-and-record path once reg is the set extension.
        Write("bat/a.reg", Hello, executable:=True)
        Open()
        Main.lbBat.SelectedItem = "a.reg"
        Run(Main.btnExec, Click("OK"))
        Assert.True(File.Exists(Path.Combine(Dir, "out.txt")))
        Assert.Equal({"a.reg"}, HistoryRows())
    End Sub

    <Fact>
    Public Sub HistoryShowsTheCopyRerunsUnderTheFirstNameAndIsTrimmedToTheCount()
        ' History is limited to 2, so a third run must drop the oldest copy.
        Write("cfg/Setting.xml", "<root><Setting><xxxxxxx><history>2</history></xxxxxxx></Setting></root>")
        Dim bat = Write("bat/hello.bat", Hello, executable:=True)
        Open()
        Main.lbBat.SelectedItem = "hello.bat"
        Run(Main.btnExec, Click("OK"))
        Dim first = Assert.Single(Copies())
        Run(Main.btnExec, Click("OK"))
        ' Row 1 is the first run; selecting it shows that copy's text.
        Main.lvHistory.Items(1).Selected = True
        Assert.Equal(Hello, Main.tboxBat.Text)
        ' Delete on a history row opens no window and must keep the copy.
        Assert.Empty(Answer(AddressOf Main.btnDelete.PerformClick))
        Assert.True(File.Exists(Path.Combine(Dir, "history", first)))
        ' The file is changed, but rerunning the history row runs the copy under the first name.
        File.WriteAllText(bat, "changed")
        Run(Main.btnExec, Click("OK"))
        Assert.Equal({"hello.bat", "hello.bat"}, HistoryRows())
        Assert.Equal(2, Copies().Length)
        Assert.DoesNotContain(first, Copies())
        ' The newest copy holds the run copy's text, not "changed".
        Assert.Equal(Hello, File.ReadAllText(Path.Combine(Dir, "history", Copies().Last())))
        ' Three runs in total, so three lines.
        Assert.Equal(3, File.ReadAllLines(Path.Combine(Dir, "out.txt")).Length)

        Main.lvHistory.Items(0).Selected = True
        Main.btnModify.PerformClick()
        Main.tboxBat.Text = "edited"
        ' Save on a history copy; whatever window appears is just closed, and the copy must stay
        ' unchanged.
        Answer(AddressOf Main.tsmSave.PerformClick, Sub(f) f.Close())
        Assert.Equal(Hello, File.ReadAllText(Path.Combine(Dir, "history", Copies().Last())))
    End Sub

    <Fact>
    Public Sub TypedTextRunsFromTmpBatWhichNothingHereRuns()
        Open()
        Main.btnNew.PerformClick()
        Main.tboxBat.Text = "echo hi"
        Assert.Equal("即時実行", Main.btnExec.Text)
        ' Typed text is written to tmp/tmp.bat, which is not executable here, so the association
        ' message appears.
        Assert.Equal({"実行します。", "関連付けされたアプリケーションがありません。"}, Run(Main.btnExec, Click("OK"), Click("OK")))
        Assert.False(File.Exists(Path.Combine(Dir, "tmp", "tmp.bat")))
        Assert.Empty(HistoryRows())
    End Sub

    <Fact>
    Public Sub FilesThatCannotStartAreReportedAndNotRecorded()
        Dim bat = Write("bat/hello.bat", Hello, executable:=True)
        Write("bat/plain.bat", Hello)
        Open()
        Main.lbBat.SelectedItem = "plain.bat"
        ' A file without the execute bit gives the association message; a deleted file gives the
        ' missing-file message.
        Assert.Equal({"実行します。", "関連付けされたアプリケーションがありません。"}, Run(Main.btnExec, Click("OK"), Click("OK")))
        Main.lbBat.SelectedItem = "hello.bat"
        File.Delete(bat)
        Assert.Equal({"実行します。", "ファイルが存在しません。"}, Run(Main.btnExec, Click("OK"), Click("OK")))
        ' Neither failure may add a row or a copy.
        Assert.Empty(HistoryRows())
        Assert.Empty(Copies())
    End Sub

End Class
