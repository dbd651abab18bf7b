''' <summary>
''' Fills the dialog's caption and two labels from the application's assembly title and version when
''' the form loads, and closes the dialog when OK is clicked.
''' </summary>
Public Class AboutBox1
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "关于 " & My.Application.Info.Title
        Label1.Text = My.Application.Info.Title
        Label2.Text = "版本 " & My.Application.Info.Version.ToString
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
