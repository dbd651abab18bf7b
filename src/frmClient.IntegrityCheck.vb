' Checks that the running executable ends with eight bytes matching a value derived from the rest
' of the file, and asks for confirmation before the client form closes. GetCRC32PASWW reads the
' whole executable and takes a CRC32 of it without its tail. It turns the CRC into eight hex
' characters and scrambles them with Decipher, which seeds VB's random generator from
' NumericPassword. It then compares the result, byte for byte, with the file's last eight bytes.
' CRC_CCITT is a separate 16-bit CRC over a hex-digit string.
Imports System.Net.Sockets
Imports System.Text
Imports System.Drawing.Bitmap

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

#Region ""
 
    ''' <summary>
    ''' Appends to to_text rather than replacing it, so callers pass an empty string.
    ''' </summary>
    Private Sub Decipher(ByVal password As String, ByVal from_text As String, ByRef to_text As String)
        Dim textChar As Short   ' Character code for current text
        Dim passChar As Int32   ' Character code for password
        Dim i As Short          ' Index variable

        ' Get decoding factor from password
        passChar = NumericPassword(password)
        ' Change encoding key for each character

        Rnd(-1)                 ' Guarantee same starting number
        ' Calling Rnd(-1) right before Randomize makes the same seed yield the same Rnd sequence
        ' on every call, so a given password always gives the same keystream.
        Randomize(passChar)     ' Init random to password
        For i = 1 To Len(from_text)
            textChar = Asc(Mid(from_text, i, 1))
            ' Characters outside printable ASCII are dropped, so the output can be shorter than
            ' the input.
            If textChar >= 32 And textChar <= 126 Then
                textChar = textChar - 32
                passChar = Int(96 * Rnd())
                ' Example: 'A' (65) becomes 33. With a key of 40 that gives -7, since VB's Mod
                ' keeps the sign. The next line adds 95 to make 88, and adding 32 gives 'x' (120).
                textChar = (textChar - passChar) Mod 95
                If (textChar < 0) Then textChar = textChar + 95
                textChar = textChar + 32
                to_text = to_text & Chr(textChar)
            End If
        Next i
    End Sub

    ' Convert text string to numeric seed for engine
    Private Function NumericPassword(ByVal password As String) As Int32
        Dim i As Short          ' Index variable
        Dim passChar As Int32   ' Character code for password
        Dim factor1 As Integer
        Dim factor2 As Integer
        Dim seed As Int32

        ' Each character is XORed in twice, shifted left by factor1 and by factor2. factor1 cycles
        ' 0,7,14,2,… and factor2 cycles 0,13,3,16,….
        For i = 1 To Len(password)
            passChar = Asc(Mid(password, i, 1))
            seed = seed Xor (passChar * (2 ^ factor1))
            seed = seed Xor (passChar * (2 ^ factor2))
            factor1 = (factor1 + 7) Mod 19
            factor2 = (factor2 + 13) Mod 23
        Next i
        NumericPassword = seed
    End Function
    Function CRC_CCITT(ByVal data As String) As String
        Dim temp_data As String
        Dim zero_string As String
        Dim CRC_Hi As Byte = &HFF
        Dim CRC_lo As Byte = &HFF

        Dim One_Bit_shift_hi_byte As Byte
        Dim One_Bit_shift_low_byte As Byte

        Dim CRC_Multinomial_High_Byte As Byte = &HA0
        Dim CRC_Multinomial_Low_Byte As Byte = &H1
        Dim byte_counter As Integer
        ' The input is read as hex, two digits per byte.
        For byte_counter = 0 To Len(data) / 2 - 1
            CRC_lo = CRC_lo Xor ("&H" & Mid(data, 1 + byte_counter * 2, 2) - 0)
            Dim bit_counter As Integer
            For bit_counter = 0 To 7
                One_Bit_shift_hi_byte = CRC_Hi                                  '  暂存
                One_Bit_shift_low_byte = CRC_lo
                CRC_Hi = CRC_Hi \ 2
                CRC_lo = CRC_lo \ 2
                ' Together with the halving above, this shifts the 16-bit register right by one.
                ' The low bit of the high byte moves into bit 7 of the low byte.
                If (One_Bit_shift_hi_byte And &H1) Then CRC_lo = CRC_lo Or &H80
                ' If the bit shifted out was 1, the register is XORed with &HA001.
                If (One_Bit_shift_low_byte And &H1) Then
                    CRC_Hi = CRC_Hi Xor CRC_Multinomial_High_Byte
                    CRC_lo = CRC_lo Xor CRC_Multinomial_Low_Byte
                End If
            Next
        Next
        'Prefix the zero to string so that it can be formed to 2 digit
        temp_data = Hex(CRC_Hi)
        zero_string = Hex(CRC_lo)
        If Len(temp_data) = 1 Then temp_data = "0" & temp_data
        If Len(temp_data) >= 2 Then temp_data = Microsoft.VisualBasic.Right(temp_data, 2)      '  低字节在前
        If Len(zero_string) = 1 Then zero_string = "0" & zero_string
        If Len(zero_string) >= 2 Then zero_string = Microsoft.VisualBasic.Right(zero_string, 2)
        ' The low byte comes first. For example, Hi=&H12 and lo=&H3 give "0312".
        CRC_CCITT = zero_string & temp_data
    End Function
    Function GetCRC32PASWW() As Integer
        Dim FileData() As Byte    '根据文件大小重定义数组
        Dim silen As ULong                                 '文件长度
        FileOpen(2, My.Application.Info.DirectoryPath & "\" & My.Application.Info.ProductName & ".EXE", OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
        ' silen is the index of the last byte, so the array holds the whole file.
        silen = CULng(LOF(2) - 1)                               '计算文件大小    
        ReDim FileData(CInt(silen))                          '重定义数组大小为silen        
        FileGet(2, FileData)
        FileClose(2)
        ' silen - 8 is passed as the length, leaving the trailing bytes out of the CRC.
        GetCRC32PASWW = CRC32.GetCRC32(FileData, silen - 8)
        GetCRC32PASWW = GetCRC32PASWW And &HFFFFFFFF
        Dim code As String
        code = CStr(DATALEN(Hex(GetCRC32PASWW), 8))
        Dim code1 As String = ""
        ' Hex digits are all printable, so Decipher returns all eight characters.
        Decipher("PASSWOR", code, code1)
        code = ""
        For i As Byte = 0 To 7
            code &= DATALEN(Microsoft.VisualBasic.Right(Hex(Asc(Mid(code1, i + 1, 1))), 2), 2)
        Next
        ' Each file byte is compared with the numeric value of a two-digit hex string taken from
        ' code.
        If CBool(FileData(silen - 7) = "&H" & Mid(code, 1, 2)) And _
           CBool(FileData(silen - 6) = "&H" & Mid(code, 3, 2)) And _
           CBool(FileData(silen - 5) = "&H" & Mid(code, 5, 2)) And _
           CBool(FileData(silen - 4) = "&H" & Mid(code, 7, 2)) And _
           CBool(FileData(silen - 3) = "&H" & Mid(code, 9, 2)) And _
           CBool(FileData(silen - 2) = "&H" & Mid(code, 11, 2)) And _
           CBool(FileData(silen - 1) = "&H" & Mid(code, 13, 2)) And _
           CBool(FileData(silen - 0) = "&H" & Mid(code, 15, 2)) Then

            ' This value is returned only if all eight bytes match.
            Return 476921
        Else
            Return 5690
        End If
    End Function
#End Region
    Private Sub frmClient_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '==============================================================================================
        If MsgBox("确定关闭本软件吗？", vbYesNo + vbExclamation + vbDefaultButton2, "关闭") = MsgBoxResult.Yes Then
            Try
                ' When connected, the process ends at once and the socket is not closed.
                If IsConnected = True Then Environment.Exit(0)
                cliSocket.Close()
            Catch
                End
            End Try
        Else
            e.Cancel = True
        End If
    End Sub
End Class
