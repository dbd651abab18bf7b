' 串口替身: 代替 Mono 的 System.IO.Ports.SerialPort，编进程序后 VB 优先用本项目里同名的类。
' 为什么: Mono 的 SerialPort 在这里不能用，设 ReceivedBytesThreshold 抛 NotImplementedException，
' DataReceived 从不触发，在 pty 上 Open 也失败 (DTR/RTS ioctl)。
' 这里 PortName 是当前文件夹里的一个文件 (socat 链接的 pty，如 COM1)，用 libc 的 open/poll/read/write 读写；
' 波特率、数据位、停止位、校验只记下 (pty 上无意义)。只有程序用到的成员。
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace Global.System.IO.Ports
    Public Class SerialPort
        Inherits System.ComponentModel.Component

        Public Event DataReceived As SerialDataReceivedEventHandler
        ''' <summary>
        ''' BaudRate and DataBits take any value here, whereas System.IO.Ports.SerialPort throws
        ''' ArgumentOutOfRangeException for a baud rate of zero or less and for data bits outside 5
        ''' to 8.
        ''' </summary>
        Public Property BaudRate As Integer = 9600
        Public Property DataBits As Integer = 8
        Public Property StopBits As StopBits = Global.System.IO.Ports.StopBits.One
        Public Property Parity As Parity = Global.System.IO.Ports.Parity.None

        Private 端口名 As String = "COM1"
        Private 阈值 As Integer = 1
        Private 文件号 As Integer = -1      ' -1 = 关闭
        Private 代 As Integer = 0           ' 每次 Open 加一，旧的读线程见到就退出
        Private ReadOnly 队列 As New Queue(Of Byte)
        Private ReadOnly 锁 As New Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal 容器 As System.ComponentModel.IContainer)
            容器.Add(Me)
        End Sub

        Public Property PortName As String
            Get
                Return 端口名
            End Get
            Set(ByVal value As String)
                ' Only the open state is checked; the library class also rejects a null or empty
                ' name.
                If IsOpen Then Throw New InvalidOperationException("The port is open.")
                端口名 = value
            End Set
        End Property

        ' 与真串口一样: 收到的字节数到了阈值才触发 DataReceived (阈值 1024 时短应答被压着)。
        Public Property ReceivedBytesThreshold As Integer
            Get
                Return 阈值
            End Get
            Set(ByVal value As Integer)
                If value <= 0 Then Throw New ArgumentOutOfRangeException("ReceivedBytesThreshold")
                阈值 = value
            End Set
        End Property

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return 文件号 >= 0
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock 锁
                    If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
                    Return 队列.Count
                End SyncLock
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim fd As Integer = 本机.open(端口名, O_RDWR Or O_NOCTTY)
            ' Every failed open, including a refused permission, is reported as a missing port,
            ' whereas the library throws UnauthorizedAccessException when access is denied.
            If fd < 0 Then Throw New IOException("The port '" & 端口名 & "' does not exist.")
            SyncLock 锁
                文件号 = fd
                代 += 1
                队列.Clear()
            End SyncLock
            Dim 线程 As New Thread(AddressOf 读循环)
            线程.IsBackground = True
            线程.Start(代)
        End Sub

        ' 不等读线程: 它可能正在 DataReceived 里 Invoke 界面线程，等它会死锁；它 50 ms 内自己退出。
        Public Sub Close()
            SyncLock 锁
                If 文件号 >= 0 Then 本机.close(文件号)
                文件号 = -1
                队列.Clear()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Buffer, offset and count are not checked as the library does, so bad arguments fail in
        ''' the array code with its own exceptions, even before the closed-port check.
        ''' </summary>
        Public Sub Write(ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer)
            Dim 块(count - 1) As Byte
            Array.Copy(buffer, offset, 块, 0, count)
            SyncLock 锁
                If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
                Do While count > 0
                    Dim n As Integer = 本机.write(文件号, 块, New IntPtr(count)).ToInt32()
                    If n <= 0 Then Throw New IOException("Write to " & 端口名 & " failed.")
                    count -= n
                    Array.Copy(块, n, 块, 0, count)
                Loop
            End SyncLock
        End Sub

        ''' <summary>
        ''' There is no ReadTimeout, so this waits with no limit for a byte or a Close. The library
        ''' does the same only while ReadTimeout is infinite; otherwise it throws TimeoutException.
        ''' </summary>
        Public Function ReadByte() As Integer
            Do
                SyncLock 锁
                    If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
                    If 队列.Count > 0 Then Return 队列.Dequeue()
                End SyncLock
                Thread.Sleep(1)
            Loop
        End Function

        ''' <summary>
        ''' Only bytes already in the queue are dropped; bytes still unread in the pty arrive later,
        ''' unlike the library, which also empties the driver's receive buffer.
        ''' </summary>
        Public Sub DiscardInBuffer()
            SyncLock 锁
                If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
                队列.Clear()
            End SyncLock
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub

        ' 读线程: 等 pty 有数据 (poll 50 ms)，读进队列，够阈值就触发 DataReceived。
        Private Sub 读循环(ByVal 参数 As Object)
            Dim 我的代 As Integer = CInt(参数)
            Dim 缓冲(4095) As Byte
            Dim 等 As 本机.pollfd
            Do
                Dim 够了 As Boolean = False
                SyncLock 锁
                    If 代 <> 我的代 OrElse 文件号 < 0 Then Exit Do
                    等.fd = 文件号
                End SyncLock
                等.events = POLLIN
                等.revents = 0
                If 本机.poll(等, New IntPtr(1), 50) > 0 Then
                    Dim n As Integer = 0
                    SyncLock 锁
                        If 代 <> 我的代 OrElse 文件号 < 0 Then Exit Do
                        If (等.revents And POLLIN) <> 0 Then n = 本机.read(文件号, 缓冲, New IntPtr(缓冲.Length)).ToInt32()
                        For i As Integer = 0 To n - 1
                            队列.Enqueue(缓冲(i))
                        Next
                        够了 = n > 0 AndAlso 队列.Count >= 阈值
                    End SyncLock
                    If n <= 0 Then Thread.Sleep(50)    ' 挂断或出错: 别空转
                End If
                If 够了 Then
                    Try
                        RaiseEvent DataReceived(Me, 新事件参数())
                    Catch
                        ' 真串口的事件线程也不让处理程序的异常结束进程
                    End Try
                End If
            Loop
        End Sub

        ' SerialDataReceivedEventArgs 没有公开的构造函数，用反射调内部的 (SerialData)；不成就给 Nothing。
        Private Shared Function 新事件参数() As SerialDataReceivedEventArgs
            Try
                Return CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs)
            Catch
                ' Handlers then receive Nothing as e, which the library never passes.
                Return Nothing
            End Try
        End Function

        Private Const O_RDWR As Integer = 2
        Private Const O_NOCTTY As Integer = &H100
        Private Const POLLIN As Short = 1

        Private Class 本机
            <StructLayout(LayoutKind.Sequential)> Public Structure pollfd
                Public fd As Integer
                Public events As Short
                Public revents As Short
            End Structure
            <DllImport("libc", CharSet:=CharSet.Ansi)> Public Shared Function open(ByVal 路径 As String, ByVal 标志 As Integer) As Integer
            End Function
            <DllImport("libc")> Public Shared Function close(ByVal fd As Integer) As Integer
            End Function
            <DllImport("libc")> Public Shared Function read(ByVal fd As Integer, <[In], Out> ByVal 缓冲 As Byte(), ByVal 个数 As IntPtr) As IntPtr
            End Function
            <DllImport("libc")> Public Shared Function write(ByVal fd As Integer, ByVal 缓冲 As Byte(), ByVal 个数 As IntPtr) As IntPtr
            End Function
            <DllImport("libc")> Public Shared Function poll(ByRef 项 As pollfd, ByVal 个数 As IntPtr, ByVal 毫秒 As Integer) As Integer
            End Function
        End Class
    End Class
End Namespace
