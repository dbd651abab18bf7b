''' <summary>
''' Standard CRC-32 (reflected polynomial &amp;HEDB88320, start and final XOR &amp;HFFFFFFFF), as
''' GetCRC32PASWW uses it over the program file.
''' </summary>
Public Class CRC32
    ''' <summary>
    ''' CRC of data(0) to data(last), returned as the Integer with the same bit pattern.
    ''' </summary>
    Public Shared Function GetCRC32(ByVal data() As Byte, ByVal last As Long) As Integer
        Dim crc As UInteger = &HFFFFFFFFUI
        Dim i As Long
        Dim bit As Integer
        For i = 0 To last
            crc = crc Xor data(i)
            For bit = 0 To 7
                If (crc And 1UI) = 1UI Then
                    crc = (crc >> 1) Xor &HEDB88320UI
                Else
                    crc = crc >> 1
                End If
            Next
        Next
        Return BitConverter.ToInt32(BitConverter.GetBytes(crc Xor &HFFFFFFFFUI), 0)
    End Function
End Class
