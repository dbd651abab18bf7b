' 主板替身: 代替 PLC 的 ENET 主板，让 SocketClient 不接硬件也能通讯 (测试和手动试用)。
' 为什么: 这里没有真主板。它照程序用的协议应答 (frmClient.ParamDownload/Serial/EnetSend/ParamDecode/Requests/Monitor.vb、frmSearch.vb)，
' 每个应答都由自身状态 (参数存储、口令、登录、错误次数、对时结果、故障记录、CPU 类型、本机地址) 和请求算出。
' 全在 127.0.0.1 上: 串口 (socat pty 对的另一端)、TCP 5556、UDP 5559 (搜索)。
' 网络上照原样发字节: 程序因完整性检查失败而把收到的字节异或 86，由此超时是预期的，这里不补偿。
'
' 参数存储 127 字节 (与 参数生成下载 写、读取的参数处理 读的一致，多字节都是低字节在前):
'   0-1 数据长度  2-3 数据字节和  4-7 模块 IP (字节 7 是第一段)  8-11 子网掩码  12-15 默认网关
'   16-19 协议字 (每连接一个半字节，连接 0 在最低: 0 MELSOFT 1 MODBUS S 2 MODBUS C 3 SNTP)
'   20-23 UDP 标志字 (同样每连接一个半字节，非 0 为 UDP)
'   24+9n (n = 0..7): 本地端口 2、对方 IP 4、对方端口 2、站号 1
'   96 功能位  97-100 时区 (秒)  101 起其余设置，126 是程序补的 00
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module 主板
    Const 用法 As String = "usage: mono Board.exe PTY|- MEMFILE|- [--password 0000] [--fault 6399] [--detail 0x3EB] [--cpu ENET-BD01]" & vbLf &
        "  PTY: board end of the socat pty pair (e.g. COM1.board), - for none" & vbLf &
        "  MEMFILE: parameter memory, one line of 254 hex digits; factory parameters if missing; saved on every write; - for none" & vbLf &
        "  --password: 4 chars as the client sends them after EE900 (PCTOPLC16: typed 1234 is sent 3412)" & vbLf &
        "  --fault/--detail: fault code and detail word at start, decimal or hex with 0x or &H" & vbLf &
        "  --cpu: CPU type for the search answer (9 ASCII chars)"

    Dim 参数存储(126) As Byte
    Dim 存储文件 As String = "-"
    Dim 密码 As String = "0000"
    Dim 已登录 As Boolean = False
    Dim 错误次数 As Integer = 0        ' 错 5 次后口令登录和修改都答 55，直到重启
    Dim 对时结果 As Integer = 0        ' 0 未执行，1 成功 (EE80201 之后)
    Dim 故障代码 As Integer = 0
    Dim 故障详细 As Integer = 0
    Dim CPU类型 As String = "ENET-BD01"
    ReadOnly 本机地址 As IPAddress = IPAddress.Loopback
    Const 网口状态 As Integer = 7      ' bit0 全双工，bit1 连接中，bit2 100M
    ReadOnly 锁 As New Object
    ReadOnly 完成 As Byte() = {&H6}
    ReadOnly 拒绝 As Byte() = {&H55}

    Sub Main(ByVal args() As String)
        Try
            If args.Length < 2 OrElse args.Length Mod 2 <> 0 Then Throw New ArgumentException("wrong arguments")
            For i As Integer = 2 To args.Length - 2 Step 2
                Select Case args(i)
                    Case "--password" : 密码 = args(i + 1)
                    Case "--fault" : 故障代码 = 数(args(i + 1))
                    Case "--detail" : 故障详细 = 数(args(i + 1))
                    Case "--cpu" : CPU类型 = args(i + 1)
                    Case Else : Throw New ArgumentException("unknown option " & args(i))
                End Select
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message & vbLf & 用法)
            Environment.Exit(2)
        End Try
        存储文件 = args(1)
        If 存储文件 <> "-" AndAlso File.Exists(存储文件) Then
            Dim 文本 As String = File.ReadAllText(存储文件).Trim()
            For i As Integer = 0 To Math.Min(126, 文本.Length \ 2 - 1)
                参数存储(i) = Convert.ToByte(文本.Substring(i * 2, 2), 16)
            Next
        Else
            参数存储 = 出厂参数()
        End If

        Dim 监听 As New TcpListener(本机地址, 5556)
        监听.Start()
        Dim 搜索 As New UdpClient(New IPEndPoint(本机地址, 5559))
        后台(Sub() 网络服务(监听))
        后台(Sub() 搜索服务(搜索))
        If args(0) <> "-" Then
            Dim 口 As New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            后台(Sub() 串口服务(口))
        End If
        输出("ready: serial " & args(0) & ", tcp 5556, udp 5559 on " & 本机地址.ToString() & "; memory " & 存储文件 &
             ", password " & 密码 & ", fault " & 故障代码 & " detail &H" & Hex(故障详细) & ", cpu " & CPU类型)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ' 十进制，或 0x / &H 开头的十六进制
    Function 数(ByVal s As String) As Integer
        If s.StartsWith("0x", StringComparison.OrdinalIgnoreCase) OrElse s.StartsWith("&H", StringComparison.OrdinalIgnoreCase) Then
            Return Convert.ToInt32(s.Substring(2), 16)
        End If
        Return CInt(s)
    End Function

    ' 没有存储文件时: 程序的默认参数 (参数恢复默认) 下载后的样子，低字节在前
    Function 出厂参数() As Byte()
        Dim d As New List(Of Byte)
        d.AddRange(New Byte() {10, 1, 168, 192, 0, 255, 255, 255, 1, 1, 168, 192})   ' 192.168.1.10 / 255.255.255.0 / 192.168.1.1
        d.AddRange(New Byte() {0, 0, &H10, 3})      ' 协议: 连接 5 MODBUS S，连接 6 SNTP，其余 MELSOFT
        d.AddRange(New Byte() {0, 0, 0, 1})         ' 连接 6 (SNTP) UDP，其余 TCP
        Dim 本地端口() As Integer = {5556, 5556, 5556, 5556, 5556, 502, 5559, 5556}
        For n As Integer = 0 To 7
            Dim 对方端口 As Integer = If(n = 6, 123, 0)
            d.AddRange(New Byte() {本地端口(n) And 255, 本地端口(n) >> 8, 0, 0, 0, 0, 对方端口 And 255, 对方端口 >> 8, 0})
        Next
        d.Add(&H30)                                 ' 不使用 SNTP、继续执行、RadioButton2
        d.AddRange(New Byte() {&H80, &H70, 0, 0})   ' GMT+8:00 = 28800 秒
        d.AddRange(New Byte() {5, 1, 0, 12, 0, 0, 0, 0, 0})
        For n As Integer = 0 To 7
            d.AddRange(New Byte() {50, 0})
        Next
        Dim 和 As Integer = 0
        For Each b As Byte In d
            和 += b
        Next
        d.InsertRange(0, New Byte() {d.Count And 255, d.Count >> 8, 和 And 255, 和 >> 8})
        d.Add(0)
        Return d.ToArray()
    End Function

    Sub 后台(ByVal 动作 As ThreadStart)
        Dim t As New Thread(动作)
        t.IsBackground = True
        t.Start()
    End Sub

    Sub 输出(ByVal 行 As String)
        SyncLock Console.Out
            Console.WriteLine(行)
            Console.Out.Flush()
        End SyncLock
    End Sub

    Function 十六进制(ByVal 数组 As Byte(), ByVal 起 As Integer, ByVal 个数 As Integer) As String
        Dim s As New StringBuilder
        For i As Integer = 起 To 起 + 个数 - 1
            s.Append(数组(i).ToString("X2"))
        Next
        Return s.ToString()
    End Function

    ' 一个字 (16 位)，低字节在前
    Function 字(ByVal v As Integer) As String
        Return (v And 255).ToString("X2") & ((v >> 8) And 255).ToString("X2")
    End Function

    ' (文本字节和 + 3) 的低字节，两个十六进制字符
    Function 校验码(ByVal 文本 As String) As String
        Dim 和 As Integer = 3
        For Each c As Char In 文本
            和 += AscW(c)
        Next
        Return (和 And 255).ToString("X2")
    End Function

    Function 数据帧(ByVal 文本 As String) As Byte()
        Return Encoding.ASCII.GetBytes(ChrW(2) & 文本 & ChrW(3) & 校验码(文本))
    End Function

    Function 应答(ByVal 文本 As String) As Byte()
        SyncLock 锁
            Try
                If 文本 = "A1" OrElse 文本 = "A2" OrElse 文本 = "A3" OrElse 文本 = "A5" Then Return 完成  ' 换波特率: pty 上无意义
                If 文本.StartsWith("EE900") AndAlso 文本.Length = 9 Then Return 口令(文本.Substring(5, 4), Nothing)
                If 文本.StartsWith("EE901") AndAlso 文本.Length = 13 Then Return 口令(文本.Substring(5, 4), 文本.Substring(9, 4))
                If Not 已登录 Then Return 拒绝
                If 文本.StartsWith("EE00004100000") AndAlso 文本.Length = 15 Then
                    Dim 个数 As Integer = Math.Min(Convert.ToInt32(文本.Substring(13, 2), 16), 127)
                    Return 数据帧(十六进制(参数存储, 0, 个数))
                End If
                If 文本.StartsWith("EE01004100000") AndAlso 文本.Length >= 15 Then
                    Dim 个数 As Integer = Math.Min(Math.Min(Convert.ToInt32(文本.Substring(13, 2), 16), (文本.Length - 15) \ 2), 127)
                    For i As Integer = 0 To 个数 - 1
                        参数存储(i) = Convert.ToByte(文本.Substring(15 + i * 2, 2), 16)
                    Next
                    If 存储文件 <> "-" Then File.WriteAllText(存储文件, 十六进制(参数存储, 0, 127) & vbLf)
                    输出("  stored " & 个数 & " bytes")
                    Return 完成
                End If
                Select Case 文本
                    Case "EE800"    ' IP、掩码、网关 (存储 4-15)，MAC 6 字节 (低字节在前)，状态字节
                        Dim MAC As String = ""
                        Dim 地址() As Byte = 本机地址.GetAddressBytes()
                        For i As Integer = 3 To 0 Step -1
                            MAC &= 地址(i).ToString("X2")
                        Next
                        Return 数据帧(十六进制(参数存储, 4, 12) & MAC & "0002" & 网口状态.ToString("X2"))  ' MAC 02-00-<本机地址>
                    Case "EE801"    ' UDP 标志字、协议字、打开位 (本地端口非 0 的连接)，8 个连接各: 本地端口、对方 IP、对方端口
                        Dim 打开 As Integer = 0
                        For n As Integer = 0 To 7
                            If 参数存储(24 + 9 * n) <> 0 OrElse 参数存储(25 + 9 * n) <> 0 Then 打开 = 打开 Or (1 << n)
                        Next
                        Dim s As String = 十六进制(参数存储, 20, 4) & 十六进制(参数存储, 16, 4) & 打开.ToString("X2")
                        For n As Integer = 0 To 7
                            s &= 十六进制(参数存储, 24 + 9 * n, 8)
                        Next
                        Return 数据帧(s)
                    Case "EE80200" : Return 数据帧(字(对时结果))
                    Case "EE80300" : Return 数据帧(字(故障代码) & 字(故障详细))
                    Case "EE80201"
                        对时结果 = 1
                        Return 数据帧("58")
                    Case "EE80301"
                        故障代码 = 0
                        故障详细 = 0
                        Return 数据帧("58")
                End Select
                输出("  unknown request")
            Catch ex As Exception
                输出("  bad request: " & ex.Message)
            End Try
            Return 拒绝
        End SyncLock
    End Function

    ' 新口令为 Nothing 时是登录
    Function 口令(ByVal 旧 As String, ByVal 新 As String) As Byte()
        If 错误次数 >= 5 Then
            输出("  locked after 5 wrong passwords")
            Return 拒绝
        End If
        If 旧 <> 密码 Then
            错误次数 += 1
            输出("  wrong password (" & 错误次数 & " of 5)")
            Return 拒绝
        End If
        If 新 Is Nothing Then 已登录 = True Else 密码 = 新
        Return 完成
    End Function

    ' 拆帧: 串口上 05 答 06，02 开始一帧；网络上帧头字节 52 开始一帧 (别的字节不开始)。文本到 03，再两个校验字符。
    Class 拆帧
        ReadOnly 名称 As String
        Dim 状态 As Integer = 0       ' 0 等帧头，1 文本，2 和 3 两个校验字符
        ReadOnly 文本 As New StringBuilder
        Dim 校验 As String = ""

        Sub New(ByVal 名称 As String)
            Me.名称 = 名称
        End Sub

        ' 收一个字节，要应答时返回应答
        Function 收(ByVal b As Byte) As Byte()
            If 名称 = "serial" AndAlso (b = 2 OrElse b = 5) Then 状态 = 0
            Select Case 状态
                Case 0
                    If 名称 = "serial" AndAlso b = 5 Then
                        输出("serial < ENQ")
                        Return 发(完成)
                    End If
                    If b = If(名称 = "serial", 2, &H52) Then
                        文本.Clear()
                        状态 = 1
                    End If
                Case 1
                    If b = 3 Then 状态 = 2 Else 文本.Append(ChrW(b))
                Case 2
                    校验 = ChrW(b)
                    状态 = 3
                Case 3
                    状态 = 0
                    校验 &= ChrW(b)
                    If 校验 <> 校验码(文本.ToString()) Then
                        输出(名称 & " < " & 文本.ToString() & " with checksum " & 校验 & ", want " & 校验码(文本.ToString()) & ": no answer")
                        Return Nothing
                    End If
                    输出(名称 & " < " & 文本.ToString())
                    Return 发(应答(文本.ToString()))
            End Select
            Return Nothing
        End Function

        Function 发(ByVal 答 As Byte()) As Byte()
            If 答.Length = 1 Then
                输出(名称 & " > " & 答(0).ToString("X2"))
            Else
                输出(名称 & " > 02 " & Encoding.ASCII.GetString(答, 1, 答.Length - 4) & " 03 " & Encoding.ASCII.GetString(答, 答.Length - 2, 2))
            End If
            Return 答
        End Function
    End Class

    Sub 串口服务(ByVal 口 As FileStream)
        Dim 帧 As New 拆帧("serial")
        Dim 缓冲(1023) As Byte
        Do
            Try
                Dim n As Integer = 口.Read(缓冲, 0, 缓冲.Length)
                If n <= 0 Then Thread.Sleep(50)
                For i As Integer = 0 To n - 1
                    Dim 答 As Byte() = 帧.收(缓冲(i))
                    If 答 IsNot Nothing Then
                        口.Write(答, 0, 答.Length)
                        口.Flush()
                    End If
                Next
            Catch ex As Exception
                输出("serial error: " & ex.Message)
                Thread.Sleep(200)
            End Try
        Loop
    End Sub

    Sub 网络服务(ByVal 监听 As TcpListener)
        Do
            Dim 客户 As TcpClient = 监听.AcceptTcpClient()
            后台(Sub() 网络连接(客户))
        Loop
    End Sub

    Sub 网络连接(ByVal 客户 As TcpClient)
        输出("tcp: connected from " & 客户.Client.RemoteEndPoint.ToString())
        Dim 帧 As New 拆帧("tcp")
        Dim 缓冲(1023) As Byte
        Try
            Dim 流 As NetworkStream = 客户.GetStream()
            Do
                Dim n As Integer = 流.Read(缓冲, 0, 缓冲.Length)
                If n <= 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    Dim 答 As Byte() = 帧.收(缓冲(i))
                    If 答 IsNot Nothing Then 流.Write(答, 0, 答.Length)
                Next
            Loop
        Catch ex As Exception
            输出("tcp error: " & ex.Message)
        End Try
        客户.Close()
        输出("tcp: closed")
    End Sub

    ' 搜索: 52 字节的请求，答 155 字节: 41-44 本机 IP (44 是第一段)，55-63 CPU 类型，其余 0
    Sub 搜索服务(ByVal 搜索 As UdpClient)
        Do
            Try
                Dim 来源 As New IPEndPoint(IPAddress.Any, 0)
                Dim 请求 As Byte() = 搜索.Receive(来源)
                输出("udp < " & 请求.Length & " bytes from " & 来源.ToString())
                If 请求.Length = 52 Then
                    Dim 答(154) As Byte
                    Dim 地址() As Byte = 本机地址.GetAddressBytes()
                    For i As Integer = 0 To 3
                        答(44 - i) = 地址(i)
                    Next
                    Encoding.ASCII.GetBytes(CPU类型.PadRight(9).Substring(0, 9), 0, 9, 答, 55)
                    搜索.Send(答, 答.Length, 来源)
                    输出("udp > 155 bytes to " & 来源.ToString() & ": ip " & 本机地址.ToString() & ", cpu " & CPU类型)
                End If
            Catch ex As Exception
                输出("udp error: " & ex.Message)
            End Try
        Loop
    End Sub
End Module
