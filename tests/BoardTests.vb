''' <summary>The board's jobs over RS232 (COM1, 115200), against the board stand-in.</summary>
<Collection("App")>
Public Class BoardTests
    Public Sub New()
        Board.Start("--password 3412 --fault 6399 --detail 0x3EB")
        App.Ui(Sub() App.Main.通讯参数写入("RS232", "1", 115200, "127.000.000.001"))
    End Sub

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
        Assert.Contains("口令登录失败", Board.Login("9999"))
        Assert.Contains("wrong password (1 of 5)", Board.Log())
        Assert.Contains("口令登录成功", Board.Login("1234"))
    End Sub

    <Fact>
    Public Sub ChangePassword_NeedsTheRightOldOne()
        Dim change = Sub() App.Main.ToolStripButton3.PerformClick()
        Assert.Contains("口令修改失败", Board.PasswordDialog(change, "9999", "5678", "5678"))
        Assert.Contains("口令修改成功", Board.PasswordDialog(change, "1234", "5678", "5678"))
        Assert.Contains("口令登录失败", Board.Login("1234"))
        Assert.Contains("口令登录成功", Board.Login("5678"))
    End Sub
End Class
