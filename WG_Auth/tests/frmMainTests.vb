Imports System.Configuration
Imports System.IO
Imports System.Net
Imports WG_Auth
Imports Xunit

Public Class frmMainTests

    Public Sub New()
        ' FBNotFoundPath names a page beside IA4WG.exe, read from the current folder as the start command does.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
    End Sub

    Private Shared Function ShowForm() As frmMain
        Dim form As New frmMain()
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub ShowsThePageServedAtTheConfiguredFireboxAddress()
        Using firebox As New HttpListener()
            firebox.Prefixes.Add("http://" & ConfigurationManager.AppSettings("Firebox_IP") & ":" & ConfigurationManager.AppSettings("Firebox_Port") & "/")
            firebox.Start()
            firebox.BeginGetContext(Sub(result)
                                        Dim context As HttpListenerContext = firebox.EndGetContext(result)
                                        Dim page As Byte() = Text.Encoding.ASCII.GetBytes("page at " & context.Request.Url.AbsolutePath)
                                        context.Response.OutputStream.Write(page, 0, page.Length)
                                        context.Response.Close()
                                    End Sub, Nothing)

            Dim form As frmMain = ShowForm()

            Assert.Equal("page at /applet.html", form.wbMain.Text)
            form.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheNotFoundPageWhenNothingAnswers()
        Dim form As frmMain = ShowForm()

        Assert.Equal(File.ReadAllText("FBNotFound.html"), form.wbMain.Text)
        form.Dispose()
    End Sub

    ' The window manager answers a moment later; waits for it.
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim deadline As Date = Now.AddSeconds(10)
        While Not done() AndAlso Now < deadline
            Application.DoEvents()
        End While
    End Sub

    <Fact>
    Public Sub MinimisingHidesTheWindowAndTheTrayShowsItAgain()
        Dim form As frmMain = ShowForm()

        form.WindowState = FormWindowState.Minimized
        WaitFor(Function() Not form.Visible)
        Assert.False(form.Visible)

        ' Under Mono the window manager maps the window again while Visible still reads False,
        ' so the restored state is what tells that it is back on screen.
        form.NotifyIcon.ContextMenu.MenuItems(0).PerformClick()
        WaitFor(Function() form.WindowState = FormWindowState.Normal)
        Assert.Equal(FormWindowState.Normal, form.WindowState)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub LogsAnErrorToTheSystemLogAndClosesWhenNoPageLoads()
        ' Mono keeps the log as files when MONO_EVENTLOG_TYPE is local:DIR (the README's test command sets it).
        Dim logFolder As String = Path.Combine(Environment.GetEnvironmentVariable("MONO_EVENTLOG_TYPE").Substring("local:".Length), "System")
        Directory.CreateDirectory(logFolder)
        Dim before As String() = Directory.GetFiles(logFolder)

        ' Started from a folder without the not-found page, while nothing answers at the Firebox address.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim form As frmMain = ShowForm()

        Dim entries = Directory.GetFiles(logFolder).Except(before).Select(Function(f) File.ReadAllText(f))
        Assert.Contains(entries, Function(entry) entry.Contains("Source: WG_AUTH") AndAlso entry.Contains("EntryType: 1") AndAlso entry.Contains("Error encountered"))
        Assert.True(form.IsDisposed)
    End Sub

End Class
