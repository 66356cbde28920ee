''' <summary>
''' Asks for a user name and password and checks them with RegisteredUser, which also sets the
''' menus of mdiMain from the user's rights; on success mdiMain opens and this form hides.
''' </summary>
Public Class frmLogin

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Trim(txtUsername.Text) = "" Then
            MsgBox("User Name Cannot be Blank", MsgBoxStyle.Exclamation, titleMsgbox)
            txtUsername.Focus()
            Exit Sub
        End If

        If RegisteredUser(txtUsername.Text, txtPassword.Text) Then
            mdiMain.Show()
            Me.Hide()
        Else
            MsgBox("Invalid User Name or Password", MsgBoxStyle.Critical, titleMsgbox)
            txtPassword.Text = ""
            txtPassword.Focus()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
