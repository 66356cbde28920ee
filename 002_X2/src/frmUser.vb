' Manages user accounts in the XUser table: a list view of usernames, text boxes for name and
' password, and ten permission check boxes. Load fills the list, a single click copies the chosen
' user's details into the controls, Save packs the check boxes into a rights string for SaveUser,
' and a double click offers DeleteUser. Every query reuses conn, StrSQL, objCommand and
' objDataReader, opening conn only when it is closed and closing the reader when done. After a
' save or a delete prompt, the list is cleared and rebuilt from the table.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Math

Public Class frmUser

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Resets the detail controls to blank and unchecked. It runs when no user matches, after a
    ''' failed load, when a save is declined and after a delete prompt.
    ''' </summary>
    Private Sub ClearForm()
        txtUsername.Text = ""
        txtPassword.Text = ""
        chkOutbound.Checked = False
        chkSent.Checked = False
        chkReceived.Checked = False
        chkPartner.Checked = False
        chkDocument.Checked = False
        chkUser.Checked = False
        chkImmediate.Checked = False
        chkScheduller.Checked = False
        chkNetwork.Checked = False
        chkEvent.Checked = False

    End Sub
    ''' <summary>
    ''' Appends one list item per XUser row, sorted by username. It does not clear lvUser first, so
    ''' callers that reload must call lvUser.Clear beforehand or names would appear twice.
    ''' </summary>
    Private Sub ShowUserList()
        StrSQL = "SELECT * FROM XUser ORDER BY cusername"
        objCommand = New OleDbCommand(StrSQL, conn)
        If conn.State = ConnectionState.Closed Then conn.Open()
        objDataReader = objCommand.ExecuteReader()
        Do While objDataReader.Read()
            lvUser.Items.Add(objDataReader.Item("cusername"))
        Loop
        objDataReader.Close()
    End Sub
    Private Sub frmUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowUserList()
    End Sub
    Private Sub ViewUserDetail(ByVal strUsername As String)
        StrSQL = "SELECT * FROM XUser WHERE cusername = ?"
        objCommand = New OleDbCommand(StrSQL, conn)
        objCommand.Parameters.AddWithValue("@cusername", strUsername)
        If conn.State = ConnectionState.Closed Then conn.Open()
        objDataReader = objCommand.ExecuteReader()
        ' Only the first matching row is used. When none matches, HasRows is False and the form is
        ' cleared instead of failing.
        objDataReader.Read()
        If objDataReader.HasRows = True Then
            txtUsername.Text = objDataReader.Item("cusername")
            txtPassword.Text = objDataReader.Item("cpassword")
            ' The column-to-box pairing here must follow the same order in which cmdSave_Click
            ' packs the rights digits.
            If objDataReader.Item("outbound") = True Then
                chkOutbound.Checked = True
            Else
                chkOutbound.Checked = False
            End If
            If objDataReader.Item("sent") = True Then
                chkSent.Checked = True
            Else
                chkSent.Checked = False
            End If
            If objDataReader.Item("received") = True Then
                chkReceived.Checked = True
            Else
                chkReceived.Checked = False
            End If
            If objDataReader.Item("partner") = True Then
                chkPartner.Checked = True
            Else
                chkPartner.Checked = False
            End If
            If objDataReader.Item("document") = True Then
                chkDocument.Checked = True
            Else
                chkDocument.Checked = False
            End If
            If objDataReader.Item("userman") = True Then
                chkUser.Checked = True
            Else
                chkUser.Checked = False
            End If
            If objDataReader.Item("cimmediate") = True Then
                chkImmediate.Checked = True
            Else
                chkImmediate.Checked = False
            End If
            If objDataReader.Item("scheduller") = True Then
                chkScheduller.Checked = True
            Else
                chkScheduller.Checked = False
            End If
            If objDataReader.Item("network") = True Then
                chkNetwork.Checked = True
            Else
                chkNetwork.Checked = False
            End If
            If objDataReader.Item("event") = True Then
                chkEvent.Checked = True
            Else
                chkEvent.Checked = False
            End If
        Else
            ClearForm()
        End If
        objDataReader.Close()
    End Sub
    ''' <summary>
    ''' A username or password made only of spaces counts as blank, and the user must confirm before
    ''' anything is saved.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Trim(txtUsername.Text) = "" Then
            MsgBox("You must specify username.", MsgBoxStyle.Information, "X2 V 2.0")
            txtUsername.Focus()
            Exit Sub
        End If
        If Trim(txtPassword.Text) = "" Then
            MsgBox("You must specify password.", MsgBoxStyle.Information, "X2 V 2.0")
            txtPassword.Focus()
            Exit Sub
        End If
        Select Case MsgBox("Are you sure want to save this user account ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0")
            Case MsgBoxResult.Yes
                Dim UseRights As String
                ' Builds the rights string with one digit per box from CheckState's numeric value,
                ' in a fixed order: outbound, sent, received, partner, document, user, immediate,
                ' scheduller, network, event. For example, with only Outbound and Received checked
                ' the string is "1010000000".
                UseRights = chkOutbound.CheckState
                UseRights = UseRights & chkSent.CheckState
                UseRights = UseRights & chkReceived.CheckState
                UseRights = UseRights & chkPartner.CheckState
                UseRights = UseRights & chkDocument.CheckState
                UseRights = UseRights & chkUser.CheckState
                UseRights = UseRights & chkImmediate.CheckState
                UseRights = UseRights & chkScheduller.CheckState
                UseRights = UseRights & chkNetwork.CheckState
                UseRights = UseRights & chkEvent.CheckState


                SaveUser(txtUsername.Text, txtPassword.Text, UseRights)
                ' ListView.Clear also removes any columns. The list is rebuilt so that a newly
                ' added username appears.
                lvUser.Clear()
                ShowUserList()
            Case MsgBoxResult.No
                ClearForm()
        End Select
    End Sub

    ''' <summary>
    ''' On any error the reader is closed if it is still open, so later queries are not left behind
    ''' an open reader, and the form is cleared before the message is shown.
    ''' </summary>
    Private Sub lvUser_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lvUser.MouseClick
        If lvUser.SelectedItems.Count = 0 Then Exit Sub
        Try
            Call ViewUserDetail(lvUser.SelectedItems.Item(0).Text)
        Catch ex As Exception
            If objDataReader IsNot Nothing AndAlso Not objDataReader.IsClosed Then objDataReader.Close()
            ClearForm()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "X2 V 2.0")
        End Try

    End Sub

    ''' <summary>
    ''' Offers to delete the selected username. Whatever the answer, the list is reloaded and the
    ''' detail controls are cleared.
    ''' </summary>
    Private Sub lvUser_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lvUser.MouseDoubleClick
        If lvUser.Items.Count > 0 Then
            If MsgBox("Are you sure want to delete this user ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0") = MsgBoxResult.Yes Then
                DeleteUser(lvUser.SelectedItems.Item(0).Text)
            End If
            lvUser.Clear()
            ShowUserList()
            ClearForm()
        End If
    End Sub
End Class
