' 进程替身: 代替 System.Diagnostics.Process 中 查看手册 用到的部分，编进程序后 VB 优先用根命名空间 SocketClient 里同名的类。
' 为什么: 这里的 Mono 6.8 用 UseShellExecute 启动不可执行的文件 (如 PDF) 时抛 Win32Exception ("Access denied")，
' 也从不转给桌面的打开程序 xdg-open。
' 这里 Start 把程序拼出的路径里 Windows 的 \ 换成 /，文件不在时像 Process.Start 一样抛异常，
' 否则用 VB 的 Shell 交给 xdg-open (由它找机器上的 PDF 阅读器)。只有程序用到的成员。
Public Class Process
    Public ReadOnly Property StartInfo As New System.Diagnostics.ProcessStartInfo

    Public Function Start() As Boolean
        Dim 文件 As String = StartInfo.FileName.Replace("\", "/")
        If Not System.IO.File.Exists(文件) Then Throw New System.ComponentModel.Win32Exception(2, "找不到文件: " & 文件)
        Shell("xdg-open """ & 文件 & """", AppWinStyle.NormalFocus)
        Return True
    End Function
End Class
