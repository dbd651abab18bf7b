' Fills the form's address, clock and connection settings with default values, pads typed IP
' addresses into fixed three-digit groups, and saves every setting to a text file of tagged lines.
' Button4, Button5 and Button6 each reset one group of controls, and 参数恢复默认 runs all three in
' turn. The toolbar and menu save handlers show the same save dialog and pass the chosen path to
' 保存参数, which writes the file and then updates the title, 参数文件路径 and 软件参数保存. Both open handlers go
' through 打开文件, which records the chosen path in 参数文件路径 before handing the file to 提取文件.
Imports System.Net.Sockets
Imports System.IO
Imports System.IO.Ports


Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the three address boxes saved as A0000 to A0002. The values use the zero-padded
    ''' "nnn.nnn.nnn.nnn" form, which is the same form the LostFocus handlers below produce for the
    ''' connection address boxes.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        MaskedTextBox1.Text = "192.168.001.010"
        MaskedTextBox2.Text = "192.168.001.001"
        MaskedTextBox3.Text = "255.255.255.000"
    End Sub

    ''' <summary>
    ''' Resets the group that 保存参数 writes as A2000 to A2009. Each NumericUpDown value must lie
    ''' between that control's Minimum and Maximum, because an assignment outside that range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Combo boxes are set through Text, so the file later records exactly these strings.
        ComboBox17.Text = "不使用"
        MaskedTextBox12.Text = ""
        ComboBox18.Text = "(GMT+8:00)"
        NumericUpDown12.Value = 5
        CheckBox1.Checked = False
        ComboBox19.Text = "继续执行"
        ' A2006 saves RadioButton1.Checked, not the state of this button.
        RadioButton2.Checked = True
        NumericUpDown2.Value = 12
        NumericUpDown3.Value = 0

    End Sub

    ''' <summary>
    ''' Resets all eight connections: the type combos, the local and remote ports, the address
    ''' boxes, the NumericUpDown4 to 11 values and the NumericUpDown29 to 36 values.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ComboBox2.Text = "MELSOFT连接"
        ComboBox3.Text = "MELSOFT连接"
        ComboBox5.Text = "MELSOFT连接"
        ComboBox7.Text = "MELSOFT连接"
        ComboBox9.Text = "MELSOFT连接"
        ComboBox11.Text = "MODBUS S连接"
        ComboBox13.Text = "SNTP连接"
        ComboBox15.Text = "MELSOFT连接"
        ' Connections 0 to 7 use ComboBox2, 3, 5, 7, 9, 11, 13 and 15 for the type, with local ports
        ' in NumericUpDown13 to 20 and remote ports in NumericUpDown21 to 28. Connection 5 takes the
        ' standard Modbus TCP port 502, and connection 6 (SNTP) local port 5559 and remote port 123.
        NumericUpDown13.Value = MELSOFT端口
        NumericUpDown14.Value = MELSOFT端口
        NumericUpDown15.Value = MELSOFT端口
        NumericUpDown16.Value = MELSOFT端口
        NumericUpDown17.Value = MELSOFT端口
        NumericUpDown18.Value = 502
        NumericUpDown19.Value = 5559
        NumericUpDown20.Value = MELSOFT端口
        ' Every remote port is 0 except the one for connection 6.
        NumericUpDown21.Value = 0
        NumericUpDown22.Value = 0
        NumericUpDown23.Value = 0
        NumericUpDown24.Value = 0
        NumericUpDown25.Value = 0
        NumericUpDown26.Value = 0
        NumericUpDown27.Value = SNTP端口
        NumericUpDown28.Value = 0
        MaskedTextBox4.Text = ""
        MaskedTextBox5.Text = ""
        MaskedTextBox6.Text = ""
        MaskedTextBox7.Text = ""
        MaskedTextBox8.Text = ""
        MaskedTextBox9.Text = ""
        MaskedTextBox10.Text = ""
        MaskedTextBox11.Text = ""
        ' These values are saved as the sixth field of each connection (A1005, A1011 … A1047).
        NumericUpDown4.Value = 0
        NumericUpDown5.Value = 0
        NumericUpDown6.Value = 0
        NumericUpDown7.Value = 0
        NumericUpDown8.Value = 0
        NumericUpDown9.Value = 0
        NumericUpDown10.Value = 0
        NumericUpDown11.Value = 0
        ' One value per connection, saved as A1048 to A1055.
        NumericUpDown29.Value = 50
        NumericUpDown30.Value = 50
        NumericUpDown31.Value = 50
        NumericUpDown32.Value = 50
        NumericUpDown33.Value = 50
        NumericUpDown34.Value = 50
        NumericUpDown35.Value = 50
        NumericUpDown36.Value = 50

    End Sub

    Private Sub 参数复位ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 参数复位ToolStripMenuItem.Click
        ' vbDefaultButton2 makes "No" the default button, so pressing Enter does not reset the
        ' settings.
        If MsgBox("确定将所有参数设置恢复默认吗？", vbCritical Or vbQuestion Or vbYesNo Or vbDefaultButton2, "参数恢复") = vbYes Then
            参数恢复默认()
            参数恢复默认()
        Else
            Exit Sub
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Calls the three reset handlers directly with e set to Nothing. This works because none of
    ''' them reads its arguments.
    ''' </summary>
    Private Sub 参数恢复默认()
        Button4_Click(Button4, Nothing)
        Button5_Click(Button5, Nothing)
        Button6_Click(Button6, Nothing)
        ' Switches to the first tab so the reset address values are in view.
        TabControl1.SelectTab(0)
    End Sub
    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click
        ' As in the reset prompt, "No" is the default button, so Enter keeps the program open.
        If MsgBox("确定关闭本软件吗？", vbCritical Or vbQuestion Or vbYesNo Or vbDefaultButton2, "关闭") = vbYes Then
            Try
                ' While connected, Environment.Exit ends the process at once and cliSocket.Close
                ' is not reached. Otherwise the socket is closed before End stops the program.
                If IsConnected Then
                    Environment.Exit(0)
                End If
                ' If Close throws, the Catch still runs End, so the program closes in either case.
                cliSocket.Close()
                End
            Catch
                End
            End Try
        Else
            Exit Sub
        End If
       
    End Sub
    Private Sub MaskedTextBox4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox4.LostFocus
        Dim TX As String
        Dim TX1 As String
        ' j only runs from 0 to 3, so a Byte is enough for it.
        Dim j As Byte
        TX = ""
        j = 0
        Do
            ' Mid takes at most 3 characters, so a group never holds more than three digits and
            ' none of the padding branches is needed for that case.
            TX1 = Replace(Mid(MaskedTextBox4.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                ' Slots 0 to 2 are padded to three digits, and each takes its dot.
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                ' The last group pads the same way but takes no trailing dot.
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        ' Writing the padded text back gives the box the same form that Button4 and Button6 use
        ' for their address values.
        MaskedTextBox4.Text = TX
    End Sub

    ''' <summary>
    ''' Pads MaskedTextBox5 in the same way as MaskedTextBox4_LostFocus. Its value is saved as
    ''' A1009.
    ''' </summary>
    Private Sub MaskedTextBox5_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox5.LostFocus
        Dim TX As String
        Dim TX1 As String
        Dim j As Byte
        TX = ""
        j = 0
        Do
            TX1 = Replace(Mid(MaskedTextBox5.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        MaskedTextBox5.Text = TX
    End Sub

    ''' <summary>
    ''' Pads MaskedTextBox6 in the same way as MaskedTextBox4_LostFocus. Its value is saved as
    ''' A1015.
    ''' </summary>
    Private Sub MaskedTextBox6_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox6.LostFocus
        Dim TX As String
        Dim TX1 As String
        Dim j As Byte
        TX = ""
        j = 0
        Do
            TX1 = Replace(Mid(MaskedTextBox6.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        MaskedTextBox6.Text = TX
    End Sub

    ''' <summary>
    ''' Pads MaskedTextBox7 in the same way as MaskedTextBox4_LostFocus. Its value is saved as
    ''' A1021.
    ''' </summary>
    Private Sub MaskedTextBox7_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox7.LostFocus
        Dim TX As String
        Dim TX1 As String
        Dim j As Byte
        TX = ""
        j = 0
        Do
            TX1 = Replace(Mid(MaskedTextBox7.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        MaskedTextBox7.Text = TX
    End Sub

    ''' <summary>
    ''' Pads MaskedTextBox8 in the same way as MaskedTextBox4_LostFocus. Its value is saved as
    ''' A1027.
    ''' </summary>
    Private Sub MaskedTextBox8_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox8.LostFocus
        Dim TX As String
        Dim TX1 As String
        Dim j As Byte
        TX = ""
        j = 0
        Do
            TX1 = Replace(Mid(MaskedTextBox8.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        MaskedTextBox8.Text = TX
    End Sub

    ''' <summary>
    ''' Pads MaskedTextBox9 in the same way as MaskedTextBox4_LostFocus. Its value is saved as
    ''' A1033.
    ''' </summary>
    Private Sub MaskedTextBox9_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox9.LostFocus
        Dim TX As String
        Dim TX1 As String
        Dim j As Byte
        TX = ""
        j = 0
        Do
            TX1 = Replace(Mid(MaskedTextBox9.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        MaskedTextBox9.Text = TX
    End Sub

    ''' <summary>
    ''' Pads MaskedTextBox10 in the same way as MaskedTextBox4_LostFocus. Its value is saved as
    ''' A1039.
    ''' </summary>
    Private Sub MaskedTextBox10_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox10.LostFocus
        Dim TX As String
        Dim TX1 As String
        Dim j As Byte
        TX = ""
        j = 0
        Do
            TX1 = Replace(Mid(MaskedTextBox10.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        MaskedTextBox10.Text = TX
    End Sub

    ''' <summary>
    ''' Pads MaskedTextBox11 in the same way as MaskedTextBox4_LostFocus. Its value is saved as
    ''' A1045.
    ''' </summary>
    Private Sub MaskedTextBox11_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox11.LostFocus
        Dim TX As String
        Dim TX1 As String
        Dim j As Byte
        TX = ""
        j = 0
        Do
            TX1 = Replace(Mid(MaskedTextBox11.Text, j * 4 + 1, 3), " ", "")
            If j <> 3 Then
                If Len(TX1) = 0 Then TX1 = "000."
                If Len(TX1) = 1 Then TX1 = "00" & TX1 & "."
                If Len(TX1) = 2 Then TX1 = "0" & TX1 & "."
                If Len(TX1) = 3 Then TX1 = TX1 & "."
            Else
                If Len(TX1) = 0 Then TX1 = "000"
                If Len(TX1) = 1 Then TX1 = "00" & TX1
                If Len(TX1) = 2 Then TX1 = "0" & TX1
            End If
            TX = TX & TX1
            j = j + 1
        Loop Until j >= 4
        MaskedTextBox11.Text = TX
    End Sub

    Private Sub MaskedTextBox4_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskedTextBox4.MaskInputRejected

    End Sub

    ''' <summary>
    ''' The toolbar open button takes the same path as the menu item, through 打开文件.
    ''' </summary>
    Private Sub 打开_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开.Click
        打开文件("11")
        Exit Sub
    End Sub

    Private Sub 保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存ToolStripMenuItem.Click
        ' Prefilling the dialog with 参数文件路径 proposes the last file opened or saved, so saving
        ' again overwrites it unless the user picks another name.
        CdlgSave.FileName = 参数文件路径
        CdlgSave.Filter = "Enet files (*.enetprj )|*.enetprj"
        CdlgSave.FilterIndex = 2
        CdlgSave.Title = "保存参数文件"
        CdlgSave.RestoreDirectory = True
        If CdlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            保存参数(CdlgSave.FileName)
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes one "tag:value" line per setting. A0000 to A0002 hold the addresses, and A1000 to
    ''' A1047 hold eight connections with six fields each. A1048 to A1055 hold the per-connection
    ''' values that default to 50, and A2000 to A2009 hold the Button5 group. Renaming a tag or
    ''' moving a control to a different tag changes the file format.
    ''' </summary>
    Private Sub 保存参数(ByVal 文件路径 As String)
        Dim 斜杠位置 As String
        Dim TX As String = ""
        斜杠位置 = ""
        Dim BZ As Boolean = False
        TX = TX & "A0000:" & MaskedTextBox1.Text & vbCrLf
        TX = TX & "A0001:" & MaskedTextBox3.Text & vbCrLf
        TX = TX & "A0002:" & MaskedTextBox2.Text & vbCrLf
        ' Connection n starts at tag A1000+6n and holds, in order, the type combo, the second
        ' combo, the local port, the address, the remote port and a NumericUpDown value. For n = 5
        ' these are A1030 ComboBox11, A1031 ComboBox12, A1032 NumericUpDown18, A1033
        ' MaskedTextBox9, A1034 NumericUpDown26 and A1035 NumericUpDown9.
        TX = TX & "A1000:" & ComboBox2.Text & vbCrLf
        TX = TX & "A1001:" & ComboBox1.Text & vbCrLf
        TX = TX & "A1002:" & NumericUpDown13.Value & vbCrLf
        TX = TX & "A1003:" & MaskedTextBox4.Text & vbCrLf
        TX = TX & "A1004:" & NumericUpDown21.Value & vbCrLf
        TX = TX & "A1005:" & NumericUpDown4.Value & vbCrLf
        TX = TX & "A1006:" & ComboBox3.Text & vbCrLf
        TX = TX & "A1007:" & ComboBox4.Text & vbCrLf
        TX = TX & "A1008:" & NumericUpDown14.Value & vbCrLf
        TX = TX & "A1009:" & MaskedTextBox5.Text & vbCrLf
        TX = TX & "A1010:" & NumericUpDown22.Value & vbCrLf
        TX = TX & "A1011:" & NumericUpDown5.Value & vbCrLf
        TX = TX & "A1012:" & ComboBox5.Text & vbCrLf
        TX = TX & "A1013:" & ComboBox6.Text & vbCrLf
        TX = TX & "A1014:" & NumericUpDown15.Value & vbCrLf
        TX = TX & "A1015:" & MaskedTextBox6.Text & vbCrLf
        TX = TX & "A1016:" & NumericUpDown23.Value & vbCrLf
        TX = TX & "A1017:" & NumericUpDown6.Value & vbCrLf
        TX = TX & "A1018:" & ComboBox7.Text & vbCrLf
        TX = TX & "A1019:" & ComboBox8.Text & vbCrLf
        TX = TX & "A1020:" & NumericUpDown16.Value & vbCrLf
        TX = TX & "A1021:" & MaskedTextBox7.Text & vbCrLf
        TX = TX & "A1022:" & NumericUpDown24.Value & vbCrLf
        TX = TX & "A1023:" & NumericUpDown7.Value & vbCrLf
        TX = TX & "A1024:" & ComboBox9.Text & vbCrLf
        TX = TX & "A1025:" & ComboBox10.Text & vbCrLf
        TX = TX & "A1026:" & NumericUpDown17.Value & vbCrLf
        TX = TX & "A1027:" & MaskedTextBox8.Text & vbCrLf
        TX = TX & "A1028:" & NumericUpDown25.Value & vbCrLf
        TX = TX & "A1029:" & NumericUpDown8.Value & vbCrLf
        TX = TX & "A1030:" & ComboBox11.Text & vbCrLf
        TX = TX & "A1031:" & ComboBox12.Text & vbCrLf
        TX = TX & "A1032:" & NumericUpDown18.Value & vbCrLf
        TX = TX & "A1033:" & MaskedTextBox9.Text & vbCrLf
        TX = TX & "A1034:" & NumericUpDown26.Value & vbCrLf
        TX = TX & "A1035:" & NumericUpDown9.Value & vbCrLf
        TX = TX & "A1036:" & ComboBox13.Text & vbCrLf
        TX = TX & "A1037:" & ComboBox14.Text & vbCrLf
        TX = TX & "A1038:" & NumericUpDown19.Value & vbCrLf
        TX = TX & "A1039:" & MaskedTextBox10.Text & vbCrLf
        TX = TX & "A1040:" & NumericUpDown27.Value & vbCrLf
        TX = TX & "A1041:" & NumericUpDown10.Value & vbCrLf
        TX = TX & "A1042:" & ComboBox15.Text & vbCrLf
        TX = TX & "A1043:" & ComboBox16.Text & vbCrLf
        TX = TX & "A1044:" & NumericUpDown20.Value & vbCrLf
        TX = TX & "A1045:" & MaskedTextBox11.Text & vbCrLf
        TX = TX & "A1046:" & NumericUpDown28.Value & vbCrLf
        TX = TX & "A1047:" & NumericUpDown11.Value & vbCrLf
        TX = TX & "A1048:" & NumericUpDown29.Value & vbCrLf
        TX = TX & "A1049:" & NumericUpDown30.Value & vbCrLf
        TX = TX & "A1050:" & NumericUpDown31.Value & vbCrLf
        TX = TX & "A1051:" & NumericUpDown32.Value & vbCrLf
        TX = TX & "A1052:" & NumericUpDown33.Value & vbCrLf
        TX = TX & "A1053:" & NumericUpDown34.Value & vbCrLf
        TX = TX & "A1054:" & NumericUpDown35.Value & vbCrLf
        TX = TX & "A1055:" & NumericUpDown36.Value & vbCrLf
        TX = TX & "A2000:" & ComboBox17.Text & vbCrLf
        TX = TX & "A2001:" & MaskedTextBox12.Text & vbCrLf
        TX = TX & "A2002:" & ComboBox18.Text & vbCrLf
        TX = TX & "A2003:" & NumericUpDown12.Value & vbCrLf
        TX = TX & "A2004:" & ComboBox19.Text & vbCrLf
        ' The check box is stored as the Boolean's text, "True" or "False".
        If CheckBox1.Checked Then
            BZ = True
        Else
            BZ = False
        End If
        TX = TX & "A2005:" & BZ & vbCrLf
        If RadioButton1.Checked Then
            BZ = True
        Else
            BZ = False
        End If
        TX = TX & "A2006:" & BZ & vbCrLf
        TX = TX & "A2007:" & NumericUpDown1.Value & vbCrLf
        TX = TX & "A2008:" & NumericUpDown2.Value & vbCrLf
        TX = TX & "A2009:" & NumericUpDown3.Value & vbCrLf
        ' OpenMode.Output creates the file or truncates an existing one. PrintLine adds its own
        ' line end after TX, which already ends with vbCrLf, so the file ends with an empty line.
        FileOpen(1, 文件路径, OpenMode.Output)
        PrintLine(1, TX)
        FileClose(1)
        ' 斜杠位置 holds the position of the last backslash. For "D:\cfg\x.enetprj" it is 7, and Mid(8,
        ' 16 - 7) gives "x.enetprj". With no backslash it is 0 and the whole name is kept.
        斜杠位置 = InStrRev(文件路径, "\")
        设置文件名 = Mid(文件路径, 斜杠位置 + 1, Len(文件路径) - 斜杠位置)
        ' The title shows only the file name, not the folder.
        Me.Text = 软件名 & " File Name:" & 设置文件名
        MsgBox("设置参数文件已保存，谢谢使用！" & vbCrLf & "保存文件名：" & 设置文件名, MsgBoxStyle.Information, "保存设置")
        参数文件路径 = 文件路径
        软件参数保存()
    End Sub

    ''' <summary>
    ''' Does the same as the menu's save handler.
    ''' </summary>
    Private Sub 保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存.Click
        CdlgSave.FileName = 参数文件路径
        CdlgSave.Filter = "Enet files (*.enetprj )|*.enetprj"
        CdlgSave.FilterIndex = 2
        CdlgSave.Title = "保存参数文件"
        CdlgSave.RestoreDirectory = True
        If CdlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            保存参数(CdlgSave.FileName)
        End If
        Exit Sub
    End Sub
    
    Private Sub 关于ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于ToolStripMenuItem.Click
        AboutBox1.ShowDialog()
        Exit Sub
    End Sub

    ''' <summary>
    ''' The timer is disabled before ShowDialog. A tick arriving while the modal dialog runs its
    ''' message loop therefore cannot open a second about box.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        AboutBox1.ShowDialog()
        Exit Sub
    End Sub

    Private Sub 打开ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开ToolStripMenuItem.Click
        打开文件("11")
        Exit Sub
    End Sub
    ''' <summary>
    ''' The MAME argument is not read. Both open handlers pass "11".
    ''' </summary>
    Private Sub 打开文件(ByVal MAME As String)
        '--------打开..命令-----------
        CdlgOpen.FileName = ""
        CdlgOpen.Filter = "Enet files (*.enetprj )|*.enetprj"
        ' With CheckFileExists and CheckPathExists set, the dialog only returns OK for a file that
        ' already exists.
        CdlgOpen.CheckFileExists = True
        CdlgOpen.CheckPathExists = True
        CdlgOpen.ShowReadOnly = True
        CdlgOpen.ReadOnlyChecked = True
        CdlgOpen.InitialDirectory = ""
        CdlgOpen.Multiselect = False
        CdlgOpen.RestoreDirectory = True
        ' On Cancel, 参数文件路径 keeps its old value. On OK the path is stored before 提取文件 runs, so a
        ' later save dialog proposes the file just opened.
        If CdlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            '读入参数
            参数文件路径 = CdlgOpen.FileName
            提取文件(True, CdlgOpen.FileName)
        End If
        Exit Sub
    End Sub
End Class
