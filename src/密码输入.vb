''' <summary>
''' A password dialog that either logs in with the typed password or changes it, first checking that
''' the new password was typed the same twice. It closes itself and then passes the text to
''' frmClient.密码确认 or frmClient.密码修改; Cancel closes without calling either.
''' </summary>
Public Class 密码输入
    ''' <summary>
    ''' RadioButton1 logs in with TextBox1; RadioButton3 changes the password from TextBox1 to
    ''' TextBox2, which TextBox3 must repeat.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If RadioButton3.Checked Then
            ' Only the two new entries are compared, so two empty boxes count as a match and go on
            ' to 密码修改.
            If TextBox2.Text <> TextBox3.Text Then
                MsgBox("两次输入的新口令不一致，请重新输入！", MsgBoxStyle.Exclamation, "口令修改")
                Exit Sub
            End If
            Me.Close()
            frmClient.密码修改(TextBox1.Text, TextBox2.Text)
        Else
            Me.Close()
            frmClient.密码确认(TextBox1.Text)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        TextBox2.Enabled = RadioButton3.Checked
        TextBox3.Enabled = RadioButton3.Checked
    End Sub
End Class
