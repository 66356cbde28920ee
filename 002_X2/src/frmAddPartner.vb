Imports System.Data.OleDb


''' <summary>
''' Add/edit screen for one XPartner row. Enabled state of cboNetwork doubles as the mode flag:
''' enabled means adding, disabled means editing, and cmdSave_Click branches on it.
''' </summary>
Public Class frmAddPartner

    ''' <summary>
    ''' Public so callers can hold the partner being worked on; AddPartner and EditPartner reset it
    ''' to empty.
    ''' </summary>
    Public strNetwork As String
    Public strEdinumber As String

    ''' <summary>
    ''' Set to 1 by any change of CBUseCertificate; EditPartner resets it to 0 after it loads a
    ''' record. While it is 1, saving an edit skips the check for existing
    ''' transactions.
    ''' </summary>
    Dim ONLY_EDIT_USECERT As Byte = 0

    ''' <summary>
    ''' Closes the shared connection before closing the form; cmdSave_Click also calls this after a
    ''' successful save or a "No" answer.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        closeConn()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the form in add mode: empties every input, reloads the single network choice and
    ''' re-enables the three key fields that EditPartner locks.
    ''' </summary>
    Public Sub AddPartner()
        '// CLEAR FIELD

        strNetwork = ""
        strEdinumber = ""

        ' The list is cleared first so repeated calls do not add "Leased line" twice.
        cboNetwork.Items.Clear()
        cboNetwork.Text = ""
        cboNetwork.Items.Add("Leased line")
        cboNetwork.Enabled = True

        txtLocalname.Text = Nothing
        txtLocalname.Enabled = True

        txtSNRF.Text = Nothing

        txtEdinumber.Text = Nothing
        txtEdinumber.Enabled = True

        txtEdiname.Text = Nothing

        txtEmail.Text = Nothing

        txtMobile.Text = Nothing

        ' Unticking fires CBUseCertificate_CheckedChanged only if the box was ticked, which then
        ' clears and disables the certificate list.
        CBUseCertificate.Checked = False
    End Sub

    '// JALANKAN INI BILA USER NAK EDIT DETAIL 
    Public Sub EditPartner(ByVal strEdinumber As String)

        '// ROSES NAK EDIT PARTNER NI

        openConn()
        ' The reader is parameterised; a Nothing argument is sent as an empty string, which simply
        ' finds no row.
        StrSQL = "SELECT * FROM XPartner WHERE edinumber = ?"
        Dim objCommand, objDataReader
        objCommand = New OleDbCommand(StrSQL, conn)
        objCommand.Parameters.AddWithValue("?", If(strEdinumber, ""))
        objDataReader = objCommand.ExecuteReader()
        If objDataReader.HasRows Then
            ' Only the first matching row is read; edinumber is treated as the key.
            objDataReader.Read()

            '// FILL THE RECORD IN FORM TEXTBOX'S
            cboNetwork.Text = objDataReader.Item("network").ToString()
            txtLocalname.Text = objDataReader.Item("localname").ToString()
            txtSNRF.Text = objDataReader.Item("snrf").ToString()
            txtEdinumber.Text = objDataReader.Item("edinumber").ToString()
            ' Values that are only whitespace are shown as empty, e.g. "   " becomes "", while
            ' non-blank values are kept untrimmed.
            If Trim(objDataReader.Item("ediname").ToString()) = "" Then
                txtEdiname.Text = ""
            Else
                txtEdiname.Text = objDataReader.Item("ediname").ToString()
            End If

            If Trim(objDataReader.Item("email").ToString()) = "" Then
                txtEmail.Text = ""
            Else
                txtEmail.Text = objDataReader.Item("email").ToString()
            End If
            If Trim(objDataReader.Item("mobilephone").ToString()) = "" Then
                txtMobile.Text = ""
            Else
                txtMobile.Text = objDataReader.Item("mobilephone").ToString()
            End If
            ' usecert is compared as text, so only a stored value rendering as "1" counts as
            ' ticked.
            If objDataReader.Item("usecert").ToString() = "1" Then
                Dim strCername As String = objDataReader.Item("cername").ToString()
                CBUseCertificate.Checked = True

                ' The certificate list is refilled from XCer before the saved name is applied, so
                ' the stored cername replaces the first-certificate default that shoCer selects.
                cbcer.Items.Clear()
                ' shoCer opens and closes the shared connection itself, which closes this reader,
                ' so the stored name was read before.
                shoCer()
                cbcer.Text = strCername
            Else
                CBUseCertificate.Checked = False
                cbcer.Items.Clear()
                cbcer.Text = ""
            End If
        Else
            '// THIS PARTNER IS NOT EXIST IN DATABASE
            strNetwork = ""
            strEdinumber = ""
        End If

        '// DISABLE THESE INPUT

        cboNetwork.Enabled = False
        txtLocalname.Enabled = False
        txtEdinumber.Enabled = False

        ONLY_EDIT_USECERT = 0

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
    End Sub

    ''' <summary>
    ''' Runs on every activation, so the title follows blEdit as it is at that moment.
    ''' </summary>
    Private Sub frmAddPartner_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If blEdit = True Then
            Me.Text = "Edit Partner"
        Else
            Me.Text = "Add New Partner"
        End If
    End Sub

    ''' <summary>
    ''' Resets the shared flag so the next instance opens in add mode unless the caller sets it
    ''' again.
    ''' </summary>
    Private Sub frmAddPartner_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        blEdit = False
    End Sub

    Private Sub frmAddPartner_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmAddPartner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboNetwork.Items.Clear()
        cboNetwork.Items.Add("Leased line")
    End Sub

    Private Sub txtEdinumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdinumber.GotFocus
        HighlightMe(txtEdinumber)
    End Sub

    ''' <summary>
    ''' Enter moves focus along the fields in entry order: local name, SNRF, EDI number, EDI name,
    ''' and mobile to Save.
    ''' </summary>
    Private Sub txtEdinumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEdinumber.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtEdiname.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so text stays inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim cer As String = Nothing
        Dim use As Byte = 0

        '// TENGOK APA2 ADA ISI
        If cboNetwork.Text = "" Then
            MsgBox("You must specify your network name.", MsgBoxStyle.Information, "X2 V 2.0")
            cboNetwork.Focus()
            Exit Sub
        ElseIf Trim(txtLocalname.Text) = "" Then
            MsgBox("You must enter localname.", MsgBoxStyle.Information, "X2 V 2.0")
            txtLocalname.Focus()
            Exit Sub
        ElseIf Trim(txtSNRF.Text) = "" Then
            MsgBox("You must enter SNRF.", MsgBoxStyle.Information, "X2 V 2.0")
            txtSNRF.Focus()
            Exit Sub
        ElseIf Trim(txtEdinumber.Text) = "" Then
            MsgBox("You must enter EDINUMBER.", MsgBoxStyle.Information, "X2 V 2.0")
            txtEdinumber.Focus()
            Exit Sub
        End If

        '// CARI TAHU APA PARTNER SUDAH WUJUD DLM DB
        openConn()

        Select Case MsgBox("Are you sure want to save this partner detail ?", MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "X2 V 2.0")
            Case MsgBoxResult.Yes
                Dim istrue As Boolean = False

                ' The lookup and insert use the trimmed EDI number, while the update below uses
                ' the text as typed.
                objCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM XPartner WHERE edinumber = ?", conn)
                objCommand.Parameters.AddWithValue("?", Trim(txtEdinumber.Text))
                objDataReader = objCommand.ExecuteReader()

                ' A ticked certificate box requires cerconfig to be set; otherwise nothing is
                ' saved.
                If CBUseCertificate.Checked = True Then
                    '//CHECK KALAU PATH DLM CONFIG XML TAK SET 
                    If cerconfig = "" Then
                        MsgBox("Certificate in configuration is not set", , )
                        objDataReader.Close()
                        objCommand.Dispose()
                        closeConn()
                        Exit Sub
                    End If
                    ' Stored as "1"/"0" text in usecert, matching the string comparison
                    ' EditPartner uses when loading.
                    use = "1"
                    cer = cbcer.Text
                Else
                    use = "0"
                    cer = ""
                End If

                If objDataReader.HasRows Then
                    ' An existing row in add mode is a duplicate and is refused; in edit mode it
                    ' is the row being updated.
                    If cboNetwork.Enabled Then
                        MsgBox("This partner already exist.", MsgBoxStyle.Information, "X2 V 2.0")
                    Else

                        '//kalau ada parnter yg sudah ada, check dulu transaction dengan partner tu
                        Dim objcom12 As New System.Data.OleDb.OleDbCommand("select * from xtransaction where edinumber=?", conn)
                        objcom12.Parameters.AddWithValue("?", txtEdinumber.Text)
                        Dim objDataReader12 As System.Data.OleDb.OleDbDataReader = objcom12.ExecuteReader()
                        ' Edits are refused while xtransaction still holds rows for this EDI
                        ' number, unless the certificate box was changed on this form.
                        If ONLY_EDIT_USECERT = 0 Then
                            If objDataReader12.HasRows Then
                                MsgBox("Please delete the transaction wiht this edinumber")
                                objDataReader12.Close()
                                objcom12.Dispose()
                                objDataReader.Close()
                                objCommand.Dispose()
                                closeConn()
                                Exit Sub
                            End If
                        End If

                        objDataReader12.Close()
                        objcom12.Dispose()

                        '// KEMASKINI MAKLUMAT PENTING
                        Execute("UPDATE XPartner SET snrf = '" & SqlText(txtSNRF.Text) & "',ediname = '" & SqlText(txtEdiname.Text) & "',email = '" & SqlText(txtEmail.Text) & "',mobilephone = '" & SqlText(txtMobile.Text) & "',usecert='" & use & "',cername='" & SqlText(cer) & "'WHERE edinumber = '" & SqlText(txtEdinumber.Text) & "'")
                        istrue = True
                    End If
                Else
                    '// DAFTAR PARTNER BARU
                    Execute("INSERT INTO XPartner (edinumber, localname, network, snrf, ediname, email, mobilephone,usecert,cername) VALUES ('" & SqlText(Trim(txtEdinumber.Text)) & "','" & SqlText(txtLocalname.Text) & "','" & SqlText(cboNetwork.Text) & "','" & SqlText(txtSNRF.Text) & "','" & SqlText(txtEdiname.Text) & "','" & SqlText(txtEmail.Text) & "','" & SqlText(txtMobile.Text) & "','" & use & "','" & SqlText(cer) & "')")
                    istrue = True
                End If

                ' Log body lists the identifying fields, e.g. "Partner detail:" followed by lines
                ' for Localname, EDI Number and SNRF.
                Dim str As String = "Partner detail:" & vbCrLf & _
                                    "  Localname   = " & txtLocalname.Text & vbCrLf & _
                                    "  EDI Number  = " & txtEdinumber.Text & vbCrLf & _
                                    "  SNRF        = " & txtSNRF.Text
                If istrue Then
                    ' The mode flag picks the log title, add or edit.
                    If cboNetwork.Enabled = True Then
                        save2log(myUsername & ": Add new partner", str)
                    Else
                        save2log(myUsername & ": Edit existing partner", str)
                    End If
                    '// TUTUP
                    cmdCancel_Click(sender, New System.EventArgs)
                End If
                ' Refreshes the partner list on frmPartner after either branch, even when a
                ' duplicate was refused.
                frmPartner.ShowPartners()
            Case MsgBoxResult.No
                cmdCancel_Click(sender, New System.EventArgs)
        End Select
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()

    End Sub

    Private Sub txtEdiname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdiname.TextChanged
        ' MustUpperCase runs on each text change, in addition to the Upper casing set on
        ' txtEdiname in the designer.
        MustUpperCase(txtEdiname)
    End Sub

    Private Sub txtEdinumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdinumber.TextChanged
        MustUpperCase(txtEdinumber)
    End Sub

    Private Sub txtEmail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.GotFocus
        HighlightMe(txtEmail)
    End Sub

    Private Sub txtLocalname_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLocalname.GotFocus
        HighlightMe(txtLocalname)
    End Sub

    Private Sub txtLocalname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocalname.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtSNRF.Focus()
        End If
    End Sub

    Private Sub txtLocalname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLocalname.TextChanged
        MustUpperCase(txtLocalname)
    End Sub

    Private Sub txtMobile_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMobile.GotFocus
        HighlightMe(txtMobile)
    End Sub

    Private Sub txtMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobile.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cmdSave.Focus()
        End If
    End Sub

    Private Sub txtSNRF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSNRF.GotFocus
        HighlightMe(txtSNRF)
    End Sub

    Private Sub txtSNRF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSNRF.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' In edit mode the EDI number box is disabled, so focus skips straight to the EDI
            ' name.
            If txtEdinumber.Enabled Then
                txtEdinumber.Focus()
            Else
                txtEdiname.Focus()
            End If
        End If
    End Sub

    Private Sub cboNetwork_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboNetwork.KeyPress
        ' Every typed character is replaced with the null character, so the network can only be
        ' chosen from the list, not typed.
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Fills cbcer with every Namecertificate from XCer in reader order and shows the first one;
    ''' when XCer is empty the list stays empty and the text is set to namecer's default.
    ''' </summary>
    Public Sub shoCer()
        Dim namecer As String
        openConn()
        Dim kira As Integer = 0
        StrSQL = "SELECT * FROM XCer"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader()
        If objDataReader.HasRows Then


            cbcer.Items.Clear()

            Do While objDataReader.Read()
                kira = kira + 1
                ' Only the first row's name is kept as the default selection.
                If kira = 1 Then
                    namecer = objDataReader.Item("Namecertificate").ToString()
                End If

                cbcer.Items.Add(objDataReader.Item("Namecertificate").ToString())
            Loop
        End If
        cbcer.Text = namecer

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
    End Sub



    ''' <summary>
    ''' Certificate list is enabled and reloaded when either signing or encryption is ticked; both
    ''' boxes start hidden and disabled in the designer.
    ''' </summary>
    Private Sub ChkEncrypt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkEncrypt.CheckedChanged
        If ChkSign.Checked = True Or ChkEncrypt.Checked = True Then
            cbcer.Enabled = True
            lblviewcer.Enabled = True

            cbcer.Items.Clear()
            shoCer()
        Else
            cbcer.Text = Nothing
            cbcer.Enabled = False
            lblviewcer.Enabled = True
        End If
    End Sub

    Private Sub ChkSign_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkSign.CheckedChanged
        If ChkSign.Checked = True Or ChkEncrypt.Checked = True Then
            cbcer.Enabled = True
            lblviewcer.Enabled = True

            cbcer.Items.Clear()
            shoCer()
        Else
            cbcer.Text = Nothing
            cbcer.Enabled = False
            lblviewcer.Enabled = False

        End If
    End Sub

    Private Sub lblviewcer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblviewcer.Click
        ' Shows details for the certificate name currently in the combo text, which may be typed
        ' rather than picked.
        frmCertDetail.ViewCer(cbcer.Text)
    End Sub


    ''' <summary>
    ''' Ticking reloads the list and enables selection and viewing; unticking clears the name so an
    ''' empty cername is saved.
    ''' </summary>
    Private Sub CBUseCertificate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBUseCertificate.CheckedChanged
        If CBUseCertificate.Checked = True Then
            cbcer.Items.Clear()
            shoCer()
            cbcer.Enabled = True
            lblviewcer.Enabled = True
        Else
            cbcer.Text = Nothing
            cbcer.Enabled = False
            lblviewcer.Enabled = False
        End If

        ONLY_EDIT_USECERT = 1
    End Sub

    Private Sub cbcer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbcer.SelectedIndexChanged

    End Sub
End Class
