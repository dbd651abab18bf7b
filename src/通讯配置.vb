''' <summary>
''' A dialog for the communication settings. On load it fills its lists and copies frmClient's
''' current link type, port number, baud rate and address into its controls; OK passes all four to
''' frmClient.通讯参数写入 and closes, and Button1 opens 搜索设置 modally.
''' </summary>
Public Class 通讯配置
    ''' <summary>
    ''' Shows the settings frmClient's status bar holds now, so Cancel leaves them as they were.
    ''' </summary>
    Private Sub 通讯配置_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists are filled only while empty, so loading the same instance again adds no
        ' duplicate entries.
        If ComboBox1.Items.Count = 0 Then
            ComboBox1.Items.Add("RS232")
            ComboBox1.Items.Add("以太网")
            ComboBox2.Items.Add("9600")
            ComboBox2.Items.Add("19200")
            ComboBox2.Items.Add("38400")
            ComboBox2.Items.Add("57600")
            ComboBox2.Items.Add("115200")
        End If
        If frmClient.ToolStripStatusLabel3.Text = "RS232" Then
            ComboBox1.Text = "RS232"
        Else
            ComboBox1.Text = "以太网"
        End If
        NumericUpDown1.Value = frmClient.串口号
        ComboBox2.Text = frmClient.ToolStripStatusLabel7.Text
        MaskedTextBox1.Text = frmClient.ToolStripStatusLabel9.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        搜索设置.ShowDialog()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        frmClient.通讯参数写入(ComboBox1.Text, NumericUpDown1.Value, ComboBox2.Text, MaskedTextBox1.Text)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
