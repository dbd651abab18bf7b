' Declares the form's shared state fields with their start values, plus the constructor and
' Dispose override that create and release designer components.
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports System.Drawing
Imports System
Imports System.IO.Ports

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form


    Dim 初始化完成 As Boolean = False
    Dim 参数文件路径 As String = ""
    Public 通讯波特率 As Long = 9600
    Public 设置通讯波特率 As Long = 115200
    Dim 波特率切换中 As Boolean = False
    Dim MELSOFT端口 As Short = 5556
    Dim SNTP端口 As Short = 123
    Public 软件正常启动 As Boolean = False

#Region "定义socket"
    Private IsConnected As Boolean = False
#End Region

    Dim 正在通讯中 As Boolean = False
    ''' <summary>
    ''' Kept as hex text; "7F" equals 127.
    ''' </summary>
    Dim 读取数据长度 As String = "7F"
    Private 监控接收状态 As Boolean = False
    Private 接收允许 As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on explicit disposal, not finalization, and only when the
        ' designer created any.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal always runs, even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
