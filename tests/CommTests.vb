Imports System.IO

<Collection("App")>
Public Class CommTests
    ''' <summary>
    ''' Click holds the menu click posted by Dialog; each test must finish it after the dialog
    ''' closes, or the next post would find it still pending.
    ''' </summary>
    Shared Click As IAsyncResult

    ''' <summary>
    ''' Dialog posts the 通讯配置 menu click without waiting and returns the dialog once it is shown.
    ''' </summary>
    Shared Function Dialog() As SocketClient.通讯配置
        App.Start()
        Click = App.Post(Sub() App.Main.通讯配置ToolStripMenuItem.PerformClick())
        Return CType(App.FindForm(Function(f) TypeOf f Is SocketClient.通讯配置), SocketClient.通讯配置)
    End Function

    <Fact>
    Public Sub CommSettings_OkShowsThemInTheStatusBarAndRewritesSetupIni()
        Dim d = Dialog()
        App.Ui(Sub()
                   Assert.Equal("RS232", d.ComboBox1.Text)
                   d.ComboBox1.Text = "以太网"
                   ' The port number 3 shows as COM3 in the status bar and is stored as COM：3.
                   d.NumericUpDown1.Value = 3
                   d.ComboBox2.Text = "9600"
                   d.MaskedTextBox1.Text = "127.000.000.002"
                   d.OK_Button.PerformClick()
               End Sub)
        App.Finish(Click)
        Try
            App.Ui(Sub()
                       Assert.False(d.Visible)
                       Assert.Equal("以太网", App.Main.ToolStripStatusLabel3.Text)
                       Assert.Equal("COM3", App.Main.ToolStripStatusLabel5.Text)
                       Assert.Equal("9600", App.Main.ToolStripStatusLabel7.Text)
                       Assert.Equal("127.000.000.002", App.Main.ToolStripStatusLabel9.Text)
                   End Sub)
            ' SETUP.ini uses a full-width colon after COM and Baud but ASCII colons after Com Type
            ' and Enet IP.
            Dim ini = File.ReadAllText(Path.Combine(App.Dir, "SETUP.ini"))
            Assert.Contains("COM：3", ini)
            Assert.Contains("Baud：9600", ini)
            Assert.Contains("Com Type:以太网", ini)
            Assert.Contains("Enet IP:127.000.000.002", ini)
        Finally
            ' The RS232 settings are restored even on failure, so later tests and SETUP.ini start
            ' from them.
            App.Ui(Sub() App.Main.通讯参数写入("RS232", "1", 115200, "127.000.000.001"))
        End Try
    End Sub

    <Fact>
    Public Sub CommSettings_CancelLeavesThemAsTheyWere()
        Dim d = Dialog()
        Dim baud = App.Ui(Function() App.Main.ToolStripStatusLabel7.Text)
        App.Ui(Sub()
                   ' A baud different from the current one is chosen, so a change that slipped
                   ' through Cancel would show.
                   d.ComboBox2.Text = If(baud = "9600", "19200", "9600")
                   d.Cancel_Button.PerformClick()
               End Sub)
        App.Finish(Click)
        App.Ui(Sub() Assert.Equal(baud, App.Main.ToolStripStatusLabel7.Text))
        ' Reopening the dialog shows Cancel stored nothing: it still holds the old baud.
        d = Dialog()
        App.Ui(Sub()
                   Assert.Equal(baud, d.ComboBox2.Text)
                   d.Cancel_Button.PerformClick()
               End Sub)
        App.Finish(Click)
    End Sub
End Class
