<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub Start_ReadsSetupIniOpensItsFileAndShowsTheAboutBox()
        App.Start()
        Assert.True(App.StartBoxSeen)
        Assert.Equal({"RS232", "COM1", "57600", "127.000.000.001", "010.020.030.040", "MODBUS S连接", "True"}, App.AtStart)
    End Sub
End Class
