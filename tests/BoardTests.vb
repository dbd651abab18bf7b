''' <summary>The board's jobs over RS232 (COM1, 115200), against the board stand-in.</summary>
<Collection("App")>
Public Class BoardTests
    ''' <summary>
    ''' Each test starts a new board with an empty log and with board.mem deleted, so a password
    ''' changed in one test does not carry into the next. The comm settings are then set back to
    ''' RS232 on port 1 at 115200.
    ''' </summary>
    Public Sub New()
        Board.Start("--password 3412 --fault 6399 --detail 0x3EB")
        App.Ui(Sub() App.Main.通讯参数写入("RS232", "1", 115200, "127.000.000.001"))
    End Sub

    ''' <summary>
    ''' Read types a known address into MaskedTextBox1 first, so the caller can tell whether the
    ''' read replaced it. The upload confirmation is answered Yes and must name 参数上传. The result
    ''' message is answered OK and returned only after Idle confirms the exchange has ended.
    ''' </summary>
    Shared Function Read() As String
        App.Ui(Sub() App.Main.MaskedTextBox1.Text = "010.000.000.099")
        Dim text = App.Finish(App.Post(Sub() App.Main.上传.PerformClick()), DialogResult.Yes)
        Assert.Contains("参数上传", text)
        text = App.Answer(DialogResult.OK)
        Board.Idle()
        Return text
    End Function

    <Fact>
    Public Sub Read_IsRefusedBeforeLoginAndFillsTheControlsAfter()
        Assert.Contains("请先登录口令再读取参数", Read())
        Assert.Equal("010.000.000.099", App.Ui(Function() App.Main.MaskedTextBox1.Text))
        Assert.Contains("口令登录成功", Board.Login("1234"))
        Assert.Contains("参数已读取", Read())
        Assert.Equal("192.168.001.010", App.Ui(Function() App.Main.MaskedTextBox1.Text))
    End Sub

    <Fact>
    Public Sub Login_RightAndWrongPassword()
        ' A wrong password fails and the board logs it as try 1 of 5. The right one still succeeds
        ' afterwards.
        Assert.Contains("口令登录失败", Board.Login("9999"))
        Assert.Contains("wrong password (1 of 5)", Board.Log())
        Assert.Contains("口令登录成功", Board.Login("1234"))
    End Sub

    <Fact>
    Public Sub ChangePassword_NeedsTheRightOldOne()
        ' ToolStripButton3 opens the same password dialog for a change: old password in the first
        ' box, the new one in the other two.
        Dim change = Sub() App.Main.ToolStripButton3.PerformClick()
        Assert.Contains("口令修改失败", Board.PasswordDialog(change, "9999", "5678", "5678"))
        Assert.Contains("口令修改成功", Board.PasswordDialog(change, "1234", "5678", "5678"))
        ' After the change the old password no longer logs in, which shows the board kept the new
        ' one.
        Assert.Contains("口令登录失败", Board.Login("1234"))
        Assert.Contains("口令登录成功", Board.Login("5678"))
    End Sub

    <Fact>
    Public Sub Write_WithErrorsOpensTheCheckAndSendsNothing_ACleanSetStopsAtTheIntegrityCheck()
        App.Ui(Sub() App.Main.MaskedTextBox1.Text = "250.000.000.001")
        Dim click = App.Post(Sub() App.Main.下载.PerformClick())
        App.CloseForm(Function(f) TypeOf f Is SocketClient.编译参数)
        App.Finish(click)
        App.Ui(Sub() App.Main.MaskedTextBox1.Text = "192.168.001.010")
        click = App.Post(Sub() App.Main.参数写入ToolStripMenuItem.PerformClick())
        Assert.Contains("参数下载", App.Answer(DialogResult.Yes))
        ' This build carries no integrity code, so the block's key cannot be made and the write ends here.
        Assert.Throws(Of InvalidCastException)(Sub() App.Finish(click))
        ' No EE010 request appears in the board's log, so neither attempt sent a write.
        Assert.DoesNotContain("EE010", Board.Log())
    End Sub

    <Fact>
    Public Sub Monitoring_ShowsEachPageAndRunsTheTimeSettingAndFaultClear()
        ' The monitoring pages need a logged-in board.
        Board.Login("1234")
        Dim f = App.Main
        ' ToolStripButton1 starts monitoring. Waiting for TextBox1 to show the board's address
        ' means the first page has arrived before its other boxes are compared.
        App.Ui(Sub() f.ToolStripButton1.PerformClick())
        App.Wait(Function() f.TextBox1.Text = "192.168.001.010")
        App.Ui(Sub()
                   Assert.Equal({"255.255.255.000", "192.168.001.001", "02.00.7F.00.00.01", "全双工", "连接中", "100BASE-TX"},
                                {f.TextBox2.Text, f.TextBox3.Text, f.TextBox4.Text, f.TextBox7.Text, f.TextBox6.Text, f.TextBox5.Text})
                   f.TabControl2.SelectedTab = f.连接状态
               End Sub)
        ' The channel list fills after the tab switch. Waiting on row 6's type column makes sure
        ' rows 0, 5 and 6 are all present before they are read.
        App.Wait(Function() f.ListView1.Items(6).SubItems(5).Text = "SNTP连接")
        App.Ui(Sub()
                   ' The Where keeps column 1 (the port) and columns 4 onward, giving port,
                   ' protocol, type and state.
                   Assert.Equal({"5556", "TCP", "MELSOFT连接", "连接中"}, f.ListView1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text).Where(Function(t, n) n = 1 OrElse n >= 4).ToArray())
                   Assert.Equal({"502", "MODBUS S连接"}, {f.ListView1.Items(5).SubItems(1).Text, f.ListView1.Items(5).SubItems(5).Text})
                   Assert.Equal({"UDP", "已打开", "123"}, {f.ListView1.Items(6).SubItems(4).Text, f.ListView1.Items(6).SubItems(6).Text, f.ListView1.Items(6).SubItems(3).Text})
                   f.TabControl2.SelectedTab = f.时间设置
               End Sub)
        App.Wait(Function() f.TextBox8.Text = "未执行")
        ' Button1 asks for confirmation (answered Yes), then reports completion (answered OK), and
        ' TextBox8 moves from 未执行 to 成功.
        Dim click = App.Post(Sub() f.Button1.PerformClick())
        App.Finish(click, DialogResult.Yes)
        Assert.Contains("执行时间设置完成", App.Answer(DialogResult.OK))
        App.Wait(Function() f.TextBox8.Text = "成功")

        App.Ui(Sub() f.TabControl2.SelectedTab = f.错误记录)
        App.Wait(Function() f.TextBox9.Text = "有故障")
        Assert.Equal("MODBUS客户端主板与服务器没有连接上", App.Ui(Function() f.TextBox10.Text))
        ' Button2 follows the same Yes-then-OK pattern and clears the fault page to 无故障.
        App.Finish(App.Post(Sub() f.Button2.PerformClick()), DialogResult.Yes)
        Assert.Contains("执行故障清除完成", App.Answer(DialogResult.OK))
        App.Wait(Function() f.TextBox9.Text = "无故障")

        ' After monitoring stops and the exchange ends, the log must not grow over 1.5 s, proving
        ' no further polls go out.
        App.Ui(Sub() f.ToolStripButton2.PerformClick())
        Board.Idle()
        Dim polls = Board.Log().Length
        Threading.Thread.Sleep(1500)
        Assert.Equal(polls, Board.Log().Length)
    End Sub

    <Fact>
    Public Sub Ethernet_ReachesTheBoardOnTcp5556ThenTimesOutBehindTheIntegrityCheck()
        App.Ui(Sub() App.Main.通讯参数写入("以太网", "1", 115200, "127.000.000.001"))
        ' myThread is read by reflection so the test can wait until the program's receiving thread
        ' has stopped.
        Dim receiver = GetType(SocketClient.frmClient).GetField("myThread", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Try
            ' The board closing the connection ends the program's receiving thread.
            Assert.Contains("数据通讯超时", Board.PasswordDialog(Sub() App.Main.口令ToolStripMenuItem.PerformClick(), "1234", "", "",
                                                           Sub()
                                                               ' While the timeout message is still shown, the log
                                                               ' already holds the login request received over TCP
                                                               ' and a 06 reply. So the board was reached even
                                                               ' though the program reports a timeout.
                                                               Assert.Contains("tcp < EE9003412" & vbLf & "tcp > 06", Board.Log())
                                                               Board.Start()
                                                               App.Wait(Function() Not CType(receiver.GetValue(App.Main), Threading.Thread).IsAlive, False, 5)
                                                           End Sub))
            ' SETUP.ini's "Enet M:主机名" makes the Enet IP a host name.
            App.Ui(Sub()
                       App.Main.ToolStripStatusLabel8.Text = "主机名"
                       App.Main.ToolStripStatusLabel9.Text = "localhost"
                   End Sub)
            ' A new board clears the log, so the check below sees only this login, made through
            ' the host name.
            Board.Start()
            Assert.Contains("数据通讯超时", Board.Login("1234"))
            Assert.Contains("tcp < EE9003412", Board.Log())
        Finally
            ' The label goes back to IP even on failure, so later tests treat the Enet IP as an
            ' address again.
            App.Ui(Sub() App.Main.ToolStripStatusLabel8.Text = "IP")
        End Try
    End Sub
End Class
