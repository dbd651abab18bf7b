Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program once per test run, as Module1.Main does, on its own UI thread, and lets tests
''' reach its forms there. Modal dialogs and message boxes are answered from the test thread.
''' </summary>
Public Class App
    Public Shared ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared Main As SocketClient.frmClient
    Public Shared StartBoxSeen As Boolean
    ''' <summary>What the main form showed when the about box came up after the start.</summary>
    Public Shared AtStart As String()
    Shared ReadOnly Lock As New Object

    ''' <summary>
    ''' The SETUP.ini and parameter file the start job reads; written before the first start.
    ''' </summary>
    Public Shared Sub Start()
        SyncLock Lock
            If Main IsNot Nothing Then Return
            File.WriteAllText(Path.Combine(Dir, "start.enetprj"), "A0000:010.020.030.040" & vbCrLf & "A1000:MODBUS S连接" & vbCrLf)
            File.WriteAllText(Path.Combine(Dir, "SETUP.ini"), "路径：" & Path.Combine(Dir, "start.enetprj") & vbCrLf & "COM：1" & vbCrLf & "Baud：57600" & vbCrLf &
                              "Com Type:RS232" & vbCrLf & "Enet IP:127.000.000.001" & vbCrLf & "Enet M:IP" & vbCrLf)
            Environment.CurrentDirectory = Dir
            ' A run sets this in SocketClient.EXE.config; Mono's settings provider reads no config
            ' file inside the test runner's AppDomain, so the tests set it here.
            SocketClient.My.Settings("搜索地址") = "127.0.0.1"
            Dim t As New Thread(Sub() GetType(SocketClient.frmClient).Assembly.GetType("SocketClient.Module1").GetMethod("Main", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(Nothing, Nothing))
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            Main = Wait(Function() Application.OpenForms.OfType(Of SocketClient.frmClient).FirstOrDefault(Function(f) f.IsHandleCreated), False)
            FindForm(Function(f) TypeOf f Is SocketClient.AboutBox1)
            AtStart = Ui(Function() New String() {Main.ToolStripStatusLabel3.Text, Main.ToolStripStatusLabel5.Text, Main.ToolStripStatusLabel7.Text,
                                                  Main.ToolStripStatusLabel9.Text, Main.MaskedTextBox1.Text, Main.ComboBox2.Text, CStr(Main.软件正常启动)})
            CloseForm(Function(f) TypeOf f Is SocketClient.AboutBox1)
            StartBoxSeen = True
        End SyncLock
    End Sub

    ''' <summary>Waits up to 15 s (or the given time) for a value that is not Nothing.</summary>
    Public Shared Function Wait(Of T)(ByVal probe As Func(Of T), Optional ByVal onUi As Boolean = True, Optional ByVal seconds As Integer = 15) As T
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            Dim v As T = If(onUi, Ui(probe), probe())
            If v IsNot Nothing AndAlso Not v.Equals(False) Then Return v
            If DateTime.Now > until Then Throw New TimeoutException("waited in vain; open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name & If(f.Visible, "+", "-"))))
            Thread.Sleep(50)
        Loop
    End Function

    Public Shared Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Shared Sub Ui(ByVal a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>Starts a handler that may open a modal dialog, without waiting for it.</summary>
    Public Shared Function Post(ByVal a As Action) As IAsyncResult
        Return Main.BeginInvoke(a)
    End Function

    ''' <summary>Waits until a posted handler has returned and rethrows what it threw.</summary>
    Public Shared Sub Finish(ByVal r As IAsyncResult)
        If Not r.AsyncWaitHandle.WaitOne(15000) Then Throw New TimeoutException("the handler did not return")
        Try
            Main.EndInvoke(r)
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    Public Shared Function FindForm(ByVal match As Func(Of Form, Boolean)) As Form
        Return Wait(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso match(f)))
    End Function

    Public Shared Sub CloseForm(ByVal match As Func(Of Form, Boolean))
        Dim f = FindForm(match)
        Ui(Sub() f.Close())
    End Sub

    ''' <summary>Answers the message box a posted handler shows, waits for the handler and returns the box's text.</summary>
    Public Shared Function Finish(ByVal r As IAsyncResult, ByVal result As DialogResult) As String
        Finish = Answer(result)
        Finish(r)
    End Function

    ''' <summary>Waits for a message box, answers it with the given button and returns its text.</summary>
    Public Shared Function Answer(ByVal result As DialogResult) As String
        Dim box = FindForm(Function(f) f.GetType().Name = "MessageBoxForm")
        Return Ui(Function()
                      Dim text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
                      box.DialogResult = result
                      Return text
                  End Function)
    End Function

    ''' <summary>Waits for a file dialog to show, types the path into it and presses its OK button.</summary>
    Public Shared Sub AnswerFile(ByVal dialog As FileDialog, ByVal file As String)
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        Wait(Function() CType(field("form").GetValue(dialog), Form).Visible)
        Post(Sub()
                 CType(field("fileNameComboBox").GetValue(dialog), ComboBox).Text = file
                 CType(field("openSaveButton").GetValue(dialog), Button).PerformClick()
             End Sub)
    End Sub

    ''' <summary>Raises a control event the way the user's action would, e.g. "OnLostFocus".</summary>
    Public Shared Sub Raise(ByVal target As Control, ByVal method As String)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing).Invoke(target, {EventArgs.Empty})
    End Sub
End Class

''' <summary>
''' After the last test the forms are disposed on their own thread, so no control is left for the
''' finalizers to tear down once the X connection is gone (Mono then fails the whole run).
''' </summary>
Public Class AppFixture
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Board.Stop()
        If App.Main Is Nothing Then Return
        App.Ui(Sub()
                   For Each f In Application.OpenForms.Cast(Of Form).ToList()
                       f.Dispose()
                   Next
                   Application.ExitThread()
               End Sub)
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class

<CollectionDefinition("App")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppFixture)
End Class
