' Supplies the click and selection handlers of the client form, together with the program's entry
' module. Time setting and fault clearing only work while 正在通讯中 is true. After the user confirms,
' they store a request string in 监控中写入 and send nothing themselves. The password dialogs open only
' while 正在通讯中 is false. 故障记录详细与建议 turns a fault code into text in 详细故障 and 故障建议. Module1 binds a
' UDP listener and starts its thread before Application.Run shows the form.
#Region " Imports "

Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.text
#End Region

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

#Region "8.	按钮连接"

    ''' <summary>
    ''' Does nothing at all, with no message, when 正在通讯中 is false. When it is true and the user
    ''' confirms, it only clears TextBox8 and sets 监控中写入 to "执行时间". No traffic is sent from this
    ''' handler.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '时间设置
        If 正在通讯中 Then
            ' vbDefaultButton2 makes No the default, so pressing Enter on the prompt cancels. The
            ' prompt names the current link type, taken from ToolStripStatusLabel3, so the user
            ' sees which connection the command would use.
            If MsgBox("准备执行时间设置，确定吗？" & vbNewLine & "通讯方式：" & Me.ToolStripStatusLabel3.Text, vbYesNo + vbInformation + vbDefaultButton2, "时间设置") = vbYes Then

                ' The old result is cleared before the request string is set. The box therefore
                ' starts empty for the new operation.
                TextBox8.Text = "" '清空返回结果
                监控中写入 = "执行时间"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens 密码输入 in match mode by checking RadioButton1. All three text boxes are emptied first,
    ''' so input typed on an earlier visit never shows again. ShowDialog is modal, so this form
    ''' waits until the dialog closes.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        '口令匹配
        If Not 正在通讯中 Then
            密码输入.RadioButton1.Checked = True
            密码输入.TextBox1.Text = ""
            密码输入.TextBox2.Text = ""
            密码输入.TextBox3.Text = ""
            密码输入.ShowDialog()
        Else
            ' A password exchange is refused while 正在通讯中 is true. This keeps it from running
            ' alongside an ongoing transfer.
            MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
        End If
    End Sub

    ''' <summary>
    ''' Same as the match handler, but it checks RadioButton3, which puts the dialog into change
    ''' mode.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        '口令修改
        If Not 正在通讯中 Then
            密码输入.RadioButton3.Checked = True
            密码输入.TextBox1.Text = ""
            密码输入.TextBox2.Text = ""
            密码输入.TextBox3.Text = ""
            密码输入.ShowDialog()
        Else
            MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
        End If
    End Sub

    ''' <summary>
    ''' Menu entry that behaves exactly like ToolStripButton4: match mode, cleared boxes, and a
    ''' modal dialog.
    ''' </summary>
    Private Sub 口令ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 口令ToolStripMenuItem.Click
        '口令匹配
        If Not 正在通讯中 Then
            密码输入.RadioButton1.Checked = True
            密码输入.TextBox1.Text = ""
            密码输入.TextBox2.Text = ""
            密码输入.TextBox3.Text = ""
            密码输入.ShowDialog()
        Else
            MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
        End If
    End Sub

    ''' <summary>
    ''' Menu entry that behaves exactly like ToolStripButton3: change mode, cleared boxes, and a
    ''' modal dialog.
    ''' </summary>
    Private Sub 口令修改ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 口令修改ToolStripMenuItem.Click
        '口令修改
        If Not 正在通讯中 Then
            密码输入.RadioButton3.Checked = True
            密码输入.TextBox1.Text = ""
            密码输入.TextBox2.Text = ""
            密码输入.TextBox3.Text = ""
            密码输入.ShowDialog()
        Else
            MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
        End If
    End Sub

    ''' <summary>
    ''' Maps fault code 故障代码, plus detail code 详细代码, to a description and advice. 详细代码 is consulted only when
    ''' 故障代码 is 6399. An unmatched code leaves 详细故障 and 故障建议 holding
    ''' whatever the previous call set, so callers should not assume they were reset.
    ''' </summary>
    Private Sub 故障记录详细与建议(ByVal 故障代码 As Integer, ByVal 详细代码 As Integer)
        '   显示故障解决详情
        If 故障代码 = 6391 Then
            详细故障 = "端口初始化失败"
            故障建议 = "1、请查看D8406的b8-b15判断对应的哪个端口初始化失败；"
        ElseIf 故障代码 = 6392 Then
            详细故障 = "STM32与以太网W5500通讯超时"
            故障建议 = "1、确认参数设置软件的SPI速率与SPI端口选择正确；" & vbNewLine & "2、确认W5500外围等硬件没有异常；"
        ElseIf 故障代码 = 6393 Then
            详细故障 = "IP地址冲突"
            故障建议 = "1、请重新修改IP地址；"
        ElseIf 故障代码 = 6390 Then
            详细故障 = "以太网参数检验出错"
            故障建议 = "1、请重新下载以太网参数；"
        ElseIf 故障代码 = 6398 Then
            详细故障 = "没有开启MODBUS TCP服务器/客户端功能或以太网功能没有开启"
            故障建议 = "1、MODBUS TCP服务器功能-没有购买该功能或在参数设置软件上开启该功能；" & vbNewLine & "2、MODBUS TCP客户端-没有购买该功能或在参数设置软件上开启该功能；" & vbNewLine & "3、确认参数设置软件上的MODBUS服务器/客户端/以太网功能是否开启；"
        ElseIf 故障代码 = 6399 Then
            ' Detail codes are compared as hex literals, for example &H3E8 is 1000 and &H3EF is
            ' 1007.
            If 详细代码 = &H2F1 Then
                详细故障 = "以太网适配器IP地址的设定值有误"
                故障建议 = "1、修改IP地址，级别设为A/B/C。"
            ElseIf 详细代码 = &H2F9 Then
                详细故障 = "指定默认路由器IP地址时，子网掩码域的设定值为容许范围外"
                故障建议 = "1、修改子网掩码 ( 容许范围 :192.0.0.0 ～255.255.255.252)。"
            ElseIf 详细代码 = &H2FB Then
                详细故障 = "指定默认路由器IP地址时，默认路由器IP地址的设定值有误"
                故障建议 = "1、修改IP地址。 级别设为A/B/C。"
            ElseIf 详细代码 = &H2FC Then
                详细故障 = "指定默认路由器IP地址时，以太网适配器的IP地址和默认路由器IP地址不属于同一网络地址"
                故障建议 = "1、修改IP地址。 级别设为A/B/C。"
            ElseIf 详细代码 = &H352 Then
                详细故障 = "未能接收SNTP服务器的响应"
                故障建议 = "1、确认网络上连接了 SNTP 服务器" & vbNewLine & "2、修改 IP 地址。"
            ElseIf 详细代码 = &H38F Then
                详细故障 = "在 TCP/IP 通信时发生接收出错"
                故障建议 = "1、确认对方设备的动作。" & vbNewLine & "2、线路中有时会出现包拥挤的情况，经过任意时间后再发送。" & vbNewLine & "3、确认链接电缆是否松脱。"
            ElseIf 详细代码 = &H3E8 Then
                详细故障 = "MODBUS客户端FROM/TO指令长度范围出错"
                故障建议 = "1、确认该指令的读取写入长度在范围内" & vbNewLine & "2、详细参考ENET网络通讯功能手册。"
            ElseIf 详细代码 = &H3E9 Then
                详细故障 = "MODBUS客户端FROM/TO使用不支持的命令"
                故障建议 = "1、使用支持的指令；" & vbNewLine & "2、详细参考ENET网络通讯功能手册。"
            ElseIf 详细代码 = &H3EA Then
                详细故障 = "MODBUS客户端FROM/TO选择的协议与参数的协议不一致"
                故障建议 = "1、以太网参数设置软件上的协议与选择需要与FROM/TO的一致；" & vbNewLine & "2、设置好以太网参数软件的协议下载或修改D8438。"
            ElseIf 详细代码 = &H3EB Then
                详细故障 = "MODBUS客户端主板与服务器没有连接上"
                故障建议 = "1、确认以太网的IP，端口等参数一致正确；" & vbNewLine & "2、设置STM32与W5500通讯无异常。"
            ElseIf 详细代码 = &H3EC Then
                详细故障 = "MODBUS客户端接收超时"
                故障建议 = "1、合理设置好以太网参数设置上的超时时间；" & vbNewLine & "2、确认以太网参数设置与连接无异常。"
            ElseIf 详细代码 = &H3ED Then
                详细故障 = "MODBUS客户端FROM/TO指令从站地址范围出错 "
                故障建议 = "1、请选择正确范围的从站地址；" & vbNewLine & "2、详细参考ENET网络通讯功能手册。"
            ElseIf 详细代码 = &H3EE Then
                详细故障 = "MODBUS客户端FROM/TO指令接收的数据命令或地址不一致"
                故障建议 = "1、可能干扰或包拥挤；" & vbNewLine & "2、确认以太网参数设置与连接无异常。"
            ElseIf 详细代码 = &H3EF Then
                详细故障 = "MODBUS客户端FROM/TO指令接收与发送的传输标志不一致"
                故障建议 = "1、可能干扰或包拥挤；" & vbNewLine & "2、确认以太网参数设置与连接无异常。"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same gate as time setting. Nothing happens unless 正在通讯中 is true and the user
    ''' answers Yes. In that case 监控中写入 becomes "故障清除".
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '故障记录

        If 正在通讯中 Then
            ' No is again the default button, so the clear command is not issued by accident when
            ' Enter is pressed.
            If MsgBox("准备故障记录清除，确定吗？" & vbNewLine & "通讯方式：" & Me.ToolStripStatusLabel3.Text, vbYesNo + vbInformation + vbDefaultButton2, "故障清除") = vbYes Then

                监控中写入 = "故障清除"

            End If
        End If
    End Sub

    ''' <summary>
    ''' On Error GoTo sends any failure of the steps below to L0, including a missing file or no
    ''' program to open it. The user then gets a message instead of an unhandled exception.
    ''' </summary>
    Private Sub 查看手册ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看手册ToolStripMenuItem.Click
        '打开使用手册
        On Error GoTo L0
        Dim fd As New Process
        ' The manual is looked for only in the folder the application runs from, under a fixed
        ' file name.
        fd.StartInfo.FileName = My.Application.Info.DirectoryPath & "\ENET网络通讯功能.pdf"
        fd.Start()
        ' Exit Sub is needed here. Without it, a successful start would fall through into L0 and
        ' wrongly report that the manual is missing.
        Exit Sub
L0:
        MsgBox("没有找到使用说明！", MsgBoxStyle.Critical, "出错")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Channel 0 of eight. The handlers pair ComboBox1/2, 4/3, 6/5 … 16/15 with slots 0 to 7 of
    ''' MODBUS从站站号排列. They act only when the mode box reads "MODBUS C连接". TCP fills in the station
    ''' number MODBUS从站站号排列 picks for the slot and enables its fields. Any other protocol zeroes
    ''' and disables them.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' When the mode box shows anything other than "MODBUS C连接", the handler leaves the station
        ' number and its two companion fields exactly as they are.
        If ComboBox2.Text = "MODBUS C连接" Then
            If ComboBox1.Text = "TCP" Then
                ' NumericUpDown.Value throws if the picked number lies outside the control's
                ' Minimum–Maximum range.
                NumericUpDown4.Value = MODBUS从站站号排列(0)
                NumericUpDown4.Enabled = True
                MaskedTextBox4.Enabled = True
                NumericUpDown21.Enabled = True
            Else
                ' With a protocol other than TCP, the station number is forced to 0 before the
                ' fields are disabled. The disabled fields therefore never keep a number chosen
                ' earlier.
                NumericUpDown4.Value = 0
                NumericUpDown4.Enabled = False
                MaskedTextBox4.Enabled = False
                NumericUpDown21.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 1, slot 1. Same rule as ComboBox1.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Same rule as channel 0, with ComboBox3 as the mode box and NumericUpDown5,
        ' MaskedTextBox5 and NumericUpDown22 as the fields.
        If ComboBox3.Text = "MODBUS C连接" Then
            If ComboBox4.Text = "TCP" Then
                NumericUpDown5.Value = MODBUS从站站号排列(1)
                NumericUpDown5.Enabled = True
                MaskedTextBox5.Enabled = True
                NumericUpDown22.Enabled = True
            Else
                NumericUpDown5.Value = 0
                NumericUpDown5.Enabled = False
                MaskedTextBox5.Enabled = False
                NumericUpDown22.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 2, slot 2.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' Mode box ComboBox5; fields NumericUpDown6, MaskedTextBox6 and NumericUpDown23.
        If ComboBox5.Text = "MODBUS C连接" Then
            If ComboBox6.Text = "TCP" Then
                NumericUpDown6.Value = MODBUS从站站号排列(2)
                NumericUpDown6.Enabled = True
                MaskedTextBox6.Enabled = True
                NumericUpDown23.Enabled = True
            Else
                NumericUpDown6.Value = 0
                NumericUpDown6.Enabled = False
                MaskedTextBox6.Enabled = False
                NumericUpDown23.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 3, slot 3.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        ' Mode box ComboBox7; fields NumericUpDown7, MaskedTextBox7 and NumericUpDown24.
        If ComboBox7.Text = "MODBUS C连接" Then
            If ComboBox8.Text = "TCP" Then
                NumericUpDown7.Value = MODBUS从站站号排列(3)
                NumericUpDown7.Enabled = True
                MaskedTextBox7.Enabled = True
                NumericUpDown24.Enabled = True
            Else
                NumericUpDown7.Value = 0
                NumericUpDown7.Enabled = False
                MaskedTextBox7.Enabled = False
                NumericUpDown24.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 4, slot 4.
    ''' </summary>
    Private Sub ComboBox10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' Mode box ComboBox9; fields NumericUpDown8, MaskedTextBox8 and NumericUpDown25.
        If ComboBox9.Text = "MODBUS C连接" Then
            If ComboBox10.Text = "TCP" Then
                NumericUpDown8.Value = MODBUS从站站号排列(4)
                NumericUpDown8.Enabled = True
                MaskedTextBox8.Enabled = True
                NumericUpDown25.Enabled = True
            Else
                NumericUpDown8.Value = 0
                NumericUpDown8.Enabled = False
                MaskedTextBox8.Enabled = False
                NumericUpDown25.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 5, slot 5.
    ''' </summary>
    Private Sub ComboBox12_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox12.SelectedIndexChanged
        ' Mode box ComboBox11; fields NumericUpDown9, MaskedTextBox9 and NumericUpDown26.
        If ComboBox11.Text = "MODBUS C连接" Then
            If ComboBox12.Text = "TCP" Then
                NumericUpDown9.Value = MODBUS从站站号排列(5)
                NumericUpDown9.Enabled = True
                MaskedTextBox9.Enabled = True
                NumericUpDown26.Enabled = True
            Else
                NumericUpDown9.Value = 0
                NumericUpDown9.Enabled = False
                MaskedTextBox9.Enabled = False
                NumericUpDown26.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 6, slot 6.
    ''' </summary>
    Private Sub ComboBox14_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox14.SelectedIndexChanged
        ' Mode box ComboBox13; fields NumericUpDown10, MaskedTextBox10 and NumericUpDown27.
        If ComboBox13.Text = "MODBUS C连接" Then
            If ComboBox14.Text = "TCP" Then
                NumericUpDown10.Value = MODBUS从站站号排列(6)
                NumericUpDown10.Enabled = True
                MaskedTextBox10.Enabled = True
                NumericUpDown27.Enabled = True
            Else
                NumericUpDown10.Value = 0
                NumericUpDown10.Enabled = False
                MaskedTextBox10.Enabled = False
                NumericUpDown27.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 7, slot 7, the last slot MODBUS从站站号排列 handles.
    ''' </summary>
    Private Sub ComboBox16_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox16.SelectedIndexChanged
        ' Mode box ComboBox15; fields NumericUpDown11, MaskedTextBox11 and NumericUpDown28.
        If ComboBox15.Text = "MODBUS C连接" Then
            If ComboBox16.Text = "TCP" Then
                NumericUpDown11.Value = MODBUS从站站号排列(7)
                NumericUpDown11.Enabled = True
                MaskedTextBox11.Enabled = True
                NumericUpDown28.Enabled = True
            Else
                NumericUpDown11.Value = 0
                NumericUpDown11.Enabled = False
                MaskedTextBox11.Enabled = False
                NumericUpDown28.Enabled = False
            End If
        End If
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

