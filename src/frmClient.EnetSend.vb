' Frames REDD into outdata as hex strings with a "03" marker, two FCS characters and &H52 at index
' 0, then clears Indata and enables Timer4.
Option Explicit On
Imports System.Net.Sockets
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

#Region "ENET相关的过程"
    Private Sub ENET数据发送()
        ReDim outdata(Len(REDD) + 3)  '发送数组赋值
        Dim len_red As UInteger = Len(REDD)
        Dim n As UInteger
        Dim FCS2Tmp As String
        For n = 1 To len_red
            outdata(n) = "&H" & Hex(Asc(Mid$(REDD, n, 1)))
        Next n
        ' n is now Len(REDD)+1, so for "AB" the marker lands at 3 and the FCS characters at 4 and
        ' 5, the array's top index.
        outdata(n) = "03"
        FCS2Tmp = fcscheck(outdata, n)
        outdata(n + 1) = "&H" & Hex(Asc(Mid$(FCS2Tmp, 1, 1)))
        outdata(n + 2) = "&H" & Hex(Asc(Mid$(FCS2Tmp, 2, 1)))
        outdata(0) = &H52
        Try
            Indata = ""
            Timer4.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

#End Region


End Class
