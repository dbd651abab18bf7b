Imports System.IO
Imports System.Threading

''' <summary>
''' Starts the board stand-in (stubs/Board) with a socat pty pair in the test folder, where the
''' program opens COM1, and keeps what the board prints.
''' </summary>
Public Class Board
    Shared Socat, Proc As Process
    Shared ReadOnly Lines As New List(Of String)

    Public Shared Sub Start(Optional ByVal options As String = "")
        App.Start()
        If Proc IsNot Nothing AndAlso Not Proc.HasExited Then Proc.Kill() : Proc.WaitForExit()
        If Socat Is Nothing Then
            Socat = Process.Start(New ProcessStartInfo("socat", "pty,link=COM1,raw,echo=0,ignoreeof pty,link=COM1.board,raw,echo=0,ignoreeof") With {.WorkingDirectory = App.Dir, .UseShellExecute = False})
            App.Wait(Function() File.Exists(Path.Combine(App.Dir, "COM1.board")), False)
        End If
        File.Delete(Path.Combine(App.Dir, "board.mem"))
        SyncLock Lines
            Lines.Clear()
        End SyncLock
        Dim exe = Path.GetFullPath(Path.Combine(App.Dir, "..", "..", "..", "..", "stubs", "Board", "bin", "Debug", "net48", "Board.exe"))
        Proc = New Process With {.StartInfo = New ProcessStartInfo("mono", """" & exe & """ COM1.board board.mem " & options) With {
            .WorkingDirectory = App.Dir, .UseShellExecute = False, .RedirectStandardOutput = True}}
        AddHandler Proc.OutputDataReceived, Sub(s, e)
                                                 If e.Data IsNot Nothing Then SyncLock Lines : Lines.Add(e.Data) : End SyncLock
                                             End Sub
        Proc.Start()
        Proc.BeginOutputReadLine()
        WaitLog("ready")
    End Sub

    Public Shared Sub [Stop]()
        For Each p In {Proc, Socat}
            If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
        Next
    End Sub

    Public Shared Function Log() As String
        SyncLock Lines
            Return String.Join(vbLf, Lines)
        End SyncLock
    End Function

    Public Shared Sub WaitLog(ByVal text As String)
        App.Wait(Function() Log().Contains(text), False)
    End Sub

    ''' <summary>Waits until the program has ended its exchange with the board (Timer2).</summary>
    Public Shared Sub Idle()
        Dim busy = GetType(SocketClient.frmClient).GetField("正在通讯中", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        App.Wait(Function() Not CBool(busy.GetValue(App.Main)))
    End Sub

    ''' <summary>Logs in through the 口令 dialog and returns the message the program shows.</summary>
    Public Shared Function Login(ByVal password As String) As String
        Return PasswordDialog(Sub() App.Main.口令ToolStripMenuItem.PerformClick(), password, "", "")
    End Function

    ''' <summary>Opens the password dialog with a menu or button, fills it, presses OK and returns the answer shown (after whileShown).</summary>
    Public Shared Function PasswordDialog(ByVal open As Action, ByVal old As String, ByVal [new] As String, ByVal again As String, Optional ByVal whileShown As Action = Nothing) As String
        Dim click = App.Post(open)
        Dim d = CType(App.FindForm(Function(f) TypeOf f Is SocketClient.密码输入), SocketClient.密码输入)
        App.Ui(Sub()
                   d.TextBox1.Text = old
                   d.TextBox2.Text = [new]
                   d.TextBox3.Text = again
                   d.OK_Button.PerformClick()
               End Sub)
        App.Finish(click)
        App.FindForm(Function(f) f.GetType().Name = "MessageBoxForm")
        If whileShown IsNot Nothing Then whileShown()
        Dim text = App.Answer(DialogResult.OK)
        Idle()
        Return text
    End Function
End Class
