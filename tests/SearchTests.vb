<Collection("App")>
Public Class SearchTests
    <Fact>
    Public Sub Search_ListsTheBoardAndADoubleClickFillsTheCommDialogIp()
        Board.Start("--cpu FX3U-ENET")
        Dim comm = App.Post(Sub() App.Main.通讯配置ToolStripMenuItem.PerformClick())
        Dim d = CType(App.FindForm(Function(f) TypeOf f Is SocketClient.通讯配置), SocketClient.通讯配置)
        App.Ui(Sub() d.MaskedTextBox1.Text = "010.000.000.001")
        Dim open = App.Post(Sub() d.Button1.PerformClick())
        Dim s = CType(App.FindForm(Function(f) TypeOf f Is SocketClient.搜索设置), SocketClient.搜索设置)
        ' A request that cannot be sent (no broadcast inside unshare -n) is reported; a double
        ' click on no row leaves the window open.
        SocketClient.My.Settings("搜索地址") = "255.255.255.255"
        Try
            Assert.NotEqual("", App.Finish(App.Post(Sub() s.Button1.PerformClick()), DialogResult.OK))
        Finally
            SocketClient.My.Settings("搜索地址") = "127.0.0.1"
        End Try
        App.Ui(Sub()
                   App.Raise(s.ListView1, "OnDoubleClick")
                   Assert.True(s.Visible)
                   s.Button1.PerformClick()
               End Sub)
        ' The single reply gives 共找到1个PLC; its row shows the CPU name and the zero-padded address.
        Assert.Contains("共找到1个PLC", App.Answer(DialogResult.OK))
        App.Ui(Sub()
                   Assert.Equal({"FX3U-ENET", "127.000.000.001"}, {s.ListView1.Items(0).SubItems(1).Text, s.ListView1.Items(0).SubItems(2).Text})
                   s.ListView1.Items(0).Selected = True
                   App.Raise(s.ListView1, "OnDoubleClick")
               End Sub)
        ' Double-clicking a selected row closes the search window, which lets its click finish.
        App.Finish(open)
        App.Ui(Sub()
                   Assert.Equal("127.000.000.001", d.MaskedTextBox1.Text)
                   d.Cancel_Button.PerformClick()
               End Sub)
        App.Finish(comm)
    End Sub
End Class
