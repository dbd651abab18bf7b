' Checks the Ethernet settings held in this form's controls and shows the result as a tree on the
' 编译参数 dialog, then either opens that dialog or passes control to 参数生成下载. One routine runs every
' check from top to bottom and adds one node per setting. When a rule fails, the routine sets that
' node's image to index 3, adds a line to 错误信息 and sets 有错误. Channels 0 to 7 share four
' comma-terminated text lists, so each channel is checked for repeats only against the channels
' handled before it. Nodes are later found by fixed child positions, so the order of the Add calls
' is part of the logic.
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the check tree on the 编译参数 dialog from the form's Ethernet settings. The checks run
    ''' in this order: own address, eight channels, SNTP. Every failed rule is marked in the tree
    ''' and listed in an error summary. The tree and all lists are rebuilt on each call. 编译后下载 = 1 means
    ''' a write: parameters are generated and downloaded only when no rule failed.
    ''' </summary>
    Private Sub 编译参数子程序(ByVal 编译后下载 As Byte)
        ' TC receives each parsed octet as a whole number. TC0 indexes the current group under the
        ' first root node. It is not assigned before its first use, so it starts from the Integer
        ' default 0, which makes the address group child 0.
        Dim TC, TC0, TC1 As Integer
        ' TD always holds the octets of the most recently parsed address. TDDP is written only by
        ' the loops that copy into it. During the address group it therefore keeps the own IP
        ' while the mask and gateway loops overwrite TD alone, and the two gateway tests compare
        ' the two arrays.
        Dim TD(), TDDP() As Short
        ' TE holds the text of one octet after its spaces are removed. An empty TE means the user
        ' left that field blank.
        Dim TE As String
        Dim TF, I As Byte
        Dim 有错误 As Boolean
        Dim 错误信息(0 To 100) As String
        ' 已选UDP records that one MODBUS C channel has already taken the single non-TCP protocol
        ' slot. Server channels never touch it.
        Dim 已选UDP As Boolean
        ' PORTNUM collects the local ports of MODBUS C channels as DATALEN hex text, each followed
        ' by a comma. 对象IP列表 collects the raw target IP texts of TCP client channels, each
        ' followed by a comma.
        Dim PORTNUM, 对象IP列表 As String
        ' 站号列表 collects station numbers of MODBUS C channels as decimal text, each followed by a
        ' comma. TDPORTNUM collects accepted target ports as DATALEN hex text, each followed by a
        ' comma. All four lists start empty on every call, so results never carry over between
        ' checks.
        Dim 站号列表, TDPORTNUM As String
        PORTNUM = ""
        对象IP列表 = ""
        ' 有错误 becomes True on every error path and is never reset in this routine. A single failure
        ' anywhere therefore decides the outcome at the end.
        有错误 = False
        I = 0
        ' Both arrays are sized 0 to 3, one element per octet, which matches the TF range of every
        ' parsing loop below.
        ReDim TD(0 To 3)
        ReDim TDDP(0 To 3)
        站号列表 = ""
        TDPORTNUM = ""
        已选UDP = False
        编译参数.TreeView1.Nodes.Clear()
        编译参数.TreeView1.BeginUpdate()
        编译参数.TreeView1.ImageIndex = 2
        编译参数.TreeView1.SelectedImageIndex = 2
        编译参数.TreeView1.Nodes.Add("参数检验")
        编译参数.TreeView1.Nodes.Item(0).ImageIndex = 0
        编译参数.TreeView1.Nodes.Item(0).SelectedImageIndex = 0
        编译参数.TreeView1.Nodes.Item(0).Nodes.Add("网口地址参数")
        编译参数.TreeView1.SelectedImageIndex = 21
        For TF = 0 To 3
            TE = Replace(Mid(MaskedTextBox1.Text, TF * 4 + 1, 3), " ", "")
            If TE <> "" Then
                ' The assignment converts the octet text to Integer through the language's
                ' implicit conversion, so 001 becomes 1 and 010 becomes 10.
                TC = TE
            Else
                ' 256 is larger than every upper bound tested on the next lines (223, 254 and
                ' 255). A blank octet therefore always fails the range check that follows instead
                ' of passing as 0.
                TC = 256
            End If
            TD(TF) = TC
            ' Only TD is judged by the range test. The copy in TDDP keeps this own IP for the two
            ' gateway comparisons after the mask and gateway have been parsed into TD.
            TDDP(TF) = TC
        Next TF
        If TD(0) > 223 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 254 Or TD(3) < 1 Then
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("IP地址：" & MaskedTextBox1.Text & "-范围出错(000.000.000.001~223.255.255.254)")
            有错误 = True
            错误信息(I) = "网口地址参数-IP地址范围不在000.000.000.001~223.255.255.254"
            I = I + 1
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(0).SelectedImageIndex = 3
        Else
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("IP地址：" & MaskedTextBox1.Text)
        End If
        ' Parses the subnet mask from MaskedTextBox3 with the same fixed-field rule. Only TD is
        ' written here, so TDDP still holds the own IP parsed above.
        For TF = 0 To 3
            TE = Replace(Mid(MaskedTextBox3.Text, TF * 4 + 1, 3), " ", "")
            If TE <> "" Then
                TC = TE
            Else
                TC = 256
            End If
            TD(TF) = TC
        Next TF
        If TD(0) < 192 Or TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 252 Then
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("子网掩码类型：" & MaskedTextBox3.Text & "-范围出错(192.000.000.000～255.255.255.252)")
            有错误 = True
            错误信息(I) = "网口地址参数-子网掩码类型范围不在192.000.000.000～255.255.255.252"
            I = I + 1
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(1).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(1).SelectedImageIndex = 3
        Else
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("子网掩码类型：" & MaskedTextBox3.Text)
        End If
        ' Parses the default gateway from MaskedTextBox2 into TD. This loop also leaves TDDP
        ' untouched, and the two comparisons after the range test depend on that.
        For TF = 0 To 3
            TE = Replace(Mid(MaskedTextBox2.Text, TF * 4 + 1, 3), " ", "")
            If TE <> "" Then
                TC = TE
            Else
                TC = 256
            End If
            TD(TF) = TC
        Next TF
        ' The gateway uses the same bounds as the own IP. Its node, added by either branch,
        ' becomes child 2, which the two comparisons below mark when they fail.
        If TD(0) > 223 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 254 Or TD(3) < 1 Then
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("默认路由器IP地址：" & MaskedTextBox2.Text & "-范围出错(000.000.000.001~223.255.255.254)")
            有错误 = True
            错误信息(I) = "网口地址参数-路由器IP地址范围不在000.000.000.001~223.255.255.254"
            I = I + 1
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(2).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(2).SelectedImageIndex = 3
        Else
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("默认路由器IP地址：" & MaskedTextBox2.Text)
        End If
        If (TD(0) <> TDDP(0) Or TD(1) <> TDDP(1) Or TD(2) <> TDDP(2)) Then
            有错误 = True
            错误信息(I) = "网口地址参数-IP地址与默认路由器IP地址不在同一网段内"
            I = I + 1
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(0).SelectedImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(2).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(2).SelectedImageIndex = 3
        End If
        ' A gateway equal to the own IP in all four octets is rejected. This test and the previous
        ' one cannot both fail for the same pair, because full equality means the first three
        ' octets match. As above, only nodes 0 and 2 are marked and no node is added.
        If (TD(0) = TDDP(0) And TD(1) = TDDP(1) And TD(2) = TDDP(2) And TD(3) = TDDP(3)) Then
            有错误 = True
            错误信息(I) = "网口地址参数-IP地址与默认路由器IP地址不能相同"
            I = I + 1
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(0).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(0).SelectedImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(2).ImageIndex = 3
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(2).SelectedImageIndex = 3
        End If
        ' TC0 becomes 1 because the protocol group is the second child of the check root. The SNTP
        ' group later becomes child 2 the same way.
        TC0 = TC0 + 1        '*************************协议选择**************************************
        ' TC1 numbers the channels inside the protocol group. Every channel block, active or not,
        ' adds exactly one header node, so channel n is always child n. Each block after channel 0
        ' must therefore raise TC1 once before adding its header.
        TC1 = 0
        编译参数.TreeView1.Nodes.Item(0).Nodes.Add("协议选择")
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道0打开功能：" & ComboBox2.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox1.Text)
        ' Under each channel header the children are added in this order: protocol (0), local port
        ' (1), then for TCP the target IP (2) and target port (3), then station number and
        ' timeout. The error lines find nodes by these positions through Item(0) to
        ' Item(4). Adding a node earlier in the block would therefore shift every index marked
        ' below it. Only the exact texts "MODBUS C连接" and "MODBUS S连接" trigger checks. Any other
        ' function text leaves the channel with its header and protocol node only.
        If ComboBox2.Text = "MODBUS C连接" Then
            ' Channel 0 as a MODBUS C connection. The local port from NumericUpDown13 must lie
            ' from 0 to 65534 inclusive. Either branch adds the port node, so it is always child 1
            ' under the channel header and the error path can mark Item(1).
            If (NumericUpDown13.Value >= 0 And NumericUpDown13.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown13.Value)
                ' Only a port that passed the range test enters PORTNUM, in the form DATALEN
                ' returns for the Hex text of the value (502 gives Hex 1F6 before DATALEN is
                ' applied). Channel 0 has nothing to compare with yet, so it is appended without a
                ' repeat test.
                PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown13.Value), 4) & ","
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown13.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道0本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' Only the exact text "TCP" takes this branch. Any other protocol text counts as the
            ' one non-TCP channel tracked by 已选UDP.
            If ComboBox1.Text = "TCP" Then
                对象IP列表 = 对象IP列表 & MaskedTextBox4.Text & ","
                ' Parses the channel 0 target IP from MaskedTextBox4 into TD and TDDP with the
                ' fixed-field rule used for the own IP. Its raw text was already added to 对象IP列表
                ' just before this loop, before any check ran.
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox4.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                ' Each target octet is tested only against 255, so any fully filled field from 000
                ' to 255 passes and a blank field fails through the value 256. Either branch adds
                ' one node, which becomes child 2 of the channel.
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox4.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道0对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox4.Text)
                End If
                ' The target port from NumericUpDown21 must be 0 to 65534, and its node from
                ' either branch is child 3. A port that passes is kept in TDPORTNUM so later TCP
                ' channels can look it up.
                If (NumericUpDown21.Value >= 0 And NumericUpDown21.Value <= 65534) Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown21.Value)
                    ' TDPORTNUM uses the same DATALEN(Hex(...), 4) text as PORTNUM, so later
                    ' searches must build their search text the same way to find a match.
                    TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown21.Value), 4) & ","
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown21.Value & "-范围出错（1~~65534）")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道0对象端口号范围出错：1~~65534"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                End If
            Else
                已选UDP = True
            End If
            ' Channel 0's station number goes in without a duplicate test because 站号列表 is still
            ' empty. Each entry ends in a comma so later channels can search for "value," in the
            ' list. The timeout node shown next is the control value times 10, so 50 appears as
            ' 500ms.
            站号列表 = 站号列表 & NumericUpDown4.Value & ","
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown4.Value)
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown29.Value * 10 & "ms")
        ElseIf ComboBox2.Text = "MODBUS S连接" Then
            ' A MODBUS S channel has only a range test on its local port. The port is not written
            ' to PORTNUM, so server ports are compared neither with client ports nor with each
            ' other. No target, station or timeout nodes are added for it.
            If (NumericUpDown13.Value >= 0 And NumericUpDown13.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown13.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown13.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道0本站端口号范围出错：1~65534"
                ' The server error marks child 1, the local-port node just added, in the same way
                ' as the client path.
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        TC1 = TC1 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道1打开功能：" & ComboBox3.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox4.Text)
        ' Channel 1 as a MODBUS C connection. From here on, each check compares against the lists
        ' built by the channels before it, so channel 1 sees only what channel 0 added.
        If ComboBox3.Text = "MODBUS C连接" Then
            ' The range test comes first. A port outside 0 to 65534 is reported without being
            ' searched in PORTNUM and never enters the list.
            If (NumericUpDown14.Value >= 0 And NumericUpDown14.Value <= 65534) Then
                ' InStr returns 0 when the search text is absent, so the port is accepted only if
                ' its DATALEN(Hex(...)) text does not occur in PORTNUM. For example, if channels 0
                ' and 1 both use 502 as MODBUS C, they produce the same text, InStr finds it and
                ' channel 1 gets the repeat error.
                If InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown14.Value), 4)) = 0 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown14.Value)
                    ' Only accepted ports are appended. A repeated or out-of-range port never
                    ' enters PORTNUM, so it cannot cause repeat errors on later channels.
                    PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown14.Value), 4) & ","
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown14.Value & "-端口号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道1本站端口号重复（MODBUS C连接端口不能重复）"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                End If
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown14.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道1本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' Channel 1's target settings are read only when its protocol text is exactly TCP.
            ' Unlike channel 0, its IP is appended to 对象IP列表 after the checks, at the end of this
            ' branch.
            If ComboBox4.Text = "TCP" Then
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox5.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                ' Same 255-per-octet test as channel 0. Either branch adds one node at child 2,
                ' which keeps the target-port node at child 3.
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox5.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道1对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox5.Text)
                End If
                ' The raw IP text is searched for in the list of earlier TCP targets before this
                ' channel's own entry is appended; appending first would make every channel find
                ' itself. Channel 0 already entered its IP, so matching text here means an earlier
                ' channel used the same address.
                If InStr(1, 对象IP列表, MaskedTextBox5.Text) <> 0 Then
                    ' With the IP already present, the port is searched for in TDPORTNUM. If both
                    ' are found, the repeat error is raised and the port node at child 3 carries
                    ' it. No range test runs on this path, and the port is not appended.
                    If InStr(1, TDPORTNUM, DATALEN(Hex(NumericUpDown22.Value), 4)) <> 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown22.Value & "-IP地址与端口不能都相同")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道1对象IP地址与对象端口已被设置"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    Else
                        ' The IP was seen before but this port was not, so the pair is new and
                        ' only the 0 to 65534 range applies.
                        If (NumericUpDown22.Value >= 0 And NumericUpDown22.Value <= 65534) Then
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown22.Value)
                            TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown22.Value), 4) & ","
                        Else
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown22.Value & "-范围出错（0~~65534）")
                            有错误 = True
                            错误信息(I) = "协议选择-以太网通道1对象端口号范围出错：0~~65534"
                            I = I + 1
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                        End If
                    End If
                Else
                    ' The IP is new, so the port needs only the range test. An accepted port still
                    ' goes into TDPORTNUM so channels 2 to 7 can find it.
                    If (NumericUpDown22.Value >= 0 And NumericUpDown22.Value <= 65534) Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown22.Value)
                        TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown22.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown22.Value & "-范围出错（0~~65534）")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道1对象端口号范围出错：0~~65534"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    End If
                End If
                对象IP列表 = 对象IP列表 & MaskedTextBox5.Text & ","
            Else
                ' 已选UDP is already True when an earlier MODBUS C channel chose a non-TCP protocol.
                ' This second one is reported, and child 0, the protocol node, is marked because
                ' the protocol is the setting at fault.
                If 已选UDP = True Then
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道1协议选UDP出错，MODBUS C连接只能选择一路UDP协议"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).SelectedImageIndex = 3
                Else
                    已选UDP = True
                End If
            End If
            ' The search text is the number followed by a comma. With 站号列表 = "1," from channel 0
            ' and channel 1 also on station 1, InStr finds "1," and the duplicate branch runs. A
            ' station of 3 is not found and is appended as "1,3,".
            If (InStr(1, 站号列表, NumericUpDown5.Value & ",") = 0) Then
                站号列表 = 站号列表 & NumericUpDown5.Value & ","
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown5.Value)
            Else
                ' A repeated station is an error only for a TCP channel. Item(4) is the station
                ' node there because a TCP block has already added protocol, local port, target IP
                ' and target port as children 0 to 3.
                If ComboBox4.Text = "TCP" Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown5.Value & "-站号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道1站号重复"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).SelectedImageIndex = 3
                Else
                    ' With a non-TCP protocol the repeat is accepted and appended again, so 站号列表
                    ' can contain the same number twice.
                    站号列表 = 站号列表 & NumericUpDown5.Value & ","
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown5.Value)
                End If
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown30.Value * 10 & "ms")
        ElseIf ComboBox3.Text = "MODBUS S连接" Then
            ' Server branch for channel 1: the same local-port range test as channel 0, with no
            ' list updates and no further nodes.
            If (NumericUpDown14.Value >= 0 And NumericUpDown14.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown14.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown14.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道1本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        TC1 = TC1 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道2打开功能：" & ComboBox5.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox6.Text)
        ' Channel 2 as a MODBUS C connection. Its local port from NumericUpDown15 is compared with
        ' whatever channels 0 and 1 placed in PORTNUM.
        If ComboBox5.Text = "MODBUS C连接" Then
            If (NumericUpDown15.Value >= 0 And NumericUpDown15.Value <= 65534) Then
                ' PORTNUM holds only ports accepted by earlier MODBUS C channels. If neither
                ' channel 0 nor channel 1 is a client, the list is empty and any in-range port is
                ' accepted.
                If (InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown15.Value), 4)) = 0) Then
                    If InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown15.Value), 4)) = 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown15.Value)
                        ' The accepted port is appended here, which makes it visible to the repeat
                        ' tests of channels 3 to 7.
                        PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown15.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown15.Value & "-端口号重复")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道2本站端口号重复（MODBUS C连接端口不能重复）"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                    End If
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown15.Value & "-端口号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道2本站端口号重复（MODBUS C连接端口不能重复）"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                End If
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown15.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道2本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' Target settings for channel 2 come from MaskedTextBox6 and NumericUpDown23. They are
            ' read only for the exact protocol text TCP.
            If ComboBox6.Text = "TCP" Then
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox6.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox6.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道2对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox6.Text)
                End If
                ' At this point 对象IP列表 holds the raw texts of channels 0 and 1 when they are TCP
                ' clients. Matching text means one of them targets the same IP.
                If InStr(1, 对象IP列表, MaskedTextBox6.Text) <> 0 Then
                    If InStr(1, TDPORTNUM, DATALEN(Hex(NumericUpDown23.Value), 4)) <> 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown23.Value & "-IP地址与端口不能都相同")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道2对象IP地址与对象端口已被设置"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    Else
                        ' The address repeats but the port does not, so channel 2's port is
                        ' accepted on range alone and is then recorded in TDPORTNUM.
                        If (NumericUpDown23.Value >= 0 And NumericUpDown23.Value <= 65534) Then
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown23.Value)
                            TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown23.Value), 4) & ","
                        Else
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown23.Value & "-范围出错（1~~65534）")
                            有错误 = True
                            错误信息(I) = "协议选择-以太网通道2对象端口号范围出错：1~~65534"
                            I = I + 1
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                        End If
                    End If
                Else
                    ' A new IP needs only the port range test. A passing port is appended to
                    ' TDPORTNUM for channels 3 to 7.
                    If (NumericUpDown23.Value >= 0 And NumericUpDown23.Value <= 65534) Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown23.Value)
                        TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown23.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown23.Value & "-范围出错（1~~65534）")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道2对象端口号范围出错：1~~65534"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    End If
                End If
                对象IP列表 = 对象IP列表 & MaskedTextBox6.Text & ","
            Else
                ' Channel 2 with a non-TCP protocol is allowed only when no earlier MODBUS C
                ' channel has taken the single non-TCP slot. No node is added either way, so the
                ' station and timeout nodes that follow become children 2 and 3 of this channel.
                If 已选UDP = True Then
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道2协议选UDP出错，MODBUS C连接只能选择一路UDP协议"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).SelectedImageIndex = 3
                Else
                    已选UDP = True
                End If
            End If
            ' Same station-number rule as channel 1: a number already in 站号列表 fails only under
            ' TCP.
            If (InStr(1, 站号列表, NumericUpDown6.Value & ",") = 0) Then
                站号列表 = 站号列表 & NumericUpDown6.Value & ","
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown6.Value)
            Else
                ' Item(4) can be reached here only because the TCP path added the target IP and
                ' target port nodes earlier in this block.
                If ComboBox6.Text = "TCP" Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown6.Value & "-站号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道2站号重复"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).SelectedImageIndex = 3
                Else
                    站号列表 = 站号列表 & NumericUpDown6.Value & ","
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown6.Value)
                End If
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown31.Value * 10 & "ms")
        ElseIf ComboBox5.Text = "MODBUS S连接" Then
            ' Server mode for channel 2 adds only the local-port node and leaves all four lists as
            ' they are.
            If (NumericUpDown15.Value >= 0 And NumericUpDown15.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown15.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown15.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道2本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        TC1 = TC1 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道3打开功能：" & ComboBox7.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox8.Text)
        ' Channel 3 client block. The local port from NumericUpDown16 is checked against the
        ' PORTNUM entries made by channels 0 to 2.
        If ComboBox7.Text = "MODBUS C连接" Then
            If (NumericUpDown16.Value >= 0 And NumericUpDown16.Value <= 65534) Then
                ' For example, channels 0 and 2 are clients on 502 and 503 and channel 1 is a
                ' server on 502. PORTNUM then holds entries for 502 and 503 only, so channel 3 on
                ' 502 is a repeat, while the server's port was never counted.
                If (InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown16.Value), 4)) = 0) Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown16.Value)
                    PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown16.Value), 4) & ","
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown16.Value & "-端口号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道3本站端口号重复（MODBUS C连接端口不能重复）"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                End If
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown16.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道3本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' Channel 3 reads its target from MaskedTextBox7 and NumericUpDown24, only under TCP.
            If ComboBox8.Text = "TCP" Then
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox7.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                ' The octet test on TD decides only whether child 2 is marked. The raw text is
                ' still appended to 对象IP列表 at the end of this branch, whether it passed or not.
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox7.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道3对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox7.Text)
                End If
                ' The lookup covers target IPs of TCP channels 0 to 2, compared as raw mask text.
                ' The same address therefore has to appear in the same fixed-width form to be
                ' found.
                If InStr(1, 对象IP列表, MaskedTextBox7.Text) <> 0 Then
                    ' A match in both lists marks child 3 with the repeat error and skips the
                    ' range test, so the port is not appended to TDPORTNUM.
                    If InStr(1, TDPORTNUM, DATALEN(Hex(NumericUpDown24.Value), 4)) <> 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown24.Value & "-IP地址与端口不能都相同")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道3对象IP地址与对象端口已被设置"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    Else
                        ' The IP repeats but the port is new. The range test alone decides, and a
                        ' passing port joins TDPORTNUM.
                        If (NumericUpDown24.Value >= 0 And NumericUpDown24.Value <= 65534) Then
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown24.Value)
                            TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown24.Value), 4) & ","
                        Else
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown24.Value & "-范围出错（1~~65534）")
                            有错误 = True
                            错误信息(I) = "协议选择-以太网通道3对象端口号范围出错：1~~65534"
                            I = I + 1
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                        End If
                    End If
                Else
                    ' New-IP path: the range test alone decides, and a passing port joins
                    ' TDPORTNUM for channels 4 to 7.
                    If (NumericUpDown24.Value >= 0 And NumericUpDown24.Value <= 65534) Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown24.Value)
                        TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown24.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown24.Value & "-范围出错（1~~65534）")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道3对象端口号范围出错：1~~65534"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    End If
                End If
                对象IP列表 = 对象IP列表 & MaskedTextBox7.Text & ","
            Else
                ' 已选UDP stays True once set. After one non-TCP client, every further non-TCP
                ' client channel fails here, however many there are.
                If 已选UDP = True Then
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道3协议选UDP出错，MODBUS C连接只能选择一路UDP协议"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).SelectedImageIndex = 3
                Else
                    已选UDP = True
                End If
            End If
            ' 站号列表 holds every accepted station number from client channels 0 to 2, including
            ' repeats accepted under non-TCP protocols.
            If (InStr(1, 站号列表, NumericUpDown7.Value & ",") = 0) Then
                站号列表 = 站号列表 & NumericUpDown7.Value & ","
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown7.Value)
            Else
                ' Under TCP the repeat is reported on child 4. Under any other protocol the number
                ' is appended again and shown without a mark.
                If ComboBox8.Text = "TCP" Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown7.Value & "-站号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道3站号重复"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).SelectedImageIndex = 3
                Else
                    站号列表 = 站号列表 & NumericUpDown7.Value & ","
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown7.Value)
                End If
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown32.Value * 10 & "ms")
        ElseIf ComboBox7.Text = "MODBUS S连接" Then
            ' Channel 3 server branch: the port range is the only rule checked.
            If (NumericUpDown16.Value >= 0 And NumericUpDown16.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown16.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown16.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道3本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        TC1 = TC1 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道4打开功能：" & ComboBox9.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox10.Text)
        ' Channel 4 client block. It uses NumericUpDown17 for the local port, MaskedTextBox8 and
        ' NumericUpDown25 for the target, NumericUpDown8 for the station and NumericUpDown33 for
        ' the timeout.
        If ComboBox9.Text = "MODBUS C连接" Then
            ' Range test first. A port outside 0 to 65534 is reported on child 1 without being
            ' searched for in PORTNUM.
            If (NumericUpDown17.Value >= 0 And NumericUpDown17.Value <= 65534) Then
                ' Only an in-range port reaches the repeat search against the client ports of
                ' channels 0 to 3.
                If (InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown17.Value), 4)) = 0) Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown17.Value)
                    ' Appending only on success keeps PORTNUM free of rejected values, so channels
                    ' 5 to 7 are compared only with accepted ports.
                    PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown17.Value), 4) & ","
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown17.Value & "-端口号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道4本站端口号重复（MODBUS C连接端口不能重复）"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                End If
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown17.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道4本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' The protocol text from ComboBox10 decides between the target checks and the
            ' single-slot rule kept in 已选UDP.
            If ComboBox10.Text = "TCP" Then
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox8.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                ' The IP node is child 2 from either branch, so the port node added next is always
                ' child 3.
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox8.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道4对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox8.Text)
                End If
                ' The search runs before this channel's text is appended at the end of the branch.
                ' The list therefore holds only the TCP targets of channels 0 to 3.
                If InStr(1, 对象IP列表, MaskedTextBox8.Text) <> 0 Then
                    ' The repeat error needs both finds. The IP text must already be in 对象IP列表 and
                    ' the port text already in TDPORTNUM.
                    If InStr(1, TDPORTNUM, DATALEN(Hex(NumericUpDown25.Value), 4)) <> 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown25.Value & "-IP地址与端口不能都相同")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道4对象IP地址与对象端口已被设置"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    Else
                        ' The IP repeats but the port is new, so channel 4 is accepted on range
                        ' alone.
                        If (NumericUpDown25.Value >= 0 And NumericUpDown25.Value <= 65534) Then
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown25.Value)
                            TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown25.Value), 4) & ","
                        Else
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown25.Value & "-范围出错（1~~65534）")
                            有错误 = True
                            错误信息(I) = "协议选择-以太网通道4对象端口号范围出错：1~~65534"
                            I = I + 1
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                        End If
                    End If
                Else
                    ' New IP: the port is range-tested and, if accepted, recorded for channels 5
                    ' to 7.
                    If (NumericUpDown25.Value >= 0 And NumericUpDown25.Value <= 65534) Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown25.Value)
                        TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown25.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown25.Value & "-范围出错（1~~65534）")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道4对象端口号范围出错：1~~65534"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    End If
                End If
                对象IP列表 = 对象IP列表 & MaskedTextBox8.Text & ","
            Else
                ' If no earlier client took the non-TCP slot, channel 4 takes it here and any
                ' later non-TCP client will fail.
                If 已选UDP = True Then
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道4协议选UDP出错，MODBUS C连接只能选择一路UDP协议"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).SelectedImageIndex = 3
                Else
                    已选UDP = True
                End If
            End If
            ' Same station search as before; the number is taken from NumericUpDown8.
            If (InStr(1, 站号列表, NumericUpDown8.Value & ",") = 0) Then
                站号列表 = 站号列表 & NumericUpDown8.Value & ","
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown8.Value)
            Else
                ' The TCP check decides between the error on child 4 and accepting the repeat as
                ' another list entry.
                If ComboBox10.Text = "TCP" Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown8.Value & "-站号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道4站号重复"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).SelectedImageIndex = 3
                Else
                    站号列表 = 站号列表 & NumericUpDown8.Value & ","
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown8.Value)
                End If
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown33.Value * 10 & "ms")
        ElseIf ComboBox9.Text = "MODBUS S连接" Then
            ' Server branch for channel 4: the local-port range is the only test.
            If (NumericUpDown17.Value >= 0 And NumericUpDown17.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown17.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown17.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道4本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        TC1 = TC1 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道5打开功能：" & ComboBox11.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox12.Text)
        ' Channel 5 client block, using NumericUpDown18, MaskedTextBox9, NumericUpDown26,
        ' NumericUpDown9 and NumericUpDown34.
        If ComboBox11.Text = "MODBUS C连接" Then
            If (NumericUpDown18.Value >= 0 And NumericUpDown18.Value <= 65534) Then
                ' Compares with accepted client ports of channels 0 to 4. A server channel on the
                ' same number does not count.
                If (InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown18.Value), 4)) = 0) Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown18.Value)
                    PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown18.Value), 4) & ","
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown18.Value & "-端口号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道5本站端口号重复（MODBUS C连接端口不能重复）"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                End If
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown18.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道5本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' Target checks for channel 5 run only under TCP. Otherwise the 已选UDP rule below
            ' applies and no target nodes are added.
            If ComboBox12.Text = "TCP" Then
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox9.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                ' Blank fields fail because they were parsed as 256. Filled fields up to 255 pass.
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox9.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道5对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox9.Text)
                End If
                If InStr(1, 对象IP列表, MaskedTextBox9.Text) <> 0 Then
                    ' Found in both lists means the IP and port were already set; child 3 is
                    ' marked and the port is not appended.
                    If InStr(1, TDPORTNUM, DATALEN(Hex(NumericUpDown26.Value), 4)) <> 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown26.Value & "-IP地址与端口不能都相同")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道5对象IP地址与对象端口已被设置"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    Else
                        ' Repeated IP with a new port: range test only.
                        If (NumericUpDown26.Value >= 0 And NumericUpDown26.Value <= 65534) Then
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown26.Value)
                            TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown26.Value), 4) & ","
                        Else
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown26.Value & "-范围出错（1~~65534）")
                            有错误 = True
                            错误信息(I) = "协议选择-以太网通道5对象端口号范围出错：1~~65534"
                            I = I + 1
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                        End If
                    End If
                Else
                    ' New IP: range test only, and an accepted port is kept in TDPORTNUM.
                    If (NumericUpDown26.Value >= 0 And NumericUpDown26.Value <= 65534) Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown26.Value)
                        TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown26.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown26.Value & "-范围出错（1~~65534）")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道5对象端口号范围出错：1~~65534"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    End If
                End If
                对象IP列表 = 对象IP列表 & MaskedTextBox9.Text & ","
            Else
                ' Fails when any of channels 0 to 4 already took the non-TCP slot as a client; the
                ' protocol node, child 0, is marked.
                If 已选UDP = True Then
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道5协议选UDP出错，MODBUS C连接只能选择一路UDP协议"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).SelectedImageIndex = 3
                Else
                    已选UDP = True
                End If
            End If
            ' Station from NumericUpDown9 is searched as the number followed by a comma.
            If (InStr(1, 站号列表, NumericUpDown9.Value & ",") = 0) Then
                站号列表 = 站号列表 & NumericUpDown9.Value & ","
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown9.Value)
            Else
                ' Under TCP a repeat is an error on child 4. Otherwise the repeat is appended and
                ' shown without a mark.
                If ComboBox12.Text = "TCP" Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown9.Value & "-站号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道5站号重复"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).SelectedImageIndex = 3
                Else
                    站号列表 = 站号列表 & NumericUpDown9.Value & ","
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown9.Value)
                End If
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown34.Value * 10 & "ms")
        ElseIf ComboBox11.Text = "MODBUS S连接" Then
            ' Server branch for channel 5: only the local-port range is checked, and nothing is
            ' recorded.
            If (NumericUpDown18.Value >= 0 And NumericUpDown18.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown18.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown18.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道5本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        TC1 = TC1 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道6打开功能：" & ComboBox13.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox14.Text)
        ' Channel 6 client block, using NumericUpDown19, MaskedTextBox10, NumericUpDown27,
        ' NumericUpDown10 and NumericUpDown35. The timeout is shown as the control value times 10
        ' without any range test.
        If ComboBox13.Text = "MODBUS C连接" Then
            If (NumericUpDown19.Value >= 0 And NumericUpDown19.Value <= 65534) Then
                ' PORTNUM can now hold up to six accepted ports, from client channels 0 to 5.
                If (InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown19.Value), 4)) = 0) Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown19.Value)
                    PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown19.Value), 4) & ","
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown19.Value & "-端口号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道6本站端口号重复（MODBUS C连接端口不能重复）"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                End If
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown19.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道6本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' Target settings for channel 6 are read only for the protocol text TCP.
            If ComboBox14.Text = "TCP" Then
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox10.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                ' Same per-octet test against 255; the node at child 2 is marked on failure.
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox10.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道6对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox10.Text)
                End If
                ' By channel 6 the target list can hold up to six earlier TCP addresses, from
                ' channels 0 to 5.
                If InStr(1, 对象IP列表, MaskedTextBox10.Text) <> 0 Then
                    ' Both finds together mark the port node at child 3 with the repeat error.
                    If InStr(1, TDPORTNUM, DATALEN(Hex(NumericUpDown27.Value), 4)) <> 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown27.Value & "-IP地址与端口不能都相同")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道6对象IP地址与对象端口已被设置"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    Else
                        ' The IP repeats but the port is new, so only the 0 to 65534 range
                        ' applies.
                        If (NumericUpDown27.Value >= 0 And NumericUpDown27.Value <= 65534) Then
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown27.Value)
                            TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown27.Value), 4) & ","
                        Else
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown27.Value & "-范围出错（1~~65534）")
                            有错误 = True
                            错误信息(I) = "协议选择-以太网通道6对象端口号范围出错：1~~65534"
                            I = I + 1
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                        End If
                    End If
                Else
                    ' New IP: range test only, and a passing port is appended for channel 7.
                    If (NumericUpDown27.Value >= 0 And NumericUpDown27.Value <= 65534) Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown27.Value)
                        TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown27.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown27.Value & "-范围出错（1~~65534）")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道6对象端口号范围出错：1~~65534"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    End If
                End If
                对象IP列表 = 对象IP列表 & MaskedTextBox10.Text & ","
            Else
                ' Once 已选UDP is True it stays True for the rest of the call, so channel 6 fails
                ' here whenever an earlier client already took the slot.
                If 已选UDP = True Then
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道6协议选UDP出错，MODBUS C连接只能选择一路UDP协议"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).SelectedImageIndex = 3
                Else
                    已选UDP = True
                End If
            End If
            ' Station from NumericUpDown10 is searched for in the accumulated list.
            If (InStr(1, 站号列表, NumericUpDown10.Value & ",") = 0) Then
                站号列表 = 站号列表 & NumericUpDown10.Value & ","
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown10.Value)
            Else
                ' Only a TCP channel turns a repeated station into an error on child 4.
                If ComboBox14.Text = "TCP" Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown10.Value & "-站号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道6站号重复"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).SelectedImageIndex = 3
                Else
                    站号列表 = 站号列表 & NumericUpDown10.Value & ","
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown10.Value)
                End If
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown35.Value * 10 & "ms")
        ElseIf ComboBox13.Text = "MODBUS S连接" Then
            ' Server branch for channel 6: range test on the local port only.
            If (NumericUpDown19.Value >= 0 And NumericUpDown19.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown19.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown19.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道6本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        TC1 = TC1 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("以太网通道7打开功能：" & ComboBox15.Text)
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("协议：" & ComboBox16.Text)
        ' Channel 7, the last client block, uses NumericUpDown20, MaskedTextBox11,
        ' NumericUpDown28, NumericUpDown11 and NumericUpDown36.
        If ComboBox15.Text = "MODBUS C连接" Then
            ' Out-of-range local ports are reported on child 1 and skip the repeat search that
            ' follows.
            If (NumericUpDown20.Value >= 0 And NumericUpDown20.Value <= 65534) Then
                ' The last local port is compared against the MODBUS C local ports of channels 0 to 6.
                If (InStr(1, PORTNUM, DATALEN(Hex(NumericUpDown20.Value), 4)) = 0) Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown20.Value)
                    PORTNUM = PORTNUM & DATALEN(Hex(NumericUpDown20.Value), 4) & ","
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown20.Value & "-端口号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道7本站端口号重复（MODBUS C连接端口不能重复）"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
                End If
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown20.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道7本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
            ' Target checks for channel 7 run only when ComboBox16 reads TCP.
            If ComboBox16.Text = "TCP" Then
                For TF = 0 To 3
                    TE = Replace(Mid(MaskedTextBox11.Text, TF * 4 + 1, 3), " ", "")
                    If TE <> "" Then
                        TC = TE
                    Else
                        TC = 256
                    End If
                    TD(TF) = TC
                    TDDP(TF) = TC
                Next TF
                ' Same per-octet test; a failed address still gets appended to 对象IP列表 at the end
                ' of this branch.
                If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox11.Text & "-范围出错(000.000.000.001~223.255.255.254)")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道7对象IP地址不在000.000.000.001~223.255.255.254"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(2).SelectedImageIndex = 3
                Else
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象IP地址：" & MaskedTextBox11.Text)
                End If
                ' Channel 7 is compared with the targets of TCP channels 0 to 6. Its own entry is
                ' appended only after this comparison.
                If InStr(1, 对象IP列表, MaskedTextBox11.Text) <> 0 Then
                    ' The error fires when both the IP text and the port text were already
                    ' recorded by earlier channels.
                    If InStr(1, TDPORTNUM, DATALEN(Hex(NumericUpDown28.Value), 4)) <> 0 Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown28.Value & "-IP地址与端口不能都相同")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道7对象IP地址与对象端口已被设置"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    Else
                        ' The IP repeats but the port is new, so it is accepted on range alone.
                        If (NumericUpDown28.Value >= 0 And NumericUpDown28.Value <= 65534) Then
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown28.Value)
                            TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown28.Value), 4) & ","
                        Else
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown28.Value & "-范围出错（1~~65534）")
                            有错误 = True
                            错误信息(I) = "协议选择-以太网通道7对象端口号范围出错：1~~65534"
                            I = I + 1
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                        End If
                    End If
                Else
                    ' New IP: the port range test is the only rule.
                    If (NumericUpDown28.Value >= 0 And NumericUpDown28.Value <= 65534) Then
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown28.Value)
                        TDPORTNUM = TDPORTNUM & DATALEN(Hex(NumericUpDown28.Value), 4) & ","
                    Else
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("对象端口号：" & NumericUpDown28.Value & "-范围出错（1~~65534）")
                        有错误 = True
                        错误信息(I) = "协议选择-以太网通道7对象端口号范围出错：1~~65534"
                        I = I + 1
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).ImageIndex = 3
                        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(3).SelectedImageIndex = 3
                    End If
                End If
                对象IP列表 = 对象IP列表 & MaskedTextBox11.Text & ","
            Else
                ' The last non-TCP client check. It fails if any of channels 0 to 6 already took
                ' the slot.
                If 已选UDP = True Then
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道7协议选UDP出错，MODBUS C连接只能选择一路UDP协议"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(0).SelectedImageIndex = 3
                Else
                    已选UDP = True
                End If
            End If
            ' The last station check, using NumericUpDown11 against all earlier entries.
            If (InStr(1, 站号列表, NumericUpDown11.Value & ",") = 0) Then
                站号列表 = 站号列表 & NumericUpDown11.Value & ","
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown11.Value)
            Else
                ' As on the other channels, only TCP makes a repeated station an error on child 4.
                If ComboBox16.Text = "TCP" Then
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown11.Value & "-站号重复")
                    有错误 = True
                    错误信息(I) = "协议选择-以太网通道7站号重复"
                    I = I + 1
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).ImageIndex = 3
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(4).SelectedImageIndex = 3
                Else
                    站号列表 = 站号列表 & NumericUpDown11.Value & ","
                    编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("站号：" & NumericUpDown11.Value)
                End If
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("通讯超时：" & NumericUpDown36.Value * 10 & "ms")
        ElseIf ComboBox15.Text = "MODBUS S连接" Then
            ' Server branch for channel 7: local-port range only.
            If (NumericUpDown20.Value >= 0 And NumericUpDown20.Value <= 65534) Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown20.Value)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Add("本站端口号：" & NumericUpDown20.Value & "-范围出错（1~65534）")
                有错误 = True
                错误信息(I) = "协议选择-以太网通道7本站端口号范围出错：1~65534"
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(TC1).Nodes.Item(1).SelectedImageIndex = 3
            End If
        End If
        ' TC0 becomes 2 for the SNTP group, the third child of the check root.
        TC0 = TC0 + 1
        编译参数.TreeView1.Nodes.Item(0).Nodes.Add("时间SNTP参数")
        编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("SNTP功能：" & ComboBox17.Text)
        ' SNTP settings are checked and listed only when ComboBox17 reads exactly 使用. Otherwise
        ' the group holds just the function node at child 0.
        If ComboBox17.Text = "使用" Then
            ' The server IP from MaskedTextBox12 is parsed with the same fixed-field rule. Only TD
            ' is written, since no comparison follows.
            For TF = 0 To 3
                TE = Replace(Mid(MaskedTextBox12.Text, TF * 4 + 1, 3), " ", "")
                If TE <> "" Then
                    TC = TE
                Else
                    TC = 256
                End If
                TD(TF) = TC
            Next TF
            If TD(0) > 255 Or TD(1) > 255 Or TD(2) > 255 Or TD(3) > 255 Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("SNTP服务器IP地址：" & MaskedTextBox12.Text & "-范围出错")
                有错误 = True
                错误信息(I) = "时间SNTP参数-SNTP服务器IP地址范围不在000.000.000.000～255.255.255.255"
                ' The SNTP error is the last message any check can add, so it takes the highest
                ' filled slot of 错误信息 in this call.
                I = I + 1
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).SelectedImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(1).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(1).SelectedImageIndex = 3
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("SNTP服务器IP地址：" & MaskedTextBox12.Text)
            End If
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("时区：" & ComboBox18.Text)
            编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("出错再次重试时间：" & NumericUpDown12.Value & "秒")
            ' The power-on node is child 4, after function, server IP, time zone and retry time.
            ' Its 出错时 sub-node from ComboBox19 exists only when CheckBox1 is ticked.
            If CheckBox1.Checked Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("上电时执行时间设置：ON")
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Item(4).Nodes.Add("出错时：" & ComboBox19.Text)
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("上电时执行时间设置：OFF")
            End If
            ' RadioButton1 selects an interval in minutes from NumericUpDown1. Otherwise a fixed
            ' time is shown as NumericUpDown2 and NumericUpDown3 joined by a full-width colon.
            ' Neither value is range-checked.
            If RadioButton1.Checked Then
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("时间执行选择：" & "执行间隔" & NumericUpDown1.Value & "分钟")
            Else
                编译参数.TreeView1.Nodes.Item(0).Nodes.Item(TC0).Nodes.Add("时间执行选择：" & "执行时间" & NumericUpDown2.Value & "：" & NumericUpDown3.Value)
            End If
        End If
        编译参数.TreeView1.Nodes.Add("出错检测（" & I & "项）")
        编译参数.TreeView1.Nodes.Item(1).ImageIndex = 4
        编译参数.TreeView1.Nodes.Item(1).SelectedImageIndex = 4
        ' The summary root is top-level node 1, and its title shows I. For example, with two
        ' failures the title reads 出错检测（2项）, and the loop adds lines starting with 1、 and 2、 from
        ' slots 0 and 1.
        If I <> 0 Then
            ' Child TF of the summary root is the node just added, because children are appended
            ' in the order TF counts.
            For TF = 0 To I - 1
                编译参数.TreeView1.Nodes.Item(1).Nodes.Add(TF + 1 & "、" & 错误信息(TF))
                编译参数.TreeView1.Nodes.Item(1).Nodes.Item(TF).ImageIndex = 3
                编译参数.TreeView1.Nodes.Item(1).Nodes.Item(TF).SelectedImageIndex = 3
            Next TF
        End If
        编译参数.TreeView1.EndUpdate()
        ' When 编译后下载 = 1 and 有错误 is still False, the dialog is not shown and 参数生成下载 runs directly. Any
        ' value of 编译后下载 other than 1 only shows the results, whatever 有错误 is.
        If 编译后下载 = 1 Then        '*******************************************************************  写参数时发生错误则停止写
            ' On every failing path shown, 有错误 is set together with a new message. The flag is
            ' therefore True exactly when the summary lists at least one item, and then the dialog
            ' opens and nothing is generated.
            If 有错误 = True Then
                编译参数.ShowDialog()
            Else
                参数生成下载()
            End If
        Else
            编译参数.ShowDialog()
        End If
    End Sub
End Class
