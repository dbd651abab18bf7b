Imports System.Net.Sockets
Imports System.net.NetworkInformation
Imports System.IO.Ports

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collects the Ethernet settings on the form into the hex text 下载数据, frames it with a byte
    ''' count and a byte sum, and starts sending it. Over RS232, only the 0x05 test byte is written
    ''' here and the framed command waits in REDD. Over the network, it goes out through 连接网络 and
    ''' ENET数据发送. The flags set before sending (接收类型 "参数下载", 正在通讯中, 通讯测试) tell the reply handling
    ''' what to expect.
    ''' </summary>
    Private Sub 参数生成下载()
        ' Four address bytes, refilled for each address box and later reused as the flag byte.
        Dim data(3) As Byte
        ' Reused for three values in turn: the time zone offset in seconds, the byte count, and
        ' the byte sum for the frame header.
        Dim stint_n As Integer
        Dim i As Byte
        Dim stmp As String = ""
        下载数据 = ""
        ToolStripProgressBar1.Value = 0
        ' Twelve steps in all: ten while the payload is built, one when it is complete and one
        ' just before sending, so the bar is full once the request leaves.
        ToolStripProgressBar1.Maximum = 12

        ' DefaultButton2 makes No the default button, so nothing is built or sent unless Yes is
        ' chosen.
        If MsgBox("准备执行以太网的参数下载，请确认已将主板准备好再确定执行操作！" & vbCrLf & "通讯方式：" & ToolStripStatusLabel3.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.DefaultButton2, "参数下载") = MsgBoxResult.Yes Then
            Randomize()
            ' Random 16-bit key from 0 to 65535, as hex. Near the end of the payload it is XORed
            ' with plain_text, and the key itself follows in clear, so XORing the two words gives
            ' plain_text back. For example, 1234 Xor 00FF = 12CB, and 12CB Xor 00FF = 1234.
            Dim st_w As String = DATALEN(Hex(Int(65536 * Rnd() + 0)), 4)
            '==============================================
            For i = 0 To 3
                ' Each address group is three characters wide with one separator, so group i
                ' starts at i*4+1. Mask blanks are stripped and the digits convert to a Byte, so "
                ' 10" becomes 10. The four bytes are then appended last group first.
                data(i) = Replace(Mid(MaskedTextBox1.Text, i * 4 + 1, 3), " ", "")
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)

            For i = 0 To 3
                ' The fields are positional, and the boxes go out in the order 1, 3, 2, so this
                ' order must be kept.
                data(i) = Replace(Mid(MaskedTextBox3.Text, i * 4 + 1, 3), " ", "")
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)

            For i = 0 To 3
                data(i) = Replace(Mid(MaskedTextBox2.Text, i * 4 + 1, 3), " ", "")
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)

            '=========================================
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            stmp = ""
            ' One protocol digit per connection: MELSOFT 0, MODBUS S 1, MODBUS C 2, SNTP 3. Each
            ' later combo is prepended, so ComboBox15 ends up leftmost and ComboBox2 rightmost.
            ' With ComboBox2 on SNTP and the rest on MELSOFT, the text is 00000003. A combo
            ' showing any other text adds no digit, which shifts the later digits.
            If ComboBox2.Text = "MELSOFT连接" Then
                stmp = "0"
            ElseIf ComboBox2.Text = "MODBUS C连接" Then
                stmp = "2"
            ElseIf ComboBox2.Text = "MODBUS S连接" Then
                stmp = "1"
            ElseIf ComboBox2.Text = "SNTP连接" Then
                stmp = "3"
            End If

            If ComboBox3.Text = "MELSOFT连接" Then
                stmp = "0" & stmp
            ElseIf ComboBox3.Text = "MODBUS C连接" Then
                stmp = "2" & stmp
            ElseIf ComboBox3.Text = "MODBUS S连接" Then
                stmp = "1" & stmp
            ElseIf ComboBox3.Text = "SNTP连接" Then
                stmp = "3" & stmp
            End If

            If ComboBox5.Text = "MELSOFT连接" Then
                stmp = "0" & stmp
            ElseIf ComboBox5.Text = "MODBUS C连接" Then
                stmp = "2" & stmp
            ElseIf ComboBox5.Text = "MODBUS S连接" Then
                stmp = "1" & stmp
            ElseIf ComboBox5.Text = "SNTP连接" Then
                stmp = "3" & stmp
            End If

            If ComboBox7.Text = "MELSOFT连接" Then
                stmp = "0" & stmp
            ElseIf ComboBox7.Text = "MODBUS C连接" Then
                stmp = "2" & stmp
            ElseIf ComboBox7.Text = "MODBUS S连接" Then
                stmp = "1" & stmp
            ElseIf ComboBox7.Text = "SNTP连接" Then
                stmp = "3" & stmp
            End If

            If ComboBox9.Text = "MELSOFT连接" Then
                stmp = "0" & stmp
            ElseIf ComboBox9.Text = "MODBUS C连接" Then
                stmp = "2" & stmp
            ElseIf ComboBox9.Text = "MODBUS S连接" Then
                stmp = "1" & stmp
            ElseIf ComboBox9.Text = "SNTP连接" Then
                stmp = "3" & stmp
            End If

            If ComboBox11.Text = "MELSOFT连接" Then
                stmp = "0" & stmp
            ElseIf ComboBox11.Text = "MODBUS C连接" Then
                stmp = "2" & stmp
            ElseIf ComboBox11.Text = "MODBUS S连接" Then
                stmp = "1" & stmp
            ElseIf ComboBox11.Text = "SNTP连接" Then
                stmp = "3" & stmp
            End If

            If ComboBox13.Text = "MELSOFT连接" Then
                stmp = "0" & stmp
            ElseIf ComboBox13.Text = "MODBUS C连接" Then
                stmp = "2" & stmp
            ElseIf ComboBox13.Text = "MODBUS S连接" Then
                stmp = "1" & stmp
            ElseIf ComboBox13.Text = "SNTP连接" Then
                stmp = "3" & stmp
            End If

            If ComboBox15.Text = "MELSOFT连接" Then
                stmp = "0" & stmp
            ElseIf ComboBox15.Text = "MODBUS C连接" Then
                stmp = "2" & stmp
            ElseIf ComboBox15.Text = "MODBUS S连接" Then
                stmp = "1" & stmp
            ElseIf ComboBox15.Text = "SNTP连接" Then
                stmp = "3" & stmp
            End If

            下载数据 = 下载数据 & DATALEN(PCTOPLC32(stmp), 8)

            stmp = ""
            ' Transport digit per connection: TCP gives 0 and anything else gives 1. Digits are
            ' prepended the same way, so ComboBox16 is leftmost. Every combo adds exactly one
            ' digit, so this text is always eight characters.
            If ComboBox1.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If

            If ComboBox4.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If

            If ComboBox6.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If

            If ComboBox8.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If

            If ComboBox10.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If

            If ComboBox12.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If

            If ComboBox14.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If

            If ComboBox16.Text = "TCP" Then
                stmp = "0" & stmp
            Else
                stmp = "1" & stmp
            End If
            下载数据 = 下载数据 & DATALEN(PCTOPLC32(stmp), 8)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            ' Per-connection block, repeated for all eight connections: first port, remote
            ' address, second port, then one byte, for 2+4+2+1 = 9 bytes. A connection set to
            ' MELSOFT takes its first port from MELSOFT端口 instead of its own NumericUpDown.
            If ComboBox2.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown13.Value)), 4)
            End If
            For i = 0 To 3
                stmp = Replace(Mid(MaskedTextBox4.Text, i * 4 + 1, 3), " ", "")
                ' Here a blank group counts as 0, so an empty address box packs as four zero
                ' bytes.
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown21.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown4.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            If ComboBox3.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown14.Value)), 4)
            End If

            For i = 0 To 3
                stmp = Replace(Mid(MaskedTextBox5.Text, i * 4 + 1, 3), " ", "")
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown22.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown5.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            If ComboBox5.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown15.Value)), 4)
            End If

            For i = 0 To 3
                stmp = Replace(Mid(MaskedTextBox6.Text, i * 4 + 1, 3), " ", "")
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown23.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown6.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            If ComboBox7.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown16.Value)), 4)
            End If

            For i = 0 To 3
                stmp = Replace(Mid(MaskedTextBox7.Text, i * 4 + 1, 3), " ", "")
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown24.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown7.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            If ComboBox9.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown17.Value)), 4)
            End If

            For i = 0 To 3
                stmp = Replace(Mid(MaskedTextBox8.Text, i * 4 + 1, 3), " ", "")
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown25.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown8.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            If ComboBox11.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown18.Value)), 4)
            End If

            For i = 0 To 3
                stmp = Replace(Mid(MaskedTextBox9.Text, i * 4 + 1, 3), " ", "")
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown26.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown9.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            ' The seventh connection also has an SNTP case. It takes the fixed first port 5559,
            ' the address from MaskedTextBox12 and SNTP端口 as the second port, in place of
            ' NumericUpDown19, MaskedTextBox10 and NumericUpDown27.
            If ComboBox13.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            ElseIf ComboBox13.Text = "SNTP连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(5559)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown19.Value)), 4)
            End If

            For i = 0 To 3
                ' The address box is chosen inside the loop, so MaskedTextBox12 must use the same
                ' three-plus-one group layout as MaskedTextBox10.
                If ComboBox13.Text = "SNTP连接" Then
                    stmp = Replace(Mid(MaskedTextBox12.Text, i * 4 + 1, 3), " ", "")
                Else
                    stmp = Replace(Mid(MaskedTextBox10.Text, i * 4 + 1, 3), " ", "")
                End If
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            If ComboBox13.Text = "SNTP连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(SNTP端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown27.Value)), 4)
            End If
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown10.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1

            If ComboBox15.Text = "MELSOFT连接" Then
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(MELSOFT端口)), 4)
            Else
                下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown20.Value)), 4)
            End If

            For i = 0 To 3
                stmp = Replace(Mid(MaskedTextBox11.Text, i * 4 + 1, 3), " ", "")
                If stmp = "" Then
                    data(i) = 0
                Else
                    data(i) = stmp
                End If
            Next i
            下载数据 = 下载数据 & DATALEN(Hex(data(3)), 2) & DATALEN(Hex(data(2)), 2) & DATALEN(Hex(data(1)), 2) & DATALEN(Hex(data(0)), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown28.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown11.Value), 2)
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1
            '----------------------------------------------------

            If ComboBox17.Text = "使用" Then
                data(0) = &H80
            Else
                data(0) = 0
            End If
            ' Together with the 0x80 bit from ComboBox17, this builds one flag byte: 0x40 for
            ' CheckBox1, 0x20 for ComboBox19 showing 继续执行 and 0x10 for RadioButton2. All four set
            ' give F0, none give 00.
            If CheckBox1.Checked = True Then data(0) = data(0) Or &H40
            If ComboBox19.Text = "继续执行" Then data(0) = data(0) Or &H20
            If RadioButton2.Checked = True Then data(0) = data(0) Or &H10
            下载数据 = 下载数据 & DATALEN(Hex(data(0)), 2)
            '-------------时区----------
            If ComboBox18.Text = "(GMT)" Then
                stint_n = 0
            Else
                ' Offset in seconds parsed from text such as (GMT+8:00). Length 10 means a
                ' one-digit hour at position 6 and minutes at position 8: 8*3600+0 = 28800. Any
                ' other length is read as a two-digit hour at 6 and minutes at 9, so (GMT+10:30)
                ' gives 37800. Any character other than + at position 5 makes the value negative,
                ' and Hex then gives 32-bit two's complement: -18000 becomes FFFFB9B0.
                If Len(ComboBox18.Text) = 10 Then
                    If Mid(ComboBox18.Text, 5, 1) = "+" Then '时区早于标准时区
                        stint_n = Mid(ComboBox18.Text, 6, 1) * 3600 + Mid(ComboBox18.Text, 8, 2) * 60
                    Else '时区晚于标准时区
                        stint_n = -(Mid(ComboBox18.Text, 6, 1) * 3600 + Mid(ComboBox18.Text, 8, 2) * 60)
                    End If
                Else
                    If Mid(ComboBox18.Text, 5, 1) = "+" Then '时区早于标准时区
                        stint_n = Mid(ComboBox18.Text, 6, 2) * 3600 + Mid(ComboBox18.Text, 9, 2) * 60
                    Else '时区晚于标准时区
                        stint_n = -(Mid(ComboBox18.Text, 6, 2) * 3600 + Mid(ComboBox18.Text, 9, 2) * 60)
                    End If
                End If
            End If

            下载数据 = 下载数据 & DATALEN(PCTOPLC32(Hex(stint_n)), 8)
            '-------------------------
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown12.Value), 2)
            下载数据 = 下载数据 & DATALEN(PCTOPLC16(Hex(NumericUpDown1.Value)), 4)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown2.Value), 2)
            下载数据 = 下载数据 & DATALEN(Hex(NumericUpDown3.Value), 2)
            下载数据 = 下载数据 & PCTOPLC16(Hex(CLng("&H" & plain_text) Xor CLng("&H" & st_w)))
            '-------------------------------
            下载数据 = 下载数据 & PCTOPLC16(st_w)
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown29.Value))
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown30.Value))
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown31.Value))
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown32.Value))
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown33.Value))
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown34.Value))
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown35.Value))
            下载数据 = 下载数据 & PCTOPLC16(Hex(NumericUpDown36.Value))

            ' Eleventh step. The payload now ends with the masked key word, st_w itself and the
            ' eight 16-bit values from NumericUpDown29 to NumericUpDown36.
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1
            stint_n = Len(下载数据) / 2

            ' The status label text chooses the transport. Any text other than RS232 takes the
            ' network branch.
            If ToolStripStatusLabel3.Text = "RS232" Then
                ' PortName cannot be changed while the port is open, so an open port is closed
                ' first. The receive threshold is 1 byte when 软件正常启动 is set, and 1024 otherwise.
                If SerialPort1.IsOpen = False Then
                    SerialPort1.PortName = "COM" & 串口号
                    If 软件正常启动 Then
                        SerialPort1.ReceivedBytesThreshold = 1
                    Else
                        SerialPort1.ReceivedBytesThreshold = 1024
                    End If
                Else
                    SerialPort1.Close()
                    SerialPort1.PortName = "COM" & 串口号
                    If 软件正常启动 Then
                        SerialPort1.ReceivedBytesThreshold = 1
                    Else
                        SerialPort1.ReceivedBytesThreshold = 1024
                    End If
                End If
                通讯波特率 = 设置通讯波特率
                ' 通讯波特率 is kept equal to the rate actually set on the port.
                SerialPort1.BaudRate = 设置通讯波特率
                Try
                    If SerialPort1.IsOpen = False Then
                        SerialPort1.Open()
                    End If
                    stint_n = 0
                    If SerialPort1.IsOpen Then
                        '--------------------------
                        For i = 0 To Len(下载数据) / 2 - 1
                            ' Byte sum for the header. Each pair of hex characters becomes "&h.."
                            ' text, and subtracting 0 forces its numeric conversion, so "0A" adds
                            ' 10. The bytes 12, 34 and FF sum to 0x145.
                            stint_n = stint_n + (("&h" & Mid(下载数据, 1 + i * 2, 2)) - 0)
                        Next
                        下载数据 = DATALEN(PCTOPLC16(Hex(Len(下载数据) / 2)), 4) & DATALEN(PCTOPLC16(Hex(stint_n)), 4) & 下载数据
                        ' The frame now starts with the byte count and then the byte sum, each as
                        ' a 16-bit value through PCTOPLC16. Both are taken before the header is
                        ' added, so neither one covers the header.
                        If Len(下载数据) Mod 2 = 0 Then 下载数据 = 下载数据 & "00"
                        Try
                            通讯测试 = True
                            波特率切换中 = False
                            通讯测试次数 = 0
                            ' 通讯测试 True marks that only the test byte goes out now. The command
                            ' stays in REDD for the reply handling selected by 接收类型.
                            Timer3.Enabled = True
                            上一次发送个数 = 1
                            接收类型 = "参数下载"
                            正在通讯中 = True
                            stmp = DATALEN(Hex(Len(下载数据) / 2), 4)
                            ' Download command: the prefix EE01004100000 (the read request uses
                            ' EE00004100000), then the framed data's byte count as two hex digits,
                            ' then the data itself.
                            REDD = "EE01004100000" & DATALEN(Hex(Len(下载数据) / 2), 2) & 下载数据
                            ' The buffer holds Len(REDD)+7 bytes. Only byte 0 is set, to 5, and
                            ' only that byte is written below.
                            outdata = New Byte(Len(REDD) + 6) {}
                            outdata(0) = "&H5"
                            ' Twelfth step, taken just before the write, which fills the bar.
                            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1
                            SerialPort1.Write(outdata, 0, 1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                Catch ex As Exception
                    ToolStripProgressBar1.Value = 0
                    MessageBox.Show(ex.Message)
                End Try
            Else
                '-------------------------
                stint_n = 0
                ' A fresh connection is built for each download. The header and sum are then
                ' computed exactly as on the serial path.
                cliSocket = Nothing
                连接网络()
                '-------------------------
                For i = 0 To Len(下载数据) / 2 - 1
                    stint_n = stint_n + (("&h" & Mid(下载数据, 1 + i * 2, 2)) - 0)
                Next
                下载数据 = DATALEN(PCTOPLC16(Hex(Len(下载数据) / 2)), 4) & DATALEN(PCTOPLC16(Hex(stint_n)), 4) & 下载数据
                If Len(下载数据) Mod 2 = 0 Then 下载数据 = 下载数据 & "00"
                Try
                    通讯测试 = False
                    波特率切换中 = False
                    通讯测试次数 = 0
                    上一次发送个数 = 1
                    接收类型 = "参数下载"
                    正在通讯中 = True
                    stmp = DATALEN(Hex(Len(下载数据) / 2), 4)
                    ' Same command text as on the serial path, built after the connection attempt.
                    REDD = "EE01004100000" & DATALEN(Hex(Len(下载数据) / 2), 2) & 下载数据
                    ' Twelfth step. REDD goes to ENET数据发送 with 通讯测试 False, whereas the serial path
                    ' sets it True and sends only the test byte first.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1
                    ENET数据发送()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
    End Sub
End Class
