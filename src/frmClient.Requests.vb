' Builds and starts the controller requests of the client form: reading parameters, confirming or
' changing a password, and reading the status page chosen in TabControl2. Each request checks
' ToolStripStatusLabel3. For "RS232" it reopens SerialPort1 at 设置通讯波特率, writes only a one-item
' test from outdata, sets 通讯测试, keeps the real command in REDD, and returns. Otherwise it drops
' cliSocket, calls 连接网络 and hands REDD to ENET数据发送. Both paths record the request in 接收类型, reset
' the retry state and set 正在通讯中, which also blocks the password dialog. Timer4_Tick resends
' outdata over the socket and falls back to Timer2 when the link is down.
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requests the parameter block. REDD is a fixed prefix with 读取数据长度 appended, so changing that
    ''' length changes the command text. The progress bar runs from 0 to 2 and advances by one as
    ''' the request goes out.
    ''' </summary>
    Private Sub 参数读取()
        ' Clears the receive buffer so bytes from an earlier exchange do not mix with this reply.
        Indata = ""
        If ToolStripStatusLabel3.Text = "RS232" Then '串口通讯
            If SerialPort1.IsOpen = False Then
                SerialPort1.PortName = "COM" & 串口号
                ' A threshold of 1 raises DataReceived for every single byte that arrives.
                SerialPort1.ReceivedBytesThreshold = 1
            Else
                ' The port is closed before renaming because SerialPort throws when PortName is
                ' changed on an open port; this also ends the connection of any earlier request.
                SerialPort1.Close()
                SerialPort1.PortName = "COM" & 串口号
                SerialPort1.ReceivedBytesThreshold = 1
            End If
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Maximum = 2
            '需要先把通讯波特率设置为默认出厂设置
            通讯波特率 = 设置通讯波特率
            ' Each request starts at the configured rate, and 通讯波特率 is kept in step with it.
            SerialPort1.BaudRate = 设置通讯波特率
            Try

                If SerialPort1.IsOpen = False Then
                    SerialPort1.Open()
                End If
                '发送数据 H05 测试通讯
                Randomize()

                If SerialPort1.IsOpen = True Then
                    ' ReDim discards the earlier contents. Only element 0 is filled and only one
                    ' element is written, so the test frame is a single item.
                    ReDim outdata(512)
                    outdata(0) = "&H5"
                    Try
                        通讯测试 = True '发送数据先测试通讯
                        波特率切换中 = False
                        通讯测试次数 = 0
                        ' Timer3 is started before the write so a missing reply to the test can be
                        ' timed, and 通讯测试次数 restarts at zero for each new request.
                        Timer3.Enabled = True
                        上一次发送个数 = 1
                        接收类型 = "参数读取"
                        正在通讯中 = True
                        ' REDD is only stored here. The serial path sends just the test item now,
                        ' and the command waits in the shared field.
                        REDD = "EE00004100000" & 读取数据长度
                        ToolStripProgressBar1.Value += 1
                        SerialPort1.Write(outdata, 0, 1) '发送数据
                    Catch ex As Exception
                        ' The inner handler only reports the error; 正在通讯中 and Timer3 keep the
                        ' values set above it.
                        MessageBox.Show(ex.Message)
                    End Try

                End If
            Catch ex As Exception
                ToolStripProgressBar1.Value = 0
                MessageBox.Show(ex.Message)
            End Try
            ' Ends the serial path, so the code after End If runs only in the network case.
            Exit Sub
        Else
            ToolStripProgressBar1.Value = 0
            ' Setting cliSocket to Nothing before 连接网络 forces a fresh connection for each network
            ' request.
            cliSocket = Nothing
            连接网络()
        End If
        ToolStripProgressBar1.Maximum = 2
        ' 通讯测试 is False here because no test byte is sent; the command goes out directly through
        ' ENET数据发送.
        Try
            通讯测试 = False
            波特率切换中 = False
            通讯测试次数 = 0
            上一次发送个数 = 1
            接收类型 = "参数读取"
            正在通讯中 = True
            REDD = "EE00004100000" & 读取数据长度
            ToolStripProgressBar1.Value += 1
            ENET数据发送()
        Catch ex As Exception
            ToolStripProgressBar1.Value = 0
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Resend step for the network path. It clears Indata, disables itself so it fires once, and
    ''' resends the whole outdata array if IsConnected.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Try
            Indata = ""
            Timer4.Enabled = False
            If IsConnected Then
                Timer3.Enabled = True
                cliSocket.Send(outdata)
            Else
                ' When not connected it gives up: 接收类型 is cleared so no reply is expected, Timer3
                ' stops, and Timer2 is enabled.
                MsgBox("连接主板出错，请重试", MsgBoxStyle.Exclamation, "错误")
                接收类型 = ""
                Timer3.Enabled = False
                ToolStripProgressBar1.Value = 0
                Timer2.Enabled = True
            End If
        Catch ex As Exception
            接收类型 = ""
            ' A send failure is handled like a lost connection, and the message is shown last.
            Timer3.Enabled = False
            Timer2.Enabled = True
            ToolStripProgressBar1.Value = 0
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#Region "菜单部分"
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
    End Sub
    ''' <summary>
    ''' Opens the 密码输入 dialog only while no exchange is running; otherwise the user is told to wait.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If 正在通讯中 = False Then
            密码输入.ShowDialog()
            Exit Sub
        Else
            MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
        End If
    End Sub
    Public Sub 密码确认(ByVal 密码 As String)
        ' An empty password becomes "0" through the conversion of 0I to String, so PCTOPLC16 never
        ' receives an empty string.
        If 密码 = "" Then
            密码 = 0I
        End If
        If ToolStripStatusLabel3.Text = "RS232" Then '串口通讯
            If SerialPort1.IsOpen = False Then
                SerialPort1.PortName = "COM" & 串口号
                SerialPort1.ReceivedBytesThreshold = 1
            Else
                SerialPort1.Close()
                SerialPort1.PortName = "COM" & 串口号
                SerialPort1.ReceivedBytesThreshold = 1
            End If
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Maximum = 2
            '需要先把通讯波特率设置为默认出厂设置
            通讯波特率 = 设置通讯波特率
            SerialPort1.BaudRate = 设置通讯波特率
            Try

                If SerialPort1.IsOpen = False Then
                    SerialPort1.Open()
                End If
                '发送数据 H05 测试通讯

                If SerialPort1.IsOpen = True Then
                    ReDim outdata(512)
                    outdata(0) = "&H5"
                    Try
                        通讯测试 = True '发送数据先测试通讯
                        波特率切换中 = False
                        通讯测试次数 = 0
                        Timer3.Enabled = True
                        上一次发送个数 = 1
                        接收类型 = "密码确认"
                        正在通讯中 = True
                        ' Follows the same flow as 参数读取, with the packed password placed after the
                        ' EE900 prefix. Unlike 参数读取, the progress bar is not advanced.
                        REDD = "EE900" & PCTOPLC16(密码)
                        SerialPort1.Write(outdata, 0, 1) '发送数据
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
            Catch ex As Exception
                ToolStripProgressBar1.Value = 0
                MessageBox.Show(ex.Message)
            End Try
            Exit Sub
        Else '网络通讯
            ToolStripProgressBar1.Value = 0
            cliSocket = Nothing
            连接网络()
        End If
        ToolStripProgressBar1.Maximum = 2
        Try
            通讯测试 = False
            波特率切换中 = False
            通讯测试次数 = 0
            上一次发送个数 = 1
            接收类型 = "密码确认"
            正在通讯中 = True
            REDD = "EE900" & PCTOPLC16(密码)
            ENET数据发送()
        Catch ex As Exception
            ToolStripProgressBar1.Value = 0
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the current and the new password in one command. Both go through PCTOPLC16 and are
    ''' joined after EE901, with the current password first.
    ''' </summary>
    Public Sub 密码修改(ByVal 密码 As String, ByVal 新密码 As String)

        If 密码 = "" Then
            密码 = 0I
        End If
        ' Each password is defaulted to "0" separately, so either one may be blank.
        If 新密码 = "" Then
            新密码 = 0I
        End If
        If ToolStripStatusLabel3.Text = "RS232" Then '串口通讯
            If SerialPort1.IsOpen = False Then
                SerialPort1.PortName = "COM" & 串口号
                SerialPort1.ReceivedBytesThreshold = 1
            Else
                SerialPort1.Close()
                SerialPort1.PortName = "COM" & 串口号
                SerialPort1.ReceivedBytesThreshold = 1
            End If
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Maximum = 2
            '需要先把通讯波特率设置为默认出厂设置
            通讯波特率 = 设置通讯波特率
            SerialPort1.BaudRate = 设置通讯波特率
            Try

                If SerialPort1.IsOpen = False Then
                    SerialPort1.Open()
                End If
                '发送数据 H05 测试通讯

                If SerialPort1.IsOpen = True Then
                    ReDim outdata(512)
                    outdata(0) = "&H5"
                    Try
                        通讯测试 = True '发送数据先测试通讯
                        波特率切换中 = False
                        通讯测试次数 = 0
                        Timer3.Enabled = True
                        上一次发送个数 = 1
                        接收类型 = "密码修改"
                        正在通讯中 = True
                        REDD = "EE901" & PCTOPLC16(密码) & PCTOPLC16(新密码)
                        SerialPort1.Write(outdata, 0, 1) '发送数据
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
            Catch ex As Exception
                ToolStripProgressBar1.Value = 0
                MessageBox.Show(ex.Message)
            End Try
            Exit Sub
        Else
            ToolStripProgressBar1.Value = 0
            cliSocket = Nothing
            连接网络()
        End If
        ToolStripProgressBar1.Maximum = 2
        Try
            通讯测试 = False
            波特率切换中 = False
            通讯测试次数 = 0
            上一次发送个数 = 1
            接收类型 = "密码修改"
            正在通讯中 = True
            REDD = "EE901" & PCTOPLC16(密码) & PCTOPLC16(新密码)
            ENET数据发送()
        Catch ex As Exception
            ToolStripProgressBar1.Value = 0
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region
#Region "读取参数状态"
    ''' <summary>
    ''' Reads the status page shown in TabControl2. The chosen tab decides both REDD and 接收类型, and
    ''' the progress bar range is 10 instead of 2.
    ''' </summary>
    Private Sub 参数状态读取()
        监控中写入 = ""
        If ToolStripStatusLabel3.Text = "RS232" Then '串口通讯
            ' While an exchange is running, the port is not closed or reconfigured, so the current
            ' port and baud rate are kept; the test item is still written below.
            If 正在通讯中 = False Then
                If SerialPort1.IsOpen = False Then
                    SerialPort1.PortName = "COM" & 串口号
                    SerialPort1.ReceivedBytesThreshold = 1
                Else
                    SerialPort1.Close()
                    SerialPort1.PortName = "COM" & 串口号
                    SerialPort1.ReceivedBytesThreshold = 1
                End If
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Maximum = 10
                '需要先把通讯波特率设置为默认出厂设置
                通讯波特率 = 设置通讯波特率
                SerialPort1.BaudRate = 设置通讯波特率
            End If
            Try

                If SerialPort1.IsOpen = False Then
                    SerialPort1.Open()
                End If
                '发送数据 H05 测试通讯

                If SerialPort1.IsOpen = True Then
                    ReDim outdata(512)
                    outdata(0) = "&H5"
                    Try
                        通讯测试 = True '发送数据先测试通讯
                        波特率切换中 = False
                        通讯测试次数 = 0
                        Timer3.Enabled = True
                        上一次发送个数 = 1
                        ' Tabs are matched by caption text. If none of the four captions match,
                        ' 接收类型 and REDD keep their earlier values and the test item is still sent.
                        If TabControl2.SelectedTab.Text = "参数状态" Then
                            接收类型 = "参数状态读取"
                            REDD = "EE800"
                        ElseIf TabControl2.SelectedTab.Text = "连接状态" Then
                            接收类型 = "连接状态读取"
                            REDD = "EE801"
                        ElseIf TabControl2.SelectedTab.Text = "时间设置" Then
                            接收类型 = "时间设置读取"
                            REDD = "EE80200"
                        ElseIf TabControl2.SelectedTab.Text = "错误记录" Then
                            接收类型 = "错误记录读取"
                            REDD = "EE80300"
                        End If
                        正在通讯中 = True
                        SerialPort1.Write(outdata, 0, 1) '发送数据
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
            Catch ex As Exception
                ToolStripProgressBar1.Value = 0
                MessageBox.Show(ex.Message)
            End Try
            Exit Sub
        Else
            ToolStripProgressBar1.Value = 0
            ' The socket is rebuilt only when idle, so a running exchange keeps its connection.
            If 正在通讯中 = False Then
                cliSocket = Nothing
                连接网络()
            End If
        End If
        ToolStripProgressBar1.Maximum = 10
        Try
            通讯测试 = False
            波特率切换中 = False
            通讯测试次数 = 0
            上一次发送个数 = 1
            正在通讯中 = True
            ' Uses the same tab-to-command mapping as the serial branch above, so both must be
            ' edited together.
            If TabControl2.SelectedTab.Text = "参数状态" Then
                接收类型 = "参数状态读取"
                REDD = "EE800"
            ElseIf TabControl2.SelectedTab.Text = "连接状态" Then
                接收类型 = "连接状态读取"
                REDD = "EE801"
            ElseIf TabControl2.SelectedTab.Text = "时间设置" Then
                接收类型 = "时间设置读取"
                REDD = "EE80200"
            ElseIf TabControl2.SelectedTab.Text = "错误记录" Then
                接收类型 = "错误记录读取"
                REDD = "EE80300"
            End If
            ENET数据发送()
        Catch ex As Exception
            ToolStripProgressBar1.Value = 0
            MessageBox.Show(ex.Message)
        End Try

    End Sub
#End Region


End Class
