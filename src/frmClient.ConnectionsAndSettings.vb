' Handles the events of the ENET and serial settings pages. Each of five protocol combo boxes
' locks, unlocks and presets the fields of one connection (3 to 7). Tree and tab clicks keep the
' selected page and the tree node in step. Connection 6 also decides whether the SNTP time-sync
' controls can be used, through ComboBox13, ComboBox17 and the SNTP tab handler. 通讯参数写入 copies the
' chosen port, baud rate and address into shared fields and status labels, then calls 软件参数保存 to
' write them to SETUP.ini. Tree navigation, the settings dialog and 编译 are refused with a message
' while 正在通讯中 is True.
Option Strict Off
Option Explicit On
Imports System.Net.Sockets
Imports System.io
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    'ENET

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged

        ' Each protocol choice fixes which fields of connection 3 are editable. A field that a
        ' protocol does not use is disabled and, where set here, zeroed so no stale value stays
        ' behind.
        If ComboBox7.Text = "MELSOFT连接" Then
            ' MELSOFT fixes the transport at TCP and sets NumericUpDown16 from the shared
            ' MELSOFT端口 value, and the user cannot edit either one while this choice stands.
            NumericUpDown24.Enabled = False
            NumericUpDown16.Enabled = False
            MaskedTextBox7.Enabled = False
            ComboBox8.Text = "TCP"
            ComboBox8.Enabled = False
            NumericUpDown7.Enabled = False
            NumericUpDown16.Value = MELSOFT端口
            NumericUpDown7.Value = 0
            NumericUpDown32.Enabled = False

        ElseIf ComboBox7.Text = "MODBUS C连接" Then
            ' MODBUS C unlocks every field that the other choices lock, including the transport
            ' combo, so a transport left there earlier is kept. For example, "UDP" forced by an
            ' earlier SNTP choice stays.
            NumericUpDown24.Enabled = True
            NumericUpDown16.Enabled = True
            MaskedTextBox7.Enabled = True
            ComboBox8.Enabled = True
            NumericUpDown32.Enabled = True
            ' The transport is read only when the protocol changes. With TCP, NumericUpDown7 gets
            ' MODBUS从站站号排列(3) and is enabled. With any other text it gets 0 and is disabled.
            If ComboBox8.Text = "TCP" Then
                ' Connections 3 to 7 pass their own number to MODBUS从站站号排列. The result must lie
                ' within this control's Minimum..Maximum, or the Value assignment throws.
                NumericUpDown7.Value = MODBUS从站站号排列(3)
                NumericUpDown7.Enabled = True
            Else

                NumericUpDown7.Value = 0
                NumericUpDown7.Enabled = False
            End If

        ElseIf ComboBox7.Text = "MODBUS S连接" Then
            ' MODBUS S keeps NumericUpDown16 and the transport editable but locks and clears
            ' NumericUpDown7. NumericUpDown24 and MaskedTextBox7 are locked but keep whatever
            ' value they held.
            NumericUpDown24.Enabled = False
            NumericUpDown16.Enabled = True
            MaskedTextBox7.Enabled = False
            ComboBox8.Enabled = True
            NumericUpDown7.Enabled = False
            NumericUpDown7.Value = 0
            NumericUpDown32.Enabled = False

        ElseIf ComboBox7.Text = "SNTP连接" Then
            ' SNTP fixes the transport at UDP. Unlike MELSOFT, it does not preset NumericUpDown16,
            ' so that field keeps its last value while disabled.
            NumericUpDown24.Enabled = False
            NumericUpDown16.Enabled = False
            MaskedTextBox7.Enabled = False
            ComboBox8.Text = "UDP"
            ComboBox8.Enabled = False
            NumericUpDown7.Enabled = False
            NumericUpDown7.Value = 0
            NumericUpDown32.Enabled = False

        End If

    End Sub



    ''' <summary>
    ''' Uses the same rules as the ComboBox7 handler, applied to connection 4. ComboBox10 is its
    ''' transport, NumericUpDown17 takes MELSOFT端口 under MELSOFT, and NumericUpDown8 gets
    ''' MODBUS从站站号排列(4) under MODBUS C over TCP.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged

        If ComboBox9.Text = "MELSOFT连接" Then
            NumericUpDown25.Enabled = False
            NumericUpDown17.Enabled = False
            MaskedTextBox8.Enabled = False
            ComboBox10.Text = "TCP"
            ComboBox10.Enabled = False
            NumericUpDown8.Enabled = False
            NumericUpDown17.Value = MELSOFT端口
            NumericUpDown8.Value = 0
            NumericUpDown33.Enabled = False

        ElseIf ComboBox9.Text = "MODBUS C连接" Then
            NumericUpDown25.Enabled = True
            NumericUpDown17.Enabled = True
            MaskedTextBox8.Enabled = True
            ComboBox10.Enabled = True
            NumericUpDown33.Enabled = True


            If ComboBox10.Text = "TCP" Then
                NumericUpDown8.Value = MODBUS从站站号排列(4)
                NumericUpDown8.Enabled = True
            Else

                NumericUpDown8.Value = 0
                NumericUpDown8.Enabled = False
            End If

        ElseIf ComboBox9.Text = "MODBUS S连接" Then
            NumericUpDown25.Enabled = False
            NumericUpDown17.Enabled = True
            MaskedTextBox8.Enabled = False
            ComboBox10.Enabled = True
            NumericUpDown8.Enabled = False
            NumericUpDown8.Value = 0
            NumericUpDown33.Enabled = False


        ElseIf ComboBox9.Text = "SNTP连接" Then
            NumericUpDown25.Enabled = False
            NumericUpDown17.Enabled = False
            MaskedTextBox8.Enabled = False
            ComboBox10.Text = "UDP"
            ComboBox10.Enabled = False
            NumericUpDown8.Enabled = False
            NumericUpDown8.Value = 0
            NumericUpDown33.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Uses the same rules for connection 5, with ComboBox12 as transport, NumericUpDown18 for
    ''' MELSOFT端口 and NumericUpDown9 for MODBUS从站站号排列(5).
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged

        If ComboBox11.Text = "MELSOFT连接" Then
            NumericUpDown26.Enabled = False
            NumericUpDown18.Enabled = False
            MaskedTextBox9.Enabled = False
            ComboBox12.Text = "TCP"
            ComboBox12.Enabled = False
            NumericUpDown9.Enabled = False
            NumericUpDown18.Value = MELSOFT端口
            NumericUpDown9.Value = 0
            NumericUpDown34.Enabled = False


        ElseIf ComboBox11.Text = "MODBUS C连接" Then
            NumericUpDown26.Enabled = True
            NumericUpDown18.Enabled = True
            MaskedTextBox9.Enabled = True
            ComboBox12.Enabled = True
            ' The If below decides the final state, so with a non-TCP transport NumericUpDown9
            ' still ends disabled with value 0.
            NumericUpDown9.Enabled = True
            NumericUpDown34.Enabled = True

            If ComboBox12.Text = "TCP" Then
                NumericUpDown9.Value = MODBUS从站站号排列(5)
                NumericUpDown9.Enabled = True
            Else

                NumericUpDown9.Value = 0
                NumericUpDown9.Enabled = False
            End If

        ElseIf ComboBox11.Text = "MODBUS S连接" Then
            NumericUpDown26.Enabled = False
            NumericUpDown18.Enabled = True
            MaskedTextBox9.Enabled = False
            ComboBox12.Enabled = True
            NumericUpDown9.Enabled = False
            NumericUpDown9.Value = 0
            NumericUpDown34.Enabled = False

        ElseIf ComboBox11.Text = "SNTP连接" Then
            NumericUpDown26.Enabled = False
            NumericUpDown18.Enabled = False
            MaskedTextBox9.Enabled = False
            ComboBox12.Text = "UDP"
            ComboBox12.Enabled = False
            NumericUpDown9.Enabled = False
            NumericUpDown9.Value = 0
            NumericUpDown34.Enabled = False

        End If

    End Sub


    Private Sub ComboBox13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox13.SelectedIndexChanged

        ' Only connection 6 drives time synchronisation. Every choice except SNTP resets
        ' ComboBox17 to "不使用", and the SNTP branch leaves it as the user set it.
        If ComboBox13.Text = "MELSOFT连接" Then
            ComboBox17.Text = "不使用"
            NumericUpDown27.Enabled = False
            NumericUpDown19.Enabled = False
            MaskedTextBox10.Enabled = False
            ComboBox14.Text = "TCP"
            ComboBox14.Enabled = False
            NumericUpDown10.Enabled = False
            NumericUpDown19.Value = MELSOFT端口
            ' Unlike the other connections, this one also zeroes NumericUpDown27, which the SNTP
            ' branch below fills with SNTP端口. MODBUS S zeroes it too, while MODBUS C keeps its
            ' value and enables it.
            NumericUpDown27.Value = 0
            NumericUpDown10.Value = 0
            NumericUpDown35.Enabled = False

        ElseIf ComboBox13.Text = "MODBUS C连接" Then
            ComboBox17.Text = "不使用"
            NumericUpDown27.Enabled = True
            NumericUpDown19.Enabled = True
            MaskedTextBox10.Enabled = True
            ComboBox14.Enabled = True
            NumericUpDown10.Enabled = True
            NumericUpDown35.Enabled = True

            If ComboBox14.Text = "TCP" Then
                NumericUpDown10.Value = MODBUS从站站号排列(6)
                NumericUpDown10.Enabled = True
            Else

                NumericUpDown10.Value = 0
                NumericUpDown10.Enabled = False
            End If

        ElseIf ComboBox13.Text = "MODBUS S连接" Then
            ComboBox17.Text = "不使用"
            NumericUpDown27.Enabled = False
            NumericUpDown19.Enabled = True
            MaskedTextBox10.Enabled = False
            ComboBox14.Enabled = True
            NumericUpDown10.Enabled = False
            NumericUpDown27.Value = 0
            NumericUpDown10.Value = 0
            NumericUpDown35.Enabled = False

        ElseIf ComboBox13.Text = "SNTP连接" Then
            NumericUpDown27.Enabled = False
            NumericUpDown19.Enabled = False
            MaskedTextBox10.Enabled = False
            ComboBox14.Text = "UDP"
            ComboBox14.Enabled = False
            ' On connection 6, SNTP presets both numbers. NumericUpDown19 gets the fixed 5559 and
            ' NumericUpDown27 gets the shared SNTP端口, and both are locked.
            NumericUpDown19.Value = 5559
            NumericUpDown27.Value = SNTP端口
            NumericUpDown10.Enabled = False
            NumericUpDown10.Value = 0
            NumericUpDown35.Enabled = False

        End If

    End Sub


    ''' <summary>
    ''' Uses the same rules for connection 7, with ComboBox16 as transport, NumericUpDown20 for
    ''' MELSOFT端口 and NumericUpDown11 for MODBUS从站站号排列(7).
    ''' </summary>
    Private Sub ComboBox15_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox15.SelectedIndexChanged

        If ComboBox15.Text = "MELSOFT连接" Then
            NumericUpDown28.Enabled = False
            NumericUpDown20.Enabled = False
            MaskedTextBox11.Enabled = False
            ComboBox16.Text = "TCP"
            ComboBox16.Enabled = False
            NumericUpDown11.Enabled = False
            NumericUpDown20.Value = MELSOFT端口
            NumericUpDown11.Value = 0
            NumericUpDown36.Enabled = False

        ElseIf ComboBox15.Text = "MODBUS C连接" Then
            NumericUpDown28.Enabled = True
            NumericUpDown20.Enabled = True
            MaskedTextBox11.Enabled = True
            ComboBox16.Enabled = True
            NumericUpDown11.Enabled = True
            NumericUpDown36.Enabled = True

            If ComboBox16.Text = "TCP" Then
                NumericUpDown11.Value = MODBUS从站站号排列(7)
                NumericUpDown11.Enabled = True
            Else

                NumericUpDown11.Value = 0
                NumericUpDown11.Enabled = False
            End If

        ElseIf ComboBox15.Text = "MODBUS S连接" Then
            NumericUpDown28.Enabled = False
            NumericUpDown20.Enabled = True
            MaskedTextBox11.Enabled = False
            ComboBox16.Enabled = True
            NumericUpDown11.Enabled = False
            NumericUpDown11.Value = 0
            NumericUpDown36.Enabled = False

        ElseIf ComboBox15.Text = "SNTP连接" Then
            NumericUpDown28.Enabled = False
            NumericUpDown20.Enabled = False
            MaskedTextBox11.Enabled = False
            ComboBox16.Text = "UDP"
            ComboBox16.Enabled = False
            NumericUpDown11.Enabled = False
            NumericUpDown11.Value = 0
            NumericUpDown36.Enabled = False

        End If

    End Sub


    ''' <summary>
    ''' Maps the clicked tab, by its title, to a child of the first tree node: "网口地址参数" to child 0,
    ''' "协议选择" to child 1 and "时间SNTP" to child 2. Those three children must exist or the index
    ''' throws. Setting SelectedNode raises TreeView1_AfterSelect when the node changes, and that
    ''' handler then selects a tab by the node's own text. VB's relaxed delegate rules allow this
    ''' handler to omit the event parameters.
    ''' </summary>
    Private Sub TabControl1_Click() Handles TabControl1.Click
        If TabControl1.SelectedTab.Text = "网口地址参数" Then
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)

        ElseIf TabControl1.SelectedTab.Text = "时间SNTP" Then
            ' The SNTP page is usable only while connection 6 is set to SNTP. Otherwise time sync
            ' is forced off and the group is locked.
            If ComboBox13.Text = "SNTP连接" Then
                GroupBox7.Enabled = True
            Else
                ' If "不使用" is one of ComboBox17's items, this also runs
                ' ComboBox17_SelectedIndexChanged, which disables the time-sync fields inside the
                ' group.
                ComboBox17.Text = "不使用"
                GroupBox7.Enabled = False
            End If
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(2)
        ElseIf TabControl1.SelectedTab.Text = "协议选择" Then
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(1)
        End If
    End Sub

    ''' <summary>
    ''' Each recognised node title picks a page of TabControl1 and shows TabControl1 in place of
    ''' TabControl2. "ENET功能配置" and "网口地址参数" pick page 0, "协议配置" picks page 1 and "时间SNTP" picks
    ''' page 2. "以太网信息诊断" shows TabControl2 instead, and an unmatched title changes nothing.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
      If 正在通讯中 = False Then
        If TreeView1.SelectedNode.Text = "ENET功能配置" Then
            TabControl1.SelectTab(0)
            TabControl2.Visible = False
            TabControl1.Visible = True
        ElseIf TreeView1.SelectedNode.Text = "网口地址参数" Then
            TabControl1.SelectTab(0)
            TabControl2.Visible = False
            TabControl1.Visible = True
        ElseIf TreeView1.SelectedNode.Text = "时间SNTP" Then
            TabControl1.SelectTab(2)
            TabControl2.Visible = False
            TabControl1.Visible = True
        ElseIf TreeView1.SelectedNode.Text = "协议配置" Then
            TabControl1.SelectTab(1)
            TabControl2.Visible = False
            TabControl1.Visible = True
        ElseIf TreeView1.SelectedNode.Text = "以太网信息诊断" Then
            TabControl1.Visible = False
            TabControl2.Visible = True
        ElseIf TreeView1.SelectedNode.Text = "ENET功能配置" Then
            TabControl2.Visible = False
            TabControl1.Visible = True
        End If
      Else
        ' AfterSelect runs after the tree has already moved, so during communication the new node
        ' stays highlighted while the visible page is left as it was.
        MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
      End If
    End Sub
    '串口

    Private Sub 通讯配置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通讯配置ToolStripMenuItem.Click
      ' ShowDialog is modal, so this form stays blocked until 通讯配置 closes.
      If 正在通讯中 = False Then
        通讯配置.ShowDialog()
      Else
        MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
      End If
    End Sub
    ''' <summary>
    ''' Stores the chosen link settings and saves them. The status labels must be filled before
    ''' 软件参数保存 runs, because it reads ToolStripStatusLabel3 and ToolStripStatusLabel9 back into the
    ''' file. For example, 通讯口 "3" with baud 9600 gives 串口号 = 3 and the labels "COM3" and "9600".
    ''' 通讯口 must parse to 0..255 or CByte throws before the save, with ToolStripStatusLabel3,
    ''' ToolStripStatusLabel7 and 设置通讯波特率 already changed.
    ''' </summary>
    Public Sub 通讯参数写入(ByVal 通讯方式 As String, ByVal 通讯口 As String, ByVal 通讯波特率Q As UInt32, ByVal 通讯IP As String)
        ToolStripStatusLabel3.Text = 通讯方式
        设置通讯波特率 = 通讯波特率Q
        ' Option Strict Off lets the UInt32 turn into the label text implicitly.
        ToolStripStatusLabel7.Text = 通讯波特率Q
        串口号 = CByte(通讯口)
        ToolStripStatusLabel5.Text = "COM" & (通讯口)
        ToolStripStatusLabel9.Text = 通讯IP
        软件参数保存()
    End Sub



    ''' <summary>
    ''' Rewrites SETUP.ini in the application folder with six lines. "路径：", "COM：" and "Baud：" use a
    ''' full-width colon, and "Com Type:", "Enet IP:" and "Enet M:" use an ASCII colon. The last
    ''' value comes from ToolStripStatusLabel8, which 通讯参数写入 does not set, so it holds whatever that
    ''' label shows.
    ''' </summary>
    Public Sub 软件参数保存()
        Dim a As String
        Dim 文件内容 As String

        a = 参数文件路径

        ' Dir, with ReadOnly, Hidden and System in its attribute mask, also finds files that carry
        ' those attributes, so a SETUP.ini hidden by an earlier save is still detected. Its
        ' attributes are reset first because opening a read-only file for Output fails.
        If Dir(My.Application.Info.DirectoryPath & "\SETUP.ini", FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System) <> "" Then
            SetAttr(My.Application.Info.DirectoryPath & "\SETUP.ini", FileAttribute.Normal)
            ' OpenMode.Output truncates the file, so each save replaces its whole content. File
            ' number 1 must not already be open when this runs.
            FileOpen(1, My.Application.Info.DirectoryPath & "\SETUP.ini", OpenMode.Output)

            a = "路径：" & a & vbNewLine & "COM：" & 串口号 & vbNewLine & "Baud：" & 设置通讯波特率 & vbNewLine
            文件内容 = a & "Com Type:" & ToolStripStatusLabel3.Text & vbNewLine & "Enet IP:" & ToolStripStatusLabel9.Text & vbNewLine & "Enet M:" & ToolStripStatusLabel8.Text & vbNewLine

            ' PrintLine adds its own line ending after the final vbNewLine, so the file ends with
            ' an empty line.
            PrintLine(1, 文件内容)
            FileClose(1)
        Else
            ' This branch writes the same content as the one above and differs only in skipping
            ' the attribute reset.
            FileOpen(1, My.Application.Info.DirectoryPath & "\SETUP.ini", OpenMode.Output)

            a = "路径：" & a & vbNewLine & "COM：" & 串口号 & vbNewLine & "Baud：" & 设置通讯波特率 & vbNewLine
            文件内容 = a & "Com Type:" & ToolStripStatusLabel3.Text & vbNewLine & "Enet IP:" & ToolStripStatusLabel9.Text & vbNewLine & "Enet M:" & ToolStripStatusLabel8.Text & vbNewLine

            PrintLine(1, 文件内容)
            FileClose(1)
        End If
        ' The file is left read-only, hidden and system after every save, so the next save must go
        ' through the reset branch above.
        SetAttr(My.Application.Info.DirectoryPath & "\SETUP.ini", FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System)

    End Sub

    ''' <summary>
    ''' "不使用" locks all five time-sync controls, and any other choice unlocks all of them. Their
    ''' values are kept either way.
    ''' </summary>
    Private Sub ComboBox17_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox17.SelectedIndexChanged
        If ComboBox17.Text = "不使用" Then
            MaskedTextBox12.Enabled = False
            ComboBox18.Enabled = False
            GroupBox9.Enabled = False
            GroupBox8.Enabled = False
            NumericUpDown12.Enabled = False
        Else
            ComboBox18.Enabled = True
            MaskedTextBox12.Enabled = True
            GroupBox9.Enabled = True
            GroupBox8.Enabled = True
            NumericUpDown12.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' CheckBox1 only controls whether ComboBox19 can be edited, and ComboBox19 keeps its selection
    ''' while disabled.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            ComboBox19.Enabled = True
        Else
            ComboBox19.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Yields to the message loop a+1 times, so Delay(2) pumps three times and a negative value
    ''' pumps none. The time taken depends on the pending messages, not on a fixed duration. Other
    ''' event handlers, including the ones in this class, can run during the call.
    ''' </summary>
    Sub Delay(ByVal a As Integer) '伸缩延时函数
        For i = 0 To a
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Runs 编译参数子程序 with argument 0, but only when no communication is in progress.
    ''' </summary>
    Private Sub 编译_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 编译.Click
      If 正在通讯中 = False Then
        编译参数子程序(0)
      Else
        MsgBox("正在通讯中，请稍候再执行", MsgBoxStyle.Exclamation, "通讯中")
      End If
    End Sub
   End Class
