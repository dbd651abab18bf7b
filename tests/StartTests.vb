''' <summary>
''' Checks the state the program reaches at start: App.Start must have seen the box shown at start,
''' and App.AtStart must equal the listed comm settings and form values, in that order.
''' </summary>
<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub Start_ReadsSetupIniOpensItsFileAndShowsTheAboutBox()
        App.Start()
        Assert.True(App.StartBoxSeen)
        Assert.Equal({"RS232", "COM1", "57600", "127.000.000.001", "010.020.030.040", "MODBUS S连接", "True"}, App.AtStart)
    End Sub
End Class

''' <summary>
''' The About menu shows the program's name and a version starting with 1.0; OK closes it.
''' </summary>
<Collection("App")>
Public Class AboutTests
    <Fact>
    Public Sub About_MenuOpensTheAboutBoxWithTheProgramsNameAndVersion()
        App.Start()
        Dim click = App.Post(Sub() App.Main.关于ToolStripMenuItem.PerformClick())
        Dim box = CType(App.FindForm(Function(f) TypeOf f Is SocketClient.AboutBox1), SocketClient.AboutBox1)
        App.Ui(Sub()
                   Assert.Equal("ENET参数配置", box.Label1.Text)
                   Assert.StartsWith("版本 1.0", box.Label2.Text)
                   box.OKButton.PerformClick()
               End Sub)
        App.Finish(click)
    End Sub
End Class
