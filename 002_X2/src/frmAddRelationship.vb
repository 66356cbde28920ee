Imports System.Data.OleDb
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms.TextBox

''' <summary>
''' Lets a user add or edit one relationship between a business partner and a document type, using
''' the shared conn, StrSQL, objCommand and objDataReader that openConn prepares. A caller opens it
''' through AddNew or EditExisting; each fills the controls and then blocks in ShowDialog until the
''' form closes. Saving validates the input, asks for confirmation, and looks up any existing row by
''' edinumber, aprf and the first letter of the direction. An add inserts a 'Pending' row. An edit,
''' signalled by the disabled document and direction combos, updates that row. Enter-key handlers
''' move focus through the fields in a fixed order.
''' </summary>
Public Class frmAddRelationship

    Private Sub cboDocument_LostFocus(sender As Object, e As EventArgs) Handles cboDocument.LostFocus
    End Sub

    ''' <summary>
    ''' Save also calls this after a successful write and when the user answers No, so closing the
    ''' form always ends the ShowDialog call in AddNew or EditExisting.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        openConn()
        Try

        ' Both checks run only while the combo is enabled; in edit mode EditExisting disables both
        ' combos, so their text is trusted without a selection.
        If cboDocument.SelectedIndex < 0 And cboDocument.Enabled = True Then
            MsgBox("You must select the Document Name.", vbInformation + vbOKOnly, "X2 V 2.0")
            cboDocument.Focus()
            Exit Sub
        End If

        If cboDirection.SelectedIndex < 0 And cboDirection.Enabled = True Then
            MsgBox("You must specify direction of relationship.", vbInformation + vbOKOnly, "X2 V 2.0")
            cboDirection.Focus()
            Exit Sub
        End If

        ' Yes saves, No closes without saving, and Cancel returns to the form with every entry
        ' kept.
        Select Case MsgBox("Are you sure want to save this relationship ?", vbYesNoCancel + vbQuestion, "X2 V 2.0")

            Case vbYes

                Dim algoo As String = ""
                Dim headers As String = ""

                ' Only "Non EDI Document" entries write the Algo/Key1/Key2 columns; for any other
                ' document, headers and algoo stay empty and the INSERT leaves those columns out.
                If (InStr(cboDocument.Text, "Non EDI Document") <> 0) Then

                    ' Index 0 and no selection (-1) both take the Else branch; any later algorithm
                    ' entry needs both a key and a salt.
                    If (cbAlgo.SelectedIndex > 0) Then

                        headers = ",Algo,Key1,Key2"

                        If txtKey.Text = "" Or txtSalt.Text = "" Then
                            MsgBox("Please specify key and salt for the encryption",
                                   MsgBoxStyle.Exclamation)
                            txtKey.Focus()
                            Exit Sub
                        End If

                        ' Builds the value tail for the INSERT with single quotes doubled; for
                        ' example, index 2, key ab'c and salt s give ,2,'ab''c','s'.
                        algoo = "," & cbAlgo.SelectedIndex & ",'" & Replace(txtKey.Text, "'", "''") & "','" &
                            Replace(txtSalt.Text, "'", "''") & "'"
                    Else
                        headers = ",algo,key1,key2"

                        ' Without an algorithm, a key or salt is rejected rather than silently
                        ' dropped.
                        If txtKey.Text <> "" Or txtSalt.Text <> "" Then
                            MsgBox("Key or Salt should be empty", vbInformation,
                               "X2 V 2.0")
                            txtKey.Focus()
                            Exit Sub
                        End If

                        ',0 for algo index of none for non EDI document
                        algoo = ",0,'',''"


                    End If

                End If

                ' txtAPRF is read-only and is filled either by cboDocument_SelectedIndexChanged or
                ' by EditExisting, so it holds the aprf of the chosen document.
                Dim APRF As String = Trim(txtAPRF.Text)

                Dim DocName As String = Trim(cboDocument.Text)
                Dim Edinumber As String = Localname2Edinumber(lblLocalname.Text)

                Dim blSave As Boolean = False

                openConn()

                ' The ? placeholders are positional, so the three AddWithValue calls must stay in
                ' this order; direction is stored as one letter, "S" or "R".
                StrSQL = "SELECT * FROM XRelationship WHERE edinumber = ? AND aprf = ? AND Direction = ?"
                objCommand = New OleDbCommand(StrSQL, conn)
                objCommand.Parameters.AddWithValue("@edinumber", Edinumber)
                objCommand.Parameters.AddWithValue("@aprf", APRF)
                objCommand.Parameters.AddWithValue("@direction", Strings.Left(cboDirection.Text, 1))
                objDataReader = objCommand.ExecuteReader()

                ' An existing row is an error in add mode (combo enabled) and the update target in
                ' edit mode.
                If (objDataReader.HasRows) Then

                    If cboDocument.Enabled = True Then
                        MsgBox("This relationship detail already exist.", MsgBoxStyle.Information, "X2 V 2.0")
                    Else

                        ' In edit mode the combo text is "doc_name [aprf]" as built by
                        ' EditExisting, so this matches when the aprf is BINARY; only then are
                        ' algo, key1 and key2 rewritten as well.
                        If (InStr(cboDocument.Text, "[BINARY]") <> 0) Then

                            ' IIf returns a Boolean that concatenates into the SQL as the text
                            ' True or False.
                            Execute("UPDATE XRelationship SET prepost = '" & Replace(txtProcess.Text, "'", "''") & "'," _
                                    & "mail_notification = " & IIf(chkEmail.Checked = True, True, False) & "," _
                                    & "sms_notification = " & IIf(chkSMS.Checked = True, True, False) & " ,algo=" & cbAlgo.SelectedIndex & ", key1='" & Replace(txtKey.Text, "'", "''") & "', key2 = '" & Replace(txtSalt.Text, "'", "''") & "' " _
                                    & "WHERE " _
                                    & "edinumber = '" & Replace(Edinumber, "'", "''") & "' AND aprf = '" & Replace(APRF, "'", "''") & "' " _
                                    & " and direction = '" & Replace(Strings.Left(cboDirection.Text, 1), "'", "''") & "'")
                        Else

                            ' Other documents keep their stored encryption settings; only prepost
                            ' and the two notification flags change.
                            Execute("UPDATE XRelationship SET prepost = '" & Replace(txtProcess.Text, "'", "''") & "'," _
                                            & "mail_notification = " & IIf(chkEmail.Checked = True, True, False) & "," _
                                            & "sms_notification = " & IIf(chkSMS.Checked = True, True, False) _
                                            & " WHERE " _
                                            & "edinumber = '" & Replace(Edinumber, "'", "''") & "' AND aprf = '" & Replace(APRF, "'", "''") & "' " _
                                            & "and direction = '" & Replace(Strings.Left(cboDirection.Text, 1), "'", "''") & "'")
                        End If


                        blSave = True
                    End If

                Else
                    ' A new row always starts with status 'Pending'; headers and algoo add the
                    ' encryption columns and their values together, so their counts match.
                    Execute("INSERT INTO XRelationship (edinumber, aprf,doc_name, direction, prepost, mail_notification, sms_notification, status" + headers + ") VALUES ('" & Replace(Edinumber, "'", "''") & "','" _
                                & Replace(APRF, "'", "''") & "','" _
                                & Replace(DocName, "'", "''") & "','" _
                                & Replace(Strings.Left(cboDirection.Text, 1), "'", "''") & "','" _
                                & Replace(txtProcess.Text, "'", "''") & "'," _
                                & IIf(chkEmail.Checked = True, True, False) & "," _
                                & IIf(chkSMS.Checked = True, True, False) & ",'Pending'" & algoo & ")")
                    blSave = True

                End If

                ' blSave stays False only when a duplicate was found in add mode, which leaves the
                ' form open for correction.
                If blSave = True Then
                    cmdCancel_Click(sender, New System.EventArgs)
                Else
                    Exit Sub
                End If

            Case vbNo
                cmdCancel_Click(sender, New System.EventArgs)
                Me.Close()

            Case vbCancel
                Exit Sub

        End Select

        Finally
            If objDataReader IsNot Nothing AndAlso Not objDataReader.IsClosed Then objDataReader.Close()
            closeConn()
        End Try

    End Sub

    Private Sub frmAddRelationship_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' blEdit is read on every activation, so the title follows whatever mode was set before
        ' the form was shown.
        If blEdit = True Then
            Me.Text = "Edit Relationship"
        Else
            Me.Text = "Add New Relationship"
        End If
    End Sub

    Private Sub frmAddRelationship_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        ' Enter moves focus to the control after the sender in tab order.
        If e.KeyChar = Chr(13) Then 'key enter
            Dim ctl As Control = Me.GetNextControl(CType(sender, Control), True)

            ctl.Focus()

        End If

    End Sub

    Private Sub frmAddRelationship_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub txtProcess_GotFocus(sender As Object, e As EventArgs) Handles txtProcess.GotFocus
        HighlightMe(txtProcess)
    End Sub

    Private Sub txtProcess_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtProcess.KeyPress
        ' Enter moves focus from the process field to chkEmail.
        If e.KeyChar = Chr(13) Then 'key enter
            chkEmail.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Lists every XDocument name alphabetically, resets all fields to an empty, editable state for
    ''' strLocalname, and returns only after the modal dialog closes.
    ''' </summary>
    Sub AddNew(ByVal strLocalname As String)

        openConn()

        StrSQL = "SELECT doc_name, APRF FROM XDocument ORDER BY doc_name"
        objCommand = New OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader()

        cboDocument.Items.Clear()
        ' This placeholder text is the one cboDocument_SelectedIndexChanged compares in upper case
        ' to skip the aprf lookup.
        cboDocument.Text = "- Select Document Name -"

        If objDataReader.HasRows Then

            While objDataReader.Read
                cboDocument.Items.Add(objDataReader.Item(("doc_name")).ToString())
            End While

        End If

        chkEmail.Checked = False
        chkSMS.Checked = False

        cboDirection.Items.Clear()
        cboDirection.Text = "- Select Direction -"

        cboDirection.Items.Add("Send")
        cboDirection.Items.Add("Receive")

        ' The reader and connection are released before ShowDialog, so the handlers that run while
        ' the form is open can issue their own queries.
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()

        lblLocalname.Text = strLocalname

        cboDocument.Enabled = True

        txtAPRF.Text = ""
        txtAPRF.Enabled = True
        cboDirection.Enabled = True

        txtProcess.Text = ""
        txtProcess.Enabled = True

        cbAlgo.Enabled = True
        txtKey.Text = ""
        txtKey.Enabled = True

        txtSalt.Text = ""
        txtSalt.Enabled = True

        Me.ShowDialog()


    End Sub

    ''' <summary>
    ''' Loads one relationship, identified by edinumber, aprf and the first letter of strDirection,
    ''' into the form, locks the key fields and shows it modally.
    ''' </summary>
    Sub EditExisting(ByVal strLocalname As String, ByVal strEdinumber As String, ByVal strAPRF As String, ByVal strDirection As String)

        Dim strDirect As String

        openConn()

        'find details of Edinumber, APRF, Doc_name and Direction from that particular relationship  
        StrSQL = "SELECT XRelationship.* From XRelationship WHERE (((XRelationship.edinumber)=?) AND ((XRelationship.aprf)=?) AND ((XRelationship.direction)=?))"
        objCommand = New OleDbCommand(StrSQL, conn)
        objCommand.Parameters.AddWithValue("@edinumber", strEdinumber)
        objCommand.Parameters.AddWithValue("@aprf", strAPRF)
        objCommand.Parameters.AddWithValue("@direction", Strings.Left(strDirection, 1))
        objDataReader = objCommand.ExecuteReader()
        ' Read is called before HasRows; when no row matches, the fields keep whatever they held
        ' before and the combos are still locked below.
        objDataReader.Read()

        If objDataReader.HasRows Then
            lblLocalname.Text = strLocalname
            ' The bracketed aprf suffix is what cmdSave_Click looks for when it decides whether to
            ' update the encryption columns.
            cboDocument.Text = objDataReader.Item(("doc_name")).ToString() & " [" & objDataReader.Item(("aprf")).ToString() & "]"
            strDirect = objDataReader.Item(("direction")).ToString()
            ' Stored letters map back to the combo's words; any other value shows the placeholder.
            If strDirect = "S" Then
                cboDirection.Text = "Send"
            ElseIf strDirect = "R" Then
                cboDirection.Text = "Receive"
            Else
                cboDirection.Text = "- Select Direction -"
            End If
            txtAPRF.Enabled = False
            txtAPRF.Text = objDataReader.Item(("aprf")).ToString()
            txtProcess.Text = objDataReader.Item(("prepost")).ToString()
            If (CBool(objDataReader.Item(("mail_notification")).ToString())) Then
                chkEmail.Checked = True
            Else
                chkEmail.Checked = False
            End If

            If CBool(objDataReader.Item(("sms_notification")).ToString()) Then
                chkSMS.Checked = True
            Else
                chkSMS.Checked = False
            End If

            ' An empty algo shows 0, matching the 0 that Save writes for non EDI documents without
            ' an algorithm.
            If (Trim(objDataReader.Item(("algo")).ToString()) = "") Then
                cbAlgo.Text = 0

            Else
                cbAlgo.Text = objDataReader.Item(("algo")).ToString()
            End If

            If (Trim(objDataReader.Item(("Key1")).ToString()) = "") Then
                txtKey.Text = ""

            Else
                txtKey.Text = objDataReader.Item(("Key1")).ToString()
            End If

            If (Trim(objDataReader.Item(("Key1")).ToString()) = "") Then
                txtKey.Text = ""

            Else
                txtKey.Text = objDataReader.Item(("Key1")).ToString()
            End If

            If (Trim(objDataReader.Item(("Key2")).ToString()) = "") Then
                txtSalt.Text = ""
            Else
                txtSalt.Text = objDataReader.Item(("Key2")).ToString()
            End If

        End If

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()

        ' Disabling both combos is what switches cmdSave_Click into edit mode.
        cboDocument.Enabled = False
        cboDirection.Enabled = False
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Enter moves focus from the APRF field to the direction combo.
    ''' </summary>
    Private Sub txtAPRF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAPRF.KeyPress
        If e.KeyChar = Chr(13) Then
            cboDirection.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills txtAPRF with the aprf of the XDocument row whose doc_name equals the trimmed combo
    ''' text; if no row matches, the previous APRF stays.
    ''' </summary>
    Private Sub cboDocument_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDocument.SelectedIndexChanged
        openConn()
        StrSQL = "select aprf from xdocument where doc_name = ?"
        objCommand = New OleDbCommand(StrSQL, conn)
        objCommand.Parameters.AddWithValue("@doc_name", Trim(cboDocument.Text))
        objDataReader = objCommand.ExecuteReader()
        ' Skips the lookup result while the combo still shows the AddNew placeholder.
        If Not UCase(cboDocument.Text) = "- SELECT DOCUMENT NAME -" Then
            If objDataReader.HasRows Then
                objDataReader.Read()
                txtAPRF.Text = objDataReader("aprf").ToString()
            End If

            If InStr(txtAPRF.Text, "BINARY") <> 0 Then

            Else

            End If

        End If

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()

    End Sub

    ''' <summary>
    ''' Enter moves focus from the direction combo to the process field.
    ''' </summary>
    Private Sub cboDirection_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboDirection.KeyPress
        If e.KeyChar = Chr(13) Then
            txtProcess.Focus()
        End If
    End Sub
End Class
