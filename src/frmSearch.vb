' Searches the local network for devices by broadcasting one fixed UDP request and listing up to
' 16 replies. On load, a socket is bound to the host's first address at the first free port from
' 1025 upward. A background thread then receives datagrams into a shared buffer and hands each one
' to the UI thread. Button1 clears the rows, sends the request from that same port number,
' disables the controls and starts Timer1, and replies fill rows until the tick re-enables the
' controls and reports the count. Double-clicking a filled row copies its address to 通讯配置 and
' closes the window.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets

Public Class 搜索设置
    ''' <summary>
    ''' Rows filled since the last search, and also the index of the next row to fill, so it is
    ''' reset before each send.
    ''' </summary>
    Dim 接收个数 As Short
    ''' <summary>
    ''' Written by the listener thread and read by Sp_Receiving to decide whether a datagram is a
    ''' reply.
    ''' </summary>
    Dim 接收数据长度 As Integer
    ''' <summary>
    ''' StartListener raises this until a bind succeeds, and Button1 sends from the final value so
    ''' replies come back to the listener's port.
    ''' </summary>
    Private PortNumber As Integer = 1025 'initialise on port 1025
    Private listener As Socket
    Private tListener As Thread
    Private Prompted As Boolean = False
    ''' <summary>
    ''' Shared receive buffer of 2049 bytes, and Sp_Receiving reads offsets 41 to 63 from it.
    ''' </summary>
    Private bytes(2048) As Byte

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim udp As New Net.Sockets.UdpClient(PortNumber)   'Udp客户端
        Dim SendData(51) As Byte
        '清列表显示
        Dim a As Byte
        ' Assumes the 16 rows created in Load exist; only the text columns are cleared, and the
        ' numbers stay.
        For a = 0 To 15
            ListView1.Items(a).SubItems(1).Text = ""
            ListView1.Items(a).SubItems(2).Text = ""
            ListView1.Items(a).SubItems(3).Text = ""
        Next
        接收个数 = 0
        Try
            ' The request is a fixed 52-byte frame, sent exactly as written.
            SendData(0) = &H5C
            SendData(1) = &H0
            SendData(2) = &H0
            SendData(3) = &H0
            '数据长度
            SendData(4) = &H0
            SendData(5) = &H11
            SendData(6) = &H11
            SendData(7) = &H7
            '帧个数
            SendData(8) = &H0
            SendData(9) = &H0
            SendData(10) = &HFF
            SendData(11) = &HFF
            'port
            SendData(12) = &H3
            SendData(13) = &H0
            SendData(14) = &H0
            'order
            SendData(15) = &HFC
            SendData(16) = &H3
            SendData(17) = &H0
            SendData(18) = &H0
            '保留
            SendData(19) = &H1F
            SendData(20) = &H0

            SendData(21) = &H1C
            SendData(22) = &H8
            SendData(23) = &HA
            SendData(24) = &H8
            SendData(25) = &H0
            SendData(26) = &H0
            SendData(27) = &H0
            SendData(28) = &H0
            SendData(29) = &H0
            SendData(30) = &H0
            SendData(31) = &H0
            SendData(32) = &H4
            SendData(33) = &HE
            SendData(34) = &H4
            SendData(35) = &H1
            SendData(36) = &H0
            '校验位
            SendData(37) = &H0
            SendData(38) = &H0
            SendData(39) = &H2
            '报文
            SendData(40) = &H45
            SendData(41) = &H45
            SendData(42) = &H31
            SendData(43) = &H31
            SendData(44) = &H30
            SendData(45) = &H30
            SendData(46) = &H46
            SendData(47) = &H30
            SendData(48) = &H30
            SendData(49) = &H3
            SendData(50) = &H46
            SendData(51) = &H35

            '-------------------
            Button1.Enabled = False
            ListView1.Enabled = False
            ' Broadcast to every host on the local segment at port 5559, unless the setting names
            ' another address. Sent unconnected: a socket connected to the board would take its
            ' answer before Close, and the listener on the same port would never see it.
            udp.Send(SendData, SendData.Length, My.Settings.搜索地址, 5559)
            udp.Close()
            ' Replies arriving after the tick still fill rows but are left out of the count it
            ' reports.
            Timer1.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Button1.Enabled = True
            ListView1.Enabled = True
        End Try
    End Sub
    Private Sub StartListener()
        Dim bSuccess As Boolean = False
        Dim objEndPoint As IPEndPoint
        ' Any bind failure moves to the next port number and retries, with no upper bound.
        Do Until bSuccess = True
            Try
                ' Binds to the first address the host name resolves to, not to every interface.
                objEndPoint = New IPEndPoint(Dns.GetHostByName(Dns.GetHostName).AddressList(0), PortNumber)
                listener = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
                listener.Bind(objEndPoint)
                bSuccess = True
            Catch ex As Exception
                PortNumber += 1
            End Try
        Loop
        ' Starting only after a successful bind keeps thrListener from calling Receive on a socket
        ' that is Nothing or unbound.
        tListener.Start()
    End Sub
    Private Sub thrListener()
        ' Blocks in Receive, and the loop ends only when the thread is aborted as the form closes.
        Do
            接收数据长度 = listener.Receive(bytes)
            ' Invoke waits for Sp_Receiving on the UI thread, so the next Receive cannot overwrite
            ' bytes while a row is being filled.
            Invoke(New EventHandler(AddressOf Sp_Receiving))
        Loop
    End Sub
    Private Sub Sp_Receiving(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Once all 16 rows are used, further replies are dropped.
        If 接收个数 < ListView1.Items.Count Then
            ' Only 155-byte datagrams fill a row and are counted.
            If 接收数据长度 = 155 Then '收到应答数据
                ' The address bytes are read in reverse. Bytes 41 to 44 holding 5, 1, 168, 192
                ' pass "192", "168", "1" and "5" through frmClient.DATALEN with 3, left to right.
                ListView1.Items(接收个数).SubItems(2).Text = (frmClient.DATALEN(CStr(bytes(44)), 3) & "." & frmClient.DATALEN(CStr(bytes(43)), 3) & "." & frmClient.DATALEN(CStr(bytes(42)), 3) & "." & frmClient.DATALEN(CStr(bytes(41)), 3))
                ' Each of bytes 55 to 63 becomes one character through Chr, which gives nine
                ' characters for the type column.
                ListView1.Items(接收个数).SubItems(1).Text = Chr(bytes(55)) & Chr(bytes(56)) & Chr(bytes(57)) & Chr(bytes(58)) & Chr(bytes(59)) & Chr(bytes(60)) & Chr(bytes(61)) & Chr(bytes(62)) & Chr(bytes(63))
                接收个数 += 1
            End If
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Button1.Enabled = True
        Timer1.Enabled = False
        ListView1.Enabled = True
        MsgBox("搜索完毕，共找到" & 接收个数 & "个PLC", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "搜索完成")
    End Sub

    Private Sub frmClient_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tListener.Abort()
    End Sub

    Private Sub 搜索设置_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The thread must exist before StartListener runs, because StartListener starts it.
        tListener = New Thread(AddressOf Me.thrListener)
        tListener.IsBackground = True
        StartListener()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Clear()
        ListView1.Columns.Add("序号", 40, HorizontalAlignment.Center)
        ListView1.Columns.Add("CPU类型", 135, HorizontalAlignment.Left)
        ListView1.Columns.Add("IP地址", 110, HorizontalAlignment.Left)
        ListView1.Columns.Add("备注", 100, HorizontalAlignment.Left)
        ' Button1 and Sp_Receiving index into these fixed rows instead of adding items.
        Dim ItemCollection(15) As ListViewItem  '搜索到的项目最多16个 
        Dim a As Byte
        For a = 0 To 15
            ItemCollection(a) = New ListViewItem(CStr(a + 1))      '添加第1列
            ItemCollection(a).SubItems.Add("")                       '添加第2列
            ItemCollection(a).SubItems.Add("")                    '添加第3列
            ItemCollection(a).SubItems.Add("")
        Next
        ListView1.Items.AddRange(ItemCollection)
        For a = 0 To 15
            ListView1.Items(a).SubItems(1).Text = ""
            ListView1.Items(a).SubItems(2).Text = ""
            ListView1.Items(a).SubItems(3).Text = ""
        Next
    End Sub


    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick '鼠标双击设置IP地址
        Dim i As Integer = 0
        ' 255 means nothing is selected, and with several selections the last index is kept.
        Dim item As Byte = 255
        For i = 0 To ListView1.SelectedItems.Count - 1
            item = CByte(ListView1.SelectedItems(i).Index)
        Next
        ' Rows without an address, and a double click with no row selected, leave the window open.
        If item <> 255 AndAlso ListView1.Items(item).SubItems(2).Text <> "" Then
            If item <> 255 Then
                通讯配置.MaskedTextBox1.Text = ListView1.Items(item).SubItems(2).Text
            End If
            Me.Close()
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub
End Class
