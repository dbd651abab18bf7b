Imports System.IO

<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub Start_ReadsSetupIniOpensItsFileAndShowsTheAboutBox()
        App.Start()
        Assert.True(App.StartBoxSeen)
        App.Ui(Sub()
                   Dim f = App.Main
                   Assert.Equal("RS232", f.ToolStripStatusLabel3.Text)
                   Assert.Equal("COM1", f.ToolStripStatusLabel5.Text)
                   Assert.Equal("57600", f.ToolStripStatusLabel7.Text)
                   Assert.Equal("127.000.000.001", f.ToolStripStatusLabel9.Text)
                   Assert.Equal("010.020.030.040", f.MaskedTextBox1.Text)
                   Assert.Equal("MODBUS S连接", f.ComboBox2.Text)
                   Assert.True(f.软件正常启动)
               End Sub)
    End Sub
End Class
