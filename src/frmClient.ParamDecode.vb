' Turns a doubly hex-encoded reply string into the values shown on the frmClient form. The outer
' hex is unpacked into an inner hex text whose first four bytes hold a little-endian data length
' and a 16-bit checksum. The data bytes are summed and checked against that checksum before
' anything is displayed. On a match, fixed character offsets are read in a set order to fill
' address text boxes, connection and protocol combo boxes, numeric fields, flag controls and a GMT
' offset. A mismatch only shows a warning, and any exception is reported in a message box.
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RED must be hex text with one byte before and three bytes after the payload, and the payload
    ''' characters are themselves hex digits. Every multi-byte field is little-endian, so the code
    ''' joins the byte pairs from the highest offset down before parsing them with "&amp;H".
    ''' </summary>
    Private Sub 读取的参数处理(ByVal RED As String)

        ' sum is reused in turn for the connection-type word, the protocol word, the flag byte and
        ' the signed GMT offset in seconds.
        Dim sum As Integer
        ' SUMRE first accumulates the checksum and is later reused for the seconds left over after
        ' whole hours.
        Dim SUMRE As Integer
        ' 数据末位 is the last index of the checksum loop, which is the declared data length minus
        ' one.
        Dim 数据末位 As Short

        Dim RED1 As String

        Dim i As Short

        Dim 解码末位 As Short


        Try
            RED1 = ""
            ' Skips the first byte and the last three. For example, 20 hex chars are 10 bytes, so
            ' 解码末位 = 5 and bytes 1..6 (chars 3..14) are decoded. Each byte becomes one character,
            ' and those characters are themselves hex text.
            解码末位 = (Len(RED) / 2) - 5
            ' Each two-character pair from char 3 onward is parsed as one byte value, and Chr
            ' turns it into the character with that code. Two outer characters therefore yield one
            ' inner character.
            For i = 0 To 解码末位
                RED1 = RED1 & Chr(Val("&h" & Mid$(RED, 3 + i * 2, 2)))
            Next i
            SUMRE = 0
            sum = 0
            数据末位 = CDbl("&h" & Mid$(RED1, 3, 2) & Mid$(RED1, 1, 2)) - 1
            ' Data bytes start at char 9 (byte 4) and each is added as a value from 0 to 255, so
            ' the checksum is a plain arithmetic sum.
            For i = 0 To 数据末位
                SUMRE = SUMRE + CDbl("&h" & Mid$(RED1, 9 + i * 2, 2))
            Next i


            ' Bytes 2-3 (chars 5-8), also low byte first, hold the expected sum, and nothing is
            ' displayed unless it equals SUMRE exactly.
            If SUMRE = CDbl("&h" & Mid$(RED1, 7, 2) & Mid$(RED1, 5, 2)) Then

                ' Dropping the first two characters shifts every later offset down by 2. Data byte
                ' k now starts at char 7 + 2k, which is how all the positions below are counted.
                RED1 = Microsoft.VisualBasic.Strings.Right(RED1, Len(RED1) - 2)


                ' Data bytes 0-3 are shown highest byte first. For example, bytes 01 02 03 04
                ' become DATALEN of 4, 3, 2 and 1 joined with dots.
                MaskedTextBox1.Text = DATALEN(Val("&H" & Mid$(RED1, 13, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 11, 2)), 3) & "." & _
                                      DATALEN(Val("&H" & Mid$(RED1, 9, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 7, 2)), 3)

                MaskedTextBox3.Text = DATALEN(Val("&H" & Mid$(RED1, 21, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 19, 2)), 3) & "." & _
                                        DATALEN(Val("&H" & Mid$(RED1, 17, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 15, 2)), 3)

                MaskedTextBox2.Text = DATALEN(Val("&H" & Mid$(RED1, 29, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 27, 2)), 3) & "." & _
                                      DATALEN(Val("&H" & Mid$(RED1, 25, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 23, 2)), 3)


                ' Data bytes 12-15 form a 32-bit word. Each of its eight nibbles, lowest first,
                ' selects the connection type for one of the eight combo boxes below.
                sum = Val("&H" & Mid$(RED1, 37, 2) & Mid$(RED1, 35, 2) & Mid$(RED1, 33, 2) & Mid$(RED1, 31, 2))

                ' Example: a word of &H00003210 sets ComboBox2 to MELSOFT, ComboBox3 to MODBUS S,
                ' ComboBox5 to MODBUS C, ComboBox7 to SNTP and the other four to MELSOFT. A nibble
                ' above 3 matches no test, so that combo box keeps its previous text.
                If (sum And &HF) = 0 Then ComboBox2.Text = "MELSOFT连接"
                If (sum And &HF) = 1 Then ComboBox2.Text = "MODBUS S连接"
                If (sum And &HF) = 2 Then ComboBox2.Text = "MODBUS C连接"
                If (sum And &HF) = 3 Then ComboBox2.Text = "SNTP连接"

                If (sum And &HF0) = 0 Then ComboBox3.Text = "MELSOFT连接"
                If (sum And &HF0) = &H10 Then ComboBox3.Text = "MODBUS S连接"
                If (sum And &HF0) = &H20 Then ComboBox3.Text = "MODBUS C连接"
                If (sum And &HF0) = &H30 Then ComboBox3.Text = "SNTP连接"

                If (sum And &HF00) = 0 Then ComboBox5.Text = "MELSOFT连接"
                If (sum And &HF00) = &H100 Then ComboBox5.Text = "MODBUS S连接"
                If (sum And &HF00) = &H200 Then ComboBox5.Text = "MODBUS C连接"
                If (sum And &HF00) = &H300 Then ComboBox5.Text = "SNTP连接"

                If (sum And &HF000) = 0 Then ComboBox7.Text = "MELSOFT连接"
                If (sum And &HF000) = &H1000 Then ComboBox7.Text = "MODBUS S连接"
                If (sum And &HF000) = &H2000 Then ComboBox7.Text = "MODBUS C连接"
                If (sum And &HF000) = &H3000 Then ComboBox7.Text = "SNTP连接"

                If (sum And &HF0000) = 0 Then ComboBox9.Text = "MELSOFT连接"
                If (sum And &HF0000) = &H10000 Then ComboBox9.Text = "MODBUS S连接"
                If (sum And &HF0000) = &H20000 Then ComboBox9.Text = "MODBUS C连接"
                If (sum And &HF0000) = &H30000 Then ComboBox9.Text = "SNTP连接"

                If (sum And &HF00000) = 0 Then ComboBox11.Text = "MELSOFT连接"
                If (sum And &HF00000) = &H100000 Then ComboBox11.Text = "MODBUS S连接"
                If (sum And &HF00000) = &H200000 Then ComboBox11.Text = "MODBUS C连接"
                If (sum And &HF00000) = &H300000 Then ComboBox11.Text = "SNTP连接"

                If (sum And &HF000000) = 0 Then ComboBox13.Text = "MELSOFT连接"
                If (sum And &HF000000) = &H1000000 Then ComboBox13.Text = "MODBUS S连接"
                If (sum And &HF000000) = &H2000000 Then ComboBox13.Text = "MODBUS C连接"
                If (sum And &HF000000) = &H3000000 Then ComboBox13.Text = "SNTP连接"

                If (sum And &HF0000000) = 0 Then ComboBox15.Text = "MELSOFT连接"
                If (sum And &HF0000000) = &H10000000 Then ComboBox15.Text = "MODBUS S连接"
                If (sum And &HF0000000) = &H20000000 Then ComboBox15.Text = "MODBUS C连接"
                If (sum And &HF0000000) = &H30000000 Then ComboBox15.Text = "SNTP连接"

                ' Data bytes 16-19 hold one protocol nibble per connection, in the same nibble
                ' order as the connection-type word.
                sum = Val("&H" & Mid$(RED1, 45, 2) & Mid$(RED1, 43, 2) & Mid$(RED1, 41, 2) & Mid$(RED1, 39, 2))

                ' Only a zero nibble means TCP, and any nonzero nibble, not just 1, shows UDP.
                If (sum And &HF) = 0 Then ComboBox1.Text = "TCP" Else ComboBox1.Text = "UDP"

                If (sum And &HF0) = 0 Then ComboBox4.Text = "TCP" Else ComboBox4.Text = "UDP"

                If (sum And &HF00) = 0 Then ComboBox6.Text = "TCP" Else ComboBox6.Text = "UDP"

                If (sum And &HF000) = 0 Then ComboBox8.Text = "TCP" Else ComboBox8.Text = "UDP"

                If (sum And &HF0000) = 0 Then ComboBox10.Text = "TCP" Else ComboBox10.Text = "UDP"

                If (sum And &HF00000) = 0 Then ComboBox12.Text = "TCP" Else ComboBox12.Text = "UDP"

                If (sum And &HF000000) = 0 Then ComboBox14.Text = "TCP" Else ComboBox14.Text = "UDP"

                If (sum And &HF0000000) = 0 Then ComboBox16.Text = "TCP" Else ComboBox16.Text = "UDP"

                ' Eight 9-byte records start here, at chars 47, 65, 83 and so on up to 173, a
                ' stride of 18 characters. Each record holds a 16-bit value, four address bytes
                ' shown highest first, another 16-bit value and one single byte.
                NumericUpDown13.Value = Val("&H" & Mid$(RED1, 49, 2) & Mid$(RED1, 47, 2))

                ' Assigning a NumericUpDown Value outside its Minimum and Maximum throws an
                ' exception, which jumps to the Catch and leaves all later fields unfilled.
                MaskedTextBox4.Text = DATALEN(Val("&H" & Mid$(RED1, 57, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 55, 2)), 3) & "." & _
                                        DATALEN(Val("&H" & Mid$(RED1, 53, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 51, 2)), 3)

                NumericUpDown21.Value = Val("&H" & Mid$(RED1, 61, 2) & Mid$(RED1, 59, 2))

                NumericUpDown4.Value = Val("&H" & Mid$(RED1, 63, 2))

                NumericUpDown14.Value = Val("&H" & Mid$(RED1, 67, 2) & Mid$(RED1, 65, 2))

                MaskedTextBox5.Text = DATALEN(Val("&H" & Mid$(RED1, 75, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 73, 2)), 3) & "." & _
                       DATALEN(Val("&H" & Mid$(RED1, 71, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 69, 2)), 3)

                NumericUpDown22.Value = Val("&H" & Mid$(RED1, 79, 2) & Mid$(RED1, 77, 2))

                NumericUpDown5.Value = Val("&H" & Mid$(RED1, 81, 2))

                NumericUpDown15.Value = Val("&H" & Mid$(RED1, 85, 2) & Mid$(RED1, 83, 2))

                MaskedTextBox6.Text = DATALEN(Val("&H" & Mid$(RED1, 93, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 91, 2)), 3) & "." & _
                                    DATALEN(Val("&H" & Mid$(RED1, 89, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 87, 2)), 3)

                NumericUpDown23.Value = Val("&H" & Mid$(RED1, 97, 2) & Mid$(RED1, 95, 2))

                NumericUpDown6.Value = Val("&H" & Mid$(RED1, 99, 2))

                NumericUpDown16.Value = Val("&H" & Mid$(RED1, 103, 2) & Mid$(RED1, 101, 2))

                MaskedTextBox7.Text = DATALEN(Val("&H" & Mid$(RED1, 111, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 109, 2)), 3) & "." & _
                                     DATALEN(Val("&H" & Mid$(RED1, 107, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 105, 2)), 3)

                NumericUpDown24.Value = Val("&H" & Mid$(RED1, 115, 2) & Mid$(RED1, 113, 2))

                NumericUpDown7.Value = Val("&H" & Mid$(RED1, 117, 2))

                NumericUpDown17.Value = Val("&H" & Mid$(RED1, 121, 2) & Mid$(RED1, 119, 2))

                MaskedTextBox8.Text = DATALEN(Val("&H" & Mid$(RED1, 129, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 127, 2)), 3) & "." & _
                                      DATALEN(Val("&H" & Mid$(RED1, 125, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 123, 2)), 3)

                NumericUpDown25.Value = Val("&H" & Mid$(RED1, 133, 2) & Mid$(RED1, 131, 2))

                NumericUpDown8.Value = Val("&H" & Mid$(RED1, 135, 2))

                NumericUpDown18.Value = Val("&H" & Mid$(RED1, 139, 2) & Mid$(RED1, 137, 2))

                MaskedTextBox9.Text = DATALEN(Val("&H" & Mid$(RED1, 147, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 145, 2)), 3) & "." & _
                                  DATALEN(Val("&H" & Mid$(RED1, 143, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 141, 2)), 3)

                NumericUpDown26.Value = Val("&H" & Mid$(RED1, 151, 2) & Mid$(RED1, 149, 2))

                NumericUpDown9.Value = Val("&H" & Mid$(RED1, 153, 2))

                NumericUpDown19.Value = Val("&H" & Mid$(RED1, 157, 2) & Mid$(RED1, 155, 2))


                ' This test relies on ComboBox13 having been set earlier in this method from
                ' nibble 6 of the connection word, so it must stay after that block. If that
                ' nibble was above 3, the text ComboBox13 already held decides the branch.
                If ComboBox13.Text = "SNTP连接" Then
                    MaskedTextBox12.Text = DATALEN(Val("&H" & Mid$(RED1, 165, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 163, 2)), 3) & "." & _
                                      DATALEN(Val("&H" & Mid$(RED1, 161, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 159, 2)), 3)
                    ' MaskedTextBox10 is zeroed here so it does not keep an address from an
                    ' earlier read while the seventh address goes to MaskedTextBox12.
                    MaskedTextBox10.Text = "000.000.000.000"
                Else
                    MaskedTextBox10.Text = DATALEN(Val("&H" & Mid$(RED1, 165, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 163, 2)), 3) & "." & _
                                       DATALEN(Val("&H" & Mid$(RED1, 161, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 159, 2)), 3)

                End If

                NumericUpDown27.Value = Val("&H" & Mid$(RED1, 169, 2) & Mid$(RED1, 167, 2))

                NumericUpDown10.Value = Val("&H" & Mid$(RED1, 171, 2))

                NumericUpDown20.Value = Val("&H" & Mid$(RED1, 175, 2) & Mid$(RED1, 173, 2))

                MaskedTextBox11.Text = DATALEN(Val("&H" & Mid$(RED1, 183, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 181, 2)), 3) & "." & _
                                           DATALEN(Val("&H" & Mid$(RED1, 179, 2)), 3) & "." & DATALEN(Val("&H" & Mid$(RED1, 177, 2)), 3)

                NumericUpDown28.Value = Val("&H" & Mid$(RED1, 187, 2) & Mid$(RED1, 185, 2))

                NumericUpDown11.Value = Val("&H" & Mid$(RED1, 189, 2))


                ' Data byte 92 is a flag byte. Only bits 7 down to 4 are examined, and the low
                ' nibble is ignored.
                sum = Val("&H" & Mid$(RED1, 191, 2))

                If (sum And &H80) = &H80 Then
                    ComboBox17.Text = "使用"
                Else
                    ComboBox17.Text = "不使用"
                End If

                If (sum And &H40) = &H40 Then
                    CheckBox1.Checked = True
                Else

                    CheckBox1.Checked = False
                End If

                If (sum And &H20) = &H20 Then
                    ComboBox19.Text = "继续执行"
                Else
                    ComboBox19.Text = "停止执行"
                End If

                ' Bit 4 set selects RadioButton2, and bit 4 clear selects RadioButton1.
                If (sum And &H10) = &H10 Then
                    RadioButton2.Checked = True
                Else
                    RadioButton1.Checked = True
                End If

                ' Data bytes 93-96 hold the time-zone offset in seconds, low byte first, and its
                ' sign picks one of the three branches below.
                sum = Val("&H" & Mid$(RED1, 199, 2) & Mid$(RED1, 197, 2) & Mid$(RED1, 195, 2) & Mid$(RED1, 193, 2))

                If sum = 0 Then
                    ComboBox18.Text = "(GMT)"
                ElseIf sum > 0 Then
                    SUMRE = sum Mod 3600
                    ' Example: 19800 seconds gives 19800 \ 3600 = 5 hours and 19800 Mod 3600 =
                    ' 1800, and 1800 / 60 = 30. The text becomes "(GMT+5:" followed by DATALEN(30,
                    ' 2) and ")".
                    ComboBox18.Text = "(GMT+" & sum \ 3600 & ":" & DATALEN(SUMRE / 60, 2) & ")"

                Else
                    ' A negative offset is negated first, so hours and minutes come from its
                    ' magnitude. For example, -18000 gives "(GMT-5:" with DATALEN(0, 2).
                    SUMRE = (0 - sum) Mod 3600
                    ComboBox18.Text = "(GMT-" & (0 - sum) \ 3600 & ":" & DATALEN(SUMRE / 60, 2) & ")"
                End If

                ' Data bytes 97-101 hold a single byte, a 16-bit value and then two more single
                ' bytes.
                NumericUpDown12.Value = Val("&H" & Mid$(RED1, 201, 2))

                NumericUpDown1.Value = Val("&H" & Mid$(RED1, 205, 2) & Mid$(RED1, 203, 2))

                NumericUpDown2.Value = Val("&H" & Mid$(RED1, 207, 2))

                NumericUpDown3.Value = Val("&H" & Mid$(RED1, 209, 2))

                ' Data bytes 102-105 (chars 211-218) are not read. Eight 16-bit values follow,
                ' four characters apart from char 219, ending at data byte 121, which is the 122nd
                ' byte that the checksum example covers.
                NumericUpDown29.Value = Val("&H" & Mid$(RED1, 221, 2) & Mid$(RED1, 219, 2))
                NumericUpDown30.Value = Val("&H" & Mid$(RED1, 225, 2) & Mid$(RED1, 223, 2))

                NumericUpDown31.Value = Val("&H" & Mid$(RED1, 229, 2) & Mid$(RED1, 227, 2))

                NumericUpDown32.Value = Val("&H" & Mid$(RED1, 233, 2) & Mid$(RED1, 231, 2))

                NumericUpDown33.Value = Val("&H" & Mid$(RED1, 237, 2) & Mid$(RED1, 235, 2))

                NumericUpDown34.Value = Val("&H" & Mid$(RED1, 241, 2) & Mid$(RED1, 239, 2))

                NumericUpDown35.Value = Val("&H" & Mid$(RED1, 245, 2) & Mid$(RED1, 243, 2))

                NumericUpDown36.Value = Val("&H" & Mid$(RED1, 249, 2) & Mid$(RED1, 247, 2))

            Else

                ' This branch is reached only when the checksum differs, and no control has been
                ' changed by then.
                MsgBox("参数检测出错，请重新读取", MsgBoxStyle.Exclamation, "错误")
            End If



        Catch ex As Exception
            ' Any parsing or assignment failure lands here, such as a NumericUpDown range error.
            ' Controls assigned before the failing line keep their new values.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
