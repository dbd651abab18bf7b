' Declares the controls and private state of the Windows Forms window frmClient. It holds no logic
' of its own. Each control is a Friend WithEvents field, so any handler declared with a Handles
' clause on one of them is attached when a control is assigned to the field. The plain Dim fields
' keep state between events, such as the socket, the worker thread, serial-port settings, counters
' and buffers. These fields are shared by every method of the class, whether those methods run
' from timer ticks, UI events or a background thread. Because the class is Partial, these
' declarations merge with every other declaration of frmClient into one type.
Imports System.Net.Sockets
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.IO.Ports.SerialPort
Imports System.Security.Cryptography


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes each assignment to one of these fields detach Handles-clause handlers from
    ''' the old control and attach them to the new one. Setting a field to Nothing therefore
    ''' silences its handlers, and replacing a control in code keeps them working. Friend exposes
    ''' the controls to the whole assembly, not only to this form.
    ''' </summary>
    Friend WithEvents 协议选择 As System.Windows.Forms.TabPage
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents MaskedTextBox4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox11 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents MaskedTextBox10 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents MaskedTextBox9 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents MaskedTextBox8 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents MaskedTextBox7 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents MaskedTextBox6 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents MaskedTextBox5 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' SerialPort raises DataReceived and ErrorReceived on a secondary thread, not the UI thread.
    ''' Any handler for this field that reads or writes the form's controls has to marshal through
    ''' Invoke or BeginInvoke, or it risks a cross-thread exception.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents NumericUpDown13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown20 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown19 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown18 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown17 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown16 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown28 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown27 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown26 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown25 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown24 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown23 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown22 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown21 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Both dialogs return a DialogResult from ShowDialog. The chosen path is only meaningful when
    ''' that result is OK, because cancelling leaves FileName as it was before.
    ''' </summary>
    Friend WithEvents CdlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CdlgSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Windows Forms timers raise Tick through the form's message loop on the UI thread. Tick
    ''' handlers can therefore touch controls directly, but a slow handler freezes the window and
    ''' delays the other timers' ticks.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents 查看手册ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents 口令ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents 参数状态 As System.Windows.Forms.TabPage
    Friend WithEvents 错误记录 As System.Windows.Forms.TabPage
    Friend WithEvents 连接状态 As System.Windows.Forms.TabPage
    Friend WithEvents 时间设置 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents 以太网诊断监控开始ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 以太网诊断监控开始停止ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 口令修改ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown36 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown35 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown34 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown33 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown32 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown31 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown30 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown29 As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Class-level Dim fields are Private to frmClient. The String fields here stay Nothing until
    ''' some method assigns them.
    ''' </summary>
    Dim TKYCWHNT As String
    Dim 下载数据 As String
    Dim 设置文件名 As String

    ''' <summary>
    ''' As a Byte this field only holds 0 to 255. Assigning a larger or negative number, for example
    ''' from a parsed integer 256, raises OverflowException at the conversion. Unlike the other
    ''' fields it is Public, so code outside the form can read or set it.
    ''' </summary>
    Public 串口号 As Byte
    '串口号必须是字节类型，传入到设置串口的子程序中要求是字节类型
    Dim 软件名 As String

    ''' <summary>
    ''' The array is declared without a size, so it is Nothing until ReDim or an assignment gives it
    ''' one. Reading its Length or an element before that throws NullReferenceException.
    ''' </summary>
    Dim outdata() As Byte
    Dim Indata As String
    Dim db As String

    ''' <summary>
    ''' cliSocket is Nothing until a Socket is created and assigned. Calls on it before then throw.
    ''' A Socket holds an operating-system handle until Close or Dispose, so replacing this field
    ''' without closing the previous socket leaves that connection open.
    ''' </summary>
    Dim cliSocket As Socket

    ''' <summary>
    ''' Code running on this thread must not touch the form's controls directly, because WinForms
    ''' controls belong to the thread that created them. It also reads and writes the same fields as
    ''' the UI-thread handlers, so the order of those accesses is not fixed.
    ''' </summary>
    Dim myThread As Threading.Thread
    ''' <summary>
    ''' Byte counter from 0 to 255. With Visual Basic's default integer overflow checking,
    ''' incrementing it at 255 produces 256, and the narrowing back to Byte throws
    ''' OverflowException. Any loop that counts attempts here must reset or stop before that point.
    ''' </summary>
    Dim 通讯测试次数 As Byte
    ''' <summary>
    ''' Starts as False, like every Boolean field, until some method sets it.
    ''' </summary>
    Dim 通讯测试 As Boolean
    ''' <summary>
    ''' Same 0 to 255 limit as the test counter above. A timeout count that keeps rising without a
    ''' reset throws OverflowException on its 256th increment.
    ''' </summary>
    Dim 通讯超时次数 As Byte

    Dim 接收类型 As String

    ''' <summary>
    ''' UInteger covers 0 to 4294967295. Storing a negative count, for example a difference that
    ''' comes out as -1, throws OverflowException instead of wrapping. Compare it with the received
    ''' count only after both have a value, since it starts at 0.
    ''' </summary>
    Dim 上一次发送个数 As UInteger
    '用来保存上一次发送的个数，对比接收的是否与其一致

    Dim REDD As String

    Dim SUMM1 As String
    Dim SUMM2 As String

    ''' <summary>
    ''' These two strings keep text between events. Like the other String fields they are Nothing
    ''' until first assigned, so callers that use them before then must expect Nothing.
    ''' </summary>
    Dim 详细故障 As String
    Dim 故障建议 As String

    ''' <summary>
    ''' A String field shared across handlers. Any thread that writes it races with UI-thread
    ''' readers, because no lock guards it.
    ''' </summary>
    Dim 监控中写入 As String

    Dim plain_text As String

    Dim ETYNQK As String

End Class
