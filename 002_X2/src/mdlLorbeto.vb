' Data-access, crypto and workflow helpers for an EDI exchange client, built on one Jet OLE DB
' connection to XData.ext and on shared command, reader and session fields that most routines
' overwrite. Main checks the database and the registry activation, loads the own-certificate
' settings, then starts a command-line runner or the login form, where RegisteredUser sets the
' permission flags. Outbound files pass through AddQueuedList: partner and relationship checks,
' parser output, ChkUseCert signing and encryption, a file under Doc and a Queued XTransaction
' row. ListReceivedLocal reverses the envelope for received rows. GetSNRF keeps each partner's
' sequence counter in XPartner.snrf, and most errors go to the errlog file through writerorr
' instead of being raised.
Imports System.Data.OleDb

Imports System.Text
Imports System.XML
Imports X2.fenrevo
Imports X2.mdlSecutiry
Imports RichTextBoxPrintCtrl
Imports System.IO
Imports System.Web.Services.Protocols
Imports Chilkat
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Module mdlLorbeto


    Public cx As New Services
    ''' <summary>
    ''' Collects missing-file messages while AddQueuedList checks the mapper and config files. It is
    ''' cleared at the start of each call and again right after it has been written to the status
    ''' file.
    ''' </summary>
    Public ErorStatusModul As String
    ''' <summary>
    ''' Folder of the running executable. Certificates are looked up under its cer subfolder, and
    ''' the APRF mapper, config, EDI and XSL files, received files, the Binary folder and the errlog
    ''' file are all resolved against it.
    ''' </summary>
    Public appPath As String = My.Application.Info.DirectoryPath
    Public objCommand As OleDbCommand
    Public objDataAdapter As OleDbDataAdapter
    ''' <summary>
    ''' Shared reader that most query helpers overwrite. A helper that assigns it replaces whatever
    ''' reader its caller held, so the name lookups called inside reader loops (Edinumber2Localname,
    ''' APRF2DocName) use dreader instead.
    ''' </summary>
    Public objDataReader As OleDbDataReader
    Public dreader As OleDbDataReader
    Public objDataTable As New DataTable
    Public objDataSet As New DataSet
    Public StrSQL As String
    ''' <summary>
    ''' The one connection used by every database helper in this module. openConn opens it only when
    ''' it is closed, so helpers called from inside other helpers run on the same open connection,
    ''' and a single closeConn ends it for all of them.
    ''' </summary>
    Public conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\XData.ext;Jet OLEDB:Database Password=<database-password>")
    Public Username As String
    Public Password As String
    Public mProcess As String

    ''' <summary>
    ''' Version text that CekVersi appends to ver.txt.
    ''' </summary>
    Public Const vsn As String = "V 2.0"
    Public Const titleMsgbox As String = "X2 V 2.0"
    Public Const lastupdate As String = "12-09-2014"

    Public Const strTitleMessageBox As String = "X2 V 2.0"
    Public server_extreme As String
    Public csr As Byte
    Public ZXPATH As String
    Public cur As New Form

    Public snrftemp As String
    Public snrfsspc As String
    Private blEmptyText As Boolean
    Private strfields, strvalue, strEdinumber As String
    ''' <summary>
    ''' Number of column tokens held in myLogger. AddQueued and DelQueued read entries 1 to
    ''' intTotal, and a value of 0 makes them write their fixed date, time, SNRF, partner and status
    ''' layout instead.
    ''' </summary>
    Public intTotal As Integer

    Public myUsername, myEdinumber, myEdipassword, myTimeout As String
    Public bolOutbound, bolSent, bolReceived, bolDocument, bolPartner, bolUserman, _
            bolImmediate, bolScheduller, bolNetwork, bolEvent, bolDigitalSign As Boolean
    Public strTokenPwd As String
    Public myLogger(10) As String
    Public myParam(20) As String
    ''' <summary>
    ''' Set by RegExpTest when the digit part of an SNRF starts with 0. GetSNRF reads it to choose
    ''' the zero-padded branch and then resets it to False.
    ''' </summary>
    Public blSnrfZero As Boolean
    ''' <summary>
    ''' Raw digit run captured by RegExpTest before it increments it, for example "0009". GetSNRF
    ''' returns it unchanged in the zero-padded case.
    ''' </summary>
    Public strCurrentSnrf As String

    Public Const strUrlWSDL As String = "/X2Service/Services?WSDL"
    ''' <summary>
    ''' Own certificate name, password and file name, loaded once by Main from the first XSetting
    ''' row left-joined to XCer. ChkUseCert signs with the file and password, and decrypt calls in
    ''' ListReceivedLocal and CheckDecryptValidate use them to open the private key.
    ''' </summary>
    Public cerconfig As String
    Public cerpasswordconfig As String
    Public cerfileconfig As String

    ''' <summary>
    ''' Filled in Main from the registry with defaults "100000" and "3", converted implicitly. A
    ''' non-numeric stored value throws inside Main's empty Catch, which leaves this and any later
    ''' setting at zero.
    ''' </summary>
    Public strtimeout As Integer
    Public strtryconnect As Byte
    Public Msg As Integer
    Public intResponse As Integer

    Public blEdit As Boolean

    Private m_utf8 As UTF8Encoding = New UTF8Encoding()
    ''' <summary>
    ''' Converts text to its UTF-8 bytes and then to Base64, for example "AB" becomes "QUI=".
    ''' Decodex reverses it.
    ''' </summary>
    Public Function Encodex(ByVal strencode As String) As String
        Try
            Dim encodedByte As Byte() = System.Text.Encoding.UTF8.GetBytes(strencode)
            strencode = System.Convert.ToBase64String(encodedByte)

            Return strencode
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Function
    ''' <summary>
    ''' Reverses Encodex, turning Base64 back into UTF-8 text. There is no Try here, so input that
    ''' is not valid Base64 raises a FormatException to the caller.
    ''' </summary>
    Public Function Decodex(ByVal STR As String) As String
        Dim toDecodeByte As Byte() = System.Convert.FromBase64String(STR)
        STR = System.Text.Encoding.UTF8.GetString(toDecodeByte)

        Return STR

    End Function

    ''' <summary>
    ''' Checks a Base64 RSA signature over str against the public key of a certificate file in
    ''' appPath\cer. The key is exported from the certificate, re-imported into an Rsa object as
    ''' XML, and the signature is verified with SHA-1. Any failed step shows a message box and
    ''' leaves the Boolean result at its default False.
    ''' </summary>
    Public Function validate_sign(ByVal str As String, ByVal cer As String, ByVal pwd As String, ByVal sig As String) As Boolean
        Dim objCert As Chilkat.Cert
        Dim objPubKey As Chilkat.PublicKey
        Dim objRsa As New Chilkat.Rsa
        objPubKey = New Chilkat.PublicKey
        Dim pubKeyXml As String
        Dim success As Boolean
        ' The Rsa component must be unlocked before any other call. When unlocking fails nothing
        ' is verified and the result stays False.
        Dim unlocked As Boolean = objRsa.UnlockComponent("<chilkat-rsa-unlock-code>")
        Dim verified As Boolean

        If Not unlocked Then
            MsgBox("Component is not unlocked", MsgBoxStyle.OkOnly)
        Else
            ' The signature passed in sig is read as Base64 because of this encoding mode.
            objRsa.EncodingMode = "base64"
            objCert = New Chilkat.Cert
            ' The cer argument is a file name relative to appPath\cer, not a full path.
            success = objCert.LoadFromFile(appPath & "\cer\" & cer)
            If Not success Then
                MsgBox(objCert.LastErrorText, MsgBoxStyle.OkOnly)
            Else
                objPubKey = objCert.ExportPublicKey()
                pubKeyXml = objPubKey.GetXml()
                success = objRsa.ImportPublicKey(pubKeyXml)
                If Not success Then
                    MsgBox(objRsa.LastErrorText, MsgBoxStyle.OkOnly)
                Else
                    ' VerifyStringENC hashes str with SHA-1 and compares the result with the
                    ' decoded signature. Only on this path does the function return the
                    ' verification result.
                    verified = objRsa.VerifyStringENC(str, "SHA-1", sig)
                    validate_sign = verified
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Decrypts Base64 RSA ciphertext with the private key of a PFX file in appPath\cer opened with
    ''' pwd. ListReceivedLocal and CheckDecryptValidate pass the own-certificate settings loaded by
    ''' Main. A failed unlock or PFX load shows a message box and returns Nothing.
    ''' </summary>
    Public Function decrypt(ByVal str As String, ByVal cer As String, ByVal pwd As String) As String
        Dim pfx As Chilkat.Cert
        Dim decString As String
        Dim privKeyXml As String
        Dim pk As Chilkat.PrivateKey
        Dim rsaUnlock As New Chilkat.Rsa
        pfx = New Chilkat.Cert
        pk = New Chilkat.PrivateKey
        Dim rsaDecrypt As New Chilkat.Rsa
        Dim success As Boolean = rsaUnlock.UnlockComponent("<chilkat-rsa-unlock-code>")
        Dim usePrivateKey As Boolean

        If Not success Then
            MsgBox("RSA component unlock failed", MsgBoxStyle.OkOnly)
        Else
            success = pfx.LoadPfxFile(appPath & "\cer\" & cer, pwd)
            If Not success Then
                MsgBox(pfx.LastErrorText, MsgBoxStyle.OkOnly)
            Else
                rsaDecrypt.EncodingMode = "base64"
                ' The private key travels out of the PFX as XML and into the decrypting Rsa
                ' object, which then holds the key used below.
                pk = pfx.ExportPrivateKey()
                privKeyXml = pk.GetXml()
                rsaDecrypt.ImportPrivateKey(privKeyXml)
                ' True selects decryption with the imported private key rather than a public key.
                usePrivateKey = True
                decString = rsaDecrypt.DecryptStringENC(str, usePrivateKey)
                decrypt = decString
            End If
        End If
    End Function

    ''' <summary>
    ''' Decrypts a hex-encoded string with Triple-DES in ECB mode and a fixed key set below. The
    ''' result is returned as text, or Nothing when the Crypt2 component cannot be unlocked.
    ''' </summary>
    Public Function decrypt3des(ByVal str As String) As String
        Dim crypt As New Chilkat.Crypt2
        Dim decString As String
        Dim success As Boolean = crypt.UnlockComponent("<chilkat-crypt-unlock-code>")

        If Not success Then
            MsgBox("Component is not unlocked", MsgBoxStyle.OkOnly)
        Else
            crypt.CryptAlgorithm = "3des"
            ' Input must be hex text, two characters per byte, because of this encoding mode.
            crypt.EncodingMode = "hex"
            crypt.KeyLength = 128
            crypt.CipherMode = "ecb"
            crypt.PaddingScheme = 3
            crypt.HashAlgorithm = "md5"
            crypt.SetEncodedKey("<3des-key>", "hex")
            decString = crypt.DecryptStringENC(str)
            decrypt3des = decString
        End If
    End Function

    ''' <summary>
    ''' Looks up a certificate by its name in XCer, loads the matching file from appPath\cer and
    ''' shows its subject fields and version in a message box. The information is displayed rather
    ''' than assigned to the function result.
    ''' </summary>
    Public Function ViewCer(ByVal cername As String) As String
        Dim filenamex As String
        Dim objCert As Chilkat.Cert
        Dim strInfo, passwordx As String
        Dim objRsa As New Chilkat.Rsa
        objCert = New Chilkat.Cert
        Dim success As Boolean
        Dim unlocked As Boolean = objRsa.UnlockComponent("<chilkat-rsa-unlock-code>")

        If Not unlocked Then
            MsgBox("Component is not unlocked", MsgBoxStyle.OkOnly)
        Else
            openConn()
            ' The XCer row supplies the stored file name and password. With no matching row both
            ' stay unset and the extension test below matches nothing.
            StrSQL = "SELECT * FROM XCer where namecertificate=?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, cername)
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                objDataReader.Read()
                passwordx = IIf(IsDBNull(objDataReader("passwordx").ToString), "", objDataReader("passwordx").ToString)
                filenamex = objDataReader("filenamex").ToString
            End If

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()

            ' The loader is chosen by the last three characters, upper-cased. "id.pfx" or "ID.P12"
            ' are opened with the stored password, while DER, CER and CRT files are loaded without
            ' one. Any other ending leaves success False and shows the error message.
            If UCase(Right(filenamex, 3)) = "PFX" Or UCase(Right(filenamex, 3)) = "P12" Then
                success = objCert.LoadPfxFile(appPath & "\cer\" & filenamex, passwordx)
            ElseIf UCase(Right(filenamex, 3)) = "DER" Then
                success = objCert.LoadFromFile(appPath & "\cer\" & filenamex)
            ElseIf UCase(Right(filenamex, 3)) = "CER" Or UCase(Right(filenamex, 3)) = "CRT" Then
                success = objCert.LoadFromFile(appPath & "\cer\" & filenamex)
            End If

            If Not success Then
                MsgBox("Error Certificate or Certificate Not exist", MsgBoxStyle.OkOnly)
            Else
                ' Subject fields from the loaded certificate are joined line by line with vbCrLf
                ' into one text for the message box.
                strInfo = "Country      :" & objCert.SubjectC & _
                    vbCrLf & "State=" & objCert.SubjectS & _
                    vbCrLf & "Location=" & objCert.SubjectL & _
                    vbCrLf & "Okula=" & objCert.SubjectO & _
                    vbCrLf & "Division                :" & objCert.SubjectOU & _
                    vbCrLf & "Company Name :" & objCert.SubjectCN & _
                    vbCrLf & "Email=" & objCert.SubjectE
                strInfo = strInfo & vbCrLf & "Version   :" & objCert.Version
                MsgBox(strInfo, MsgBoxStyle.OkOnly)
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens the shared connection only when it is closed, so callers can invoke it freely even
    ''' when it is already open. A failure is written to errlog rather than raised, so the next
    ''' command on conn is what fails.
    ''' </summary>
    Public Sub openConn()
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the shared connection for every helper using it. Errors are logged and not raised.
    ''' </summary>
    Public Sub closeConn()
        Try
            conn.Close()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a SQL text with no parameters as a non-query on the shared connection. In this module
    ''' it is used by GetReceiveNum to store the next counter value. It leaves the connection open
    ''' and logs any error.
    ''' </summary>
    Public Sub Execute(ByVal sql As String)
        Try
            openConn()
            Dim cmdExecute As New OleDbCommand(sql, conn)
            cmdExecute.ExecuteNonQuery()
            cmdExecute.Dispose()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' OLE DB binds "?" placeholders by position, so values are added in argument order and the
    ''' name "?" has no effect. A Nothing value is stored as an empty string, not as a database
    ''' null.
    ''' </summary>
    Private Sub AddParameters(ByVal paramCommand As OleDbCommand, ByVal ParamArray values() As Object)
        For Each value As Object In values
            paramCommand.Parameters.AddWithValue("?", If(value, ""))
        Next
    End Sub

    ''' <summary>
    ''' Opens the connection, binds the positional values and runs the statement. Errors are only
    ''' logged, so callers cannot tell a failed update from a successful one, and their own log
    ''' entries are written in both cases.
    ''' </summary>
    Private Sub ExecuteWithParameters(ByVal sql As String, ByVal ParamArray values() As Object)
        Try
            openConn()
            Dim paramCommand As New OleDbCommand(sql, conn)
            AddParameters(paramCommand, values)
            paramCommand.ExecuteNonQuery()
            paramCommand.Dispose()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a whole file into memory and returns it as Base64. A missing file gives "". The file
    ''' length is converted with CInt, so a file too large for an Integer throws, is logged, and the
    ''' function returns Nothing.
    ''' </summary>
    Public Function ConvertFileToBase64(ByVal fileName As String) As String
        Try
            Dim base64String As String = ""
            If My.Computer.FileSystem.FileExists(fileName) Then
                Using fs As New FileStream(fileName, FileMode.Open)
                    Dim reader As New BinaryReader(fs)
                    Dim bytes As Byte() = reader.ReadBytes(CInt(fs.Length))
                    base64String = Convert.ToBase64String(bytes)
                    fs.Close()
                End Using
            End If
            Return base64String
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Startup routine: reads registry settings, checks for the database file and the activation
    ''' marker, loads the own-certificate settings, then starts either the command-line runner or
    ''' the login form. Any unhandled error is shown, logged, and ends the process.
    ''' </summary>
    Public Sub Main()
        Try


            Dim CurrentEdinumber As String
            Try
                ' The local EDI number names the registry section for all settings below. When it
                ' cannot be read the empty section name is used.
                CurrentEdinumber = GetMyEdinumber()
            Catch ex As Exception
                CurrentEdinumber = ""
            End Try

            Try
                ' Settings live under application "X2" and the EDI-number section. The defaults
                ' "", "100000" and "3" apply when a value is missing.
                strUnlock = GetSetting("X2", CurrentEdinumber, "ul", "")
                strtimeout = GetSetting("X2", CurrentEdinumber, "timeout", "100000")
                strtryconnect = GetSetting("X2", CurrentEdinumber, "tryconnection", "3")
            Catch Ex As Exception

            End Try

            ' Non-empty command-line text selects the unattended path at the end of this routine
            ' instead of the login form.
            Dim strCommand As String = Trim(Command())
            Call rgbGetVolumeInformationRDI(PathName, DrvVolumeName, DrvSerialNo)

            ' The working drive and folder are set to the application folder. Relative paths used
            ' later, such as the Doc file name AddQueuedList writes with File.WriteAllText, then
            ' resolve there.
            ChDrive(Left(Application.StartupPath, 2))
            ChDir(Application.StartupPath)

            ' Without XData.ext the routine returns before any form is run, so the application
            ' ends.
            If Dir(Application.StartupPath & "\XData.ext") = "" Then
                MsgBox("System can not find eXtreme database.", MsgBoxStyle.Exclamation, "X2 V 2.0")
                Exit Sub
            End If

            ' A missing "lsn" value in the registry means the installation is not activated. The
            ' activation form runs instead of login, and the warning box appears only when the
            ' program was started with command-line text.
            If GetSetting("X2", GetMyEdinumber(), "lsn", "") = "" Then
                If Not strCommand = "" Then
                    MsgBox("X2 Not Active,Please do activation.", MsgBoxStyle.Critical)
                End If
                Application.Run(frmActivate)
                Exit Sub
            End If

            openConn()
            ' Only the first XSetting row is read. The left join keeps the setting row even when
            ' no certificate of that name exists in XCer.
            objCommand = New OleDbCommand("SELECT * FROM XSetting LEFT JOIN XCer ON XSetting.CernameXS = XCer.Namecertificate", conn)

            objDataReader = objCommand.ExecuteReader

            If objDataReader.HasRows Then
                objDataReader.Read()
                ' These three values become the own-certificate settings used for signing outgoing
                ' payloads and decrypting incoming ones.
                cerconfig = IIf(IsDBNull(objDataReader("namecertificate").ToString), "", objDataReader("namecertificate").ToString)
                cerpasswordconfig = IIf(IsDBNull(objDataReader("passwordx").ToString), "", objDataReader("passwordx").ToString)
                cerfileconfig = IIf(IsDBNull(objDataReader("filenamex").ToString), "", objDataReader("filenamex").ToString)


            End If

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()

            ' With arguments, the command text is handed to cmd.RunEXT. Otherwise the login form
            ' runs the message loop until it closes.
            If Len(strCommand) > 0 Then
                cmd.RunEXT(strCommand)
            Else
                Application.Run(frmLogin)
            End If


        Catch ex As Exception
            ' The error is shown and logged, and End then stops the whole process.
            System.Windows.Forms.MessageBox.Show(ex.ToString)

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

            End
        End Try


    End Sub

    ''' <summary>
    ''' Appends the version text to ver.txt in the startup folder. Repeated calls keep appending, so
    ''' the file grows with each call.
    ''' </summary>
    Public Sub CekVersi()
        File.AppendAllText(Application.StartupPath + "\ver.txt", vsn)

    End Sub

    ''' <summary>
    ''' Shifts each character code by (trimmed length minus position minus 10). For "ABC", length 3
    ''' gives shifts of -8, -9 and -10, so 65, 66 and 67 all become 57 and the result is "999".
    ''' </summary>
    Public Function Acak(ByVal strAcak As String)
        Dim intCount, intLoop As Integer, strTemp As String = ""

        ' The loop bound and the shift use the trimmed length, but Mid reads the untrimmed string.
        ' Leading spaces therefore change which characters are shifted.
        For intLoop = 1 To Len(Trim(strAcak))
            intCount = Len(Trim(strAcak)) - intLoop - 10
            strTemp = strTemp & Chr(Asc(Mid(strAcak, intLoop, 1)) + intCount)
        Next

        Return strTemp
    End Function

    ''' <summary>
    ''' Returns the first line of the file LoadStr in the startup folder. There is no Try, so a
    ''' missing file raises to the caller.
    ''' </summary>
    Public Function LoadStr() As String
        Dim intHandle As Byte
        Dim tmpStr As String

        intHandle = FreeFile()
        FileOpen(intHandle, Application.StartupPath & "\LoadStr", OpenMode.Input)
        tmpStr = LineInput(intHandle)
        FileClose(intHandle)

        Return tmpStr
    End Function

    ''' <summary>
    ''' Puts a transaction back into the outbound queue by setting status Requeued and trans_type O.
    ''' Only the row matching the partner's EDI number, APRF, SNRF and the given current status is
    ''' changed.
    ''' </summary>
    Public Sub Resend(ByVal strPartner As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal strStatus As String)
        Try
            ' The partner arrives as a local name and is turned into its EDI number first. An
            ' unknown name gives "" and the update matches no row.
            ExecuteWithParameters("UPDATE XTransaction SET status = 'Requeued', trans_type = 'O' WHERE edinumber = ? and aprf = ? AND snrf = ? AND status = ?", Localname2Edinumber(strPartner), strAPRF, strSnrf, strStatus)
            Call save2log(myUsername & ": Resend Document", "Resend Document:" & vbCrLf & _
            "    APRF    = " & strAPRF & vbCrLf & _
            "    SNRF    = " & strSnrf & vbCrLf & _
            "    Status  = " & strStatus)
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Filled by IsDocumentExists with the config and mapper file names from XDocument.
    ''' </summary>
    Dim strConfigFile, strMapperFile As String

    Private Const MAX_PATH As Integer = 260

    ''' <summary>
    ''' Passed by reference to rgbGetVolumeInformationRDI in Main.
    ''' </summary>
    Public PathName As String
    Public DrvVolumeName As String
    Public DrvSerialNo As String
    Public r As String

    ''' <summary>
    ''' Decrypts Base64 RSA ciphertext with the private key of a PFX in appPath\Cer, the same steps
    ''' as decrypt. This version also disposes the key, certificate and Rsa objects once the text is
    ''' decrypted.
    ''' </summary>
    Public Function dec(ByVal filecer As String, ByVal pwd As String, ByVal strdec As String) As String
        Dim crypt As New Rsa
        Dim pfx As New Cert
        Dim pk As New PrivateKey
        Dim privKeyXml As String

        Dim success As Boolean = crypt.UnlockComponent("Anything for 30-day trial")
        If Not success Then
            MsgBox("RSA component unlock failed", MsgBoxStyle.OkOnly)
        Else
            success = pfx.LoadPfxFile(appPath & "\Cer\" & filecer, pwd)
            If Not success Then
                MsgBox(pfx.LastErrorText, MsgBoxStyle.OkOnly)
            Else
                pk = pfx.ExportPrivateKey()
                privKeyXml = pk.GetXml()

                crypt.EncodingMode = "base64"
                crypt.ImportPrivateKey(privKeyXml)

                Dim usePrivateKey As Boolean = True
                Dim decString As String = crypt.DecryptStringENC(strdec, usePrivateKey)
                pk.Dispose()
                pfx.Dispose()
                crypt.Dispose()

                dec = decString
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes one XLog row. The date (yyyyMMdd) and time (HHmmssff, hundredths included) are built
    ''' into the SQL text, while the action and description are bound as parameters. For 14:05:09.37
    ''' the stored time is "14050937".
    ''' </summary>
    Sub save2log(ByVal strAction As String, Optional ByVal strDescription As String = "")
        Try
            ExecuteWithParameters("INSERT INTO XLog (log_date, log_time, log_action, log_desc) VALUES ('" & Format(Date.Now, "yyyyMMdd") & "','" & Format(Date.Now, "HHmmssff") & "',?,?)", strAction, strDescription)
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Checks a user name and password against XUser. On success it loads the ten permission flags,
    ''' records the session user, EDI number and EDI password, enables the matching menu items and
    ''' toolbar buttons, and stamps the login time. Both outcomes are written to XLog.
    ''' </summary>
    Public Function RegisteredUser(ByVal strUsername As String, Optional ByVal strPassword As String = "") As Boolean
        Try
            openConn()
            StrSQL = "SELECT * FROM XUser WHERE cusername = ? AND cpassword = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            ' The name is trimmed for the lookup. The optional password defaults to "", which
            ' matches only rows whose stored password equals "".
            AddParameters(objCommand, Trim(strUsername), strPassword)
            objDataReader = objCommand.ExecuteReader()
            ' HasRows reflects whether the query found anything, independent of this Read. When a
            ' row exists, Read positions on it so the fields below can be read.
            objDataReader.Read()
            If objDataReader.HasRows Then
                RegisteredUser = True
                save2log(strUsername & ":logon", "")

                ' Each permission column is converted implicitly to Boolean and kept in the module
                ' flags, which other code can read for the rest of the session.
                bolOutbound = objDataReader.Item("outbound")
                bolSent = objDataReader.Item("sent")
                bolReceived = objDataReader.Item("received")
                bolDocument = objDataReader.Item("document")
                bolPartner = objDataReader.Item("partner")
                bolUserman = objDataReader.Item("userman")
                bolImmediate = objDataReader.Item("cimmediate")
                bolScheduller = objDataReader.Item("scheduller")
                bolNetwork = objDataReader.Item("network")
                bolEvent = objDataReader.Item("event")

                myUsername = strUsername
                myEdinumber = GetMyEdinumber()
                myEdipassword = GetMyPassword()

                ' Each menu item and its toolbar button share one flag, so they are enabled or
                ' disabled together.
                mdiMain.mnuOutbound.Enabled = bolOutbound
                mdiMain.ToolStripButton1.Enabled = bolOutbound
                mdiMain.mnuSent.Enabled = bolSent
                mdiMain.ToolStripButton2.Enabled = bolSent
                mdiMain.mnuReceived.Enabled = bolReceived
                mdiMain.ToolStripButton3.Enabled = bolReceived
                mdiMain.mnuPartner.Enabled = bolPartner
                mdiMain.ToolStripButton4.Enabled = bolPartner
                mdiMain.mnuDocuments.Enabled = bolDocument
                mdiMain.ToolStripButton5.Enabled = bolDocument
                mdiMain.mnuUser.Enabled = bolUserman
                mdiMain.ToolStripButton6.Enabled = bolUserman
                mdiMain.mnuImmediate.Enabled = bolImmediate
                mdiMain.ToolStripButton8.Enabled = bolImmediate
                mdiMain.mnuScheduller.Enabled = bolScheduller
                mdiMain.ToolStripButton9.Enabled = bolScheduller
                mdiMain.mnuNetConfiguration.Enabled = bolNetwork
                mdiMain.ToolStripButton10.Enabled = bolNetwork
                mdiMain.mnuEventMgt.Enabled = bolEvent
                mdiMain.ToolStripButton11.Enabled = bolEvent

                ' The login stamp is written as yyyyMMdd:HHmmssff into datetime1 of the matching
                ' user.
                StrSQL = "UPDATE XUser SET datetime1 = '" & Format(Date.Now, "yyyyMMdd:HHmmssff") & "' WHERE cusername = ? AND cpassword = ?"
                objCommand = New OleDbCommand(StrSQL, conn)
                AddParameters(objCommand, strUsername, strPassword)
                openConn()
                objCommand.ExecuteNonQuery()
            Else
                RegisteredUser = False
                save2log(strUsername & ": failed to logon", "")

            End If
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the trimmed edipassword of the first XSetting row, or "" when the table is empty. A
    ''' null value makes Trim throw, which is logged, and the function returns Nothing.
    ''' </summary>
    Public Function GetMyPassword() As String
        Try
            StrSQL = "SELECT edipassword FROM XSetting"
            objCommand = New OleDbCommand(StrSQL, conn)
            openConn()

            objDataReader = objCommand.ExecuteReader()

            objDataReader.Read()

            If objDataReader.HasRows Then
                GetMyPassword = Trim(objDataReader("edipassword"))
            Else
                GetMyPassword = ""
            End If
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the trimmed EDI number of the first XSetting row. A null value gives "", and an
    ''' empty table gives "NoEdi". Main uses the result as the registry section name, so settings
    ''' are then stored under "NoEdi".
    ''' </summary>
    Public Function GetMyEdinumber() As String
        Try
            StrSQL = "SELECT edinumber FROM XSetting"
            Dim cmd As New OleDbCommand(StrSQL, conn)
            openConn()

            Dim rdr As OleDbDataReader = cmd.ExecuteReader()


            If rdr.HasRows Then
                rdr.Read()

                GetMyEdinumber = IIf(IsDBNull(rdr("edinumber")), "", Trim(rdr("edinumber")))
            Else
                GetMyEdinumber = "NoEdi"

            End If
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Creates or updates a user. strUserRight is a digit string whose positions 1 to 10 are
    ''' outbound, sent, received, partner, document, userman, immediate, scheduller, network and
    ''' event, with "0" meaning denied. For example "1100000001" allows outbound, sent and event.
    ''' </summary>
    Public Sub SaveUser(ByVal strUsername As String, ByVal strPassword As String, ByVal strUserRight As String)
        Try
            ' These locals hide the module-level permission flags of the same names, so saving
            ' another user's rights leaves the current session's flags unchanged.
            Dim bolOutbound, bolSent, bolReceived, bolDocument, bolPartner, bolUserman, bolImmediate, bolScheduller, bolNetwork, bolEvent As Boolean

            ' Each character is compared numerically with 0. A string shorter than 10 characters
            ' yields "", which cannot convert, so the exception is logged and no user is saved.
            If Mid(strUserRight, 1, 1) = 0 Then
                bolOutbound = False
            Else
                bolOutbound = True
            End If

            If Mid(strUserRight, 2, 1) = 0 Then
                bolSent = False
            Else
                bolSent = True
            End If

            If Mid(strUserRight, 3, 1) = 0 Then
                bolReceived = False
            Else
                bolReceived = True
            End If

            If Mid(strUserRight, 4, 1) = 0 Then
                bolPartner = False
            Else
                bolPartner = True
            End If

            If Mid(strUserRight, 5, 1) = 0 Then
                bolDocument = False
            Else
                bolDocument = True
            End If

            If Mid(strUserRight, 6, 1) = 0 Then
                bolUserman = False
            Else
                bolUserman = True
            End If

            If Mid(strUserRight, 7, 1) = 0 Then
                bolImmediate = False
            Else
                bolImmediate = True
            End If

            If Mid(strUserRight, 8, 1) = 0 Then
                bolScheduller = False
            Else
                bolScheduller = True
            End If

            If Mid(strUserRight, 9, 1) = 0 Then
                bolNetwork = False
            Else
                bolNetwork = True
            End If

            If Mid(strUserRight, 10, 1) = 0 Then
                bolEvent = False
            Else
                bolEvent = True
            End If

            StrSQL = "SELECT cusername FROM XUser WHERE cusername = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strUsername)
            openConn()
            objDataReader = objCommand.ExecuteReader()

            objDataReader.Read()

            Dim sqlValues() As Object
            ' An existing name selects UPDATE, otherwise INSERT. The Boolean flags are
            ' concatenated into the SQL as True or False literals, and only the name and password
            ' are bound as parameters.
            If objDataReader.HasRows Then
                StrSQL = "UPDATE XUser SET cpassword = ?,outbound = " & bolOutbound & _
                            ", sent = " & bolSent & ",received = " & bolReceived & ", partner = " & _
                            bolPartner & ",document = " & bolDocument & ", userman = " & bolUserman & _
                            ",cimmediate = " & bolImmediate & ", scheduller = " & bolScheduller & ",network = " & bolNetwork & _
                            ", event = " & bolEvent & " WHERE cusername = ?"
                ' The parameter order follows the placeholders: password then name for the UPDATE,
                ' name then password for the INSERT below.
                sqlValues = New Object() {strPassword, strUsername}
            Else
                StrSQL = "INSERT INTO XUser (cusername, cpassword, outbound, sent, received, partner, document, userman, cimmediate, scheduller, network, event) VALUES (?,?," & bolOutbound & "," & bolSent & "," & bolReceived & "," & bolPartner & "," & bolDocument & "," & bolUserman & "," & bolImmediate & "," & bolScheduller & "," & bolNetwork & "," & bolEvent & ")"
                sqlValues = New Object() {strUsername, strPassword}
            End If

            ExecuteWithParameters(StrSQL, sqlValues)
            Call save2log(myUsername & ": Save user account (" & strUsername & ")")
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a user by name and logs it. This routine has no Try, but ExecuteWithParameters and
    ''' save2log log their own errors.
    ''' </summary>
    Public Sub DeleteUser(ByVal strUsername As String)
        StrSQL = "DELETE FROM XUser WHERE cusername = ?"

        ExecuteWithParameters(StrSQL, strUsername)
        save2log(myUsername & ": Delete User", "Delete User:" & vbCrLf & _
        "  Username = " & strUsername)
    End Sub

    ''' <summary>
    ''' Deletes transactions by APRF and SNRF for one list. "Outbound", "Sending" and "Received" map
    ''' to trans_type O, S and R, and all partners with that APRF and SNRF are affected.
    ''' </summary>
    Public Sub DeleteTransaction(ByVal strAPRF As String, ByVal strSnrf As String, ByVal strType As String)
        Try
            Select Case strType
                Case "Outbound"
                    StrSQL = "DELETE FROM XTransaction WHERE aprf = ? AND snrf = ? AND trans_type = 'O'"
                Case "Sending"
                    StrSQL = "DELETE FROM XTransaction WHERE aprf = ? AND snrf = ? AND trans_type = 'S'"
                Case "Received"
                    StrSQL = "DELETE FROM XTransaction WHERE aprf = ? AND snrf = ? AND trans_type = 'R'"
            End Select

            ExecuteWithParameters(StrSQL, strAPRF, strSnrf)
            Call save2log(myUsername & ": Delete " & strType & " Transaction", "Delete " & strType & " Transaction:" & vbCrLf & _
            "   APRF     = " & strAPRF & vbCrLf & _
            "   SNRF     = " & strSnrf)
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a partner EDI number to its trimmed local name, or "" when there is none. It uses
    ''' dreader rather than objDataReader, so it can be called while a caller is still reading
    ''' objDataReader rows, as AddQueued and DelQueued do.
    ''' </summary>
    Public Function Edinumber2Localname(ByVal strEdinumber As String) As String
        Try
            StrSQL = "SELECT localname FROM XPartner WHERE edinumber = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, Trim(strEdinumber))
            openConn()
            dreader = objCommand.ExecuteReader()
            dreader.Read()

            If dreader.HasRows Then
                Edinumber2Localname = Trim(dreader("localname"))

            Else
                Edinumber2Localname = ""
            End If
            dreader.Close()
        Catch ex As Exception

            ' On an error the reader is closed here if it was opened, before the error is logged.
            If Not dreader.IsClosed Then dreader.Close()
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Maps an APRF to its document name through XRelationship, or "" when there is none. Like
    ''' Edinumber2Localname, it reads through dreader so it does not disturb a caller's
    ''' objDataReader loop.
    ''' </summary>
    Public Function APRF2DocName(ByVal strAPRF As String) As String
        Try
            StrSQL = "SELECT doc_name FROM XRelationship WHERE aprf = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, Trim(strAPRF))
            openConn()
            dreader = objCommand.ExecuteReader()
            dreader.Read()

            If dreader.HasRows Then
                APRF2DocName = Trim(dreader("doc_name").ToString)

            Else
                APRF2DocName = ""
            End If
            dreader.Close()
        Catch ex As Exception

            If Not dreader.IsClosed Then dreader.Close()
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Turns a stamp that starts with yyyyMMdd into "dd Mon yyyy". Characters 7-8 give the day, 5-6
    ''' the month and 1-4 the year, so a value with "07" at 5-6 and "15" at 7-8 starts "15 Jul ". A
    ''' month outside 01-12 adds no name, and the day is followed straight by the year.
    ''' </summary>
    Public Function FormatDate(ByVal strDateTime As String) As String
        Dim tmpStr, tmpMonth As String
        Try
            tmpStr = Mid(strDateTime, 7, 2)
            tmpMonth = Mid(strDateTime, 5, 2)

            If tmpMonth = "01" Then
                tmpStr = tmpStr & " Jan "
            ElseIf tmpMonth = "02" Then
                tmpStr = tmpStr & " Feb "
            ElseIf tmpMonth = "03" Then
                tmpStr = tmpStr & " Mar "
            ElseIf tmpMonth = "04" Then
                tmpStr = tmpStr & " Apr "
            ElseIf tmpMonth = "05" Then
                tmpStr = tmpStr & " May "
            ElseIf tmpMonth = "06" Then
                tmpStr = tmpStr & " Jun "
            ElseIf tmpMonth = "07" Then
                tmpStr = tmpStr & " Jul "
            ElseIf tmpMonth = "08" Then
                tmpStr = tmpStr & " Aug "
            ElseIf tmpMonth = "09" Then
                tmpStr = tmpStr & " Sep "
            ElseIf tmpMonth = "10" Then
                tmpStr = tmpStr & " Oct "
            ElseIf tmpMonth = "11" Then
                tmpStr = tmpStr & " Nov "
            ElseIf tmpMonth = "12" Then
                tmpStr = tmpStr & " Dec "
            End If

            ' The year is appended after the month name, so the result is day, month name, year.
            tmpStr = tmpStr & Left(strDateTime, 4)

            FormatDate = tmpStr
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Formats the time of a "yyyyMMdd:HHmmss..." stamp as hour, minute and second from characters
    ''' 10-15, plus the last two characters. For datetime1 written as "...:134502" the result is
    ''' "13:45:02:02". For stamps with hundredths such as "...:13450237" it ends ":37".
    ''' </summary>
    Public Function FormatTime(ByVal strDateTime As String) As String
        Dim tmpStr As String
        Try
            tmpStr = Mid(strDateTime, 10, 2)
            tmpStr = tmpStr & ":" & Mid(strDateTime, 12, 2)
            tmpStr = tmpStr & ":" & Mid(strDateTime, 14, 2)
            tmpStr = tmpStr & ":" & Right(strDateTime, 2)

            FormatTime = tmpStr
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns event_type of the named event. Read is not checked, so an unknown name makes the
    ''' field access throw, which is logged, and the result is Nothing.
    ''' </summary>
    Public Function EventType(ByVal strEventName As String) As String
        Try
            openConn()
            StrSQL = "SELECT event_type FROM XEvent WHERE event_name = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEventName)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            EventType = objDataReader("event_type")

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the raw event_day text of the named event. An unknown name is handled as in
    ''' EventType: the error is logged and the result is Nothing.
    ''' </summary>
    Public Function EventDate(ByVal strEventName As String) As String
        Try
            openConn()
            StrSQL = "SELECT event_day FROM XEvent WHERE event_name = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEventName)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            EventDate = objDataReader("event_day")

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' event_day holds one flag character per day, and intUrut picks a 1-based position. With
    ''' "0111110" and intUrut 2 the result is True. A position past the end reads "" and gives
    ''' False.
    ''' </summary>
    Public Function IsActiveDay(ByVal strEventName As String, ByVal intUrut As Integer) As Boolean
        Try
            openConn()
            StrSQL = "SELECT event_day FROM XEvent WHERE event_name = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEventName)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If Mid(objDataReader("event_day").ToString, intUrut, 1) = "1" Then
                IsActiveDay = True
            Else
                IsActiveDay = False
            End If
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns event_interval converted with CLng. A null or non-numeric value throws, is logged,
    ''' and the function returns 0.
    ''' </summary>
    Public Function GetIntervalScheduller(ByVal strEventName As String) As Long
        Try
            openConn()
            StrSQL = "SELECT event_interval FROM XEvent WHERE event_name = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEventName)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            GetIntervalScheduller = CLng(objDataReader("event_interval").ToString)

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' True when the current HH:mm lies in the event's start-end window, both ends inclusive. With
    ''' "08:00", "17:30" and now 12:15, the values 800 &lt;= 1215 &lt;= 1730 give True. A window
    ''' whose end is earlier than its start, such as 22:00 to 02:00, matches no time.
    ''' </summary>
    Public Function IsShowTime(ByVal strEventName As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT start_time, end_time FROM XEvent WHERE event_name = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEventName)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If Jam2Integer(objDataReader("start_time").ToString) <= Jam2Integer(String.Format("{0:HH:mm}", DateTime.Now)) And Jam2Integer(objDataReader("end_time").ToString) >= Jam2Integer(String.Format("{0:HH:mm}", DateTime.Now)) Then
                IsShowTime = True
            Else
                IsShowTime = False
            End If

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Joins the first two and last two characters and converts them: "08:05" and "0805" both give
    ''' 805. Text shorter than two characters or not numeric throws.
    ''' </summary>
    Public Function Jam2Integer(ByVal strJam As String) As Integer
        Return CInt(Left(strJam, 2) & Right(strJam, 2))
    End Function

    ''' <summary>
    ''' Sets a received transaction back to status Received and logs the re-extraction with its
    ''' partner, document and keys. The filename and pre/post fields in the log text are always
    ''' empty here.
    ''' </summary>
    Public Sub ReextractData(ByVal strLocalname As String, ByVal strAPRF As String, ByVal strSnrf As String)
        Try
            Dim strQuery, strFilename, strLogFilename, strLogData, strPrePostCommand As String

            openConn()
            ' The query text is built but the update itself runs through ExecuteWithParameters,
            ' with the partner's local name turned into its EDI number first.
            strQuery = "Update XTransaction Set Status = 'Received' Where edinumber = ? and aprf = ? and SNRF = ?"

            ExecuteWithParameters(strQuery, Localname2Edinumber(strLocalname), strAPRF, strSnrf)

            strFilename = ""
            strPrePostCommand = ""
            strLogFilename = ""

            strLogData = "Reextract Document:" & vbCrLf & _
            "   Partner Name   = " & strLocalname & vbCrLf & _
            "   Document Name  = " & APRF2DocName(strAPRF) & vbCrLf & _
            "   APRF           = " & strAPRF & vbCrLf & _
            "   SNRF           = " & strSnrf & vbCrLf & _
            "   Filename       = " & strFilename & vbCrLf & _
            "   Pre/Post Cmd   = " & strPrePostCommand

            Call save2log(myUsername & ": Reextract document", strLogData)
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Decrypts and translates received transactions with the given APRF and SNRF. Each row's
    ''' stored file is decrypted with the method the partner's certificate setting chooses, its
    ''' payload is extracted, written as &lt;APRF&gt;.EDI and passed to the parser, and the row is
    ''' marked Translated or Error.
    ''' </summary>
    Public Sub ListReceivedLocal(ByVal strAPRF As String, ByVal strSnrf As String)
        Try

            Dim blTranslated As Boolean

            ' When ListReceivedByCommand reports True, this routine returns before reading any
            ' rows.
            If ListReceivedByCommand(strAPRF, strSnrf) = True Then
                Exit Sub
            End If
            openConn()


            StrSQL = "select * from xtransaction where APRF = ? and SNRF = ? AND trans_type = 'R'"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, Trim(strAPRF), Trim(strSnrf))
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                While objDataReader.Read
                    Dim strDocument As String
                    Dim strTemp, tmpstr, strEdifact As String
                    Dim strEdinumber As String
                    Dim strTransAPRF As String
                    Dim strTransSnrf As String
                    Dim strFilename As String
                    Dim strLogData As String
                    Dim strflname As String
                    Dim env_3des As String
                    Dim pfxfilenamex As String
                    Dim pwdx As String
                    Dim intH As Byte
                    Dim cmdCer As OleDbCommand
                    Dim rdrCer As OleDbDataReader

                    ' Each row re-derives the partner, keys and file name. The lookups used here
                    ' read through dreader or their own reader, so objDataReader keeps its place
                    ' in the loop.
                    blTranslated = False
                    strEdinumber = objDataReader.Item("edinumber").ToString
                    strTransAPRF = objDataReader.Item("aprf").ToString
                    strTransSnrf = objDataReader.Item("snrf").ToString
                    strFilename = objDataReader.Item("filename").ToString

                    strLogData = "Translation received file :" & vbCrLf & "   Localname     = " & Edinumber2Localname(strEdinumber) & vbCrLf & "   Document      = " & APRF2DocName(strTransAPRF) & vbCrLf & "   SNRF          = " & strTransSnrf & vbCrLf & "   Filename      = " & strFilename & vbCrLf & "   Status        = "


                    strDocument = APRF2DocName(strTransAPRF)

                    ' The built-in "NON EDI DOCUMENT" type is not translated. The Binary folder is
                    ' created when missing and any previous Binary-<SNRF> file is deleted.
                    If UCase(strDocument) = "NON EDI DOCUMENT" Then
                        If Dir(appPath & "\Binary", FileAttribute.Directory) = "" Then
                            MkDir(appPath & "\Binary")
                        End If

                        If Not Dir(appPath & "\Binary\Binary-" & strTransSnrf, FileAttribute.Normal) = "" Then
                            Kill(appPath & "\Binary\Binary-" & strTransSnrf)

                        End If

                    Else
                        ' Translation needs both <APRF>.CFG and <APRF>.MAP in the application
                        ' folder. When either is missing the row is set to Error with "Mapper File
                        ' Not Found".
                        If (Not Dir(appPath & "\" & Trim(strTransAPRF) & ".CFG", FileAttribute.Normal) = "") And (Not Dir(appPath & "\" & Trim(strTransAPRF) & ".MAP", FileAttribute.Normal) = "") Then
                            strEdifact = appPath & "\" & Trim(strAPRF) & ".EDI"
                            intH = FreeFile()
                            FileOpen(intH, appPath & "\" & objDataReader("FILENAME").ToString, OpenMode.Input)
                            ' Each LineInput replaces strTemp, so only the last line of the stored
                            ' file is kept, and the file is expected to hold the envelope on one
                            ' line.
                            Do While EOF(intH) = False
                                strTemp = LineInput(intH)
                            Loop
                            FileClose(intH)
                            openConn()
                            ' The partner's certificate row is read through its own command and
                            ' reader, which leaves the outer row loop untouched.
                            cmdCer = New OleDbCommand("SELECT * FROM XCer LEFT JOIN XPartner ON XCer.Namecertificate = XPartner.Cername where localname=?", conn)
                            AddParameters(cmdCer, Edinumber2Localname(strEdinumber))
                            rdrCer = cmdCer.ExecuteReader

                            If rdrCer.HasRows Then
                                rdrCer.Read()
                                env_3des = rdrCer("usecert").ToString
                                pwdx = rdrCer("passwordx").ToString
                                pfxfilenamex = rdrCer("filenamex").ToString


                            End If

                            rdrCer.Close()
                            cmdCer.Dispose()

                            ' A usecert value of "1" means the file was RSA-encrypted for the own
                            ' certificate. Any other value selects DecryptStrARC4.
                            If env_3des = "1" Then

                                strTemp = decrypt(strTemp, cerfileconfig, cerpasswordconfig)
                                ' The decrypted envelope starts with "<MESSAGES><PAYLOAD>", 19
                                ' characters, which is why reading starts at index 19. InStr is
                                ' 1-based, so the payload length is the InStr position of
                                ' "</PAYLOAD>" minus 20.
                                tmpstr = strTemp.Substring(19, InStr(strTemp, "</PAYLOAD>") - 20)
                            Else

                                strTemp = DecryptStrARC4(strTemp)
                                tmpstr = strTemp.Substring(19, InStr(strTemp, "</PAYLOAD>") - 20)
                            End If


                            ' The extracted payload replaces the contents of <APRF>.EDI in the
                            ' application folder, the file the parser reads next.
                            FileOpen(intH, strEdifact, OpenMode.Output)
                            Print(intH, tmpstr)
                            FileClose(intH)

                            If File.Exists(appPath & "\" & Trim(strTransAPRF) & ".EDI") Then
                                ' The parser works on an XSL copy of the mapper. The copy is made
                                ' only when absent and is deleted right after parsing.
                                If Not File.Exists(appPath & "\" & Trim(strAPRF) & ".XSL") Then
                                    File.Copy(appPath & "\" & Trim(strAPRF) & ".MAP", appPath & "\" & Trim(strAPRF) & ".XSL")
                                End If


                                If Not File.Exists(strEdifact) Then
                                    MsgBox("File edifact is not exist", MsgBoxStyle.Critical)
                                    Exit Sub
                                End If

                                ' The parser form is driven with the config file name for this
                                ' APRF.
                                frmParser.XMLXSL(Trim(strAPRF) & ".CFG")

                                Kill(appPath & "\" & Trim(strAPRF) & ".XSL")

                                Call save2log(myUsername & ": Translation completed", strLogData & "Translated ")

                                ' The row is marked Translated through UpdateTransactionStatus,
                                ' which skips rows that are missing or already carry an ERROR
                                ' status.
                                UpdateTransactionStatus(strEdinumber, strTransAPRF, strTransSnrf, "Translated", "R", , , strflname)
                                blTranslated = True
                            Else
                                MsgBox("File edifact is not exist", MsgBoxStyle.Critical)
                            End If
                        Else
                            Call save2log(myUsername & ": Translation failed", strLogData & "Error" & vbCrLf & "    Error Message         = Mapper File Not Found")
                            Call UpdateTransactionStatus(strEdinumber, strTransAPRF, strTransSnrf, "Error", "R", , "Mapper File Not Found")

                            blTranslated = False
                        End If
                    End If
                End While
            End If

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()

        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Appends a header line with a time stamp and the given text to the errlog file in the
    ''' application folder. The file must already exist: when it does not, a message box appears and
    ''' nothing is written. On Error Resume Next means a failed write is ignored.
    ''' </summary>
    Public Sub writerorr(ByVal Contents As String)
        On Error Resume Next
        Dim ErrLogFile As String
        ErrLogFile = appPath + "\errlog"
        If Dir(ErrLogFile, FileAttribute.Normal) = "" Then
            MsgBox("File Log not found", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Opening the StreamWriter with True appends to the end of the file instead of overwriting
        ' it.
        Dim SW As New StreamWriter(ErrLogFile, True)
        SW.WriteLine("[" & Format(DateTime.Now, "dd-Mmm-yyyy hh:mm:ss") & "]>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>")
        SW.WriteLine(Contents)
        SW.Close()


    End Sub

    ''' <summary>
    ''' Deletes a partner only when no XRelationship row refers to its EDI number. It returns 1 and
    ''' changes nothing when relationships remain, and returns 0 after deleting and logging.
    ''' </summary>
    Public Function DeletePartner(ByVal strEdinumber As String) As Integer
        Try
            openConn()
            StrSQL = "SELECT aprf FROM XRelationship WHERE edinumber = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEdinumber)
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                DeletePartner = 1
            Else
                ExecuteWithParameters("DELETE FROM XPartner WHERE edinumber = ?", strEdinumber)
                save2log(myUsername & ": Partner " & strEdinumber & " deleted", "")
                DeletePartner = 0
            End If
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Removes one relationship identified by partner EDI number, APRF and direction, then logs the
    ''' removal.
    ''' </summary>
    Public Sub DeleteRelationship(ByVal strEdinumber As String, ByVal strAPRF As String, ByVal strDirection As String)
        Try
            ExecuteWithParameters("DELETE FROM XRelationship WHERE edinumber = ? AND aprf = ? AND Direction = ?", strEdinumber, strAPRF, strDirection)
            save2log(myUsername & ": Relationship " & strAPRF & " of " & strEdinumber & " deleted")

        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when no XTransaction row uses the given partner and APRF, and False when at
    ''' least one does.
    ''' </summary>
    Public Function Cek_Rel(ByVal strEdinumber As String, ByVal strAPRF As String, ByVal strDirection As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT edinumber, aprf FROM XTransaction WHERE edinumber = ? AND aprf = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEdinumber, strAPRF)
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                Cek_Rel = False
            Else
                Cek_Rel = True
            End If

        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Sets the status of every transaction with the given APRF and SNRF, whatever its partner or
    ''' trans_type, then logs the change.
    ''' </summary>
    Public Sub ChangeStatus(ByVal strAPRF As String, ByVal strSnrf As String, ByVal strStatus As String)
        Try

            openConn()
            ExecuteWithParameters("UPDATE XTransaction SET status = ? WHERE aprf = ? AND snrf = ?", strStatus, strAPRF, strSnrf)
            Call save2log(myUsername & ": Change status", "Change status:" & vbCrLf & _
            "  APRF    = " & strAPRF & vbCrLf & _
            "  SNRF    = " & strSnrf & vbCrLf & _
            "  Status  = " & strStatus)
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a document definition and its &lt;APRF&gt;.CFG and &lt;APRF&gt;.MAP files only when
    ''' no relationship uses the APRF. It returns False when one does, and the outcome is logged
    ''' either way.
    ''' </summary>
    Public Function DeleteDocument(ByVal strDocName As String, ByVal strAPRF As String, ByVal strDescription As String) As Boolean
        Try
            ' The BINARY document is refused here: the function returns True without deleting
            ' anything.
            If UCase(strAPRF) = "BINARY" Then
                MsgBox("Cannot delete default document", MsgBoxStyle.Exclamation)
                Return True
            End If

            openConn()
            Dim strLogData As String = "Delete document:" & vbCrLf & _
            "   Document Name = " & strDocName & vbCrLf & _
            "   APRF          = " & strAPRF & vbCrLf & _
            "   Description   = " & strDescription & vbCrLf & _
            "   Error Message = "

            StrSQL = "SELECT aprf FROM XRelationship WHERE aprf = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strAPRF)
            objDataReader = objCommand.ExecuteReader()

            ' Files are removed only after the XDocument row is deleted, and each file only when
            ' Dir finds it.
            If Not objDataReader.HasRows Then
                ExecuteWithParameters("DELETE FROM XDocument WHERE aprf = ?", Trim(strAPRF))
                save2log(myUsername & ": Delete document", strLogData)
                If Not Dir(appPath & "\" & strAPRF & ".CFG", FileAttribute.Normal) = "" Then
                    Kill(appPath & "\" & strAPRF & ".CFG")
                End If

                If Not Dir(appPath & "\" & strAPRF & ".MAP", FileAttribute.Normal) = "" Then
                    Kill(appPath & "\" & strAPRF & ".MAP")
                End If

                DeleteDocument = True
            Else
                save2log(myUsername & ": Fail to delete document", strLogData & "There is relationship using this document")
                DeleteDocument = False
            End If
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' True when an XEvent row with this exact name exists.
    ''' </summary>
    Public Function IsEventExist(ByVal strEventsName As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT event_name FROM XEvent WHERE event_name = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEventsName)
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                IsEventExist = True
            Else
                IsEventExist = False
            End If

            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Deletes the named event and logs the deletion.
    ''' </summary>
    Public Sub DeleteEvent(ByVal strEventName As String)
        Try
            openConn()
            ExecuteWithParameters("DELETE FROM XEvent WHERE event_name = ?", strEventName)
            save2log(myUsername & ": Delete Event", "Delete Event:" & vbCrLf & _
                "   Event Name = " & strEventName)
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the company of the given EDI number from XModule, or "Unregistered company" when
    ''' there is no row.
    ''' </summary>
    Public Function GetMyCompany(ByVal strEdinumber As String) As String
        Try
            openConn()
            StrSQL = "SELECT company FROM XModule WHERE edinumber = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEdinumber)
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                objDataReader.Read()
                GetMyCompany = objDataReader("company").ToString
            Else
                GetMyCompany = "Unregistered company"
            End If
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Hands out the next receive number from XModule.nomor2 and stores the number after it. Stored
    ''' 41 returns "000041" and writes 42.
    ''' </summary>
    Public Function GetReceiveNum() As String
        Try
            openConn()
            StrSQL = "SELECT nomor2 FROM XModule"
            objCommand = New OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If Not objDataReader.HasRows Then
                GetReceiveNum = "000001"
                Execute("UPDATE XModule SET nomor2 = 2")
            Else
                ' The stored number is padded with Format to six digits.
                GetReceiveNum = Format(CInt(objDataReader("nomor2").ToString), "000000")
                ' String + Integer is numeric addition here, so "41" + 1 gives 42 in the UPDATE
                ' text.
                Execute("UPDATE XModule SET nomor2 = " & objDataReader("nomor2").ToString + 1)

            End If

            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Maps a trimmed partner local name to its trimmed EDI number, or "" when there is no such
    ''' partner.
    ''' </summary>
    Public Function Localname2Edinumber(ByVal strLocalname As String) As String

        Try
            openConn()
            StrSQL = "SELECT edinumber FROM XPartner WHERE localname = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, Trim(strLocalname))
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                objDataReader.Read()
                Localname2Edinumber = Trim(objDataReader.Item("edinumber").ToString)
            Else
                Localname2Edinumber = ""
            End If
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' True when a transaction with this partner, APRF, SNRF and trans_type exists. AddQueuedList
    ''' calls it with "O" to reject an outbound SNRF that is already queued.
    ''' </summary>
    Public Function IsExistingTransaction(ByVal strEdinumber As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal strTrans_type As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT status FROM XTransaction WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEdinumber, strAPRF, strSnrf, strTrans_type)
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                IsExistingTransaction = True
            Else
                IsExistingTransaction = False
            End If
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' True when a relationship ties this partner to both this document name and this APRF. Every
    ''' value is trimmed first.
    ''' </summary>
    Public Function IsExistingRelationship(ByVal strEdinumber As String, ByVal strDocument As String, ByVal strAPRF As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT * FROM XRELATIONSHIP WHERE edinumber = ? and doc_name = ? and APRF = ?"

            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, Trim(strEdinumber), Trim(strDocument), Trim(strAPRF))
            objDataReader = objCommand.ExecuteReader()

            If objDataReader.HasRows Then
                IsExistingRelationship = True
            Else
                IsExistingRelationship = False
            End If
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    Public Sub AddQueuedList(ByVal strLocalname As String, ByVal strDocument As String, ByVal strFilename As String, Optional ByVal strSnrf As String = "", Optional ByVal StrStatus As String = "")
        Try
            ErorStatusModul = ""

            Dim flagError As String = 0
            Dim bMatch As Boolean = False
            Dim strEdinum As String = Localname2Edinumber(strLocalname)
            Dim newFile As String
            Dim filemap As String
            Dim filename1 As String
            Dim Edifact As String
            Dim strAPRF, strDocName, strFilelog, strPrePost, strLogData As String
            Dim strTokenA, strTokenB, isiMapper As String
            Dim strtoken, total2, acronymName, strSpaces As String
            Dim blRel As Boolean
            Dim strDecres As String
            Dim intHandle As Byte

            ' APRF and name are cut around "[". "Invoice [INV01]" has "[" at 9 and length 15, so
            ' Mid(10, 5) gives "INV01" and the name is "Invoice". Text without "[" gives a
            ' negative length for the name, throws, and is logged.
            strAPRF = Mid(strDocument, InStr(1, strDocument, "[") + 1, Len(strDocument) - InStr(1, strDocument, "[") - 1)
            strDocName = Trim(Mid(strDocument, 1, InStr(1, strDocument, "[") - 1))

            ' An unknown partner skips everything below and falls to the status-file block at the
            ' end, which writes code 1.
            If strEdinum = "" Then
            Else
                Dim strMapperFile, strConfigFile As String

                strMapperFile = Trim(strAPRF) & ".MAP"
                strConfigFile = Trim(strAPRF) & ".CFG"

                If Not File.Exists(Application.StartupPath & "\" & strMapperFile) Then
                    ' Messages accumulate with leading commas. With both files missing for INV01
                    ' the text becomes ",,INV01.MAP Not Found,INV01.CFG Not Found,".
                    ErorStatusModul = "," & ErorStatusModul & strMapperFile & " Not Found,"

                    flagError = flagError + 1
                End If


                If Not File.Exists(Application.StartupPath & "\" & strConfigFile) Then
                    ErorStatusModul = "," & ErorStatusModul & strConfigFile & " Not Found,"

                    flagError = flagError + 1
                End If

                ' Missing mapper or config files stop the call here, with code 1 and the collected
                ' message in the status file.
                If flagError > 0 Then

                    Dim f As Integer
                    f = FreeFile()
                    FileOpen(f, StrStatus, OpenMode.Output)
                    PrintLine(f, "1")
                    PrintLine(f, ErorStatusModul)
                    FileClose(f)
                    ErorStatusModul = ""
                    Exit Sub
                End If

                ' An existing outbound row with the same partner, APRF and SNRF stops queuing
                ' after two message boxes and a log entry.
                If IsExistingTransaction(strEdinum, strAPRF, strSnrf, "O") Then
                    MsgBox("Exist transaction with this snrf: " & strSnrf)
                    MsgBox("This transaction already exist. Edit partner detail first.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strTitleMessageBox)
                    Call save2log(myUsername & " : This transaction already exist. Edit partner detail first.")
                    Exit Sub
                End If


                ' Without a matching relationship blRel stays False and the call falls to the end,
                ' where code 2 is written.
                If Not IsExistingRelationship(strEdinum, strDocName, strAPRF) Then
                    blRel = False
                    Call save2log("CEK VALIDITAS DOKUMEN", myUsername & " : This transaction does not have any document relationship. Add partner document relationship detail first.")
                Else

                    blRel = True
                    Dim test

                    Dim rs As System.Text.RegularExpressions.Regex
                    Dim match As System.Text.RegularExpressions.Match

                    Dim i As Integer

                    ' A "*" or "?" in the file name sets bMatch. That treats the name as a
                    ' wildcard pattern and changes which branch handles the file below.
                    rs = New System.Text.RegularExpressions.Regex("([*]|[?])", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    match = rs.Match(strFilename)
                    Do While match.Success

                        For i = 1 To 2

                            Dim g As System.Text.RegularExpressions.Group
                            g = match.Groups(i)

                            Dim j As Integer
                            Dim cc As System.Text.RegularExpressions.CaptureCollection
                            cc = g.Captures

                            Dim c As System.Text.RegularExpressions.Capture
                            For j = 0 To cc.Count - 1
                                c = cc.Item(j)
                                test = test & c.ToString()

                            Next

                        Next

                        match = match.NextMatch()
                        bMatch = True

                    Loop
                    ' The dated output folder Doc\yyyyMMdd\<APRF> is created when Dir cannot find
                    ' it. The double negation reads as "folder is missing".
                    If Not Dir(Application.StartupPath & "\Doc\" & Format(Now(), "yyyyMMdd") & "\" & Trim(strAPRF), FileAttribute.Directory) <> "" Then
                        MkDir(Application.StartupPath & "\Doc\" & Format(Now(), "yyyyMMdd") & "\" & strAPRF)
                    End If

                    If Not Dir(Application.StartupPath & "\History", FileAttribute.Directory) <> "" Then
                        MkDir(Application.StartupPath & "\History")
                    End If

                    If bMatch = False Then

                        ' The output path is relative to the working folder Main sets:
                        ' Doc\yyyyMMdd\<APRF>\TX<send number>.DAT. The same relative text is
                        ' stored later as the transaction's filename.
                        strFilelog = "Doc\" & Format(Now(), "yyyyMMdd") & "\" & Trim(strAPRF) & "\TX" & GetSendNum() & ".DAT"

                        ' Words in the relationship's pre/post command are replaced when they
                        ' equal FILENAME, APRF or DOCTYPE, in any case. "conv FILENAME aprf" with
                        ' C:\in\a.txt and INV01 becomes "conv C:\in\a.txt INV01".
                        strPrePost = GetPrePostCommand(strEdinum, strAPRF)

                        strSpaces = ""
                        acronymName = strPrePost
                        Dim c11 As Integer = InStr(1, acronymName, " ")
                        Do While c11 > 0
                            strtoken = Left(acronymName, c11 - 1)
                            total2 = Trim(UCase(strtoken))
                            If total2 = "FILENAME" Then
                                strtoken = strFilename
                            ElseIf total2 = "APRF" Then
                                strtoken = strAPRF
                            ElseIf total2 = "DOCTYPE" Then
                                strtoken = strDocument
                            End If
                            strSpaces = strSpaces & " " & Trim(strtoken)
                            acronymName = Mid(acronymName, c11 + 1, Len(acronymName) - c11) ' rest of line
                            c11 = InStr(1, acronymName, " ")
                        Loop
                        ' After the loop the text holds the part after the last space, which gets
                        ' the same keyword test as each earlier word.
                        strtoken = acronymName 'last item
                        total2 = Trim(UCase(strtoken))
                        If total2 = "FILENAME" Then
                            strtoken = strFilename
                        ElseIf total2 = "APRF" Then
                            strtoken = strAPRF
                        ElseIf total2 = "DOCTYPE" Then
                            strtoken = strDocument
                        End If
                        strSpaces = strSpaces & " " & Trim(strtoken)


                        strPrePost = Trim(strSpaces)
                    End If

                    ' For "NON EDI DOCUMENT" the source file is copied unchanged into the Doc
                    ' path. No XTransaction row is inserted in this branch, and the call ends at
                    ' the closing log below.
                    If UCase(strDocName) = "NON EDI DOCUMENT" Then
                        If strSnrf = "" Then
                            strSnrf = GetSNRF(strLocalname)
                        End If

                        strLogData = "Add file queued:" & vbCrLf & _
                        "   Localname     = " & strLocalname & vbCrLf & _
                        "   Document      = " & strDocument & vbCrLf & _
                        "   SNRF          = " & strSnrf & vbCrLf & _
                        "   Filename      = " & appPath & "\" & strFilelog & vbCrLf & _
                        "   Pre/Post Cmd  = " & strPrePost


                        If Not bMatch Then
                            filename1 = strFilename
                            filemap = appPath & "\" & strFilelog
                        Else
                            newFile = Dir(strFilename, FileAttribute.Normal)
                        End If
                        FileCopy(filename1, filemap)

                    Else
                        ' EDI documents need an XDocument row for the APRF, otherwise a message
                        ' box ends the call. A wildcard name only shows a message and then reaches
                        ' the closing log below without queuing.
                        If IsDocumentExists(strAPRF) Then
                            If bMatch Then
                                MsgBox("bmatch false")
                            Else
                                newFile = Dir(strFilename, FileAttribute.Normal)

                                ' The same keyword substitution runs again on the already
                                ' substituted command. Words that were replaced come through
                                ' unchanged unless the replacement itself equals a keyword.
                                strDecres = ""
                                isiMapper = strPrePost
                                Dim c1 As Integer = InStr(1, isiMapper, " ")
                                Do While c1 > 0
                                    strTokenA = Left(isiMapper, c1 - 1)
                                    strTokenB = Trim(UCase(strTokenA))
                                    If strTokenB = "FILENAME" Then
                                        strTokenA = strFilename
                                    ElseIf strTokenB = "APRF" Then
                                        strTokenA = strAPRF
                                    ElseIf strTokenB = "DOCTYPE" Then
                                        strTokenA = strDocument
                                    End If
                                    strDecres = strDecres & " " & Trim(strTokenA)
                                    isiMapper = Mid(isiMapper, c1 + 1, Len(isiMapper) - c1) ' rest of line
                                    c1 = InStr(1, isiMapper, " ")
                                Loop
                                strTokenA = isiMapper 'last item
                                strTokenB = Trim(UCase(strTokenA))
                                If strTokenB = "FILENAME" Then
                                    strTokenA = strFilename
                                ElseIf strTokenB = "APRF" Then
                                    strTokenA = strAPRF
                                ElseIf strTokenB = "DOCTYPE" Then
                                    strTokenA = strDocument
                                End If
                                strDecres = strDecres & " " & Trim(strTokenA)

                                strPrePost = Trim(strDecres)

                                filename1 = Left(strFilename, InStrRev(strFilename, "\")) & newFile

                                filemap = appPath & "\" & strFilelog
                                newFile = Dir(strFilename, FileAttribute.Normal)
                                ' filename1 now names <APRF>.XML. An existing file of that name is
                                ' taken as failed parser output: the failure is logged and nothing
                                ' is queued.
                                filename1 = appPath & "\" & strAPRF & ".XML"
                                Dim fso As Object

                                fso = CreateObject("scripting.filesystemobject")

                                If fso.FileExists(filename1) = True Then
                                    Call save2log(myUsername & ": Add queued file fail", strLogData & vbCrLf & "   Error         = XMLXSL Failed on generating output file: " & filename1 & " Please refer to xmlxsl.log file in " & appPath)
                                Else

                                    ' The parser reads the mapper through an <APRF>.XSL copy. The
                                    ' copy is made only if absent and is deleted once the EDI file
                                    ' is found.
                                    If Not File.Exists(appPath & "\" & Trim(strAPRF) & ".XSL") Then
                                        File.Copy(appPath & "\" & Trim(strAPRF) & ".MAP", appPath & "\" & Trim(strAPRF) & ".XSL")
                                    End If

                                    filemap = appPath & "\" & strFilelog
                                    filename1 = appPath & "\" & Trim(strAPRF) & ".EDI"

                                    Call writerorr("Mulai Construct")
                                    Application.DoEvents()
                                    ' The parser is run with this APRF's config file, and the code
                                    ' then expects it to have written appPath\<APRF>.EDI.
                                    frmParser.XMLXSL(Trim(strAPRF) & ".CFG")
                                    frmParser.Close()
                                    Application.DoEvents()

                                    Call writerorr("Stop Construct")

                                    ' SSPCP documents start with a blank SNRF and take snrfsspc
                                    ' just before the insert. Others take the partner's next
                                    ' number, or record a supplied SNRF through
                                    ' GetSNRFfromCommand, which saves the partner's previous value
                                    ' in snrftemp.
                                    If Trim(UCase(strAPRF)) = "SSPCP" Then
                                        strSnrf = ""
                                    Else
                                        If strSnrf = "" Then
                                            strSnrf = GetSNRF(strLocalname)
                                        Else
                                            Call GetSNRFfromCommand(strLocalname, strSnrf)
                                        End If
                                    End If
                                    strLogData = "Add file queued:" & vbCrLf & _
                                    "   Localname     = " & strLocalname & vbCrLf & _
                                    "   Document      = " & strDocument & vbCrLf & _
                                    "   SNRF          = " & strSnrf & vbCrLf & _
                                    "   Filename      = " & appPath & "\" & strFilelog & vbCrLf & _
                                        "   Pre/Post Cmd  = " & strPrePost

                                    ' The partner's previous SNRF is written back when
                                    ' GetSNRFfromCommand replaced it, so a supplied SNRF does not
                                    ' move the partner's counter.
                                    If snrftemp <> "" Then
                                        Call BackSnrf(strLocalname)

                                    End If
                                    ' Without the parser's EDI output the call ends with code 1
                                    ' and a message, and the XSL copy is left in place.
                                    If Not File.Exists(filename1) Then
                                        Call save2log(myUsername & ": Add queued file fail", strLogData & vbCrLf & "   Error         = Cannot find file edifact")
                                        Dim f As Integer
                                        f = FreeFile()
                                        FileOpen(f, StrStatus, OpenMode.Output)
                                        PrintLine(f, "1")
                                        PrintLine(f, "Parsing Edifact Failed Cannot find file edifact")
                                        FileClose(f)
                                        MsgBox("Cannot find file edifact", MsgBoxStyle.Exclamation)
                                        Exit Sub
                                    End If
                                    Call Kill(appPath & "\" & Trim(strAPRF) & ".XSL")

                                    intHandle = FreeFile()

                                    ' The EDI file is read line by line and concatenated without
                                    ' line breaks into one string.
                                    FileOpen(intHandle, filename1, OpenMode.Input)
                                    Do While EOF(intHandle) = False

                                        Edifact = Edifact & LineInput(intHandle)
                                        ' After each line, every character outside U+001F to
                                        ' U+007F is removed from the whole string built so far.
                                        ' Control codes below U+001F and any non-ASCII letters are
                                        ' dropped.
                                        Edifact = System.Text.RegularExpressions.Regex.Replace(Edifact, "[^\u001F-\u007F]", String.Empty)

                                    Loop
                                    FileClose(intHandle)

                                    ' A plain copy is kept as
                                    ' History\edix2_<APRF>_<ddMMyyyy_HHmmss>, a name with no
                                    ' extension.
                                    Call File.WriteAllText(Application.StartupPath & "\History\edix2_" & strAPRF & "_" & Format(Now(), "ddMMyyyy_HHmmss"), Edifact)

                                    Call writerorr("Mulai Cert")
                                    Application.DoEvents()
                                    ' ChkUseCert wraps, signs and encrypts the text for this
                                    ' partner. It returns Nothing when the partner has no row, and
                                    ' the file written next is then empty.
                                    Edifact = ChkUseCert(Trim(Edifact), strLocalname)
                                    Application.DoEvents()
                                    Call writerorr("Stop Cert")

                                    filemap = strFilelog

                                    ' The envelope is written to the relative Doc path, and the
                                    ' parser's EDI file is deleted right after.
                                    System.IO.File.WriteAllText(filemap, Edifact)
                                    Call Kill(filename1)
                                    If Trim(strAPRF) = "SSPCP" Then
                                        strSnrf = snrfsspc
                                    End If
                                    ' The row is stored as trans_type O, status Queued, with
                                    ' datetime1 as yyyyMMdd:HHmmss and the relative Doc path as
                                    ' filename. GetFilename later prefixes that path with appPath.
                                    StrSQL = "INSERT INTO XTransaction (edinumber, aprf, snrf, datetime1, trans_type, status, filename) VALUES (?,?,?,'" & Format(Now(), "yyyyMMdd") & ":" & Format(Now(), "HHmmss") & "','O','Queued',?)"
                                    ExecuteWithParameters(StrSQL, strEdinum, Trim(strAPRF), strSnrf, strFilelog)
                                    save2log(myUsername & ": Add queued file", strLogData & vbCrLf & "   Error         =")

                                End If

                                ' Code 0 and SUCCESS go to the status file only when a status path
                                ' was given.
                                If Not StrStatus = "" Then

                                    Dim f As Integer
                                    f = FreeFile()
                                    FileOpen(f, StrStatus, OpenMode.Output)
                                    PrintLine(f, "0")
                                    PrintLine(f, "SUCCESS")
                                    FileClose(f)
                                End If
                                Exit Sub
                            End If

                        Else
                            MsgBox("Mapper File doesn't exists ! ", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If


                    ' Closing step shared by the non-EDI branch and the wildcard case: an SNRF is
                    ' taken if none is set yet, and the queuing is logged.
                    If strSnrf = "" Then
                        strSnrf = GetSNRF(strLocalname)
                    End If

                    strLogData = "Add file queued:" & vbCrLf & _
                    "   Localname     = " & strLocalname & vbCrLf & _
                    "   Document      = " & strDocument & vbCrLf & _
                    "   SNRF          = " & strSnrf & vbCrLf & _
                    "   Filename      = " & appPath & "\" & strFilelog & vbCrLf & _
                        "   Pre/Post Cmd  = " & strPrePost

                    Call save2log(myUsername & " : Add queued file", strLogData)

                    strSnrf = Nothing

                    Exit Sub
                End If
            End If

            If Not Err.Number = 0 Then
                MsgBox(Err.Description)
            End If
            Dim ff As Integer
            ff = FreeFile()
            ' This block is reached for an unknown partner or a missing relationship, which write
            ' codes 1 and 2. Code 3 covers a source file Dir cannot find, and the last case writes
            ' the Err number.
            If strEdinum = "" Then
                If Not StrStatus = "" Then
                    FileOpen(ff, StrStatus, OpenMode.Output)
                    PrintLine(ff, "1")
                    PrintLine(ff, "ERROR Partner " & strLocalname & " doesn 't exist")
                    FileClose(ff)
                End If
            ElseIf Not blRel Then
                If Not StrStatus = "" Then
                    FileOpen(ff, StrStatus, OpenMode.Output)
                    PrintLine(ff, "2")
                    PrintLine(ff, "ERROR Not valid document relationship")
                    FileClose(ff)

                End If
                blRel = True

            ElseIf Dir(filename1, FileAttribute.Normal) = "" Then
                If Not StrStatus = "" Then
                    FileOpen(ff, StrStatus, OpenMode.Output)
                    PrintLine(ff, "3")
                    PrintLine(ff, "ERROR File Not Found: " & filename1)
                    FileClose(ff)
                End If
            ElseIf Not Err.Description = "" Then

                If Not StrStatus = "" Then
                    FileOpen(ff, StrStatus, OpenMode.Output)
                    PrintLine(ff, Err.Number)
                    PrintLine(ff, "ERROR" & Err.Description)
                    FileClose(ff)
                End If
            End If

            strSnrf = ""


        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the outgoing envelope &lt;MESSAGES&gt;&lt;PAYLOAD&gt;escaped
    ''' text&lt;/PAYLOAD&gt;&lt;SIGNATURE&gt;...&lt;/SIGNATURE&gt;&lt;/MESSAGES&gt; and encrypts it
    ''' for the partner. When the partner has no row the function returns Nothing.
    ''' </summary>
    Public Function ChkUseCert(ByVal STR As String, ByVal PartnerLocalName As String) As String
        Dim pwd As String
        Dim pfxfilename As String
        Dim fee3ok As String
        Dim Payload As String
        Dim strResult As String
        fee3ok = Nothing
        openConn()

        Dim cmd As New System.Data.OleDb.OleDbCommand("SELECT xpartner.usecert AS usecrt, xpartner.Cername, XCer.Filenamex AS filecer, XCer.Passwordx AS pwd, xpartner.localname FROM xpartner LEFT JOIN XCer ON xpartner.Cername = XCer.Namecertificate where XPartner.localname=?", conn)
        AddParameters(cmd, PartnerLocalName)
        Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows() Then
            dr.Read()
            ' usecert "1" selects certificate mode: a signature made with the own certificate,
            ' then encryption with the partner's certificate file and password. Any other value
            ' uses a SHA-256 signature and ARC4 encryption.
            If dr("usecrt").ToString = "1" Then
                fee3ok = "1"


                pfxfilename = dr("filecer").ToString
                pwd = IIf(IsDBNull(dr("pwd").ToString), "", dr("pwd").ToString)

                writerorr("Start Sign")
                Application.DoEvents()
                ' "&" is escaped before "<" and ">", so the entities those steps produce are not
                ' escaped again. "a<b&c" becomes "a&lt;b&amp;c". The signature is computed over
                ' the unescaped text.
                Payload = "<MESSAGES><PAYLOAD>" & STR.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;") & "</PAYLOAD><SIGNATURE>" & signatureStr(STR, cerfileconfig, cerpasswordconfig) & "</SIGNATURE></MESSAGES>"
                Application.DoEvents()
                writerorr("Stop Sign")

                writerorr("Start Encrypt")
                Application.DoEvents()
                strResult = EncryptStr(Payload, pfxfilename, pwd)
                Application.DoEvents()
                writerorr("Stop Encrypt")

                ' An "=" is appended to the encrypted text in both modes.
                strResult += "="
            Else
                Payload = "<MESSAGES><PAYLOAD>" & STR.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;") & "</PAYLOAD><SIGNATURE>" & signatureStrSHA256(STR) & "</SIGNATURE></MESSAGES>"
                strResult = EncryptStrARC4(Payload)
                strResult += "="
            End If
        End If
        dr.Close()
        cmd.Dispose()

        Return strResult
    End Function


    ''' <summary>
    ''' Decrypts received text in the mode the partner's usecert selects. "1" uses RSA with the own
    ''' certificate, anything else uses DecryptStrARC4. No matching partner returns Nothing.
    ''' </summary>
    Public Function CheckDecryptValidate(ByVal STR As String, ByVal PartnerLocalName As String) As String
        Dim strResult As String
        openConn()

        Dim cmd As New System.Data.OleDb.OleDbCommand("SELECT xpartner.usecert, xpartner.Cername, XCer.Filenamex AS filecer, XCer.Passwordx AS pwd, xpartner.localname FROM xpartner LEFT JOIN XCer ON xpartner.Cername = XCer.Namecertificate where XPartner.localname=?", conn)
        AddParameters(cmd, PartnerLocalName)
        Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows() Then
            dr.Read()

            If dr("usecert").ToString = "1" Then
                strResult = decrypt(STR, cerfileconfig, cerpasswordconfig)
            Else

                strResult = DecryptStrARC4(STR)
            End If


        End If
        dr.Close()
        cmd.Dispose()

        Return strResult
    End Function

    ''' <summary>
    ''' Returns appPath plus the stored relative filename of the first matching transaction, or ""
    ''' when there is none. An empty partner drops the EDI number filter. There is no Try, so
    ''' database errors reach the caller.
    ''' </summary>
    Public Function GetFilename(ByVal strPartner As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal strTransType As String) As String
        openConn()
        If strPartner = "" Then
            StrSQL = "SELECT filename FROM XTransaction WHERE aprf = ? AND snrf = ? AND trans_type = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strAPRF, strSnrf, Trim(strTransType))
        Else
            StrSQL = "SELECT filename FROM XTransaction WHERE aprf = ? AND snrf = ? AND trans_type = ? AND EDINUMBER = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strAPRF, strSnrf, Trim(strTransType), Trim(strPartner))
        End If
        objDataReader = objCommand.ExecuteReader()
        objDataReader.Read()

        If objDataReader.HasRows Then
            ' The stored filename is relative to the application folder, as AddQueuedList writes
            ' it, so appPath is joined in front of it.
            GetFilename = appPath & "\" & objDataReader("filename")
        Else
            GetFilename = ""
        End If

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
    End Function

    ''' <summary>
    ''' Waits the given number of seconds, for example 1.5, in a loop that calls DoEvents so the
    ''' window keeps handling messages.
    ''' </summary>
    Sub Slepy(ByVal Detik As Double)
        On Error Resume Next
        Dim timer1 As Double

        timer1 = DateAndTime.Timer
        Do While DateAndTime.Timer - timer1 < Detik
            Application.DoEvents()
        Loop
    End Sub

    Public Function FormOpen(ByRef thisForm As Form) As Boolean
        Return thisForm.Visible
    End Function

    ''' <summary>
    ''' True when XDocument has a row for the APRF. It also stores the row's config and mapper names
    ''' in the module fields strConfigFile and strMapperFile.
    ''' </summary>
    Private Function IsDocumentExists(ByVal strAPRF As String) As Boolean
        Dim strSQL As String
        Try
            openConn()
            strSQL = "SELECT config_file, mapper_file FROM XDOCUMENT where aprf = ?"
            objCommand = New OleDbCommand(strSQL, conn)
            AddParameters(objCommand, strAPRF)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()
            If objDataReader.HasRows Then
                strConfigFile = objDataReader("config_file").ToString
                strMapperFile = objDataReader("mapper_file").ToString


                IsDocumentExists = True
            Else
                IsDocumentExists = False
            End If
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the partner's current SNRF and stores the next one. "ABC7" returns "ABC7" and stores
    ''' "ABC8", "ABC9" stores "ABC10", and zero-padded "TX0009" returns "TX0009" and stores
    ''' "TX0010". A partner with no row returns "1" and its UPDATE matches nothing.
    ''' </summary>
    Public Function GetSNRF(ByVal strLocalname As String) As String
        Dim currentSnrf, tmpstr, suffix As String
        Dim strSQL As String
        Try
            openConn()
            strSQL = "SELECT snrf FROM XPartner WHERE localname = ?"

            objCommand = New OleDbCommand(strSQL, conn)
            AddParameters(objCommand, strLocalname)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If Not objDataReader.HasRows Then
                suffix = "1"

            Else
                currentSnrf = objDataReader("snrf").ToString
                ' RegExpTest gathers every digit of the value and, when they start with 0, returns
                ' them already incremented at the same width and sets blSnrfZero.
                suffix = RegExpTest("([0-9])", currentSnrf)
                ' The prefix is cut by the digit count, so the digits are expected to form the
                ' tail. For "A1B2" the digits are "12" and the prefix becomes "A1".
                tmpstr = Left$(currentSnrf, Len(currentSnrf) - Len(suffix))

            End If

            ' In the zero-padded case suffix is already the incremented value, and the returned
            ' SNRF is rebuilt from the original digits kept in strCurrentSnrf.
            If blSnrfZero Then

                ExecuteWithParameters("UPDATE XPartner SET snrf = ? WHERE localname = ?", tmpstr & suffix, strLocalname)

                GetSNRF = tmpstr & strCurrentSnrf

            Else
                ' + binds before &, so this stores the prefix followed by the digits plus one, and
                ' the digits before incrementing are returned.
                ExecuteWithParameters("UPDATE XPartner SET snrf = ? WHERE localname = ?", tmpstr & Val(suffix) + 1, strLocalname)

                GetSNRF = tmpstr & suffix

            End If
            ' The flag is cleared after use so the next call starts in the unpadded case.
            blSnrfZero = False
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function


    ''' <summary>
    ''' Writes the supplied SNRF into the partner's XPartner.snrf and keeps the previous value in
    ''' snrftemp, which BackSnrf writes back.
    ''' </summary>
    Public Sub GetSNRFfromCommand(ByVal strLocalname As String, ByVal stsnrf As String)
        Dim currentSnrf, suffix As String
        Dim strSQL As String
        Try
            openConn()
            strSQL = "SELECT snrf FROM XPartner WHERE localname = ?"

            objCommand = New OleDbCommand(strSQL, conn)
            AddParameters(objCommand, strLocalname)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If Not objDataReader.HasRows Then
                suffix = "1"

            Else
                currentSnrf = objDataReader("snrf").ToString

                ' RegExpTest runs here too and can set blSnrfZero and strCurrentSnrf. This routine
                ' does not reset them.
                suffix = RegExpTest("([0-9])", currentSnrf)

                ' The previous value is still read from the reader after the update, so snrftemp
                ' holds the SNRF that was stored before it.
                ExecuteWithParameters("UPDATE XPartner SET snrf = ? WHERE localname = ?", Trim(stsnrf), strLocalname)
                snrftemp = objDataReader("snrf").ToString


            End If

            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Writes snrftemp back as the partner's SNRF and clears it. No value is assigned to the
    ''' function result.
    ''' </summary>
    Public Function BackSnrf(ByVal strLocalname As String) As String
        Try
            ExecuteWithParameters("UPDATE XPartner SET snrf = ? WHERE localname = ?", Trim(snrftemp), strLocalname)
            snrftemp = Nothing

        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Concatenates every capture of group 1 across all matches of patrn. With "([0-9])" and
    ''' "TX0009" that gives "0009". A result starting with 0 is incremented at its own width, sets
    ''' blSnrfZero and saves the raw digits in strCurrentSnrf.
    ''' </summary>
    Public Function RegExpTest(ByVal patrn As Object, ByVal strng As Object) As String
        Try

            Dim strResult, strResult2 As Object
            Dim objCapColl, objCapColl1 As System.Text.RegularExpressions.CaptureCollection
            Dim objControlGroup, objcontrolGroup1 As System.Text.RegularExpressions.Group
            Dim objCapture, objCapture1 As System.Text.RegularExpressions.Capture
            Dim I, J As Integer
            Dim objRegEP As System.Text.RegularExpressions.Regex, objMatch As System.Text.RegularExpressions.Match

            objRegEP = New System.Text.RegularExpressions.Regex(patrn, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            objMatch = objRegEP.Match(strng)
            ' Group 2 does not exist in the patterns used here, so it yields no captures and only
            ' group 1 adds text.
            Do While objMatch.Success
                For I = 1 To 2
                    objControlGroup = objMatch.Groups(I)
                    objCapColl = objControlGroup.Captures
                    For J = 0 To objCapColl.Count - 1
                        objCapture = objCapColl.Item(J)
                        strResult = strResult & objCapture.ToString
                    Next
                Next
                objMatch = objMatch.NextMatch()
            Loop

            ' No match returns Nothing.
            If strResult = Nothing Then
                RegExpTest = Nothing
            ElseIf Left(strResult, 1) = 0 Then
                blSnrfZero = True

                objRegEP = New System.Text.RegularExpressions.Regex("(0)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                objMatch = objRegEP.Match(strResult)
                Do While objMatch.Success
                    For I = 1 To 2
                        objcontrolGroup1 = objMatch.Groups(I)
                        objCapColl1 = objcontrolGroup1.Captures
                        For J = 0 To objCapColl1.Count - 1
                            objCapture1 = objCapColl1.Item(J)
                            strResult2 = strResult2 & objCapture1.ToString

                        Next
                    Next
                    objMatch = objMatch.NextMatch()
                Loop

                ' The captured zeros plus one "0" for each other digit always add up to the digit
                ' count. "0009" gives the mask "0000".
                Dim i1 As Integer
                i1 = Len(strResult) - Len(strResult2)


                For J = 1 To i1
                    strResult2 = strResult2 & "0"
                Next

                strCurrentSnrf = strResult

                ' The digit text plus 1 is numeric addition, and Format pads the sum with the
                ' mask, so "0009" becomes "0010".
                RegExpTest = Format(strResult + 1, strResult2)
            Else
                RegExpTest = strResult
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try
    End Function


    ''' <summary>
    ''' True when no transaction matches the partner, APRF and SNRF, or when the first match's
    ''' status starts with "ERROR" in any case. UpdateTransactionStatus uses this to leave such rows
    ''' untouched.
    ''' </summary>
    Public Function IsExistingError(ByVal strEdinumber As String, ByVal strAPRF As String, ByVal strSnrf As String) As Boolean
        Dim dreader As OleDbDataReader
        Dim cmd As OleDbCommand

        Try
            openConn()
            StrSQL = "SELECT status FROM XTransaction WHERE edinumber = ? AND aprf = ? AND snrf = ?"

            cmd = New OleDbCommand(StrSQL, conn)
            AddParameters(cmd, strEdinumber, strAPRF, strSnrf)
            dreader = cmd.ExecuteReader()
            dreader.Read()
            If Not dreader.HasRows Then
                IsExistingError = True
            ElseIf Left(UCase(dreader("status").ToString), 5) = "ERROR" Then
                IsExistingError = True
            Else
                IsExistingError = False
            End If
            cmd.Dispose()
            dreader.Close()

        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try
    End Function

    ''' <summary>
    ''' Updates a transaction's status and the time column belonging to that status. The time stamp
    ''' defaults to now as yyyyMMdd:HHmmss, and trans_type is overwritten with the value passed, so
    ''' a row can move between the O, S and R lists.
    ''' </summary>
    Public Sub UpdateTransactionStatus(ByVal strPartner As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal strStatus As String, ByVal strTrans_type As String, Optional ByVal strTransdate As String = "", Optional ByVal strErrorMsg As String = "", Optional ByVal strflname As String = "")
        Dim strUStatus As String
        Try
            If strTransdate = "" Then
                strTransdate = Format(Date.Now, "yyyyMMdd") & ":" & Format(Date.Now, "HHmmss")
            End If

            ' Missing rows and rows already in an ERROR status are not updated at all.
            If IsExistingError(strPartner, strAPRF, strSnrf) Then
                Exit Sub
            End If


            strUStatus = strStatus
            ' The status name is matched in upper case but stored as passed. SENT writes datetime2
            ' and DELIVERED datetime2 and datetime3, both on O rows. COMPLETED writes datetime4 on
            ' S rows, RECEIVED writes datetime5 on R rows, and TRANSLATED writes no time.
            Select Case UCase(strUStatus)
                Case "SENT"

                    ExecuteWithParameters("UPDATE XTransaction SET status = ?,trans_type = ?,datetime2 = ?,error_msg = ? WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = 'O'", _
                        strStatus, strTrans_type, strTransdate, strErrorMsg, strPartner, strAPRF, strSnrf)


                Case "DELIVERED"
                    ExecuteWithParameters("UPDATE XTransaction SET status = ?,trans_type = ?,datetime2 = ?,datetime3 = ?,error_msg = ? WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = 'O'", _
                        strStatus, strTrans_type, strTransdate, strTransdate, strErrorMsg, strPartner, strAPRF, strSnrf)

                Case "COMPLETED"

                    ExecuteWithParameters("UPDATE XTransaction SET status = ?,trans_type = ?,datetime4 = ?,error_msg = ? WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = 'S'", _
                        strStatus, strTrans_type, strTransdate, strErrorMsg, strPartner, strAPRF, strSnrf)

                Case "RECEIVED"

                    ExecuteWithParameters("UPDATE XTransaction SET status = ?,trans_type = ?,datetime5 = ?,error_msg = ? WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = 'R'", _
                        strStatus, strTrans_type, strTransdate, strErrorMsg, strPartner, strAPRF, strSnrf)

                Case "TRANSLATED"

                    ExecuteWithParameters("UPDATE XTransaction SET status = ?,trans_type = ?,error_msg = ? WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = 'R'", _
                        strStatus, strTrans_type, strErrorMsg, strPartner, strAPRF, strSnrf)

                Case Else

                    ' For any other status, type "S" writes datetime2 on matching rows of any
                    ' current type. Other types change only the status and error text of rows that
                    ' already have that type.
                    If strTrans_type = "S" Then
                        ExecuteWithParameters("UPDATE XTransaction SET status = ?,trans_type = ?,datetime2 = ?,error_msg = ? WHERE edinumber = ? AND aprf = ? AND snrf = ?", _
                            strStatus, strTrans_type, strTransdate, strErrorMsg, strPartner, strAPRF, strSnrf)

                    Else
                        ExecuteWithParameters("UPDATE XTransaction SET status = ?,error_msg = ? WHERE edinumber = ? AND aprf = ? AND trans_type = ? AND snrf = ?", _
                            strStatus, strErrorMsg, strPartner, strAPRF, strTrans_type, strSnrf)

                    End If

            End Select
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the pre/post command of the first relationship for the partner and APRF, or "" when
    ''' there is none. A null column also reads as "".
    ''' </summary>
    Public Function GetPrePostCommand(ByVal strEdinumber As String, ByVal strAPRF As String, Optional ByVal strDirection As String = "") As String
        Try
            openConn()

            If Not strDirection = "" Then
                StrSQL = "SELECT prepost FROM XRelationship WHERE edinumber = ? AND aprf = ? AND direction = ?"
                objCommand = New OleDbCommand(StrSQL, conn)
                ' Only the first letter of the direction is compared, so "Outbound" matches rows
                ' whose direction is "O".
                AddParameters(objCommand, strEdinumber, strAPRF, Left(strDirection, 1))
            Else
                StrSQL = "SELECT prepost FROM XRelationship WHERE edinumber = ? AND aprf = ?"
                objCommand = New OleDbCommand(StrSQL, conn)
                AddParameters(objCommand, strEdinumber, strAPRF)
            End If

            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If objDataReader.HasRows Then
                GetPrePostCommand = IIf(String.IsNullOrEmpty(objDataReader("prepost").ToString), "", objDataReader("prepost").ToString)
            Else
                GetPrePostCommand = ""
            End If

            closeConn()
        Catch ex As Exception

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function


    ''' <summary>
    ''' True only when the first matching relationship's status is exactly "Active" or
    ''' "Active/Bilateral".
    ''' </summary>
    Public Function IsBilateral(ByVal strPartner As String, ByVal strAPRF As String, ByVal strDirection As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT status FROM XRelationship WHERE edinumber = ? AND aprf = ? AND direction = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strPartner, strAPRF, strDirection)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()
            If objDataReader.HasRows Then
                If objDataReader("status").ToString = "Active" Or objDataReader("status").ToString = "Active/Bilateral" Then
                    IsBilateral = True
                Else
                    IsBilateral = False
                End If
            Else
                IsBilateral = False
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try
    End Function

    ''' <summary>
    ''' Queues a file through AddQueuedList, then writes outbound transactions with this APRF to the
    ''' log file strLOG, using the fixed layout or the myLogger columns separated by strDelimeter.
    ''' </summary>
    Private Sub AddQueued(ByVal strFiletype As String, ByVal strFilename As String, ByVal strLocalname As String, ByVal strAPRF As String, ByVal strDocument As String, ByVal strStatus As String, ByVal strLOG As String, ByVal strDelimeter As String, ByVal strSnrf As String)
        Dim intLogFile As Integer
        Dim intLoop As Integer
        Dim strLogData As String

        Try
            ' The words "space" and "enter", in any case, stand for a space and a line break, and
            ' any other delimiter is used as given.
            If LCase(strDelimeter) = "space" Then
                strDelimeter = " "
            End If

            If LCase(strDelimeter) = "enter" Then
                strDelimeter = vbCrLf
            End If

            ' The document text is rebuilt in the "Name [APRF]" form that AddQueuedList splits
            ' apart.
            AddQueuedList(strLocalname, strDocument & " [" & strAPRF & "]", strFilename, strSnrf, strStatus)


            intLogFile = FreeFile()
            FileOpen(intLogFile, strLOG, OpenMode.Output)

            openConn()

            ' For BC23 only the outbound row with the latest datetime1 is read. Other APRFs read
            ' every outbound row and filter by APRF in the loop.
            If strAPRF = "BC23" Then
                StrSQL = "SELECT TOP 1 * FROM XTransaction WHERE trans_type = 'O' ORDER BY DATETIME1 DESC"
            Else
                StrSQL = "SELECT * FROM XTransaction WHERE trans_type = 'O'"
            End If

            objCommand = New OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader()

            objDataReader.Read()
            ' HasRows stays True for the whole loop, so the loop ends through the failed Read at
            ' the bottom. An empty result skips it.
            Do While objDataReader.HasRows
                strLogData = ""
                ' With no myLogger columns the line is date, time, SNRF, partner local name and
                ' status.
                If intTotal = 0 Then
                    If strAPRF = objDataReader("aprf").ToString Then
                        strLogData = FormatDate(Trim(objDataReader.Item("datetime1").ToString))
                        strLogData = strLogData & strDelimeter & FormatTime(Trim(objDataReader.Item("datetime1").ToString))
                        strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("snrf").ToString)
                        strLogData = strLogData & strDelimeter & Trim(Edinumber2Localname(objDataReader.Item("edinumber").ToString))
                        strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("status").ToString)
                        Print(intLogFile, strLogData)
                    End If
                Else
                    If strAPRF = objDataReader("aprf").ToString Then
                        For intLoop = 1 To intTotal
                            Select Case LCase(myLogger(intLoop))
                                Case "@time"
                                    If strLogData = "" Then
                                        strLogData = FormatTime(Trim(objDataReader.Item("datetime1").ToString))
                                    Else
                                        strLogData = strLogData & strDelimeter & FormatTime(Trim(objDataReader.Item("datetime1").ToString))
                                    End If

                                Case "@date"
                                    If strLogData = "" Then
                                        ' In this log @date removes the spaces from FormatDate,
                                        ' giving "15Jul2020"-style text, whereas DelQueued keeps
                                        ' them.
                                        strLogData = Replace(FormatDate(Trim(objDataReader.Item("datetime1").ToString)), " ", "")
                                    Else
                                        strLogData = strLogData & strDelimeter & Replace(FormatDate(Trim(objDataReader.Item("datetime1").ToString)), " ", "")
                                    End If

                                Case "@snrf"
                                    If strLogData = "" Then
                                        strLogData = Trim(objDataReader.Item("snrf").ToString)
                                    Else
                                        strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("snrf").ToString)
                                    End If

                                Case "@aprf"
                                    If strLogData = "" Then
                                        strLogData = Trim(objDataReader.Item("aprf").ToString)
                                    Else
                                        strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("aprf").ToString)
                                    End If

                                Case "@partner"
                                    If strLogData = "" Then
                                        strLogData = Trim(Edinumber2Localname(objDataReader.Item("edinumber").ToString))
                                    Else
                                        strLogData = strLogData & strDelimeter & Trim(Edinumber2Localname(objDataReader.Item("edinumber").ToString))
                                    End If

                                Case "@receiver"
                                    If strLogData = "" Then
                                        strLogData = Trim(objDataReader.Item("edinumber").ToString)
                                    Else
                                        strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("edinumber").ToString)
                                    End If

                                Case "@tracking"
                                    If strLogData = "" Then
                                        strLogData = UCase(Trim(objDataReader.Item("status").ToString))
                                    Else
                                        strLogData = strLogData & strDelimeter & UCase(Trim(objDataReader.Item("status").ToString))
                                    End If

                                Case "@filename"
                                    If strLogData = "" Then
                                        strLogData = Trim(objDataReader.Item("filename").ToString)
                                    Else
                                        strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("filename").ToString)
                                    End If
                            End Select
                        Next
                        Print(intLogFile, strLogData)
                    End If
                End If
                ' Read advances to the next row and ends the loop after the last one.
                If Not objDataReader.Read() Then Exit Do
            Loop

            FileClose(intLogFile)
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes one log entry for the transaction being removed, deletes it, logs the deletion in
    ''' XLog, and writes "0" and "SUCCESS" to the status file.
    ''' </summary>
    Private Sub DelQueued(ByVal strLocalname As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal strTransType As String, ByVal strStatus As String, ByVal strLOG As String, ByVal strDelimeter As String)
        Dim intLogFile As Integer
        Dim intLoop As Integer
        Dim strLogData As String
        Try


            If LCase(strDelimeter) = "space" Then
                strDelimeter = " "
            End If

            If LCase(strDelimeter) = "enter" Then
                strDelimeter = vbCrLf
            End If

            openConn()
            ' The local name is turned into the EDI number used to find the row. An unknown name
            ' gives "" and nothing matches.
            Dim strEdinumber As String = Localname2Edinumber(strLocalname)
            StrSQL = "SELECT * FROM XTransaction WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strEdinumber, strAPRF, strSnrf, strTransType)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If objDataReader.HasRows Then
                strLogData = ""
                intLogFile = FreeFile()
                FileOpen(intLogFile, strLOG, OpenMode.Output)

                ' The log file is created only when the row exists, using the fixed layout or the
                ' myLogger columns as in AddQueued.
                If intTotal = 0 Then
                    strLogData = FormatDate(Trim(objDataReader.Item("datetime1").ToString))
                    strLogData = strLogData & strDelimeter & FormatTime(Trim(objDataReader.Item("datetime1").ToString))
                    strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("snrf").ToString)
                    strLogData = strLogData & strDelimeter & Trim(Edinumber2Localname(objDataReader.Item("edinumber").ToString))
                    strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("status").ToString)
                    Print(intLogFile, strLogData)
                Else
                    For intLoop = 1 To intTotal
                        Select Case LCase(myLogger(intLoop))
                            Case "@time"
                                If strLogData = "" Then
                                    strLogData = FormatTime(Trim(objDataReader.Item("datetime1").ToString))
                                Else
                                    strLogData = strLogData & strDelimeter & FormatTime(Trim(objDataReader.Item("datetime1").ToString))
                                End If

                            Case "@date"
                                If strLogData = "" Then
                                    strLogData = FormatDate(Trim(objDataReader.Item("datetime1").ToString))
                                Else
                                    strLogData = strLogData & strDelimeter & FormatDate(Trim(objDataReader.Item("datetime1").ToString))
                                End If

                            Case "@snrf"
                                If strLogData = "" Then
                                    strLogData = Trim(objDataReader.Item("snrf").ToString)
                                Else
                                    strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("snrf").ToString)
                                End If

                            Case "@aprf"
                                If strLogData = "" Then
                                    strLogData = Trim(objDataReader.Item("aprf").ToString)
                                Else
                                    strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("aprf").ToString)
                                End If

                            Case "@partner"
                                If strLogData = "" Then
                                    strLogData = Trim(Edinumber2Localname(objDataReader.Item("edinumber").ToString))
                                Else
                                    strLogData = strLogData & strDelimeter & Trim(Edinumber2Localname(objDataReader.Item("edinumber").ToString))
                                End If

                            Case "@receiver"
                                If strLogData = "" Then
                                    strLogData = Trim(objDataReader.Item("edinumber").ToString)
                                Else
                                    strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("edinumber").ToString)
                                End If

                            Case "@tracking"
                                If strLogData = "" Then
                                    strLogData = UCase(Trim(objDataReader.Item("status").ToString))
                                Else
                                    strLogData = strLogData & strDelimeter & UCase(Trim(objDataReader.Item("status").ToString))
                                End If

                            Case "@filename"
                                If strLogData = "" Then
                                    strLogData = Trim(objDataReader.Item("filename").ToString)
                                Else
                                    strLogData = strLogData & strDelimeter & Trim(objDataReader.Item("filename").ToString)
                                End If
                        End Select
                    Next
                    Print(intLogFile, strLogData)
                End If
                FileClose(intLogFile)

            End If
            ' The delete runs whether or not the row was found, and the status file receives
            ' SUCCESS in both cases.
            ExecuteWithParameters("DELETE FROM XTransaction WHERE edinumber = ? AND aprf = ? AND snrf = ? AND trans_type = ?", Localname2Edinumber(strLocalname), strAPRF, strSnrf, strTransType)
            save2log(myUsername & ": Delete Outbound Transaction", "Delete Outbound Transaction:" & vbCrLf & _
            "   APRF     = " & strAPRF & vbCrLf & _
            "   SNRF     = " & strSnrf)


            intLogFile = FreeFile()
            FileOpen(intLogFile, strStatus, OpenMode.Output)
            Print(intLogFile, "0")
            Print(intLogFile, "SUCCESS")
            FileClose(intLogFile)
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Reads the encryption settings of a relationship. An algo value of 0 means none and returns
    ''' False. Otherwise the algorithm number minus one and both keys go back through the ByRef
    ''' arguments and the result is True.
    ''' </summary>
    Public Function getEncryption(ByVal strPartner As String, ByVal strAPRF As String, ByVal strDirection As String, ByRef Algorithma As String, ByRef Key1 As String, ByRef key2 As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT * FROM XRelationship WHERE edinumber = ? AND aprf = ? AND direction = ?"
            objCommand = New OleDbCommand(StrSQL, conn)
            AddParameters(objCommand, strPartner, strAPRF, strDirection)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            If objDataReader.HasRows Then
                ' The text is compared numerically with 0. A non-numeric algo throws, is logged,
                ' and the result stays False.
                If objDataReader("algo").ToString = 0 Then
                    getEncryption = False
                Else
                    ' Stored 2 returns "1", the stored number less one.
                    Algorithma = objDataReader("algo").ToString - 1
                    Key1 = objDataReader("key1").ToString
                    key2 = objDataReader("key2").ToString

                    getEncryption = True
                End If
            Else
                getEncryption = False
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try
    End Function

    ''' <summary>
    ''' Returns sSNRF as is unless it holds a command. "SUBSTR(prefix,start,length)" scans the file
    ''' and takes Mid(start, length) of the last line starting with the prefix. With
    ''' "SUBSTR(UNH,5,6)" the line "UNH+000123+..." gives "000123".
    ''' </summary>
    Public Function ScanSNRF(ByVal sSNRF As String, ByVal sFilename As String) As String
        Dim xSNRF As Object, Filenumber As Integer
        Dim sStart, sLength As Integer
        Dim tmpStr, theCommand As String

        Try
            ScanSNRF = sSNRF

            ' Without "(" the text is the SNRF itself.
            If InStr(1, sSNRF, "(") Then
                theCommand = UCase(Left(sSNRF, InStr(1, sSNRF, "(") - 1))

                Select Case theCommand
                    Case "SUBSTR"
                        ' The arguments between the parentheses are split on commas into the
                        ' prefix, start and length, and start and length convert implicitly to
                        ' Integer.
                        xSNRF = Split(Mid(sSNRF, InStr(1, sSNRF, "(") + 1, InStr(1, sSNRF, ")") - (InStr(1, sSNRF, "(") + 1)), ",")
                        sStart = xSNRF(1)
                        sLength = xSNRF(2)

                        Filenumber = FreeFile()
                        FileOpen(Filenumber, sFilename, OpenMode.Input)
                        ' Every line is checked, so a later matching line overwrites an earlier
                        ' one. No match leaves the command text as the result.
                        Do While Not EOF(Filenumber)

                            tmpStr = LineInput(Filenumber)
                            If Left(tmpStr, Len(xSNRF(0))) = xSNRF(0) Then
                                ScanSNRF = Mid$(tmpStr, sStart, sLength)

                            End If
                        Loop

                        FileClose(Filenumber)
                    ' SPLIT matches but does nothing, so the command text itself is returned.
                    Case "SPLIT"
                    Case Else
                        MsgBox("Unknown command " & Left(sSNRF, InStr(1, sSNRF, "(") - 1), MsgBoxStyle.OkOnly)
                        Exit Function
                End Select
            Else
                ScanSNRF = sSNRF
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try
    End Function

    Public Function GetMyEmail(ByVal strEdinumber As String) As String

    End Function

End Module
