''' <summary>The program started as the README starts it, in the working folder.</summary>
Public Class StartTests : Inherits WindowTest

    Private Function Start() As Process
        ' Runs the built program under mono with the test folder as its working folder, so it uses
        ' that folder's cfg, bat and history.
        Return Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppContext.BaseDirectory, "まとめてバッチ.exe") & """") With {
            .UseShellExecute = False, .WorkingDirectory = Dir})
    End Function

    <Theory>
    <InlineData("1", True)>
    <InlineData("0", False)>
    Public Sub SecondStartEndsAtOnceOnlyWhenMultiStartIsBanned(disMltFlg As String, secondEnds As Boolean)
        ' disMltFlg 1 bans a second instance; 0 allows one.
        Write("cfg/Setting.xml", "<root><Setting><xxxxxxx><disMltFlg>" & disMltFlg & "</disMltFlg></xxxxxxx></Setting></root>")
        Dim first = Start()
        Dim second As Process = Nothing
        Try
            ' The first window has loaded once it has made its history file.
            Dim waited = Stopwatch.StartNew()
            ' Polls every 200 ms for up to 30 s.
            While Not File.Exists(Path.Combine(Dir, "history", "History.xml")) AndAlso waited.Elapsed.TotalSeconds < 30
                Threading.Thread.Sleep(200)
            End While
            second = Start()
            ' WaitForExit(6000) is true only if the second instance quits within 6 s; the first
            ' must be running in both cases.
            Assert.Equal(secondEnds, second.WaitForExit(6000))
            Assert.False(first.HasExited)
        Finally
            For Each p In {first, second}
                ' Kills whichever process is still running, so none outlives the test.
                If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub HelpFileIsBesideTheProgramWithItsPage()
        ' chmls lists the entries of the help file beside the program; the file must contain
        ' /index.html.
        Dim chmls = Process.Start(New ProcessStartInfo("chmls", "list """ & Path.Combine(AppContext.BaseDirectory, "まとめてバッチ.chm") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim listing = chmls.StandardOutput.ReadToEnd()
        chmls.WaitForExit()
        Assert.Contains("/index.html", listing)
    End Sub

End Class
