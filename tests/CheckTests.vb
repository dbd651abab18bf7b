''' <summary>
''' Checks how 编译 validates the main form's settings. Check resets every parameter with Yes to 参数复位,
''' applies the test's settings on the UI thread and presses 编译 without waiting. Once the 编译参数
''' window appears, it reads the summary node (the second root of its tree) followed by each child
''' as text and image index. It then presses Button1 and lets the click finish. The two facts
''' compare that list for a valid set and for a set with four faults.
''' </summary>
<Collection("App")>
Public Class CheckTests
    ''' <summary>Runs 编译 on the given settings and returns the check dialog's error list.</summary>
    Shared Function Check(ByVal setup As Action) As String()
        App.Start()
        ' Resetting first means each check starts from the defaults, not from what an earlier test
        ' left on the shared main form.
        App.Finish(App.Post(Sub() App.Main.参数复位ToolStripMenuItem.PerformClick()), DialogResult.Yes)
        App.Ui(setup)
        Dim click = App.Post(Sub() App.Main.编译.PerformClick())
        Dim d = CType(App.FindForm(Function(f) TypeOf f Is SocketClient.编译参数), SocketClient.编译参数)
        ' The list is built inside the UI call, before Button1 closes the window and its tree goes
        ' away.
        Dim errors = App.Ui(Function()
                                ' The tree's update has ended, so it paints.
                                Assert.Equal(0, GetType(TreeView).GetField("update_stack", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(d.TreeView1))
                                Dim summary = d.TreeView1.Nodes(1)
                                ' Each entry is "text|image index", so the expected strings also
                                ' fix which image marks an entry; the summary's own text is put
                                ' first.
                                Dim lines = summary.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & "|" & n.ImageIndex).ToList()
                                lines.Insert(0, summary.Text)
                                d.Button1.PerformClick()
                                Return lines.ToArray()
                            End Function)
        App.Finish(click)
        Return errors
    End Function

    <Fact>
    Public Sub Check_CleanSetShowsNoErrors()
        ' Two MODBUS C channels may reach two servers on the same port.
        Assert.Equal({"出错检测（0项）"}, Check(Sub()
                                              App.Main.ComboBox2.Text = "MODBUS C连接"
                                              App.Main.ComboBox3.Text = "MODBUS C连接"
                                              ' The local ports differ (600 and 601) and so do the
                                              ' server addresses, so nothing repeats.
                                              App.Main.NumericUpDown13.Value = 600
                                              App.Main.NumericUpDown14.Value = 601
                                              App.Main.MaskedTextBox4.Text = "010.000.000.002"
                                              App.Main.MaskedTextBox5.Text = "010.000.000.003"
                                              App.Main.NumericUpDown21.Value = 502
                                              App.Main.NumericUpDown22.Value = 502
                                          End Sub))
    End Sub

    <Fact>
    Public Sub Check_ListsEachFaultNumberedWithTheErrorImage()
        Dim errors = Check(Sub()
                               App.Main.MaskedTextBox1.Text = "250.000.000.001"
                               App.Main.ComboBox2.Text = "MODBUS C连接"
                               App.Main.ComboBox3.Text = "MODBUS C连接"
                               ' Both channels use local port 600 and reach the same server
                               ' address and port, which gives errors 3 and 4.
                               App.Main.NumericUpDown13.Value = 600
                               App.Main.NumericUpDown14.Value = 600
                               App.Main.MaskedTextBox4.Text = "010.000.000.002"
                               App.Main.MaskedTextBox5.Text = "010.000.000.002"
                               App.Main.NumericUpDown21.Value = 502
                               App.Main.NumericUpDown22.Value = 502
                           End Sub)
        ' Every entry is numbered in order and carries image index 3.
        Assert.Equal({"出错检测（4项）",
                      "1、网口地址参数-IP地址范围不在000.000.000.001~223.255.255.254|3",
                      "2、网口地址参数-IP地址与默认路由器IP地址不在同一网段内|3",
                      "3、协议选择-以太网通道1本站端口号重复（MODBUS C连接端口不能重复）|3",
                      "4、协议选择-以太网通道1对象IP地址与对象端口已被设置|3"}, errors)
    End Sub
End Class
