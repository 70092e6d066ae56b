Public Class Form1Tests
    Implements IDisposable

    ' Form1 as the program creates it: My.Forms' Form1, shown.
    Private Shared Function Open() As Form1
        ' This is the default instance: once the previous Form1 is disposed, reading it creates a
        ' new one, which is how the saved-path test gets a fresh form.
        Dim form As Form1 = 安卓投屏音频转发.My.MyProject.Forms.Form1
        form.Show()
        Return form
    End Function

    ' Pumps the window's messages until done holds.
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        ' Twenty seconds bounds every wait, so a condition that never holds fails the test as
        ' "timed out" instead of hanging.
        Dim deadline As Date = Now.AddSeconds(20)
        Do Until done()
            Assert.True(Now < deadline, "timed out")
            ' Without DoEvents the timer ticks and invoked callbacks that change the condition
            ' could never run on this thread.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' Stops the watch and lets a check still under way finish before the window goes.
    Private Shared Sub Close(ByVal form As Form1)
        form.Timer1.Stop()
        Dim settle As Date = Now.AddSeconds(1)
        ' The settle second goes through WaitFor so messages keep being pumped while it passes.
        WaitFor(Function() Now > settle)
        form.Close()
        WaitFor(Function() form.IsDisposed)
    End Sub

    Private Shared Function StartForwarding() As Process
        ' A Kill.exe still running, run by a stopped watch or a close, would end it at once.
        WaitFor(Function() Process.GetProcessesByName("Kill").Length = 0)
        ' Started by full path so its main module is the file fake-alsa-pcm.exe that the watch and
        ' Kill.exe match.
        Return Process.Start(IO.Path.GetFullPath("fake-alsa-pcm.exe"))
    End Function

    ' Form1 opened once forwarding runs, with the watch showing it.
    Private Shared Function OpenRunning() As Form1
        Dim form As Form1 = Open()
        ' Call only after StartForwarding; otherwise the title never shows the running text and
        ' the wait times out.
        WaitFor(Function() form.Text = "转发进程已启动...")
        Return form
    End Function

    Private Shared Function IsStopped(ByVal form As Form1) As Boolean
        ' Requires the title and both buttons together, so a wait on it sees the whole stopped
        ' state.
        Return form.Text = "转发进程已退出" AndAlso Not form.Button2.Enabled AndAlso Not form.Button6.Enabled
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each proc As Process In Process.GetProcessesByName("fake-alsa-pcm")
            proc.Kill()
        Next
    End Sub

    <Fact>
    Public Sub OpensWithTitleIconAndTheSavedPath()
        安卓投屏音频转发.My.Settings.路径 = "/opt/audio/player"
        Dim form As Form1 = 安卓投屏音频转发.My.MyProject.Forms.Form1
        Assert.Equal("安卓投屏音频转发", form.Text)
        Assert.NotNull(form.Icon)
        form.Show()
        Assert.Equal("/opt/audio/player", form.TextBox2.Text)
        ' Nothing was started here, so the watch must settle on the stopped state.
        WaitFor(Function() IsStopped(form))
        Close(form)
    End Sub

    <Fact>
    Public Sub WatchFollowsTheForwardingProcess()
        Dim form As Form1 = Open()
        WaitFor(Function() IsStopped(form))
        Assert.Equal("转发进程已结束", form.TextBox1.Text)
        Assert.False(form.Button5.Enabled)
        StartForwarding()
        WaitFor(Function() form.Text = "转发进程已启动..." AndAlso form.Button6.Enabled)
        Assert.True(form.Button2.Enabled AndAlso form.Button3.Enabled AndAlso form.Button4.Enabled AndAlso form.Button5.Enabled)
        Close(form)
    End Sub

    <Fact>
    Public Sub PathIsSavedKeptWhenClearedAndBackInANewForm1()
        Dim form As Form1 = Open()
        form.TextBox2.Text = "/opt/audio/output.exe"
        ' Clearing the box must leave the saved value as it was; the second Open then gets a new
        ' Form1 that loads it.
        form.TextBox2.Text = ""
        Assert.Equal("/opt/audio/output.exe", 安卓投屏音频转发.My.Settings.路径)
        Close(form)
        form = Open()
        Assert.Equal("/opt/audio/output.exe", form.TextBox2.Text)
        Close(form)
    End Sub

    <Fact>
    Public Sub Button2RunsTheToolWithTheWorkingFolder()
        StartForwarding()
        Dim form As Form1 = OpenRunning()
        form.Button2.PerformClick()
        ' The tool stub echoes its arguments, so the log line shows the working folder it was
        ' passed.
        WaitFor(Function() form.TextBox1.Text.Contains("Tool.exe " & Environment.CurrentDirectory))
        Close(form)
    End Sub

    <Theory>
    <InlineData(3, "中国文化 中国骄傲")>
    <InlineData(4, "请将安卓手机NFC感应部分卒至电脑旁边，无需USB连接")>
    Public Sub Buttons3And4RunTheToolAndShowTheirText(ByVal button As Integer, ByVal text As String)
        StartForwarding()
        Dim form As Form1 = OpenRunning()
        CType(form.Controls("Button" & button), Button).PerformClick()
        ' Checked before any wait, so the button's text must be written during the click; the
        ' tool's line arrives later.
        Assert.Contains(text, form.TextBox1.Text)
        WaitFor(Function() form.TextBox1.Text.Contains("Tool.exe"))
        Close(form)
    End Sub

    <Fact>
    Public Sub ToolOutputStillReachesTheLogOnceItScrolls()
        StartForwarding()
        Dim form As Form1 = OpenRunning()
        ' Thirty runs overfill the log box. They are clicked under a message loop like the
        ' program's own, which reads the display while the output arrives.
        Dim ticks As Integer = 0
        ' This Windows Forms timer ticks only while a loop runs here; Application.Run supplies it,
        ' and ExitThread after the 31st tick returns control.
        Dim clicks As New Timer With {.Interval = 100}
        AddHandler clicks.Tick, Sub()
                                    ticks += 1
                                    If ticks <= 30 Then
                                        form.Button3.PerformClick()
                                    Else
                                        clicks.Stop()
                                        Application.ExitThread()
                                    End If
                                End Sub
        clicks.Start()
        Application.Run()
        ' Splitting gives one more piece than occurrences: thirty tool lines give 31 pieces.
        WaitFor(Function() form.TextBox1.Text.Split({"Tool.exe"}, StringSplitOptions.None).Length = 31)
        Close(form)
    End Sub

    <Fact>
    Public Sub Button5RunsTheToolAndThePickedProgram()
        StartForwarding()
        Dim form As Form1 = OpenRunning()
        form.TextBox2.Text = IO.Path.GetFullPath("Tool.exe")
        form.Button5.PerformClick()
        Assert.Contains("正在准备转发...", form.TextBox1.Text)
        Assert.Contains("按下键盘上的C键保存图片", form.TextBox1.Text)
        ' One line from the tool, one from the program.
        WaitFor(Function() form.TextBox1.Text.Split({"Tool.exe"}, StringSplitOptions.None).Length = 3)
        Close(form)
    End Sub

    <Fact>
    Public Sub Button6EndsForwarding()
        Dim forwarding As Process = StartForwarding()
        Dim form As Form1 = OpenRunning()
        form.Button6.PerformClick()
        WaitFor(Function() forwarding.HasExited AndAlso IsStopped(form))
        Close(form)
    End Sub

    <Fact>
    Public Sub ClosingEndsForwarding()
        Dim forwarding As Process = StartForwarding()
        Dim form As Form1 = OpenRunning()
        Close(form)
        WaitFor(Function() forwarding.HasExited)
    End Sub

    <Fact>
    Public Sub CheckApplicationIsRun_NeedsAProcessFromThatFile()
        Dim forwarding As Process = StartForwarding()
        ' Waited for, since a just-started process may not yet expose its main module.
        WaitFor(Function() CheckApplicationIsRun("fake-alsa-pcm.exe"))
        ' Found by name, but started from another file than "fake-alsa-pcm".
        Assert.False(CheckApplicationIsRun("fake-alsa-pcm"))
        forwarding.Kill()
        forwarding.WaitForExit()
        Assert.False(CheckApplicationIsRun("fake-alsa-pcm.exe"))
    End Sub
End Class
