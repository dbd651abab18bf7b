Imports System.IO
Imports System.Threading

<Collection("App")>
Public Class ExitTests
    <Fact>
    Public Sub ExitAndClosing_NoKeepsTheProgramRunning()
        App.Start()
        ' No to the closing question keeps the program running, both from the menu and from Close,
        ' which asks the same question.
        Assert.Contains("确定关闭本软件吗", App.Finish(App.Post(Sub() App.Main.退出ToolStripMenuItem.PerformClick()), DialogResult.No))
        Assert.Contains("确定关闭本软件吗", App.Finish(App.Post(Sub() App.Main.Close()), DialogResult.No))
        Assert.True(App.Ui(Function() App.Main.Visible))
    End Sub

    ''' <summary>
    ''' Yes ends the whole process, so a second copy of the program runs on its own X display and
    ''' network namespace, and is driven with the keyboard and mouse through xdotool. There socat
    ''' holds the listener's UDP port 5001 first, so the program starts without its listener.
    ''' </summary>
    <Fact>
    Public Sub Exit_YesEndsTheProgram()
        App.Start()
        ' env points each child process at the separate X display :77.
        Dim env = Sub(p As ProcessStartInfo) p.EnvironmentVariables("DISPLAY") = ":77"
        Dim x = Process.Start("Xvfb", ":77 -screen 0 1280x800x24")
        Dim child As Process = Nothing
        Try
            ' The display's socket file appearing means Xvfb is ready for connections.
            App.Wait(Function() File.Exists("/tmp/.X11-unix/X77"), False)
            Dim folder = Path.Combine(App.Dir, "exit")
            Directory.CreateDirectory(folder)
            ' Only the program and its System.*.dll files are copied, so the child runs in its own
            ' folder with its own log and settings.
            For Each file In Directory.GetFiles(App.Dir, "SocketClient.EXE").Concat(Directory.GetFiles(App.Dir, "System.*.dll"))
                IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)), True)
            Next
            Dim info = New ProcessStartInfo("unshare", "-n sh -c ""ip link set lo up && (timeout 120 socat -u UDP-RECV:5001,bind=127.0.0.1 /dev/null &) && sleep 1 && exec mono SocketClient.EXE > child.log 2>&1""") With {.WorkingDirectory = folder, .UseShellExecute = False}
            env(info)
            child = Process.Start(info)
            ' xdo runs one xdotool command on :77, waits 700 ms for the program to react, and
            ' returns the trimmed output.
            Dim xdo = Function(args As String)
                          Dim p = New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
                          env(p)
                          Dim run = Process.Start(p)
                          Dim out = run.StandardOutput.ReadToEnd()
                          run.WaitForExit()
                          Thread.Sleep(700)
                          Return out.Trim()
                      End Function
            ' menu is the first window id found for MenuStrip1. If the child exits first, its log
            ' is returned instead, and the assertion shows it as the failure message.
            Dim menu = App.Wait(Function()
                                    If child.HasExited Then Return File.ReadAllText(Path.Combine(folder, "child.log"))
                                    Return xdo("search --name MenuStrip1").Split(CChar(vbLf)).FirstOrDefault(Function(w) w <> "")
                                End Function, False, 60)
            Assert.False(child.HasExited, menu)
            Thread.Sleep(1000)
            ' Return dismisses the box shown at start before the menu is used.
            xdo("key Return")
            ' quit clicks the menu bar at (30,10), picks the item reached with Up and Return, and
            ' then answers the confirmation with the given keys.
            Dim quit = Sub(answer As String)
                           xdo("mousemove --window " & menu & " 30 10 click 1")
                           xdo("key Up Return")
                           xdo("key " & answer)
                       End Sub
            ' Plain Return takes the default button, which keeps the program running. shift+Tab
            ' then Return picks the other button, and the child must end within 10 s.
            quit("Return")
            Assert.False(child.HasExited)
            quit("shift+Tab Return")
            Assert.True(child.WaitForExit(10000))
        Finally
            ' A child still running is killed, and Xvfb is stopped with kill and awaited, so the
            ' display is free for the next run.
            If child IsNot Nothing AndAlso Not child.HasExited Then child.Kill()
            Process.Start("kill", x.Id.ToString()).WaitForExit()
            x.WaitForExit()
        End Try
    End Sub
End Class
