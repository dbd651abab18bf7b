' Runs a polling loop that reads diagnostic data from a device and shows it on TabControl2 and
' ListView1. A start handler calls 参数状态读取 to begin. 监控数据处理 takes each reply as hex text, decodes
' it and fills the controls chosen by 接收类型, then re-arms the one-shot Timer5. Timer5_Tick resends
' outdata over the serial port or the socket, so the cycle repeats until a stop handler sets
' 监控接收状态. That flag is only acted on at the next tick, where Timer2 is enabled instead of sending.
Option Explicit On
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes one reply frame as hex text and turns it into display text for the tab named by 接收类型.
    ''' It also decides whether the poll continues through Timer5 or restarts through 参数状态读取. It
    ''' sets 正在通讯中, which both start handlers check before starting.
    ''' </summary>
    Private Sub 监控数据处理(ByVal RED As String)
        Dim 应答数据 As String
        Dim 字段值 As Integer
        Dim MSFT As Byte
        Dim 已重新读取 As Boolean
        已重新读取 = False
        字段值 = 0
        应答数据 = ""
        正在通讯中 = True
        ' Skips the first byte and the last three. Each remaining hex pair becomes one character.
        ' With Len(RED) = 20 that is 10 bytes, MAXii = 5, and bytes 1 to 6 are decoded. Under 9
        ' characters the bound is negative and the conversion to Byte overflows.
        Dim MAXii As Byte = Len(RED) / 2 - 5
        For MSFT = 0 To MAXii
            应答数据 = 应答数据 + Chr(Val("&h" + Mid(RED, 3 + MSFT * 2, 2)))
        Next
        ' The progress bar counts from 0 to 10 and then wraps to 0, one step per reply, so it
        ' shows activity rather than progress.
        If ToolStripProgressBar1.Value < 10 Then
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1
        Else
            ToolStripProgressBar1.Value = 0
        End If

        ' 应答数据 is itself hex text. Multi-byte fields are stored low byte first, so each one is
        ' read by joining its pairs from the highest offset down.
        If 接收类型 = "参数状态读取" Then
            ' TextBox1 to TextBox3 each show four bytes as dotted numbers, highest byte first,
            ' each passed through DATALEN with 3. They use characters 1-8, 9-16 and 17-24.
            TextBox1.Text = DATALEN(Val("&H" & Mid(应答数据, 7, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 5, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 3, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 1, 2)), 3)
            TextBox2.Text = DATALEN(Val("&H" & Mid(应答数据, 15, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 13, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 11, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 9, 2)), 3)
            TextBox3.Text = DATALEN(Val("&H" & Mid(应答数据, 23, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 21, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 19, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 17, 2)), 3)
            ' The six bytes at characters 25 to 36 are shown as raw hex pairs, not as decimal,
            ' joined by dots from the last byte to the first.
            TextBox4.Text = Mid(应答数据, 35, 2) & "." & Mid(应答数据, 33, 2) & "." & Mid(应答数据, 31, 2) & "." & Mid(应答数据, 29, 2) & "." & Mid(应答数据, 27, 2) & "." & Mid(应答数据, 25, 2)
            ' The byte at characters 37-38 is a set of flags: bit 0 picks the duplex text, bit 1
            ' the link text and bit 2 the speed text. For example, 05 gives 全双工, 断开 and
            ' 100BASE-TX.
            MSFT = Val("&H" & Mid(应答数据, 37, 2))
            If MSFT And &H1 Then
                TextBox7.Text = "全双工"
            Else
                TextBox7.Text = "半双工"
            End If
            If MSFT And &H2 Then
                TextBox6.Text = "连接中"
            Else
                TextBox6.Text = "断开"
            End If
            If MSFT And &H4 Then
                TextBox5.Text = "100BASE-TX"
            Else
                TextBox5.Text = "10BASE-T"
            End If
            ' If the visible tab no longer matches this reply, a new cycle starts here and 已重新读取
            ' keeps Timer5 from being re-armed as well.
            If Not TabControl2.SelectedTab.Text = "参数状态" Then
                已重新读取 = True
                参数状态读取()
            End If
        ElseIf 接收类型 = "连接状态读取" Then

            字段值 = ("&H" & Mid(应答数据, 7, 2) & Mid(应答数据, 5, 2) & Mid(应答数据, 3, 2) & Mid(应答数据, 1, 2)) - 0
            ' "&H" plus four pairs becomes a number by subtracting 0. That gives a 32-bit value
            ' with one 4-bit nibble per connection, connection 0 lowest, and any nonzero nibble
            ' marks UDP. A value of &H10 makes connection 1 UDP and the others TCP.
            For MSFT = 0 To 7

                If 字段值 And 15 << (MSFT * 4) Then
                    ListView1.Items(MSFT).SubItems(4).Text = "UDP"
                Else
                    ListView1.Items(MSFT).SubItems(4).Text = "TCP"
                End If
            Next

            字段值 = ("&H" & Mid(应答数据, 15, 2) & Mid(应答数据, 13, 2) & Mid(应答数据, 11, 2) & Mid(应答数据, 9, 2)) - 0
            ' Here the nibble's value picks the label: 0 to 3 map to the four texts. Any other
            ' value leaves the column as it was after the previous reply. With &H21, connection 0
            ' is MODBUS S and connection 1 is MODBUS C.
            For MSFT = 0 To 7
                If (字段值 And 15 << (MSFT * 4)) = 0 Then
                    ListView1.Items(MSFT).SubItems(5).Text = "MELSOFT连接"
                ElseIf (字段值 And 15 << (MSFT * 4)) = 1 << (MSFT * 4) Then
                    ListView1.Items(MSFT).SubItems(5).Text = "MODBUS S连接"
                ElseIf (字段值 And 15 << (MSFT * 4)) = 2 << (MSFT * 4) Then
                    ListView1.Items(MSFT).SubItems(5).Text = "MODBUS C连接"
                ElseIf (字段值 And 15 << (MSFT * 4)) = 3 << (MSFT * 4) Then
                    ListView1.Items(MSFT).SubItems(5).Text = "SNTP连接"
                End If
            Next

            字段值 = ("&H" & Mid(应答数据, 17, 2)) - 0
            ' Bit n of this byte belongs to connection n. A set bit reads 已打开 for UDP and 连接中
            ' otherwise, so this loop depends on column 4 having been filled by the first loop.
            For MSFT = 0 To 7
                If 字段值 And 1 << MSFT Then
                    If ListView1.Items(MSFT).SubItems(4).Text = "UDP" Then
                        ListView1.Items(MSFT).SubItems(6).Text = "已打开"
                    Else
                        ListView1.Items(MSFT).SubItems(6).Text = "连接中"
                    End If
                Else
                    ListView1.Items(MSFT).SubItems(6).Text = "断开"
                End If
            Next

            ' From character 19, each connection takes 16 characters: a 16-bit value, a four-byte
            ' address and another 16-bit value. Connection n starts at 19 + 16n, so connection 7
            ' starts at 131 and its last field ends at 146. ListView1 needs eight rows with at
            ' least seven columns each.
            ListView1.Items(0).SubItems(1).Text = ("&H" & Mid(应答数据, 21, 2) & Mid(应答数据, 19, 2)) - 0


            ListView1.Items(0).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 29, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 27, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 25, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 23, 2)), 3)


            ListView1.Items(0).SubItems(3).Text = ("&H" & Mid(应答数据, 33, 2) & Mid(应答数据, 31, 2)) - 0

            ListView1.Items(1).SubItems(1).Text = ("&H" & Mid(应答数据, 37, 2) & Mid(应答数据, 35, 2)) - 0

            ListView1.Items(1).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 45, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 43, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 41, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 39, 2)), 3)

            ListView1.Items(1).SubItems(3).Text = ("&H" & Mid(应答数据, 49, 2) & Mid(应答数据, 47, 2)) - 0

            ListView1.Items(2).SubItems(1).Text = ("&H" & Mid(应答数据, 53, 2) & Mid(应答数据, 51, 2)) - 0

            ListView1.Items(2).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 61, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 59, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 57, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 55, 2)), 3)

            ListView1.Items(2).SubItems(3).Text = ("&H" & Mid(应答数据, 65, 2) & Mid(应答数据, 63, 2)) - 0

            ListView1.Items(3).SubItems(1).Text = ("&H" & Mid(应答数据, 69, 2) & Mid(应答数据, 67, 2)) - 0

            ListView1.Items(3).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 77, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 75, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 73, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 71, 2)), 3)

            ListView1.Items(3).SubItems(3).Text = ("&H" & Mid(应答数据, 81, 2) & Mid(应答数据, 79, 2)) - 0

            ListView1.Items(4).SubItems(1).Text = ("&H" & Mid(应答数据, 85, 2) & Mid(应答数据, 83, 2)) - 0

            ListView1.Items(4).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 93, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 91, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 89, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 87, 2)), 3)

            ListView1.Items(4).SubItems(3).Text = ("&H" & Mid(应答数据, 97, 2) & Mid(应答数据, 95, 2)) - 0

            ListView1.Items(5).SubItems(1).Text = ("&H" & Mid(应答数据, 101, 2) & Mid(应答数据, 99, 2)) - 0

            ListView1.Items(5).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 109, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 107, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 105, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 103, 2)), 3)

            ListView1.Items(5).SubItems(3).Text = ("&H" & Mid(应答数据, 113, 2) & Mid(应答数据, 111, 2)) - 0

            ListView1.Items(6).SubItems(1).Text = ("&H" & Mid(应答数据, 117, 2) & Mid(应答数据, 115, 2)) - 0

            ListView1.Items(6).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 125, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 123, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 121, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 119, 2)), 3)

            ListView1.Items(6).SubItems(3).Text = ("&H" & Mid(应答数据, 129, 2) & Mid(应答数据, 127, 2)) - 0

            ListView1.Items(7).SubItems(1).Text = ("&H" & Mid(应答数据, 133, 2) & Mid(应答数据, 131, 2)) - 0

            ListView1.Items(7).SubItems(2).Text = DATALEN(Val("&H" & Mid(应答数据, 141, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 139, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 137, 2)), 3) & "." & DATALEN(Val("&H" & Mid(应答数据, 135, 2)), 3)

            ListView1.Items(7).SubItems(3).Text = ("&H" & Mid(应答数据, 145, 2) & Mid(应答数据, 143, 2)) - 0
            ' As in every branch, a mismatch restarts with 参数状态读取 whichever tab is now selected.
            If Not TabControl2.SelectedTab.Text = "连接状态" Then
                已重新读取 = True
                参数状态读取()
            End If
        ElseIf 接收类型 = "时间设置读取" Then
            字段值 = ("&H" & Mid(应答数据, 3, 2) & Mid(应答数据, 1, 2)) - 0
            ' The status is a 16-bit value: 0 and 1 have their own texts, and every other value
            ' shows as 失败.
            If 字段值 = 0 Then
                TextBox8.Text = "未执行"
            ElseIf 字段值 = 1 Then
                TextBox8.Text = "成功"
            Else
                TextBox8.Text = "失败"
            End If
            ' When 监控中写入 is 执行时间, bytes 7 and 10 of outdata are overwritten, so the frame Timer5
            ' sends next carries these new bytes.
            If 监控中写入 = "执行时间" Then
                outdata(7) = 49
                outdata(10) = 56
            End If
            If Not TabControl2.SelectedTab.Text = "时间设置" Then
                已重新读取 = True
                参数状态读取()
            End If
        ElseIf 接收类型 = "错误记录读取" Then
            字段值 = ("&H" & Mid(应答数据, 3, 2) & Mid(应答数据, 1, 2)) - 0
            ' Codes below 6390 mean no fault, so 6389 clears both detail boxes. From 6390 up, the
            ' code and the 16-bit word at characters 5 to 8 go to 故障记录详细与建议, and the boxes then
            ' show 详细故障 and 故障建议.
            If 字段值 >= 6390 Then
                TextBox9.Text = "有故障"
                故障记录详细与建议(字段值, ("&H" & Mid(应答数据, 7, 2) & Mid(应答数据, 5, 2)) - 0)
                TextBox10.Text = 详细故障
                TextBox11.Text = 故障建议
            Else
                TextBox9.Text = "无故障"
                TextBox10.Text = ""
                TextBox11.Text = ""
            End If
            ' This is the same outdata change as in the time branch, but with another byte 10
            ' value and triggered by 故障清除.
            If 监控中写入 = "故障清除" Then
                outdata(7) = 49
                outdata(10) = 57
            End If
            If Not TabControl2.SelectedTab.Text = "错误记录" Then
                已重新读取 = True
                参数状态读取()
            End If
        End If


        ' Indata is cleared before the next cycle. Timer5 is re-armed only when no new read was
        ' started above, so a reply leads to at most one next step.
        Indata = ""
        If Not 已重新读取 Then
            Timer5.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Timer5 works as a one-shot: it turns itself off at once and is turned on again by 监控数据处理
    ''' after each reply.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        Timer5.Enabled = False
        Indata = ""

        ' A stop request from either stop handler is handled here: nothing is sent, Timer2 is
        ' enabled, and the flag is reset for the next start.
        If 监控接收状态 Then
            Timer2.Enabled = True
            监控接收状态 = False
        Else
            Try
                ' The status label text chooses the link. The serial path writes only the first
                ' 上一次发送个数 bytes of outdata, while the socket path enables Timer3 and then sends
                ' the whole array.
                If ToolStripStatusLabel3.Text = "RS232" Then
                    If SerialPort1.IsOpen Then
                        SerialPort1.Write(outdata, 0, 上一次发送个数)
                    End If
                Else
                    ' If the socket is down the loop ends: 接收类型 is cleared so a late reply matches
                    ' no branch, Timer3 is stopped, the progress bar is reset and Timer2 is
                    ' enabled.
                    If IsConnected Then
                        Timer3.Enabled = True
                        cliSocket.Send(outdata)
                    Else
                        MsgBox("以太网的端口连接失败，请重试！", vbExclamation + vbOKOnly, "错误")
                        接收类型 = ""
                        Timer3.Enabled = False
                        ToolStripProgressBar1.Value = 0
                        Timer2.Enabled = True
                    End If
                End If

            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub 以太网诊断监控开始ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 以太网诊断监控开始ToolStripMenuItem.Click
        ' Starting is refused while 正在通讯中 is true. Clearing 监控接收状态 keeps an earlier stop request
        ' from ending the new loop at its first tick. The second tree node is selected and
        ' TabControl2 replaces TabControl1 before the first read.
        If 正在通讯中 = False Then
            监控接收状态 = False
            TreeView1.SelectedNode = TreeView1.Nodes(1)
            TabControl1.Visible = False
            TabControl2.Visible = True
            参数状态读取()

        Else
            MsgBox("正在通讯中，请稍候再执行", vbExclamation + vbOKOnly, "通讯中")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Stopping only sets a flag; the loop ends at the next Timer5 tick, which follows the
    ''' processing of the pending reply.
    ''' </summary>
    Private Sub 以太网诊断监控开始停止ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 以太网诊断监控开始停止ToolStripMenuItem.Click

        监控接收状态 = True
    End Sub
    ''' <summary>
    ''' Same steps as the start menu item, for the toolbar button.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If 正在通讯中 = False Then
            监控接收状态 = False
            TreeView1.SelectedNode = TreeView1.Nodes(1)
            TabControl1.Visible = False
            TabControl2.Visible = True
            参数状态读取()

        Else
            MsgBox("正在通讯中，请稍候再执行", vbExclamation + vbOKOnly, "通讯中")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Toolbar counterpart of the stop menu item, with the same deferred effect.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        监控接收状态 = True
    End Sub
End Class
