' Sets up the form for eight numbered connection slots, reads SETUP.ini, and runs a TCP link to a
' target address with a background reader. Form1_Load fills each slot's protocol and open-mode
' lists, the time zone list and a seven-column, eight-row connection table. It then puts the ini
' values into the status-bar labels and loads a parameter file or the defaults. 连接网络 runs TXData
' on a new thread; TXData resolves the address from ToolStripStatusLabel8/9, connects cliSocket
' and hands off to ReciveMsg. ReciveMsg adds incoming bytes to Indata as hex text. 断开网络 stops the
' reader through the shared myThread and IsConnected fields.
Imports System.IO
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Order matters here: each protocol list is filled before any open mode is set, because the
    ''' mode handlers set the paired protocol box's Text. Defaults are applied before the parameter
    ''' file is read, so values from the file override them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim n As Integer
        Dim a As Byte
        Dim IPA1 As String
        Dim Com_Type As String
        Dim 连接行 As System.Windows.Forms.ListViewItem()
        软件名 = "ENET参数配置"
        ' ETYNQK keeps the text box value as it is at load time; it is the second argument to
        ' Decipher below.
        ETYNQK = TextBox12.Text
        ComboBox1.Items.Add("TCP")
        ComboBox1.Items.Add("UDP")

        ComboBox4.Items.Add("TCP")
        ComboBox4.Items.Add("UDP")

        ComboBox6.Items.Add("TCP")
        ComboBox6.Items.Add("UDP")

        ComboBox8.Items.Add("TCP")
        ComboBox8.Items.Add("UDP")

        ComboBox10.Items.Add("TCP")
        ComboBox10.Items.Add("UDP")

        ComboBox12.Items.Add("TCP")
        ComboBox12.Items.Add("UDP")

        ComboBox14.Items.Add("TCP")
        ComboBox14.Items.Add("UDP")

        ComboBox16.Items.Add("TCP")
        ComboBox16.Items.Add("UDP")

        ComboBox1.Text = "TCP"
        ComboBox4.Text = "TCP"
        ComboBox6.Text = "TCP"
        ComboBox8.Text = "TCP"
        ComboBox10.Text = "TCP"
        ComboBox12.Text = "TCP"
        ComboBox14.Text = "TCP"
        ComboBox16.Text = "TCP"

        ComboBox2.Items.Add("MELSOFT连接")
        ComboBox2.Items.Add("MODBUS C连接")
        ComboBox2.Items.Add("MODBUS S连接")


        ComboBox3.Items.Add("MELSOFT连接")
        ComboBox3.Items.Add("MODBUS C连接")
        ComboBox3.Items.Add("MODBUS S连接")


        ComboBox5.Items.Add("MELSOFT连接")
        ComboBox5.Items.Add("MODBUS C连接")
        ComboBox5.Items.Add("MODBUS S连接")

        ComboBox7.Items.Add("MELSOFT连接")
        ComboBox7.Items.Add("MODBUS C连接")
        ComboBox7.Items.Add("MODBUS S连接")

        ComboBox9.Items.Add("MELSOFT连接")
        ComboBox9.Items.Add("MODBUS C连接")
        ComboBox9.Items.Add("MODBUS S连接")

        ComboBox11.Items.Add("MELSOFT连接")
        ComboBox11.Items.Add("MODBUS C连接")
        ComboBox11.Items.Add("MODBUS S连接")


        ' Only ComboBox13 and ComboBox15 offer "SNTP连接"; the other slots list three modes.
        ComboBox13.Items.Add("MELSOFT连接")
        ComboBox13.Items.Add("SNTP连接")
        ComboBox13.Items.Add("MODBUS C连接")
        ComboBox13.Items.Add("MODBUS S连接")

        ComboBox15.Items.Add("MELSOFT连接")
        ComboBox15.Items.Add("SNTP连接")
        ComboBox15.Items.Add("MODBUS C连接")
        ComboBox15.Items.Add("MODBUS S连接")

        ' Setting Text to a listed item selects it and raises SelectedIndexChanged, so handlers
        ' such as ComboBox2_SelectedIndexChanged set each slot's controls to match its default
        ' mode.
        ComboBox2.Text = "MELSOFT连接"
        ComboBox3.Text = "MELSOFT连接"
        ComboBox5.Text = "MELSOFT连接"
        ComboBox7.Text = "MELSOFT连接"
        ComboBox9.Text = "MELSOFT连接"
        ComboBox11.Text = "MODBUS S连接"
        ComboBox13.Text = "SNTP连接"
        ComboBox15.Text = "MELSOFT连接"

        ComboBox19.Items.Add("继续执行")
        ComboBox19.Items.Add("停止执行")
        ComboBox19.Text = "继续执行"

        ComboBox17.Items.Add("不使用")
        ComboBox17.Items.Add("使用")
        ComboBox17.Text = "不使用"
        RadioButton2.Checked = True

        ComboBox18.Items.Add("(GMT-12:00)")
        ComboBox18.Items.Add("(GMT-11:00)")
        ComboBox18.Items.Add("(GMT-10:00)")
        ComboBox18.Items.Add("(GMT-9:00)")
        ComboBox18.Items.Add("(GMT-8:00)")
        ComboBox18.Items.Add("(GMT-7:00)")
        ComboBox18.Items.Add("(GMT-6:00)")
        ComboBox18.Items.Add("(GMT-5:00)")
        ComboBox18.Items.Add("(GMT-4:00)")
        ComboBox18.Items.Add("(GMT-3:30)")
        ComboBox18.Items.Add("(GMT-3:00)")
        ComboBox18.Items.Add("(GMT-2:00)")
        ComboBox18.Items.Add("(GMT-1:00)")
        ComboBox18.Items.Add("(GMT)")
        ComboBox18.Items.Add("(GMT+1:00)")
        ComboBox18.Items.Add("(GMT+2:00)")
        ComboBox18.Items.Add("(GMT+3:00)")
        ComboBox18.Items.Add("(GMT+3:30)")
        ComboBox18.Items.Add("(GMT+4:00)")
        ComboBox18.Items.Add("(GMT+4:30)")
        ComboBox18.Items.Add("(GMT+5:30)")
        ComboBox18.Items.Add("(GMT+5:45)")
        ComboBox18.Items.Add("(GMT+6:00)")
        ComboBox18.Items.Add("(GMT+6:30)")
        ComboBox18.Items.Add("(GMT+7:00)")
        ComboBox18.Items.Add("(GMT+8:00)")
        ComboBox18.Items.Add("(GMT+9:00)")
        ComboBox18.Items.Add("(GMT+9:30)")
        ComboBox18.Items.Add("(GMT+10:00)")
        ComboBox18.Items.Add("(GMT+11:00)")
        ComboBox18.Items.Add("(GMT+12:00)")
        ComboBox18.Items.Add("(GMT+13:00)")
        ComboBox18.Text = "(GMT+8:00)"

        ' TKYCWHNT is compared with 476921 here and in ReciveMsg; the result picks the Decipher
        ' key string and whether received bytes are XORed with 86.
        TKYCWHNT = GetCRC32PASWW()
        For n = 0 To TreeView1.Nodes.Count - 1
            TreeView1.Nodes(n).ExpandAll() '展开TreeView中所有的结点
        Next

        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Clear()
        ListView1.Columns.Add("连接号", 60, HorizontalAlignment.Center)
        ListView1.Columns.Add("本站端口号", 80, HorizontalAlignment.Left)
        ListView1.Columns.Add("对象IP", 110, HorizontalAlignment.Left)
        ListView1.Columns.Add("对象端口号", 80, HorizontalAlignment.Left)
        ListView1.Columns.Add("协议", 80, HorizontalAlignment.Left)
        ListView1.Columns.Add("打开方式", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("连接状态", 100, HorizontalAlignment.Left)


        ' ReDim with upper bound 7 gives eight items, indexes 0 to 7, one per connection number.
        ReDim 连接行(7)


        ' Each row is the connection number plus six empty subitems, one cell for each of the
        ' seven columns above, so later code can set a cell by column index.
        For a = 0 To 7
            连接行(a) = New ListViewItem(CStr(a))
            连接行(a).SubItems.Add("")
            连接行(a).SubItems.Add("")
            连接行(a).SubItems.Add("")
            连接行(a).SubItems.Add("")
            连接行(a).SubItems.Add("")
            连接行(a).SubItems.Add("")
        Next
        ListView1.Items.AddRange(连接行)
        plain_text = ""
        Dim index As Byte
        Dim CRC As Integer
        CRC = 0
        ' plain_text is passed to Decipher as its output argument; only the key string differs
        ' between the branches.
        If TKYCWHNT = 476921 Then
            Decipher("FX3UF4", ETYNQK, plain_text)

        Else
            Decipher("FX3UF3", ETYNQK, plain_text)

        End If
        ' The first eight hex pairs (characters 1–16) are summed, then the next eight (17–32) are
        ' XORed in. For example, pairs 01..08 sum to 36; if the next eight are all 00, CRC stays
        ' 36. The final value is the CRC_CCITT result read as hex plus CRC, written back as hex.
        ' If plain_text is shorter than 32 characters or holds non-hex text, CDbl("&h") throws,
        ' and plain_text keeps what Decipher produced.
        Try
            For index = 0 To 7
                CRC = CRC + CDbl("&h" + Mid(plain_text, 1 + index * 2, 2))
            Next
            For index = 8 To 15
                CRC = CRC Xor CDbl("&h" + Mid(plain_text, 1 + index * 2, 2))
            Next
            plain_text = Hex(CDbl("&h" + CRC_CCITT(plain_text)) + CRC)
        Catch exp As Exception

        End Try

        ' These defaults stay in effect when SETUP.ini is missing or lacks the matching key.
        IPA1 = "192.168.003.002"
        Com_Type = "RS232"
        设置通讯波特率 = 115200
        通讯波特率 = 设置通讯波特率
        串口号 = 1

        Dim tZLine As String
        tZLine = ""

        ' Dir with the Hidden, System and ReadOnly flags also finds the file when it carries those
        ' attributes; an empty result means it is absent.
        If Dir(My.Application.Info.DirectoryPath & "\SETUP.ini", Microsoft.VisualBasic.FileAttribute.Hidden Or Microsoft.VisualBasic.FileAttribute.System Or Microsoft.VisualBasic.FileAttribute.ReadOnly) <> "" Then
            FileOpen(1, My.Application.Info.DirectoryPath & "\SETUP.ini", OpenMode.Input)
            Do While Not (EOF(1) = True)
                tZLine = LineInput(1)
                If Microsoft.VisualBasic.Left(tZLine, 2) = "路径" Then
                    参数文件路径 = Microsoft.VisualBasic.Right(tZLine, Len(tZLine) - 3)
                ElseIf Microsoft.VisualBasic.Left(tZLine, 3) = "COM" Then
                    串口号 = Microsoft.VisualBasic.Right(tZLine, Len(tZLine) - 4)
                ElseIf Microsoft.VisualBasic.Left(tZLine, 4) = "Baud" Then
                    设置通讯波特率 = Mid(tZLine, 6, Len(tZLine) - 5)
                    通讯波特率 = 设置通讯波特率
                ElseIf Microsoft.VisualBasic.Left(tZLine, 8) = "Com Type" Then
                    Com_Type = Microsoft.VisualBasic.Right(tZLine, Len(tZLine) - 9)

                ElseIf Microsoft.VisualBasic.Left(tZLine, 7) = "Enet IP" Then
                    IPA1 = Microsoft.VisualBasic.Right(tZLine, Len(tZLine) - 8)
                ElseIf Microsoft.VisualBasic.Left(tZLine, 6) = "Enet M" Then
                    ' This label is later compared with "主机名" in TXData to decide how
                    ' ToolStripStatusLabel9 is read.
                    ToolStripStatusLabel8.Text = Microsoft.VisualBasic.Right(tZLine, Len(tZLine) - 7)
                End If
            Loop
            ' The file is read through fixed file number 1, which must be closed before that
            ' number can be opened again.
            FileClose(1)
        End If


        ' The status labels hold the working settings; TXData reads its target address from
        ' ToolStripStatusLabel9 rather than from IPA1.
        ToolStripStatusLabel3.Text = Com_Type
        ToolStripStatusLabel7.Text = 设置通讯波特率
        ToolStripStatusLabel5.Text = "COM" & 串口号
        ToolStripStatusLabel9.Text = IPA1
        参数恢复默认()
        ' The parameter file is read only when the ini gave a path and Dir finds it. If the file
        ' is missing, defaults are applied again and the path is cleared, so it is not used later.
        If 参数文件路径 <> "" Then

            If Dir(参数文件路径, Microsoft.VisualBasic.FileAttribute.Hidden Or Microsoft.VisualBasic.FileAttribute.System Or Microsoft.VisualBasic.FileAttribute.ReadOnly) <> "" Then

                提取文件(False, 参数文件路径)


            Else

                参数恢复默认()


                参数文件路径 = ""
            End If
        Else

            参数恢复默认()


        End If


        RadioButton1.Checked = True

        ' Serial framing is 7 data bits, even parity and one stop bit; the baud rate comes from
        ' SETUP.ini or 115200.
        Me.SerialPort1.BaudRate = 设置通讯波特率
        Me.SerialPort1.PortName = "COM1"
        Me.SerialPort1.DataBits = 7
        Me.SerialPort1.StopBits = IO.Ports.StopBits.One
        Me.SerialPort1.Parity = IO.Ports.Parity.Even
        通讯波特率 = 设置通讯波特率

        初始化完成 = True
        ' Timer1 starts only after 初始化完成 has been set.
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Runs on the thread that TXData creates after a successful connect. It loops until Receive
    ''' returns 0 or throws.
    ''' </summary>
    Public Sub ReciveMsg()

        ' The buffer holds 1025 bytes (indexes 0 to 1024), so one Receive call returns at most
        ' that many.
        Dim result(1024) As Byte '本行代码放在ReciveMsg函数外面则出错
        Dim strs As String = String.Empty '本行代码放在ReciveMsg函数外面则出错

        Try
            While (True)
                ' Receive blocks this thread until data arrives. Closing the socket or aborting
                ' the thread makes it throw, which ends the loop through the empty Catch. When the
                ' board closes the connection, Receive returns 0 and the loop ends here.
                Dim len As Integer = cliSocket.Receive(result)
                If len = 0 Then
                    IsConnected = False
                    Exit While
                End If
                Dim i As Int16
                ' Each byte is turned to hex and passed through DATALEN with width 2 before it is
                ' added to Indata. On the XOR branch, byte 0x41 XOR 86 (0x56) gives 0x17, so "17"
                ' is added.
                For i = 0 To len - 1
                    If TKYCWHNT = 476921 Then
                        Indata = Indata + DATALEN(Hex(result(i)), 2)
                    Else
                        Indata = Indata + DATALEN(Hex(result(i) Xor 86), 2)
                    End If

                Next

                ' Invoke runs Sp_Receiving on the UI thread and blocks this thread until it
                ' returns, so Indata grows by one received chunk per call.
                Invoke(New EventHandler(AddressOf Sp_Receiving))
            End While
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resolves 主机名 through DNS and returns the first IPv4 address in the returned order. It
    ''' returns an empty string when there is no IPv4 address or the lookup throws; TXData treats an
    ''' empty string as failure.
    ''' </summary>
    Private Function ENET_IP(ByVal 主机名 As String) As String
        Dim sIPA As String
        Dim myIPAddressList() As IPAddress

        sIPA = ""
        Dim tmp As IPAddress
        Try
            myIPAddressList = Dns.GetHostAddresses(主机名)

            For Each tmp In myIPAddressList
                If tmp.AddressFamily = AddressFamily.InterNetwork Then
                    sIPA = tmp.ToString
                    Exit For
                End If
            Next
            ENET_IP = sIPA
            Exit Function
        Catch
            ENET_IP = ""
            Exit Function
        End Try


    End Function
    ''' <summary>
    ''' TXData runs on its own thread so the blocking DNS lookup and Connect do not hold up the
    ''' form.
    ''' </summary>
    Private Sub 连接网络()
        myThread = New System.Threading.Thread(AddressOf TXData)
        myThread.Start()
    End Sub
    Public Sub TXData()
        Dim ipb(3) As Byte
        Dim ENETIP As String
        Dim EndPoint As System.Net.IPEndPoint

        Dim b As Byte
        If ToolStripStatusLabel8.Text = "主机名" Then
            ENETIP = ENET_IP(ToolStripStatusLabel9.Text)
            If ENETIP = "" Then
                MsgBox("解析主机名地址出错", vbExclamation, "出错")
                Exit Sub
            End If
        Else
            For b = 0 To 3
                ipb(b) = Replace(Mid(ToolStripStatusLabel9.Text, b * 4 + 1, 3), " ", "")
            Next
            ENETIP = ipb(0) & "." & ipb(1) & "." & ipb(2) & "." & ipb(3)
        End If
        ' The remote port is always MELSOFT端口, whatever is set in the slot controls.
        EndPoint = New Net.IPEndPoint(Net.IPAddress.Parse(ENETIP), MELSOFT端口)
        cliSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Try
            cliSocket.Connect(EndPoint)
            IsConnected = True


            ' myThread now refers to the reader thread rather than the TXData thread, and 断开网络
            ' aborts this one. The reader starts only when 软件正常启动 is True; otherwise the socket
            ' stays connected with no reader.
            myThread = New System.Threading.Thread(AddressOf ReciveMsg)
            If 软件正常启动 = True Then myThread.Start()
        Catch ex As Exception
            ' A failed connect leaves IsConnected False without showing a message.
            IsConnected = False
        End Try


    End Sub


    ''' <summary>
    ''' The abort runs only while IsConnected is True, and it targets the reader thread stored by
    ''' TXData. Closing the socket also makes a blocked Receive throw. Any exception, for example
    ''' when cliSocket was never created, is ignored.
    ''' </summary>
    Private Sub 断开网络()
        Try
            If IsConnected Then
                myThread.Abort()

            End If
            IsConnected = False
            cliSocket.Close()
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Picks a MODBUS station number for slot 通道号 that no other enabled slot uses. Disabled slots
    ''' are ignored.
    ''' </summary>
    Function MODBUS从站站号排列(ByVal 通道号 As Byte) As Byte
        Dim 通道 As Byte
        ' Box index 0–7 matches the slot number passed by the mode handlers, for example 0 from
        ' ComboBox2 and 1 from ComboBox3.
        Dim 站号框(7) As System.Windows.Forms.NumericUpDown
        Dim 站号 As Byte
        Dim 已用站号 As String

        已用站号 = ""
        站号框(0) = NumericUpDown4
        站号框(1) = NumericUpDown5
        站号框(2) = NumericUpDown6
        站号框(3) = NumericUpDown7
        站号框(4) = NumericUpDown8
        站号框(5) = NumericUpDown9
        站号框(6) = NumericUpDown10
        站号框(7) = NumericUpDown11

        站号 = 0
        站号 = 1
        ' 站号 ends as 1 plus the number of other enabled slots. Their numbers are collected as
        ' "n," entries.
        For 通道 = 0 To 7
            If 通道 <> 通道号 Then
                If 站号框(通道).Enabled = True Then
                    站号 = 站号 + 1
                    已用站号 = 已用站号 & 站号框(通道).Text & ","
                End If
            End If
        Next
        ' When the count-based number is taken, the search restarts from 1. For example, if other
        ' slots hold 1 and 2, 站号 is 3 and "3," is absent, so 3 is returned. If they hold 2 and 3,
        ' "3," is found, the search restarts, and 1 is returned.
        If 已用站号 <> "" Then
            If InStr(1, 已用站号, CStr(站号) & ",") <> 0 Then
                站号 = 1
                ' At most eight candidates, 1 to 8, are tried before the loop stops.
                For 通道 = 0 To 7
                    If InStr(1, 已用站号, CStr(站号) & ",") <> 0 Then
                        站号 = 站号 + 1
                    Else
                        Exit For
                    End If
                Next
            End If
        End If

        ' Any result of 8 or more, or 0, falls back to 1, so the function returns 1 to 7.
        If 站号 >= 8 Or 站号 = 0 Then
            站号 = 1
        End If

        MODBUS从站站号排列 = 站号

    End Function

    ''' <summary>
    ''' Sets slot 0's controls by open mode. MELSOFT fixes TCP and the MELSOFT port. MODBUS C
    ''' enables remote IP and ports. MODBUS S enables only the port in NumericUpDown13 and the
    ''' protocol. SNTP forces UDP. Station numbers are used only for MODBUS C over TCP; every other
    ''' case sets the station to 0 and disables it.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text = "MELSOFT连接" Then
            NumericUpDown13.Enabled = False
            NumericUpDown21.Enabled = False
            MaskedTextBox4.Enabled = False
            ComboBox1.Text = "TCP"
            ComboBox1.Enabled = False
            NumericUpDown4.Enabled = False
            ' The port box is disabled but still takes MELSOFT端口, so a saved MELSOFT slot always
            ' shows that port.
            NumericUpDown13.Value = MELSOFT端口
            NumericUpDown4.Value = 0
            NumericUpDown29.Enabled = False
        ElseIf ComboBox2.Text = "MODBUS C连接" Then
            NumericUpDown13.Enabled = True
            NumericUpDown21.Enabled = True
            MaskedTextBox4.Enabled = True
            ComboBox1.Enabled = True
            NumericUpDown4.Enabled = True
            NumericUpDown29.Enabled = True
            If ComboBox1.Text = "TCP" Then
                ' The station number is assigned when the mode changes, based on the protocol
                ' shown at that moment. This slot's own box is skipped, so its old value does not
                ' block reuse.
                NumericUpDown4.Value = MODBUS从站站号排列(0)
                NumericUpDown4.Enabled = True
            Else
                NumericUpDown4.Value = 0
                NumericUpDown4.Enabled = False
            End If
        ElseIf ComboBox2.Text = "MODBUS S连接" Then
            NumericUpDown13.Enabled = True
            NumericUpDown21.Enabled = False
            MaskedTextBox4.Enabled = False
            ComboBox1.Enabled = True

            NumericUpDown4.Enabled = False
            NumericUpDown4.Value = 0
            NumericUpDown29.Enabled = False
        ElseIf ComboBox2.Text = "SNTP连接" Then
            NumericUpDown13.Enabled = False
            NumericUpDown21.Enabled = False
            MaskedTextBox4.Enabled = False
            ComboBox1.Text = "UDP"
            ComboBox1.Enabled = False
            NumericUpDown4.Enabled = False
            NumericUpDown4.Value = 0
            NumericUpDown29.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Same rules as ComboBox2_SelectedIndexChanged, applied to slot 1's controls: ComboBox4,
    ''' MaskedTextBox5, NumericUpDown5, 14, 22 and 30.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text = "MELSOFT连接" Then
            NumericUpDown22.Enabled = False
            NumericUpDown14.Enabled = False
            MaskedTextBox5.Enabled = False
            ComboBox4.Text = "TCP"
            ComboBox4.Enabled = False
            NumericUpDown5.Enabled = False
            NumericUpDown14.Value = MELSOFT端口
            NumericUpDown5.Value = 0
            NumericUpDown30.Enabled = False
        ElseIf ComboBox3.Text = "MODBUS C连接" Then
            NumericUpDown22.Enabled = True
            NumericUpDown14.Enabled = True
            MaskedTextBox5.Enabled = True
            ComboBox4.Enabled = True
            NumericUpDown30.Enabled = True
            If ComboBox4.Text = "TCP" Then
                ' Passes 1 so that slot 1's own station box, NumericUpDown5, is left out of the
                ' used-number list.
                NumericUpDown5.Value = MODBUS从站站号排列(1)
                NumericUpDown5.Enabled = True
            Else
                NumericUpDown5.Value = 0
                NumericUpDown5.Enabled = False
            End If
        ElseIf ComboBox3.Text = "MODBUS S连接" Then
            NumericUpDown22.Enabled = False
            NumericUpDown14.Enabled = True
            MaskedTextBox5.Enabled = False
            ComboBox4.Enabled = True
            NumericUpDown5.Enabled = False
            NumericUpDown5.Value = 0
            NumericUpDown30.Enabled = False
        ElseIf ComboBox3.Text = "SNTP连接" Then
            NumericUpDown22.Enabled = False
            NumericUpDown14.Enabled = False
            MaskedTextBox5.Enabled = False
            ComboBox4.Text = "UDP"
            ComboBox4.Enabled = False
            NumericUpDown5.Enabled = False
            NumericUpDown5.Value = 0
            NumericUpDown30.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rules applied to slot 2's controls: ComboBox6, MaskedTextBox6, NumericUpDown6, 15, 23
    ''' and 31.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text = "MELSOFT连接" Then
            NumericUpDown23.Enabled = False
            NumericUpDown15.Enabled = False
            MaskedTextBox6.Enabled = False
            ComboBox6.Text = "TCP"
            ComboBox6.Enabled = False
            NumericUpDown6.Enabled = False
            NumericUpDown15.Value = MELSOFT端口
            NumericUpDown6.Value = 0
            NumericUpDown31.Enabled = False
        ElseIf ComboBox5.Text = "MODBUS C连接" Then
            NumericUpDown23.Enabled = True
            NumericUpDown15.Enabled = True
            MaskedTextBox6.Enabled = True
            ComboBox6.Enabled = True
            NumericUpDown31.Enabled = True
            If ComboBox6.Text = "TCP" Then
                ' Passes 2 so that NumericUpDown6, slot 2's box, is left out when the number is
                ' chosen.
                NumericUpDown6.Value = MODBUS从站站号排列(2)
                NumericUpDown6.Enabled = True
            Else
                NumericUpDown6.Value = 0
                NumericUpDown6.Enabled = False
            End If
        ElseIf ComboBox5.Text = "MODBUS S连接" Then
            NumericUpDown23.Enabled = False
            NumericUpDown15.Enabled = True
            MaskedTextBox6.Enabled = False
            ComboBox6.Enabled = True
            NumericUpDown6.Enabled = False
            NumericUpDown6.Value = 0
            NumericUpDown31.Enabled = False
        ElseIf ComboBox5.Text = "SNTP连接" Then
            NumericUpDown23.Enabled = False
            NumericUpDown15.Enabled = False
            MaskedTextBox6.Enabled = False
            ComboBox6.Text = "UDP"
            ComboBox6.Enabled = False
            NumericUpDown6.Enabled = False
            NumericUpDown6.Value = 0
            NumericUpDown31.Enabled = False
        End If
    End Sub

End Class