#End Region

End Class

#Region "9.	线程"

''' <summary>
''' Holds the entry point and the UDP listener state. The socket and thread fields stay Nothing when
''' binding fails.
''' </summary>
Module Module1
    Private listener As Socket
    Private tListener As Thread
    ''' <summary>
    ''' The UDP port the listener binds to. It is fixed at 5001 and never changed in this module.
    ''' </summary>
    Private PortNumber As Integer = 5001
    ''' <summary>
    ''' The receive loop resets this flag to False each time a datagram arrives.
    ''' </summary>
    Private Prompted As Boolean = False
    ''' <summary>
    ''' Starts the listener thread if its port can be bound (it then runs for the life of the
    ''' process), and runs the main form until the program ends.
    ''' </summary>
    Sub Main()
        ' The listener is started before the form exists. A bind failure is swallowed inside
        ' StartListener, so the form is shown either way.
        StartListener()
        ' The flag is set on the default form instance before Application.Run shows that same
        ' instance.
        frmClient.软件正常启动 = True
        Application.Run(frmClient)
    End Sub

    Private Sub StartListener()
        '侦听端口
        Dim myEP As IPEndPoint

        ' Binds once. Any exception, such as no address or the port in use, ends the attempt, and
        ' the program then runs without the listener.
        Try
            ' The endpoint uses the first address that the machine's own host name resolves to.
            ' Datagrams sent to any other local address on port 5001 are therefore not received by
            ' this socket.
            myEP = New IPEndPoint(Dns.GetHostByName(Dns.GetHostName()).AddressList(0), PortNumber)


            ' UDP, so there is no connection, only a bound socket.
            listener = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            listener.Bind(myEP)
        Catch ex As Exception
            ' On failure the method returns before the thread is created. listener and tListener
            ' stay Nothing, and thrListener never runs.
            Exit Sub
        End Try

        ' The thread is created only after a successful Bind, so thrListener can rely on listener
        ' being a bound socket.
        tListener = New Thread(AddressOf thrListener)
        tListener.Start()
    End Sub

    Private Sub thrListener()
        ' The upper bound 4096 gives 4097 bytes. The received data is never read; only the arrival
        ' of a datagram matters.
        Dim buffer(4096) As Byte
        ' The loop has no exit. Each pass blocks in Receive until a datagram arrives on the bound
        ' port, then clears Prompted and waits again.
        While True
            listener.Receive(buffer)
            Prompted = False
        End While

    End Sub
End Module
#End Region
