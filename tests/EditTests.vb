''' <summary>The editing rules on the main form.</summary>
<Collection("App")>
Public Class EditTests
    ''' <summary>
    ''' f is the shared main form, reset to defaults before each test.
    ''' </summary>
    Dim f As SocketClient.frmClient

    Public Sub New()
        App.Start()
        f = App.Main
        ' The reset is answered Yes, so every test begins from the default values.
        App.Finish(App.Post(Sub() f.参数复位ToolStripMenuItem.PerformClick()), DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub ConnectionTypes_LockAndFillTheirFieldsAndModbusClientsGetFreeStationNumbers()
        App.Ui(Sub()
                   ' MODBUS S keeps the protocol and local port editable but locks the target
                   ' address and station number.
                   f.ComboBox2.Text = "MODBUS S连接"
                   Assert.Equal({True, False, True, False}, {f.NumericUpDown13.Enabled, f.MaskedTextBox4.Enabled, f.ComboBox1.Enabled, f.NumericUpDown4.Enabled})
                   f.NumericUpDown13.Value = 600
                   ' MELSOFT forces TCP and port 5556, replacing the 600 typed just before, and
                   ' locks both.
                   f.ComboBox2.Text = "MELSOFT连接"
                   Assert.Equal({"TCP", "5556"}, {f.ComboBox1.Text, f.NumericUpDown13.Value.ToString()})
                   Assert.False(f.ComboBox1.Enabled Or f.NumericUpDown13.Enabled)
                   ' Setting MELSOFT first makes the following SNTP assignment a real change. SNTP
                   ' forces UDP, local port 5559 and remote port 123, and locks the protocol.
                   f.ComboBox13.Text = "MELSOFT连接"
                   f.ComboBox13.Text = "SNTP连接"
                   Assert.Equal({"UDP", "5559", "123"}, {f.ComboBox14.Text, f.NumericUpDown19.Value.ToString(), f.NumericUpDown27.Value.ToString()})
                   Assert.False(f.ComboBox14.Enabled)

                   ' MODBUS C channels take the lowest free station number: the first gets 1, the
                   ' second 2. UDP on the second channel sets its station to 0 and disables it.
                   ' With the first moved to 2, going back to TCP gives the second the now free 1.
                   f.ComboBox2.Text = "MODBUS C连接"
                   Assert.Equal(1D, f.NumericUpDown4.Value)
                   f.ComboBox3.Text = "MODBUS C连接"
                   Assert.Equal(2D, f.NumericUpDown5.Value)
                   f.ComboBox4.Text = "UDP"
                   Assert.Equal(0D, f.NumericUpDown5.Value)
                   Assert.False(f.NumericUpDown5.Enabled)
                   f.NumericUpDown4.Value = 2
                   f.ComboBox4.Text = "TCP"
                   Assert.Equal(1D, f.NumericUpDown5.Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub IpBoxes_AreZeroPaddedWhenTheyLoseFocus()
        App.Ui(Sub()
                   ' Spaces are unfilled mask positions. Losing focus pads each octet with zeros,
                   ' so "10 1  2  30 " becomes 010.001.002.030.
                   f.MaskedTextBox1.Text = "10 1  2  30 "
                   App.Raise(f.MaskedTextBox1, "OnLostFocus")
                   Assert.Equal("010.001.002.030", f.MaskedTextBox1.Text)
                   f.MaskedTextBox9.Text = "1  2  3  4  "
                   App.Raise(f.MaskedTextBox9, "OnLostFocus")
                   Assert.Equal("001.002.003.004", f.MaskedTextBox9.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TreeAndTabsFollowEachOther_AndTheSntpPageIsUsableOnlyWhileChannel4IsSntp()
        App.Ui(Sub()
                   ' The first root's second child selects tab 1. The second root shows
                   ' TabControl2 in place of TabControl1, and the first root shows TabControl1
                   ' again.
                   f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(1)
                   Assert.Equal(1, f.TabControl1.SelectedIndex)
                   f.TreeView1.SelectedNode = f.TreeView1.Nodes(1)
                   Assert.True(f.TabControl2.Visible And Not f.TabControl1.Visible)
                   f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
                   Assert.True(f.TabControl1.Visible)

                   f.ComboBox13.Text = "MELSOFT连接"
                   ' Clicking tab 2 moves the tree to 时间SNTP. GroupBox7 is enabled only while
                   ' ComboBox13 is SNTP, and the state is rechecked on each click.
                   f.TabControl1.SelectTab(2)
                   App.Raise(f.TabControl1, "OnClick")
                   Assert.Equal("时间SNTP", f.TreeView1.SelectedNode.Text)
                   Assert.False(f.GroupBox7.Enabled)
                   f.ComboBox13.Text = "SNTP连接"
                   App.Raise(f.TabControl1, "OnClick")
                   Assert.True(f.GroupBox7.Enabled)

                   Assert.False(f.MaskedTextBox12.Enabled)
                   ' 使用 enables the server address, ComboBox18 and GroupBox8. ComboBox19 also
                   ' needs CheckBox1.
                   f.ComboBox17.Text = "使用"
                   Assert.True(f.MaskedTextBox12.Enabled And f.ComboBox18.Enabled And f.GroupBox8.Enabled)
                   Assert.False(f.ComboBox19.Enabled)
                   f.CheckBox1.Checked = True
                   Assert.True(f.ComboBox19.Enabled)
                   ' Leaving SNTP resets ComboBox17 to 不使用 and disables the address again.
                   f.ComboBox13.Text = "MODBUS S连接"
                   Assert.Equal("不使用", f.ComboBox17.Text)
                   Assert.False(f.MaskedTextBox12.Enabled)
               End Sub)
    End Sub
End Class
