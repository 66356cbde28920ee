''' <summary>
''' About box that also handles product activation and update checks. Activation reads the EDI
''' number from the first XSetting row and the company from the first XModule row over the shared
''' OleDb connection. It closes that connection, opens the web service at GetUrlWSDL, and accepts
''' the account only if the third field of its semicolon-separated profile reply matches a fixed
''' value. It then builds a token from the registry "lsn" value plus the current time, encrypts it
''' and hashes it with MD5. The token is sent to the server and stored in the registry along with
''' the "flg" marker that the Load handler reads to show the activated state.
''' </summary>
Public Class frmabt
    Private Sub CmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRegister.Click
        Dim lsnnameprv, wscurlprv, edinumberprv, edipasswordprv As String
        Dim lsnsystime, tokenofcus, tokensvr, company As String
        Dim arrtoken() As String

        Try


            Me.Cursor = Cursors.WaitCursor

            ' The service URL is read before the database is opened, so it is still at hand after
            ' CloseConn.
            wscurlprv = GetUrlWSDL()

            OpenConn()
            StrSQL = "SELECT * FROM XSetting"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader

            ' Only the first row is read. With no rows the EDI number is blank and the password
            ' stays unassigned.
            If objDataReader.HasRows Then
                objDataReader.Read()
                edinumberprv = Trim(objDataReader("edinumber").ToString)
                edipasswordprv = Trim(objDataReader("edipassword").ToString)
            Else
                edinumberprv = ""
            End If

            objCommand.Dispose()
            objDataReader.Close()
            StrSQL = "SELECT * FROM XModule"

            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader

            If objDataReader.HasRows Then
                objDataReader.Read()
                company = Trim(objDataReader("company"))
            Else
                company = ""
            End If
            objCommand.Dispose()
            objDataReader.Close()

            ' The local connection is closed before the service call, and errorstat then tells
            ' whether the service session opened.
            CloseConn()
            OpenConnect(wscurlprv)
            If errorstat = False Then

                'cek lisensi prd
                tokenofcus = cx.wscUserProfile(edinumberprv)
                arrtoken = Split(tokenofcus, ";")

                ' re-check token
                If tokenofcus = "no record found" Then
                    MsgBox("Activation failed, you not have edinumber", MsgBoxStyle.Exclamation)
                Else
                    ' This is reached only for replies other than "no record found", which has no
                    ' third field to index.
                    If arrtoken(2) = "1234567890" Then

                        lsnnameprv = GetSetting("X2", GetMyEdinumber(), "lsn", "")
                        ' Appending the current time to the stored license name makes each
                        ' activation produce a different token before encryption and hashing.
                        lsnsystime = encrTPLDS(lsnnameprv & Format(DateAndTime.Now, "yyyyMMddhhmssfff"))
                        tokensvr = encrMD5(lsnsystime)

                        ' The password sent is myEdipassword, not the value read from XSetting.
                        cx.wscUpdateUserProfile(edinumberprv, company, myEdipassword, tokensvr)

                        ' The token is kept under "ul", and "flg" = "1" makes the next Load
                        ' disable registration.
                        SaveSetting("X2", GetMyEdinumber(), "ul", tokensvr)
                        SaveSetting("X2", GetMyEdinumber(), "flg", "1")
                        MsgBox("Activation Success, Please restart application", MsgBoxStyle.Information, "X2")

                        CmdRegister.Enabled = False
                    Else
                        MsgBox("Activation failed, Please contact SAMPLE TRADE SERVICES" & vbCrLf & "Phone(+00)00 0000000 or email to support@vendor.example", MsgBoxStyle.Exclamation, "x2")
                    End If
                End If

            Else
                MsgBox("Activation failed,User login invalid, Please contact SAMPLE TRADE SERVICES" & vbCrLf & "Phone(+00)00 0000000 or email to support@vendor.example", MsgBoxStyle.Exclamation, "x2")
            End If
            ' cx is released on success, failure and in the Catch block alike.
            cx = Nothing


            Me.Cursor = Cursors.Default

        Catch ex As Exception
            writerorr(ex.ToString)
            cx = Nothing
        End Try
    End Sub

    Private Sub frmabt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim flagged As Boolean
        ' A missing "flg" key defaults to "0", which converts to False, so registration stays
        ' enabled until activation succeeds.
        flagged = CBool(GetSetting("X2", GetMyEdinumber(), "flg", "0"))

        If flagged = False Then
            CmdRegister.Enabled = True
        Else
            CmdRegister.Enabled = False
            lblactivstate.Text = "Application is active"
            lblactiveinstruction.Visible = False
            CmdLisenceAgrement.Visible = True

        End If
        LBLV.Text = "V 2.0"
        lbllastupdate.Text = "Last Update 12-09-2014"
    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The caption and cursor change before checkupdate and are restored after it returns.
        Button1.Text = "Please Wait.."
        Me.Cursor = Cursors.WaitCursor
        AutoUpdate.checkupdate()
        Button1.Text = "&Check for Update"
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub CmdLisenceAgrement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLisenceAgrement.Click
        frmLisenceAgreement.ShowDialog()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        FrmHistoryUpdate.ShowDialog()

    End Sub
End Class
