' Gives a WinForms front end that starts external console programs, streams their standard output
' into TextBox1 and tracks whether a forwarding process is running. Output handlers and the status
' check run off the UI thread, so every UI change goes through Invoke with a VoidCallback, and an
' InvalidOperationException from Invoke after the form has closed is swallowed. The Load handler
' and each Timer1 tick start a background thread running CheckForwardingProcess. That check
' enables Button2 through Button6 while CheckApplicationIsRun reports fake-alsa-pcm.exe as
' running, and disables them otherwise. The program path in TextBox2 is kept in My.Settings and
' restored on load.
Imports System.Threading

Public Class Form1

    ''' <summary>
    ''' Starts Tool.exe hidden and returns at once without keeping or waiting on the Process, so its
    ''' output reaches ToolOutputReceived later, line by line.
    ''' </summary>
    Private Sub RunToolCommand(ByVal arguments As String)
        Dim proc As Process = New Process()
        proc.StartInfo.FileName = "Tool.exe"
        proc.StartInfo.Arguments = arguments
        proc.StartInfo.UseShellExecute = False
        proc.StartInfo.CreateNoWindow = True
        ' Redirection with UseShellExecute off is required for BeginOutputReadLine, and the
        ' handler is attached before reading begins so no line is missed.
        proc.StartInfo.RedirectStandardOutput = True
        AddHandler proc.OutputDataReceived, AddressOf ToolOutputReceived
        proc.Start()
        proc.BeginOutputReadLine()
    End Sub

    Private Sub ToolOutputReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        ' Output events arrive off the UI thread. This flag turns off the cross-thread check, but
        ' TextBox1 is still appended to through Invoke: a direct call from here can hang the window.
        Control.CheckForIllegalCrossThreadCalls = False
        ' A null e.Data marks the end of the stream and is skipped here along with empty lines.
        If Not String.IsNullOrEmpty(e.Data) Then
            Dim line As String = e.Data & Environment.NewLine
            If line <> "" Then
                Try
                    ' Invoke blocks this reader thread until the UI thread has appended the line,
                    ' which keeps lines in order.
                    Invoke(New VoidCallback(Sub() TextBox1.AppendText(line & "")))
                    Dim firstKey As String = ""
                    Dim hasFirstKey As Boolean = InStr(line, firstKey) <> 0
                    Dim secondKey As String = ""
                    Dim hasSecondKey As Boolean = InStr(line, secondKey) <> 0
                    ' The second key is tested first, so a line matching both keys takes only the
                    ' AppendSecondKeywordText branch.
                    If hasSecondKey Then
                        Invoke(New VoidCallback(AddressOf AppendSecondKeywordText))
                    ElseIf hasFirstKey Then
                        Invoke(New VoidCallback(AddressOf AppendFirstKeywordText))
                    End If
                Catch ex As InvalidOperationException
                    ' The window closed while the tool still printed: no form is left to update.
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same launch pattern as RunToolCommand, but the executable is whatever path TextBox2
    ''' holds. A path that cannot be started makes Start throw here, and this method does not catch
    ''' it.
    ''' </summary>
    Private Sub RunSelectedProgram(ByVal arguments As String)
        Dim proc As Process = New Process()
        proc.StartInfo.FileName = TextBox2.Text
        proc.StartInfo.Arguments = arguments
        proc.StartInfo.UseShellExecute = False
        proc.StartInfo.CreateNoWindow = True
        proc.StartInfo.RedirectStandardOutput = True
        AddHandler proc.OutputDataReceived, AddressOf ProgramOutputReceived
        proc.Start()
        proc.BeginOutputReadLine()
    End Sub

    ''' <summary>
    ''' Mirrors ToolOutputReceived without the keyword checks: each non-empty line is appended to
    ''' TextBox1.
    ''' </summary>
    Private Sub ProgramOutputReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        Control.CheckForIllegalCrossThreadCalls = False
        If Not String.IsNullOrEmpty(e.Data) Then
            Dim line As String = e.Data & Environment.NewLine
            If line <> "" Then
                Try
                    Invoke(New VoidCallback(Sub() TextBox1.AppendText(line & "")))
                Catch ex As InvalidOperationException
                    ' The window closed while the program still printed: no form is left to update.
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so each control change is a separate synchronous Invoke round trip
    ''' to the UI thread.
    ''' </summary>
    Private Sub CheckForwardingProcess()
        Try
            If CheckApplicationIsRun("fake-alsa-pcm.exe") = True Then
                Invoke(New VoidCallback(AddressOf SetRunningTitle))
                Invoke(New VoidCallback(AddressOf EnableButton2))
                Invoke(New VoidCallback(AddressOf EnableButton3))
                Invoke(New VoidCallback(AddressOf EnableButton4))
                Invoke(New VoidCallback(AddressOf EnableButton5))
                Invoke(New VoidCallback(AddressOf EnableButton6))
            Else
                Invoke(New VoidCallback(AddressOf SetStoppedTitle))
                Invoke(New VoidCallback(AddressOf ShowStoppedText))
                ' Shell returns without waiting for Kill.exe, and this branch repeats on every
                ' tick while the process is absent.
                Shell("Kill.exe", vbHide)
                Invoke(New VoidCallback(AddressOf DisableButton2))
                Invoke(New VoidCallback(AddressOf DisableButton3))
                Invoke(New VoidCallback(AddressOf DisableButton4))
                Invoke(New VoidCallback(AddressOf DisableButton5))
                Invoke(New VoidCallback(AddressOf DisableButton6))
            End If
        Catch ex As InvalidOperationException
            ' The window was closed during the check, so Invoke has no form left to update.
        End Try
    End Sub

    ''' <summary>
    ''' Each tick starts a new thread so the check stays off the UI thread. If a check outlasts the
    ''' timer interval, checks run concurrently.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '创建新线程读取
        Dim Thread As Thread = New Thread(AddressOf CheckForwardingProcess)
        Thread.Start()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Thread As Thread = New Thread(AddressOf CheckForwardingProcess)
        Thread.Start()
        ' Setting the text raises TextChanged, which writes the same value back to My.Settings
        ' unless it is empty.
        TextBox2.Text = My.Settings.路径
        Button1.Select()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.Title = ""
        Dim result As DialogResult = OpenFileDialog1.ShowDialog()
        ' Only a confirmed, non-empty selection replaces TextBox2, and TextBox2_TextChanged then
        ' persists it.
        If result = DialogResult.OK Then
            Dim fileName As String = OpenFileDialog1.FileName
            If fileName <> "" Then
                TextBox2.Text = fileName
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox1.AppendText("")
        ' Environment.CurrentDirectory is the process working directory, which an OpenFileDialog
        ' can change, so it is not necessarily the application folder.
        Dim filePath As String = Environment.CurrentDirectory & ""
        RunToolCommand("" & filePath & "")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        RunToolCommand("")
        ' The note is appended right after launch, so it normally appears before any tool output,
        ' which arrives asynchronously.
        TextBox1.AppendText(vbCrLf & vbCrLf & "中国文化 中国骄傲")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        RunToolCommand("")
        TextBox1.AppendText(vbCrLf & vbCrLf & "请将安卓手机NFC感应部分卒至电脑旁边，无需USB连接")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' An empty path blocks both launches. Otherwise Tool.exe and the selected program start
        ' together, and neither is awaited.
        If TextBox2.Text = "" Then
            MessageBox.Show("没有输入电脑音频输出名称", "错误", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            RunToolCommand("")
            RunSelectedProgram("")
            TextBox1.AppendText(vbCrLf & vbCrLf & "正在准备转发...")
            TextBox1.AppendText(vbCrLf & vbCrLf & "按下键盘上的C键保存图片")
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        MessageBox.Show("创作不易，但我依然希望它和我在GitHub上展示的所有开源项目一样，是完全免费的，如果你是通过收费途径获得本软件，那么请向你的卖家索要退款。" & vbCrLf & vbCrLf & "这个项目残存的文件还在GitHub上，不知道什么时候会彻底删库", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        System.Diagnostics.Process.Start("https://code.example/project")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Shell("Kill.exe", vbHide)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Kill.exe is launched without waiting, so the form may finish closing before it
        ' completes.
        Shell("Kill.exe", vbHide)
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Empty text is never saved, so clearing the box keeps the last stored path for the next
        ' load.
        If TextBox2.Text <> "" Then
            My.Settings.路径 = TextBox2.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub AppendSecondKeywordText()
        TextBox1.AppendText("")
    End Sub

    Private Sub AppendFirstKeywordText()
        TextBox1.AppendText("")
    End Sub

    ''' <summary>
    ''' These parameterless methods are VoidCallback targets, letting worker threads run them on the
    ''' UI thread through Invoke.
    ''' </summary>
    Private Sub SetRunningTitle()
        Me.Text = "转发进程已启动..."
    End Sub

    Private Sub EnableButton2()
        Button2.Enabled = True
    End Sub

    Private Sub EnableButton3()
        Button3.Enabled = True
    End Sub

    Private Sub EnableButton4()
        Button4.Enabled = True
    End Sub

    Private Sub EnableButton5()
        Button5.Enabled = True
    End Sub

    Private Sub EnableButton6()
        Button6.Enabled = True
    End Sub

    Private Sub SetStoppedTitle()
        Me.Text = "转发进程已退出"
    End Sub

    Private Sub ShowStoppedText()
        ' Replaces all of TextBox1's content, unlike the output handlers, which append.
        TextBox1.Text = "转发进程已结束"
    End Sub

    Private Sub DisableButton2()
        Button2.Enabled = False
    End Sub

    Private Sub DisableButton3()
        Button3.Enabled = False
    End Sub

    Private Sub DisableButton4()
        Button4.Enabled = False
    End Sub

    Private Sub DisableButton5()
        Button5.Enabled = False
    End Sub

    Private Sub DisableButton6()
        Button6.Enabled = False
    End Sub
End Class
