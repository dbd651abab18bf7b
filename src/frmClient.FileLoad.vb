' Reads a settings file of colon-separated lines into the form's text boxes, combo boxes, numeric
' spinners, check box and radio buttons, and handles two click events. 提取文件 picks each control by
' the number in the line's key, shows the file name in the title bar, then calls 软件参数保存; when the
' file is not found it calls 参数恢复默认 instead. The button and the menu item both start 编译参数子程序(1),
' but only while 正在通讯中 is False.
Imports System.IO
Imports System.IO.Ports
Imports System.BitConverter

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

#Region "协议及设备"

#Region "私有变量"

#End Region

#End Region

#Region "文件存取"

#Region "提取文件"


    ''' <summary>
    ''' Loads the settings file at path 文件路径 into the form controls. 显示提示 chooses whether a confirmation
    ''' message is shown after a successful load.
    ''' </summary>
    Private Sub 提取文件(ByVal 显示提示 As Boolean, ByVal 文件路径 As String)
        ' 索引 is reused: first as the numeric part of each key, later as the position of the last
        ' backslash in 文件路径.
        Dim 索引 As Integer
        Dim 参数类型 As String            '参数类型
        Dim 参数内容 As String            '参数内容
        Dim 行标识 As String
        Dim 键名 As String
        ' Dir returns an empty string when no file matches, so a missing file or an empty path
        ' skips loading and goes to the Else branch. The attribute mask lets read-only, hidden and
        ' system files count as found.
        If Dir(文件路径, vbReadOnly + vbHidden + vbSystem) <> "" And 文件路径 <> "" Then
            ' Uses the fixed file number 1, so no other file may be open under that number while
            ' this runs.
            FileOpen(1, 文件路径, OpenMode.Input)
            Try
            Do Until EOF(1)
                行标识 = LineInput(1)
                ' Blank lines are skipped.
                If 行标识 <> "" Then
                    参数内容 = Mid(行标识, InStr(1, 行标识, ":") + 1, Len(行标识) - InStr(1, 行标识, ":"))
                    ' An empty value becomes four spaces, so text controls receive blanks rather
                    ' than an empty string.
                    If 参数内容 = "" Then 参数内容 = "    "
                    参数类型 = Strings.Left(行标识, 1)
                    键名 = Mid(行标识, 1, InStr(1, 行标识, ":") - 1)
                    索引 = Strings.Right(键名, Len(键名) - 1)
                    ' Only keys starting with A are applied. Other prefixes and unmatched numbers
                    ' are read and ignored.
                    If 参数类型 = "A" Then
                        ' Keys 0 to 2 fill three masked text boxes in the order 1, 3, 2.
                        If 索引 = 0 Then MaskedTextBox1.Text = 参数内容
                        If 索引 = 1 Then MaskedTextBox3.Text = 参数内容
                        If 索引 = 2 Then MaskedTextBox2.Text = 参数内容

                        ' From 1000 to 1047 the controls repeat in eight blocks of six (combo,
                        ' combo, spinner, masked box, spinner, spinner). Keys 1048 to 1055 then
                        ' fill eight further spinners.
                        If 索引 = 1000 Then ComboBox2.Text = 参数内容
                        If 索引 = 1001 Then ComboBox1.Text = 参数内容
                        ' Assigning text to Value converts it to Decimal. Text that is not a
                        ' number, or a number outside the spinner's Minimum to Maximum range,
                        ' throws and ends the load at that line.
                        If 索引 = 1002 Then NumericUpDown13.Value = 参数内容
                        If 索引 = 1003 Then MaskedTextBox4.Text = 参数内容
                        If 索引 = 1004 Then NumericUpDown21.Value = 参数内容
                        If 索引 = 1005 Then NumericUpDown4.Value = 参数内容
                        If 索引 = 1006 Then ComboBox3.Text = 参数内容
                        If 索引 = 1007 Then ComboBox4.Text = 参数内容
                        If 索引 = 1008 Then NumericUpDown14.Value = 参数内容
                        If 索引 = 1009 Then MaskedTextBox5.Text = 参数内容
                        If 索引 = 1010 Then NumericUpDown22.Value = 参数内容
                        If 索引 = 1011 Then NumericUpDown5.Value = 参数内容
                        If 索引 = 1012 Then ComboBox5.Text = 参数内容
                        If 索引 = 1013 Then ComboBox6.Text = 参数内容
                        If 索引 = 1014 Then NumericUpDown15.Value = 参数内容
                        If 索引 = 1015 Then MaskedTextBox6.Text = 参数内容
                        If 索引 = 1016 Then NumericUpDown23.Value = 参数内容
                        If 索引 = 1017 Then NumericUpDown6.Value = 参数内容
                        If 索引 = 1018 Then ComboBox7.Text = 参数内容
                        If 索引 = 1019 Then ComboBox8.Text = 参数内容
                        If 索引 = 1020 Then NumericUpDown16.Value = 参数内容
                        If 索引 = 1021 Then MaskedTextBox7.Text = 参数内容
                        If 索引 = 1022 Then NumericUpDown24.Value = 参数内容
                        If 索引 = 1023 Then NumericUpDown7.Value = 参数内容
                        If 索引 = 1024 Then ComboBox9.Text = 参数内容
                        If 索引 = 1025 Then ComboBox10.Text = 参数内容
                        If 索引 = 1026 Then NumericUpDown17.Value = 参数内容
                        If 索引 = 1027 Then MaskedTextBox8.Text = 参数内容
                        If 索引 = 1028 Then NumericUpDown25.Value = 参数内容
                        If 索引 = 1029 Then NumericUpDown8.Value = 参数内容
                        If 索引 = 1030 Then ComboBox11.Text = 参数内容
                        If 索引 = 1031 Then ComboBox12.Text = 参数内容
                        If 索引 = 1032 Then NumericUpDown18.Value = 参数内容
                        If 索引 = 1033 Then MaskedTextBox9.Text = 参数内容
                        If 索引 = 1034 Then NumericUpDown26.Value = 参数内容
                        If 索引 = 1035 Then NumericUpDown9.Value = 参数内容
                        If 索引 = 1036 Then ComboBox13.Text = 参数内容
                        If 索引 = 1037 Then ComboBox14.Text = 参数内容
                        If 索引 = 1038 Then NumericUpDown19.Value = 参数内容
                        If 索引 = 1039 Then MaskedTextBox10.Text = 参数内容
                        If 索引 = 1040 Then NumericUpDown27.Value = 参数内容
                        If 索引 = 1041 Then NumericUpDown10.Value = 参数内容
                        If 索引 = 1042 Then ComboBox15.Text = 参数内容
                        If 索引 = 1043 Then ComboBox16.Text = 参数内容
                        If 索引 = 1044 Then NumericUpDown20.Value = 参数内容
                        If 索引 = 1045 Then MaskedTextBox11.Text = 参数内容
                        If 索引 = 1046 Then NumericUpDown28.Value = 参数内容
                        If 索引 = 1047 Then NumericUpDown11.Value = 参数内容
                        If 索引 = 1048 Then NumericUpDown29.Value = 参数内容
                        If 索引 = 1049 Then NumericUpDown30.Value = 参数内容
                        If 索引 = 1050 Then NumericUpDown31.Value = 参数内容
                        If 索引 = 1051 Then NumericUpDown32.Value = 参数内容
                        If 索引 = 1052 Then NumericUpDown33.Value = 参数内容
                        If 索引 = 1053 Then NumericUpDown34.Value = 参数内容
                        If 索引 = 1054 Then NumericUpDown35.Value = 参数内容
                        If 索引 = 1055 Then NumericUpDown36.Value = 参数内容

                        ' Keys 2000 to 2009 fill a separate group of controls, including the check
                        ' box and the radio button pair.
                        If 索引 = 2000 Then ComboBox17.Text = 参数内容
                        If 索引 = 2001 Then MaskedTextBox12.Text = 参数内容
                        If 索引 = 2002 Then ComboBox18.Text = 参数内容
                        If 索引 = 2003 Then NumericUpDown12.Value = 参数内容
                        If 索引 = 2004 Then ComboBox19.Text = 参数内容
                        ' The text must convert to Boolean, such as "True" or "False".
                        If 索引 = 2005 Then CheckBox1.Checked = 参数内容
                        If 索引 = 2006 Then
                            ' Only the exact text "False" selects RadioButton2. Any other value,
                            ' including the four-space blank, selects RadioButton1.
                            If 参数内容 = "False" Then
                                RadioButton2.Checked = True
                            Else
                                RadioButton1.Checked = True
                            End If
                        End If
                        If 索引 = 2007 Then NumericUpDown1.Value = 参数内容
                        If 索引 = 2008 Then NumericUpDown2.Value = 参数内容
                        If 索引 = 2009 Then NumericUpDown3.Value = 参数内容
                    End If


                End If
            Loop
            Finally
                ' Closes file number 1, also when a bad value stops the load.
                FileClose(1)
            End Try
            索引 = InStrRev(文件路径, "\", Len(文件路径), vbBinaryCompare)
            设置文件名 = Mid(文件路径, 索引 + 1, Len(文件路径) - 索引)

            ' 设置文件名 is the part after the last backslash. For "C:\cfg\a.txt", InStrRev gives 7 and
            ' Mid returns "a.txt".
            Me.Text = 软件名 & " File Name:" & 设置文件名
            ' The message takes its name from the open dialog rather than from 文件路径. When 显示提示 is
            ' True, the dialog must therefore already hold a selected file.
            If 显示提示 = True Then MsgBox("已提取设置参数文件：" & CdlgOpen.SafeFileNames(0), vbInformation, "提取设置")
            软件参数保存()
        Else
            参数恢复默认()
        End If
    End Sub
#End Region

#End Region


    ''' <summary>
    ''' Starts 编译参数子程序(1) only while no communication is running; otherwise it shows a warning and
    ''' does nothing.
    ''' </summary>
    Private Sub 下载_Click(sender As System.Object, e As System.EventArgs) Handles 下载.Click
        If 正在通讯中 = False Then
            编译参数子程序(1)
        Else
            MsgBox("正在通讯中，请稍候再执行", vbExclamation, "通讯中")
        End If

    End Sub

    ''' <summary>
    ''' Uses the same guard and call as 下载_Click, so the menu item and the button act alike.
    ''' </summary>
    Private Sub 参数写入ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 参数写入ToolStripMenuItem.Click
        If 正在通讯中 = False Then
            编译参数子程序(1)
        Else
            MsgBox("正在通讯中，请稍候再执行", vbExclamation, "通讯中")
        End If
    End Sub
End Class
