''' <summary>
''' Expands every top-level node of TreeView1 and all its children when the form loads, and closes
''' the form on Button1.
''' </summary>
Public Class 编译参数
    Private Sub 编译参数_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim a As Integer
        For a = 0 To TreeView1.Nodes.Count - 1
            TreeView1.Nodes(a).ExpandAll()
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
