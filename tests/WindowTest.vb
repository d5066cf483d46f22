<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A working folder of its own (the program keeps bat/, cfg/ and history/ there) and the main
''' window as the program opens it: the default instance, which wndSetting reads too.
''' </summary>
Public MustInherit Class WindowTest : Implements IDisposable

    Protected ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected Main As frmMATBAT

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Environment.CurrentDirectory = Dir
    End Sub

    Protected Function ReadSetting(key As String) As String
        Dim doc As New Xml.XmlDocument()
        doc.Load(Path.Combine(Dir, "cfg", "Setting.xml"))
        Return doc.SelectSingleNode("root/Setting/xxxxxxx/" & key).InnerText
    End Function

    Protected Shared Function Items(list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>Opens the main window, as the start does.</summary>
    Protected Sub Open()
        Main = Global.まとめてバッチ.My.MyProject.Forms.frmMATBAT
        Main.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Writes a file under the working folder as Shift-JIS; executable makes it runnable here.</summary>
    Protected Function Write(name As String, text As String, Optional executable As Boolean = False) As String
        Dim p As String = Path.Combine(Dir, name)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllText(p, text, Encoding.GetEncoding("Shift-JIS"))
        If executable Then Process.Start("chmod", "+x """ & p & """").WaitForExit()
        Return p
    End Function

    ''' <summary>Runs the action and answers, in order, the windows it opens; returns what each said.</summary>
    Protected Function Answer(action As Action, ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim said As New List(Of String)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.Visible AndAlso Not seen.Contains(f) Then
                        seen.Add(f)
                        Dim msg = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        said.Add(If(msg Is Nothing, f.Text, CStr(msg.GetValue(f))))
                        ' A window no answer was given for is closed, so the test fails instead of waiting.
                        Dim answerOf = If(said.Count <= answers.Length, answers(said.Count - 1), Sub(x As Form) x.Close())
                        f.BeginInvoke(Sub() answerOf(f))
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return said
    End Function

    ''' <summary>An answer that clicks the window's button with this text.</summary>
    Protected Shared Function Click(text As String) As Action(Of Form)
        Return Sub(f) Find(Of Button)(f, Function(b) b.Text = text).PerformClick()
    End Function

    ''' <summary>Raises a control's event as the user's mouse or keys would, e.g. "OnKeyUp".</summary>
    Protected Shared Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                              Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Protected Shared Function Find(Of T As Control)(parent As Control, match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(DirectCast(c, T)) Then Return DirectCast(c, T)
            Dim inner = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Answer(Sub() Main.Close(), Click("Yes"))
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Dir, True)
    End Sub

End Class
