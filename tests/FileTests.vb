Imports System.IO

<Collection("App")>
Public Class FileTests
    <Fact>
    Public Sub SaveThenOpen_BringsEveryControlBackAndRecordsThePath()
        App.Start()
        ' Ticks make the file name new on every run, so a file left by an earlier run cannot make
        ' the test pass.
        Dim file = Path.Combine(App.Dir, "saved" & DateTime.Now.Ticks & ".enetprj")
        ' One control of each kind (address, combo box, number, check box) is changed from its
        ' default.
        App.Ui(Sub()
                   App.Main.MaskedTextBox1.Text = "192.168.005.006"
                   App.Main.ComboBox15.Text = "MODBUS C连接"
                   App.Main.NumericUpDown36.Value = 77
                   App.Main.CheckBox1.Checked = True
               End Sub)
        Dim click = App.Post(Sub() App.Main.保存.PerformClick())
        ' The save dialog is answered with the path, and the save reports the file name in an OK
        ' message.
        App.AnswerFile(App.Main.CdlgSave, file)
        Assert.Contains(Path.GetFileName(file), App.Answer(DialogResult.OK))
        App.Finish(click)
        ' SETUP.ini records the saved file after 路径：.
        Assert.Contains("路径：" & file, IO.File.ReadAllText(Path.Combine(App.Dir, "SETUP.ini")))

        ' Each control is changed again, so only the open can bring the saved values back.
        App.Ui(Sub()
                   App.Main.MaskedTextBox1.Text = "010.000.000.001"
                   App.Main.ComboBox15.Text = "MELSOFT连接"
                   App.Main.NumericUpDown36.Value = 50
                   App.Main.CheckBox1.Checked = False
               End Sub)
        click = App.Post(Sub() App.Main.打开ToolStripMenuItem.PerformClick())
        App.AnswerFile(App.Main.CdlgOpen, file)
        Assert.Contains(Path.GetFileName(file), App.Answer(DialogResult.OK))
        App.Finish(click)
        App.Ui(Sub()
                   Assert.Equal("192.168.005.006", App.Main.MaskedTextBox1.Text)
                   Assert.Equal("MODBUS C连接", App.Main.ComboBox15.Text)
                   Assert.Equal(77D, App.Main.NumericUpDown36.Value)
                   Assert.True(App.Main.CheckBox1.Checked)
                   ' After opening, the window title ends with the opened file's name.
                   Assert.EndsWith(Path.GetFileName(file), App.Main.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Reset_YesRestoresTheDefaultsAndNoKeepsTheValues()
        App.Start()
        App.Ui(Sub() App.Main.MaskedTextBox1.Text = "010.000.000.001")
        ' No keeps the typed address; Yes brings back the default 192.168.001.010.
        App.Finish(App.Post(Sub() App.Main.参数复位ToolStripMenuItem.PerformClick()), DialogResult.No)
        App.Ui(Sub() Assert.Equal("010.000.000.001", App.Main.MaskedTextBox1.Text))
        App.Finish(App.Post(Sub() App.Main.参数复位ToolStripMenuItem.PerformClick()), DialogResult.Yes)
        App.Ui(Sub()
                   Assert.Equal("192.168.001.010", App.Main.MaskedTextBox1.Text)
                   ' Each page's 默认 button restores that page alone.
                   App.Main.NumericUpDown12.Value = 9
                   App.Main.ComboBox2.Text = "MODBUS S连接"
                   App.Main.MaskedTextBox3.Text = "255.255.000.000"
                   ' Button5 on tab 2 resets NumericUpDown12 to 5 but leaves the channel type
                   ' alone. Button6 on tab 1 restores MELSOFT but leaves the mask. Button4 on tab
                   ' 0 restores 255.255.255.000.
                   App.Main.TabControl1.SelectTab(2)
                   App.Main.Button5.PerformClick()
                   Assert.Equal(5D, App.Main.NumericUpDown12.Value)
                   Assert.Equal("MODBUS S连接", App.Main.ComboBox2.Text)
                   App.Main.TabControl1.SelectTab(1)
                   App.Main.Button6.PerformClick()
                   Assert.Equal("MELSOFT连接", App.Main.ComboBox2.Text)
                   Assert.Equal("255.255.000.000", App.Main.MaskedTextBox3.Text)
                   App.Main.TabControl1.SelectTab(0)
                   App.Main.Button4.PerformClick()
                   Assert.Equal("255.255.255.000", App.Main.MaskedTextBox3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_ABadLineStopsTheLoadThere()
        App.Start()
        Dim file = Path.Combine(App.Dir, "bad.enetprj")
        ' The middle line A1002:70000 makes the click throw ArgumentOutOfRangeException. A0000
        ' before it is applied, and the value in A1003 after it does not reach MaskedTextBox4.
        IO.File.WriteAllText(file, "A0000:010.000.000.077" & vbCrLf & "A1002:70000" & vbCrLf & "A1003:010.000.000.078" & vbCrLf)
        Dim click = App.Post(Sub() App.Main.打开.PerformClick())
        App.AnswerFile(App.Main.CdlgOpen, file)
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() App.Finish(click))
        App.Ui(Sub()
                   Assert.Equal("010.000.000.077", App.Main.MaskedTextBox1.Text)
                   Assert.NotEqual("010.000.000.078", App.Main.MaskedTextBox4.Text)
               End Sub)
        ' The file is closed again, so the next save works.
        Dim saved = Path.Combine(App.Dir, "after-bad.enetprj")
        ' Deleting first means the check reads only what this save writes.
        IO.File.Delete(saved)
        click = App.Post(Sub() App.Main.保存.PerformClick())
        App.AnswerFile(App.Main.CdlgSave, saved)
        ' This save succeeds after the failed load, so the file is no longer held open.
        App.Finish(click, DialogResult.OK)
        Assert.Contains("A0000:010.000.000.077", IO.File.ReadAllText(saved))
    End Sub

    <Fact>
    Public Sub Manual_HandsThePdfToTheOpenerOrSaysItWasNotFound()
        App.Start()
        Dim pdf = Path.Combine(App.Dir, "ENET网络通讯功能.pdf")
        Dim record = Path.Combine(App.Dir, "opened.txt")
        ' A fake xdg-open, placed first on PATH, writes its argument to opened.txt. It writes to a
        ' .tmp file and renames it, so the waiting check never reads a half-written file.
        Dim opener = Path.Combine(App.Dir, "xdg-open")
        IO.File.Delete(record)
        IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "printf %s ""$1"" > """ & record & ".tmp"" && mv """ & record & ".tmp"" """ & record & """" & vbLf)
        Process.Start("chmod", "+x """ & opener & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", App.Dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        App.Finish(App.Post(Sub() App.Main.查看手册ToolStripMenuItem.PerformClick()))
        ' The program hands the opener the manual's full path in the test folder.
        Assert.Equal(pdf, App.Wait(Function() If(IO.File.Exists(record), IO.File.ReadAllText(record), Nothing), False))

        ' With the PDF moved away the program says 没有找到使用说明. The file is moved back even on
        ' failure.
        IO.File.Move(pdf, pdf & ".away")
        Try
            Assert.Contains("没有找到使用说明", App.Finish(App.Post(Sub() App.Main.查看手册ToolStripMenuItem.PerformClick()), DialogResult.OK))
        Finally
            IO.File.Move(pdf & ".away", pdf)
        End Try
    End Sub
End Class
