' Talks to a controller board over RS232 using STX/ETX frames protected by a sum check sent as two
' ASCII hex digits. COM数据发送 builds and sends the frame held in REDD. Sp_DataReceived collects
' reply bytes as hex text in Indata and marshals to Sp_Receiving, which interprets them according
' to 通讯测试 and 接收类型. Timer3 is the reply timeout: it resends the last 上一次发送个数 bytes of the shared
' outdata buffer and drives the ENQ handshake and baud switch. Timer2 ends a session by closing
' the link. Helpers pad IP text and reverse hex byte order.
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    'RS232版====================================================================开始
    '求和校验
    ''' <summary>
    ''' Sends REDD as one frame: STX (2), each character's code, ETX (3), then the low byte of the
    ''' sum of everything after STX, written as two ASCII hex digits. outdata needs at least
    ''' Len(REDD)+4 elements.
    ''' </summary>
    Private Sub COM数据发送()
        '信息帧格式：STX +BCC 地址域+数据域(1字节,非数字格式） + ETX + BCC校验(字节) +NAK( 0D )
        '求和
        Try
            Dim len_red, ii As UInt32
            len_red = Len(REDD)
            For ii = 1 To len_red
                ' Each "&H.." string is converted to a Byte on assignment, so the character 'A'
                ' stores 0x41.
                outdata(ii) = "&H" & Hex(Asc(Mid(REDD, ii, 1)))
            Next
            ' When the For loop exits, ii is Len(REDD)+1, so ETX lands right after the last
            ' character and ii is the last index included in the sum.
            outdata(ii) = "03"
            ' Bytes still waiting in the driver are dropped so they cannot be read into the reply
            ' to this frame.
            SerialPort1.DiscardInBuffer()   '初始化串口接收缓冲区
            '计算数据SUM值
            Dim outdata1 As String
            ' Worked example: REDD="AB" gives 0x41+0x42+0x03=0x86, so the checksum "86" is sent as
            ' 0x38 0x36 and the frame is 02 41 42 03 38 36.
            outdata1 = fcscheck(outdata, ii)
            outdata(ii + 1) = "&H" & Hex(Asc(Mid(outdata1, 1, 1)))
            outdata(ii + 2) = "&H" & Hex(Asc(Mid(outdata1, 2, 1)))

            ' STX is written last, but index 0 is never summed because fcscheck starts at 1.
            outdata(0) = "02"
            Indata = ""
            ' Indata is cleared so the reply builds up from empty, and Timer3 starts as the reply
            ' timeout.
            Timer3.Enabled = True
            上一次发送个数 = ii + 3
            ' The byte count is kept so Timer3_Tick can resend exactly this frame.
            SerialPort1.Write(outdata, 0, ii + 3)
        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds elements 1 through 末位 inclusive; the String result doubles as the running total,
    ''' converted to a number for each + and back, and Right(Hex(total),2) keeps the low byte, e.g.
    ''' 0x186 gives "86".
    ''' </summary>
    Public Function fcscheck(ByVal outdata As Byte(), ByVal 末位 As UInt32) As String
        Dim i As UInt32
        fcscheck = 0
        For i = 1 To 末位
            fcscheck = fcscheck + (outdata(i))
        Next
        fcscheck = Microsoft.VisualBasic.Right(Hex(fcscheck), 2)
    End Function
    ''' <summary>
    ''' DataReceived runs on a thread-pool thread, so here bytes are only turned into hex text and
    ''' appended to Indata; the reply is interpreted on the UI thread.
    ''' </summary>
    Public Sub Sp_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim i As UInt32
        Dim str As String
        If SerialPort1.BytesToRead > 0 Then
            ' The upper bound is read once, so bytes arriving during the loop wait for the next
            ' event.
            For i = 1 To SerialPort1.BytesToRead
                str = Hex(SerialPort1.ReadByte())
                ' Hex of a byte gives one or two digits; padding turns 0x6 into "06", so every
                ' byte takes exactly two characters, which the fixed-position Mid calls in
                ' Sp_Receiving and SUMM rely on.
                If Len(str) = 1 Then
                    str = "0" & str
                End If
                If Len(str) >= 2 Then
                    str = Microsoft.VisualBasic.Right(str, 2)
                End If
                Indata = Indata & str    '保存数据
            Next
            ' Invoke is synchronous, so this thread waits until Sp_Receiving returns, including
            ' any message box it shows.
            Me.Invoke(New EventHandler(AddressOf Sp_Receiving))    '委托
        End If
    End Sub
    ' 数据接收处理
    Private Sub Sp_Receiving(ByVal sender As Object, ByVal e As EventArgs)
        ' Each arriving chunk restarts the reply timeout, so a reply that comes in pieces is not
        ' cut off.
        Timer3.Enabled = False
        Timer3.Enabled = True
        ' Handshake mode: an ENQ must get a lone ACK before the data frame is sent.
        If 通讯测试 = True Then
            ' This matches only when everything received so far is the single byte 0x06.
            If Indata = "06" Then
                Indata = ""
                If 设置通讯波特率 <> 通讯波特率 Then
                    通讯波特率 = 设置通讯波特率
                    ' Each baud request follows the sum rule of COM数据发送, e.g. 0x41+0x31+0x03=0x75,
                    ' sent as 0x37 0x35; Timer3_Tick reopens the port at the new rate.
                    If 设置通讯波特率 = 19200 Then
                        波特率切换中 = True
                        Indata = ""
                        outdata(0) = "&H2" '设置波特率
                        outdata(1) = "&H41"
                        outdata(2) = "&H31"
                        outdata(3) = "&H3"
                        outdata(4) = "&H37"
                        outdata(5) = "&H35"
                        上一次发送个数 = 6
                        SerialPort1.Write(outdata, 0, 6)
                    ElseIf 设置通讯波特率 = 38400 Then
                        波特率切换中 = True
                        Indata = ""
                        outdata(0) = "&H2" '设置波特率
                        outdata(1) = "&H41"
                        outdata(2) = "&H32"
                        outdata(3) = "&H3"
                        outdata(4) = "&H37"
                        outdata(5) = "&H36"
                        上一次发送个数 = 6
                        SerialPort1.Write(outdata, 0, 6)
                    ElseIf 设置通讯波特率 = 57600 Then
                        波特率切换中 = True
                        Indata = ""
                        outdata(0) = "&H2" '设置波特率
                        outdata(1) = "&H41"
                        outdata(2) = "&H33"
                        outdata(3) = "&H3"
                        outdata(4) = "&H37"
                        outdata(5) = "&H37"
                        上一次发送个数 = 6
                        SerialPort1.Write(outdata, 0, 6)
                    ElseIf 设置通讯波特率 = 115200 Then
                        波特率切换中 = True
                        Indata = ""
                        outdata(0) = "&H2" '设置波特率
                        outdata(1) = "&H41"
                        outdata(2) = "&H35"
                        outdata(3) = "&H3"
                        outdata(4) = "&H37"
                        outdata(5) = "&H39"
                        上一次发送个数 = 6
                        SerialPort1.Write(outdata, 0, 6)
                    End If
                Else
                    ' While a switch is pending, the ACK to the baud request is ignored;
                    ' Timer3_Tick performs the switch and sends a fresh ENQ.
                    If 波特率切换中 = True Then
                    Else
                        通讯测试 = False
                        ' The handshake is complete at the agreed rate, so the pending REDD frame
                        ' is sent.
                        COM数据发送()
                    End If
                End If
            Else
                ' Any other reply is discarded and a single ENQ byte (0x05) is sent again.
                Indata = ""
                outdata(0) = "&H5"
                上一次发送个数 = 1
                SerialPort1.Write(outdata, 0, 1)
            End If
            ' Handshake replies never reach the 接收类型 dispatch below.
            Exit Sub
        End If
        ' In these branches "06" means success and "55" is a refusal whose message asks the user
        ' to log in first; unmatched replies simply keep accumulating until Timer3 gives up.
        If 接收类型 = "参数下载" Then  '如果是参数下载
            If Indata = "06" Then
                Timer3.Enabled = False
                MsgBox("参数已下载，谢谢使用！" + Chr(13) + Chr(10) + "需要将主板重新上电，参数才可以生效！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "参数下载")
                ' Timer2 starts only after the message box closes, and its tick ends the session.
                Timer2.Enabled = True
            ElseIf Indata = "55" Then
                Timer3.Enabled = False
                MsgBox("请先登录口令再下载参数，谢谢使用！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "参数下载")
                Timer2.Enabled = True
            End If
        ElseIf 接收类型 = "参数读取" Then  '如果是参数读取
            ' A complete reply ends in ETX followed by two checksum bytes, e.g. "024142033836",
            ' where Right(...,6) is "033836" and begins with "03".
            If Len(Indata) >= 6 Then
                If Mid(Microsoft.VisualBasic.Right(Indata, 6), 1, 2) = "03" Then
                    通讯超时次数 = 0
                    SUMM()
                    ' The two checksum bytes sit at hex positions Len-3 and Len-1; a mismatch
                    ' leaves Indata growing and the timeout running.
                    If SUMM1 = Mid(Indata, Len(Indata) - 3, 2) And SUMM2 = Microsoft.VisualBasic.Mid(Indata, Len(Indata) - 1, 2) Then '校验成功
                        Timer3.Enabled = False
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1
                        读取的参数处理(Indata)
                        MsgBox("参数已读取，谢谢使用！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "参数读取")
                        Timer2.Enabled = True
                        Exit Sub
                    End If
                End If
            ElseIf Indata = "55" Then
                ' "55" is checked only when fewer than 6 hex characters have arrived.
                Timer3.Enabled = False
                MsgBox("请先登录口令再读取参数，谢谢使用！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "参数读取")
                Timer2.Enabled = True
            End If
        ElseIf 接收类型 = "密码确认" Then  '如果是密码确认
            If Indata = "06" Then
                Timer3.Enabled = False
                MsgBox("口令登录成功，谢谢使用！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "口令登录")
                Timer2.Enabled = True
            ElseIf Indata = "55" Then
                Timer3.Enabled = False
                MsgBox("口令登录失败，请重新输入！" + Chr(13) + Chr(10) + "密码输入出错5次后，请断电送电再输入" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "口令登录")
                Timer2.Enabled = True
            End If
        ElseIf 接收类型 = "密码修改" Then  '如果是密码修改
            If Indata = "06" Then
                Timer3.Enabled = False
                MsgBox("口令修改成功，请使用新密码！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "口令修改")
                Timer2.Enabled = True
            ElseIf Indata = "55" Then
                Timer3.Enabled = False
                MsgBox("口令修改失败，请重新输入！" + Chr(13) + Chr(10) + "密码修改出错5次后，请断电送电再输入" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "口令登录")
                Timer2.Enabled = True
            End If
        ElseIf 接收类型 = "参数状态读取" Or 接收类型 = "连接状态读取" Or 接收类型 = "时间设置读取" Or 接收类型 = "错误记录读取" Then  '如果是状态读取
            ' These reads use the same framing and checksum as 参数读取, but a valid reply does not
            ' start Timer2, so the session stays open.
            If Len(Indata) >= 6 Then
                If (Mid(Microsoft.VisualBasic.Right(Indata, 6), 1, 2) = "03") Then
                    通讯超时次数 = 0
                    SUMM()
                    If SUMM1 = Mid(Indata, Len(Indata) - 3, 2) And SUMM2 = Microsoft.VisualBasic.Mid(Indata, Len(Indata) - 1, 2) Then '校验成功
                        Timer3.Enabled = False
                        ' A reply that starts with STX, the characters "5" and "8", and ETX
                        ' confirms a write made during monitoring rather than carrying data.
                        If Microsoft.VisualBasic.Mid(Indata, 1, 8) = "02353803" Then
                            If 监控中写入 = "执行时间" Then
                                ' Bytes 7 and 10 of the shared outdata buffer are overwritten, so
                                ' any later send of that buffer carries these values.
                                outdata(7) = &H30
                                outdata(10) = &H37
                                MsgBox("执行时间设置完成！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "时间设置")
                            ElseIf 监控中写入 = "故障清除" Then
                                outdata(7) = &H30
                                outdata(10) = &H38
                                MsgBox("执行故障清除完成！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "故障清除")
                            End If
                            监控中写入 = ""
                            ' 监控中写入 is cleared first, so a repeated confirmation shows no message
                            ' before Timer5 resumes.
                            Timer5.Enabled = True
                        Else
                            监控数据处理(Indata)
                        End If
                    End If
                End If
            ElseIf Indata = "55" Then
                Timer3.Enabled = False
                MsgBox("请先登录口令再使用诊断功能，谢谢使用！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "网络诊断")
                Timer2.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the sum of a received reply and stores the ASCII codes of its two hex digits as
    ''' hex text in SUMM1 and SUMM2, for comparison with Indata.
    ''' </summary>
    Private Sub SUMM()
        Dim SUM, 数据和 As UInt64
        Dim i As Byte
        数据和 = 0
        Dim s As String
        ' Drops STX (2 characters) and the last 8 characters less STX's 2 (ETX plus two checksum
        ' bytes), e.g. "024142033836" becomes "4142".
        s = Mid(Indata, 3, Len(Indata) - 8)
        ' i is a Byte, so the payload must be at most 255 bytes.
        i = Len(s) / 2
        For j As Byte = 1 To i
            数据和 = 数据和 + ("&h" & Microsoft.VisualBasic.Mid(s, j * 2 - 1, 2))
            数据和 = 数据和 And "&hFFFF"
        Next
        ' The ETX byte is added back, because the sender's sum includes it: 0x41+0x42+3=0x86.
        SUM = 数据和 + 3
        s = Microsoft.VisualBasic.Right(Hex(SUM), 2)
        ' A sum below 16 gives one hex digit, so it is padded to two.
        If Len(s) = 1 Then
            s = "0" & s
        End If
        ' "86" gives SUMM1="38" and SUMM2="36", matching how the bytes appear in Indata.
        SUMM1 = Hex(Asc(Mid(s, 1, 1)))
        SUMM2 = Hex(Asc(Mid(s, 2, 1)))
    End Sub
    'RS232版====================================================================结束
    Private Sub MaskedTextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox1.LostFocus
        'IP地址补位操作
        Dim S_REG As String
        Dim s11 As String
        Dim i As Byte
        s11 = ""
        For i = 0 To 3
            S_REG = Replace(Mid(MaskedTextBox1.Text, i * 4 + 1, 3), " ", "")
            ' Only the first three octets get a trailing dot; each padded result is 4 characters
            ' long, so the later length tests do not fire again.
            If i <> 3 Then
                If Len(S_REG) = 0 Then
                    S_REG = "000."
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG & "."
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG & "."
                End If
                If Len(S_REG) = 3 Then
                    S_REG = S_REG & "."
                End If
            Else
                If Len(S_REG) = 0 Then
                    S_REG = "000"
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG
                End If
            End If
            s11 = s11 & S_REG
        Next
        MaskedTextBox1.Text = s11
    End Sub

    ''' <summary>
    ''' Same zero-padding as MaskedTextBox1_LostFocus, applied to MaskedTextBox3.
    ''' </summary>
    Private Sub MaskedTextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox3.LostFocus
        'IP地址补位操作
        Dim S_REG As String
        Dim s11 As String
        Dim i As Byte
        s11 = ""
        For i = 0 To 3
            S_REG = Replace(Mid(MaskedTextBox3.Text, i * 4 + 1, 3), " ", "")
            If i <> 3 Then
                If Len(S_REG) = 0 Then
                    S_REG = "000."
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG & "."
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG & "."
                End If
                If Len(S_REG) = 3 Then
                    S_REG = S_REG & "."
                End If
            Else
                If Len(S_REG) = 0 Then
                    S_REG = "000"
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG
                End If
            End If
            s11 = s11 & S_REG
        Next
        MaskedTextBox3.Text = s11
    End Sub

    ''' <summary>
    ''' Same zero-padding as MaskedTextBox1_LostFocus, applied to MaskedTextBox2.
    ''' </summary>
    Private Sub MaskedTextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox2.LostFocus
        'IP地址补位操作
        Dim S_REG As String
        Dim s11 As String
        Dim i As Byte
        s11 = ""
        For i = 0 To 3
            S_REG = Replace(Mid(MaskedTextBox2.Text, i * 4 + 1, 3), " ", "")
            If i <> 3 Then
                If Len(S_REG) = 0 Then
                    S_REG = "000."
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG & "."
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG & "."
                End If
                If Len(S_REG) = 3 Then
                    S_REG = S_REG & "."
                End If
            Else
                If Len(S_REG) = 0 Then
                    S_REG = "000"
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG
                End If
            End If
            s11 = s11 & S_REG
        Next
        MaskedTextBox2.Text = s11
    End Sub

    ''' <summary>
    ''' Same zero-padding as MaskedTextBox1_LostFocus, applied to MaskedTextBox12.
    ''' </summary>
    Private Sub MaskedTextBox12_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox12.LostFocus
        'IP地址补位操作
        Dim S_REG As String
        Dim s11 As String
        Dim i As Byte
        s11 = ""
        For i = 0 To 3
            S_REG = Replace(Mid(MaskedTextBox12.Text, i * 4 + 1, 3), " ", "")
            If i <> 3 Then
                If Len(S_REG) = 0 Then
                    S_REG = "000."
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG & "."
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG & "."
                End If
                If Len(S_REG) = 3 Then
                    S_REG = S_REG & "."
                End If
            Else
                If Len(S_REG) = 0 Then
                    S_REG = "000"
                End If
                If Len(S_REG) = 1 Then
                    S_REG = "00" & S_REG
                End If
                If Len(S_REG) = 2 Then
                    S_REG = "0" & S_REG
                End If
            End If
            s11 = s11 & S_REG
        Next
        MaskedTextBox12.Text = s11
    End Sub
    ''' <summary>
    ''' Left-pads with "0" to L characters, then keeps the rightmost L, so longer input is
    ''' truncated: DATALEN("1A",4)="001A" and DATALEN("12345",4)="2345".
    ''' </summary>
    Public Function DATALEN(ByVal DATA As String, ByVal L As Byte) As String
        Dim DATA1 As String
        DATA1 = DATA
        If L > Len(DATA) Then '长度不够的情况下左边添0
            For i As Byte = 0 To L - Len(DATA) - 1
                DATA1 = "0" & DATA1
            Next
            DATALEN = DATA1
        Else
            DATALEN = DATA
        End If
        DATALEN = Microsoft.VisualBasic.Right(DATALEN, L)  '取数据右边几位
    End Function
    ''' <summary>
    ''' Pads to 8 hex digits and reverses the byte order: "1A2B" becomes "00001A2B", then
    ''' "2B1A0000".
    ''' </summary>
    Public Function PCTOPLC32(ByVal DATA As String) As String
        DATA = DATALEN(DATA, 8)
        Dim DATA1 As String
        DATA1 = ""
        For i As Byte = 0 To 3
            ' For i = 0 to 3 this takes the pairs at positions 7, 5, 3 and 1.
            DATA1 = DATA1 + Mid(DATA, 8 - i * 2 - 1, 2)
        Next
        PCTOPLC32 = DATA1
    End Function
    ''' <summary>
    ''' Pads to 4 hex digits and swaps the two bytes: "5" becomes "0005", then "0500".
    ''' </summary>
    Public Function PCTOPLC16(ByVal DATA As String) As String
        DATA = DATALEN(DATA, 4)
        Dim DATA1 As String
        DATA1 = ""
        For i As Byte = 0 To 1
            DATA1 = DATA1 + Mid(DATA, 4 - i * 2 - 1, 2)
        Next
        PCTOPLC16 = DATA1
    End Function

    ''' <summary>
    ''' In handshake mode Timer3 keeps running on every tick; otherwise it counts reply timeouts and
    ''' resends.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        If 通讯测试 = True Then
            ' The baud request was acknowledged, so the port is reopened at the new rate and a
            ' fresh ENQ starts the handshake there.
            If 波特率切换中 = True Then
                通讯测试次数 = 0
                SerialPort1.Close()
                SerialPort1.BaudRate = 通讯波特率
                SerialPort1.Open()
                波特率切换中 = False
                Indata = ""
                outdata(0) = "&H5"
                SerialPort1.Write(outdata, 0, 1)
            Else
                通讯测试次数 = 通讯测试次数 + 1
                ' Up to nine ENQ retries are sent; the tenth timeout either gives up at 9600 or
                ' falls back to 9600 and starts counting again.
                If 通讯测试次数 < 10 Then
                    Indata = ""
                    outdata(0) = "&H5"
                    SerialPort1.Write(outdata, 0, 1)
                Else
                    If 通讯波特率 = 9600 Then
                        通讯测试 = False
                    Else
                        通讯测试次数 = 0
                        通讯波特率 = 9600
                        ' No ENQ is sent on this tick; the next tick sends the first one at 9600.
                        SerialPort1.Close()
                        SerialPort1.BaudRate = 9600
                        SerialPort1.Open()
                    End If
                End If
            End If
        Else
            ' Once 通讯超时次数 is zero, the first three timeouts resend and the fourth gives up.
            Timer3.Enabled = False
            Timer3.Enabled = True
            通讯超时次数 = 通讯超时次数 + 1
            If 通讯超时次数 > 3 Then
                接收类型 = ""
                Timer3.Enabled = False
                ToolStripProgressBar1.Value = 0
                MsgBox("数据通讯超时！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "出错")
                Timer2.Enabled = True
            Else
                Indata = ""
                ' The status text selects the transport. Serial retries resend the first 上一次发送个数
                ' bytes of outdata (the frame sent last), and network retries go through Timer4.
                If ToolStripStatusLabel3.Text = "RS232" Then    'RS232版====================================================================开始
                    If SerialPort1.IsOpen = True Then
                        SerialPort1.Write(outdata, 0, 上一次发送个数)
                    End If
                Else    'RS232版====================================================================结束
                    If IsConnected = True Then
                        Timer4.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-shot session teardown: the timer disables itself, resets the progress bar and the busy
    ''' flag, and closes the serial port or the network link.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        ToolStripProgressBar1.Value = 0
        正在通讯中 = False
        If ToolStripStatusLabel3.Text = "RS232" Then    'RS232版====================================================================开始
            SerialPort1.Close()
        Else    'RS232版====================================================================结束
            断开网络()
        End If
        If 接收类型 = "参数读取" Then
            ' After a parameter read, the first child of the first tree node and the first tab are
            ' shown; this needs the root node to have a child.
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
            TabControl1.SelectTab(0)
            TabControl2.Visible = False
            TabControl1.Visible = True
        End If
    End Sub

    Private Sub 上传_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上传.Click
        ' 正在通讯中 blocks a second operation until Timer2_Tick clears it.
        If 正在通讯中 = False Then
            ' No is the default button, so Enter does not start a read.
            If MsgBox("准备执行以太网的参数上传，请确认已将主板准备好再确定执行操作！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "参数上载") = MsgBoxResult.Yes Then
                参数读取()
            End If
        Else
            MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "通讯中")
        End If
    End Sub

    ''' <summary>
    ''' Behaves the same as 上传_Click, from the menu.
    ''' </summary>
    Private Sub 参数读取ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 参数读取ToolStripMenuItem.Click
        If 正在通讯中 = False Then
            If MsgBox("准备执行以太网的参数上传，请确认已将主板准备好再确定执行操作！" + Chr(13) + Chr(10) + "通讯方式：" + ToolStripStatusLabel3.Text, MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "参数上载") = MsgBoxResult.Yes Then
                参数读取()
            End If
        Else
            MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "通讯中")
        End If
    End Sub

End Class
