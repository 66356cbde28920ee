''' <summary>
''' Loads the settings row from XSetting into the form, lists private certificates from XCer in the
''' certificate box, and keeps each dependent field enabled only while its checkbox is on. On save
''' it validates the fields and writes the timeout and retry count to the registry and to shared
''' fields. It then updates the XSetting row, or inserts one if the table is empty, and refreshes
''' the shared certificate name, password and file fields from a join with XCer. The connection,
''' command and reader are shared fields reused in turn, so each reader must be closed before the
''' next command on that connection. The test button calls OpenConnect and reports the shared
''' errorstat flag.
''' </summary>
Public Class frmConfiguration

    Private strServer As String
    Private intDaysDelete As Integer
    ''' <summary>
    ''' Groups the two connection-type buttons so the save code can test index 0 (dial-up, stored as
    ''' "0") against the other choice (stored as "1"). It is filled in Load, so it is Nothing until
    ''' the form has loaded.
    ''' </summary>
    Private optConnect() As RadioButton

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the first XSetting row into the controls, then the private certificates into cbcer.
    ''' The first reader is closed before the second query because both use the same shared
    ''' connection and reader field.
    ''' </summary>
    Private Sub frmConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '----------connection type buttons
        optConnect = New RadioButton() {optConnect0, optConnet1}
        '----------------------------

        openConn()
        '--- fetch from xsetting

        StrSQL = "SELECT * from xsetting"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)

        objDataReader = objCommand.ExecuteReader
        ' Read is called before HasRows is tested. On an empty table HasRows is False, so the
        ' controls keep their designer defaults.
        objDataReader.Read()

        ' Timeout and retry count come from shared fields rather than the table, because save
        ' stores them in the registry and not in XSetting.
        tbTimeout.Text = strtimeout
        tbTryConnect.Text = strtryconnect

        If objDataReader.HasRows Then
            ' These three columns are assigned straight to Checked, so they must hold values VB
            ' can convert to Boolean.
            chkSSL.Checked = objDataReader.Item("enabledssl")
            chkProxy.Checked = objDataReader.Item("useproxy")
            chkAuthor.Checked = objDataReader.Item("authentication")
            txtServer.Text = objDataReader.Item("server_name").ToString
            txtEdinumber.Text = objDataReader.Item("edinumber").ToString
            txtPassword.Text = objDataReader.Item("edipassword").ToString
            txtDaysDelete.Text = objDataReader.Item("daysdelete").ToString
            txtPort.Text = objDataReader.Item("port_number").ToString
            txtPortSSL.Text = objDataReader.Item("portssl").ToString
            txtUsername.Text = objDataReader.Item("username").ToString
            txtPwd.Text = objDataReader.Item("password").ToString
            txtProxyAddr.Text = objDataReader.Item("proxy").ToString
            txtProxyPort.Text = objDataReader.Item("port").ToString
            ' DBNull.ToString gives an empty string, so a null cernamexs shows as a blank
            ' certificate.
            cbcer.Text = IIf(IsDBNull(objDataReader.Item("cernamexs").ToString), "", objDataReader.Item("cernamexs").ToString)
            If objDataReader.Item("connection_type").ToString = "0" Then
                optConnect0.Checked = True
            ElseIf objDataReader.Item("connection_type").ToString = "1" Then
                optConnet1.Checked = True
            End If

        End If


        ' The EDI number and password cannot be edited on this screen. Each other field follows
        ' its checkbox as loaded; for example, with proxy unchecked the address and port stay
        ' disabled.
        txtEdinumber.Enabled = False
        txtPassword.Enabled = False
        txtProxyAddr.Enabled = If(chkProxy.CheckState <> CheckState.Unchecked, True, False)
        txtProxyPort.Enabled = If(chkProxy.CheckState <> CheckState.Unchecked, True, False)
        txtUsername.Enabled = If(chkAuthor.CheckState <> CheckState.Unchecked, True, False)
        txtPortSSL.Enabled = If(chkSSL.CheckState <> CheckState.Unchecked, True, False)
        txtPwd.Enabled = If(chkAuthor.CheckState <> CheckState.Unchecked, True, False)

        objDataReader.Close()
        objCommand.Dispose()

        StrSQL = "select * from xcer where flagprivate='1'"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        If objDataReader.HasRows Then
            cbcer.Items.Clear()
            ' A blank first entry lets the user choose no certificate. The list is rebuilt only
            ' when at least one row has flagprivate '1'; otherwise the designer's empty list
            ' stays.
            cbcer.Items.Add("")
            While objDataReader.Read
                cbcer.Items.Add(objDataReader.Item("namecertificate").ToString)
            End While
        End If
        objDataReader.Close()
        objCommand.Dispose()
    End Sub

    Private Sub optConnect0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optConnect0.Click
        If optConnect0.Checked Then
            ' Choosing dial-up turns on the dial-up list and its buttons and turns off every proxy
            ' and authentication control. The checkbox values themselves are left unchanged.
            lstDUN.Enabled = True : cmdAdd.Enabled = True : cmdRefresh.Enabled = True : chkAuthor.Enabled = False
            chkProxy.Enabled = False
            txtProxyAddr.Enabled = False : txtProxyPort.Enabled = False : txtUsername.Enabled = False : txtPwd.Enabled = False
        End If
    End Sub

    Private Sub optConnet1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optConnet1.Click
        If optConnet1.Checked Then
            ' Choosing the dedicated line re-enables the proxy controls. Username and password
            ' stay disabled until chkAuthor is clicked.
            lstDUN.Enabled = False : cmdAdd.Enabled = False : cmdRefresh.Enabled = False : chkAuthor.Enabled = True
            chkProxy.Enabled = True
            txtProxyAddr.Enabled = True : txtProxyPort.Enabled = True : txtUsername.Enabled = False : txtPwd.Enabled = False
        End If
    End Sub

    Private Sub chkAuthor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


            If chkAuthor.Checked Then
                txtUsername.Enabled = True : txtPwd.Enabled = True : txtUsername.SelectionStart = 0
            Else
                txtUsername.Enabled = False : txtPwd.Enabled = False : txtUsername.Text = "" : txtPwd.Text = ""
            End If
    End Sub

    Private Sub chkProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkProxy.Checked Then
            chkAuthor.Enabled = True
            txtProxyAddr.Enabled = True : txtProxyPort.Enabled = True : txtProxyAddr.SelectionStart = 0
        Else
            chkAuthor.Enabled = False : chkAuthor.Checked = False
            txtProxyAddr.Enabled = False : txtProxyPort.Enabled = False : txtUsername.Enabled = False : txtPwd.Enabled = False
            txtProxyAddr.Text = "" : txtProxyPort.Text = "" : txtUsername.Text = "" : txtPwd.Text = ""
        End If
    End Sub

    Private Sub chkSSL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSSL.Click
        ' Clearing SSL also empties the SSL port, so a later update stores an empty portssl.
        If chkSSL.Checked Then
            txtPortSSL.Enabled = True
        Else
            txtPortSSL.Enabled = False : txtPortSSL.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal; for example
    ''' O'Brien becomes O''Brien. The numeric flag parts of the statements do not pass through it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try
            Dim sqlQuery As String
            Dim tmpstr As String
            Dim tmpint As Integer
            Dim strmsg As String

            ' Timeout and retry count are checked first. They are written to the registry, under
            ' the X2 application and a section named by GetMyEdinumber, before any other check
            ' runs, so they persist even when a later check stops the save.
            If tbTimeout.Text = "" Then
                MsgBox("Timeout setting is empty", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If tbTryConnect.Text = "" Then
                MsgBox("Try Connection is empty")
                Exit Sub
            End If
            Call SaveSetting("X2", GetMyEdinumber, "timeout", tbTimeout.Text)
            Call SaveSetting("X2", GetMyEdinumber, "tryconnection", tbTryConnect.Text)
            ' The shared fields are updated too, so the next Load shows the new values.
            strtimeout = tbTimeout.Text
            strtryconnect = tbTryConnect.Text

            If chkProxy.CheckState = CheckState.Checked Then


                If Trim(txtProxyAddr.Text) = "" Then
                    MsgBox("You must specify your PROXY.", MsgBoxStyle.Information, "X2 V 2.0")
                    txtProxyAddr.Focus()
                    Exit Sub
                End If
            End If
            If Trim(txtServer.Text) = "" Then
                MsgBox("You must specify server name.", MsgBoxStyle.Information, "X2 V 2.0")
                txtServer.Focus()
                Exit Sub
            End If
            ' The EDI number box is disabled on this screen, so focus moves to it only when it is
            ' enabled.
            If Trim(txtEdinumber.Text) = "" Then
                MsgBox("You must specify your EDINUMBER.", MsgBoxStyle.Information, "X2 V 2.0")
                If txtEdinumber.Enabled = True Then txtEdinumber.Focus()
                Exit Sub
            End If
            ' Username and password are required only while authentication is checked, and the
            ' username is tested first.
            If chkAuthor.CheckState = CheckState.Checked Then
                If Trim(txtUsername.Text) = "" Then
                    MsgBox("You must specify your Username Authentication.", MsgBoxStyle.Information, "X2 V 2.0")
                    txtUsername.Focus()
                    Exit Sub
                ElseIf Trim(txtPwd.Text) = "" Then
                    MsgBox("You must specify your PASSWORD authentiction.", MsgBoxStyle.Information, "X2 V 2.0")
                    txtPwd.Focus()
                    Exit Sub
                End If
            End If

            If Trim(txtPassword.Text) = "" Then
                MsgBox("You must specify your PASSWORD.", MsgBoxStyle.Information, "X2 V 2.0")
                txtPassword.Focus()
                Exit Sub
            End If
            If Trim(txtDaysDelete.Text) = "" Then
                MsgBox("You must specify number of days before delete.", MsgBoxStyle.Information, "X2 V 2.0")
                txtDaysDelete.Focus()
                Exit Sub
            End If

            ' The SSL port is required only while SSL is checked.
            If chkSSL.Checked Then
                If txtPortSSL.Text = "" Then
                    MsgBox("Please specify port number", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If

            ' Any value below 3, or text CInt cannot convert, becomes 3. For example, "1" and
            ' "abc" both become "3", while "14" stays.
            Try
                If CInt(txtDaysDelete.Text) < 3 Then txtDaysDelete.Text = "3"
            Catch ex As Exception
                txtDaysDelete.Text = "3"
            End Try

            ' Each character must lie between "0" and ":" by character code. For example, "2.6"
            ' passes the CInt step because it rounds to 3, but it is rejected here because "."
            ' falls below "0".
            For tmpint = 1 To Len(txtDaysDelete.Text)
                If Asc(Mid(txtDaysDelete.Text, tmpint, 1)) < Asc("0") Or _
                            Asc(Mid(txtDaysDelete.Text, tmpint, 1)) > Asc(":") Then
                    MsgBox("Days before delete must in numeric value.", MsgBoxStyle.Information, "X2 V 2.0")
                    txtDaysDelete.Focus()
                    Exit Sub
                End If
            Next

            If optConnect(0).Checked Then
                tmpstr = "0"
            Else
                tmpstr = "1"
            End If
            ' Yes saves and closes the form, No closes without saving, and Cancel leaves the form
            ' open with the edits in place.
            Select Case MsgBox("Are you sure want to save this network configuration ?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "X2 V 2.0")
                Case MsgBoxResult.Yes


                    ' Summary text for the log entry; it shows the connection-type label rather
                    ' than the stored 0 or 1.
                    strmsg = "Saving Network Configuration:" & vbCrLf & _
                            "   Connection Type    = " & IIf(tmpstr = "0", "Dial-up", "Leased-Line") & vbCrLf & _
                            "   Server Name        = " & txtServer.Text & vbCrLf & _
                            "   Port Number        = " & txtPort.Text & vbCrLf & _
                            "   EDINUMBER          = " & txtEdinumber.Text & vbCrLf & _
                            "   Days Before Delete = " & txtDaysDelete.Text


                    ' This SELECT only tests whether a settings row exists, which chooses between
                    ' UPDATE and INSERT.
                    Call openConn() : sqlQuery = "SELECT * FROM XSetting"

                    objCommand = New OleDb.OleDbCommand(sqlQuery, conn)
                    objDataReader = objCommand.ExecuteReader
                    Dim blnExists As Boolean = objDataReader.HasRows
                    objDataReader.Close()
                    objCommand.Dispose()

                    If blnExists Then
                        ' The UPDATE has no WHERE clause, so it rewrites every XSetting row.
                        ' Checkbox values are multiplied by -1 because VB converts True to -1, so
                        ' True becomes 1 and False becomes 0.
                        sqlQuery = "UPDATE XSetting SET connection_type = '" & tmpstr & _
                                                "',server_name = '" & SqlText(Trim(txtServer.Text)) & _
                                                "',port_number = '" & SqlText(Trim(txtPort.Text)) & _
                                                "',edinumber = '" & SqlText(txtEdinumber.Text) & _
                                                "',edipassword = '" & SqlText(txtPassword.Text) & _
                                                "',daysdelete = '" & SqlText(txtDaysDelete.Text) & _
                                                "',enabledssl = " & chkSSL.Checked * -1 & _
                                                ", portssl = '" & SqlText(Trim(txtPortSSL.Text)) & _
                                                "',[useproxy] = " & chkProxy.Checked * -1 & _
                                                ",[proxy] = '" & SqlText(Trim(txtProxyAddr.Text)) & _
                                                "',[port] = '" & SqlText(Trim(txtProxyPort.Text)) & _
                                                "',[authentication] = " & chkAuthor.Checked * -1 & _
                                                ",[username]='" & SqlText(Trim(txtUsername.Text)) & _
                                                "',[password]= '" & SqlText(Trim(txtPwd.Text)) & _
                                                "',cernameXS='" & SqlText(cbcer.Text) & "'"
                        Execute(sqlQuery)
                    Else
                        ' An insert stores the three flags, the SSL port, proxy and login columns
                        ' as the form holds them.
                        Execute("INSERT INTO XSetting (connection_type, server_name, port_number, edinumber, edipassword, daysdelete,enabledssl,portssl,useproxy,proxy,port,authentication,username,password,cernameXS) VALUES ('" & tmpstr & _
                                                                    "','" & SqlText(Trim(txtServer.Text)) & _
                                                                    "','" & SqlText(Trim(txtPort.Text)) & _
                                                                    "','" & SqlText(txtEdinumber.Text) & _
                                                                    "','" & SqlText(txtPassword.Text) & _
                                                                    "','" & SqlText(txtDaysDelete.Text) & _
                                                                    "'," & chkSSL.Checked * -1 & ",'" & SqlText(Trim(txtPortSSL.Text)) & _
                                                                    "'," & chkProxy.Checked * -1 & ",'" & SqlText(Trim(txtProxyAddr.Text)) & _
                                                                    "','" & SqlText(Trim(txtProxyPort.Text)) & _
                                                                    "'," & chkAuthor.Checked * -1 & ",'" & SqlText(Trim(txtUsername.Text)) & _
                                                                    "','" & SqlText(Trim(txtPwd.Text)) & "','" & SqlText(cbcer.Text) & "')")
                    End If
                    '--- configuration certificate
                    openConn()
                    ' The LEFT JOIN keeps the settings row even when no certificate matches
                    ' cernameXS. In that case the XCer columns are DBNull, and ToString turns them
                    ' into empty strings. Only the first row is read into the shared certificate
                    ' fields.
                    objCommand = New OleDb.OleDbCommand("SELECT * FROM XSetting LEFT JOIN XCer ON XSetting.CernameXS = XCer.Namecertificate", conn)
                    objDataReader = objCommand.ExecuteReader
                    If objDataReader.HasRows = True Then
                        objDataReader.Read()
                        cerconfig = IIf(IsDBNull(objDataReader.Item("namecertificate").ToString), "", objDataReader.Item("namecertificate").ToString)
                        cerpasswordconfig = IIf(IsDBNull(objDataReader.Item("passwordx").ToString), "", objDataReader.Item("passwordx").ToString)
                        cerfileconfig = IIf(IsDBNull(objDataReader.Item("filenamex").ToString), "", objDataReader.Item("filenamex").ToString)
                    Else
                        ' Nothing, rather than empty strings, marks that no settings row was
                        ' found.
                        cerconfig = Nothing
                        cerpasswordconfig = Nothing
                        cerfileconfig = Nothing
                    End If
                    objDataReader.Close()
                    objCommand.Dispose()

                    closeConn()
                    save2log(myUsername & ": Save network configuration", strmsg)
                    MsgBox("Save network configuration successfull.", MsgBoxStyle.Information, "X2 V 2.0")
                    ' Closing goes through the Close button handler, so the Yes and No answers end
                    ' the same way.
                    cmdClose_Click(sender, New System.EventArgs)

                Case MsgBoxResult.No
                    cmdClose_Click(sender, New System.EventArgs)
            End Select


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "X2 V 2.0")
        End Try
    End Sub

    ''' <summary>
    ''' Allows only the digits 0 to 9 (codes 48 to 57) and Backspace (code 8). Any other key is
    ''' replaced by Chr(0), which the TextBox ignores, so typed letters and punctuation never reach
    ''' the field.
    ''' </summary>
    Private Sub txtProxyPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim ch As Char = e.KeyChar
        If ch >= Chr(48) AndAlso ch <= Chr(57) Then
            txtProxyPort.Focus()
        ElseIf ch = Chr(8) Then
            txtProxyPort.Focus()
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub


    ''' <summary>
    ''' Same digit-and-Backspace filter as the proxy port, applied to the server port.
    ''' </summary>
    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPort.KeyPress
        Dim ch As Char = e.KeyChar
        If ch >= Chr(48) AndAlso ch <= Chr(57) Then
            txtPort.Focus()
        ElseIf ch = Chr(8) Then
            txtPort.Focus()
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPort.TextChanged

    End Sub

    ''' <summary>
    ''' Same digit-and-Backspace filter, applied to the SSL port.
    ''' </summary>
    Private Sub txtPortSSL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPortSSL.KeyPress
        Dim ch As Char = e.KeyChar
        If ch >= Chr(48) AndAlso ch <= Chr(57) Then
            txtPortSSL.Focus()
        ElseIf ch = Chr(8) Then
            txtPortSSL.Focus()
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub chkProxy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lblviewcer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblviewcer.Click

        ' Passes whatever text is in the certificate box, which may be the blank entry or typed
        ' text, to frmCertDetail.ViewCer.
        frmCertDetail.ViewCer(cbcer.Text)

    End Sub

    Private Sub chkProxy_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProxy.CheckedChanged

    End Sub

    Private Sub chkProxy_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProxy.Click
        If chkProxy.Checked Then
            chkAuthor.Enabled = True
            txtProxyAddr.Enabled = True : txtProxyPort.Enabled = True : txtProxyAddr.SelectionStart = 0
        Else
            ' Setting Checked in code raises CheckedChanged, not Click, so chkAuthor_Click1 does
            ' not run. That is why the username and password fields are disabled and cleared here
            ' directly.
            chkAuthor.Enabled = False : chkAuthor.Checked = False
            txtProxyAddr.Enabled = False : txtProxyPort.Enabled = False : txtUsername.Enabled = False : txtPwd.Enabled = False
            txtProxyAddr.Text = "" : txtProxyPort.Text = "" : txtUsername.Text = "" : txtPwd.Text = ""
        End If
    End Sub

    Private Sub chkAuthor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuthor.CheckedChanged

    End Sub

    Private Sub chkAuthor_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuthor.Click
        If chkAuthor.Checked Then
            txtUsername.Enabled = True : txtPwd.Enabled = True : txtUsername.SelectionStart = 0
        Else
            ' Turning authentication off also clears the username and password, so a later update
            ' writes empty strings for them.
            txtUsername.Enabled = False : txtPwd.Enabled = False : txtUsername.Text = "" : txtPwd.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Clamps the timeout to the range 50000 to 999999999 when focus leaves the box. An empty box
    ''' counts as 0 and becomes "50000", and "1200" also becomes "50000". A Long holds values above
    ''' the Integer range.
    ''' </summary>
    Private Sub tbTimeout_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTimeout.LostFocus

        Dim stimeout As Long
        Try
            If Trim(tbTimeout.Text) = "" Then stimeout = 0 Else stimeout = CLng(Trim(tbTimeout.Text))
        Catch ex As Exception
            stimeout = 0
        End Try

        If stimeout > 999999999 Then tbTimeout.Text = "999999999"
        If stimeout < 50000 Then tbTimeout.Text = "50000"

        stimeout = 0

    End Sub

    Private Sub tbTimeout_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTimeout.TextChanged

    End Sub

    Private Sub tbTryConnect_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTryConnect.TextChanged
        ' Val reads the leading number, so "25" becomes 10 while "abc" counts as 0 and is left as
        ' typed. Assigning 10 raises TextChanged again, but 10 is not above 10, so it stops there.
        If Val(tbTryConnect.Text) > 10 Then
            tbTryConnect.Text = 10
        End If
    End Sub

    Private Sub CmdLisenceAgrement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLisenceAgrement.Click
        ' OpenConnect is called with the address from GetUrlWSDL, and the result is read
        ' afterwards from the shared errorstat flag, so that call is what must set the flag.
        OpenConnect(GetUrlWSDL)
        If Not errorstat Then
            MsgBox("Connection Success.", MsgBoxStyle.Information)
        Else
            MsgBox("Connection Failed.", MsgBoxStyle.Critical)
        End If
    End Sub
End Class
