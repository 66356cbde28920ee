' Exchanges documents with a remote service through the fenrevo.Services object kept in cx, using
' settings stored in the XSETTING, XPartner, XRelationship and XTransaction tables. OpenConnect
' builds cx from XSETTING values and logs in, and the send, receive, relationship and mailbox
' routines then pass the shared strSession and strUnlock on their calls. TransferDocuments sends
' queued outgoing rows through SendDocument and then pulls their server status back through
' ListTransactions. ListReceiving hands each incoming mailbox record to ParsingReceivings, which
' downloads, decrypts, checks, saves and records it. TradingRelationship pushes pending
' relationships and then reconciles them with the server's list, with Chilkat-based helpers for
' encryption and signatures. GetUrlWSDL has to run before OpenConnect, and OpenConnect before the
' transfer routines, because each fills module fields that the next one reads.
Imports System.Web.Services
Imports System.Net.Mail
Imports System.IO
Imports X2.mdlLorbeto
Imports System.Net

Module mdlCommunication
    Private intFileSize As Long
    ''' <summary>
    ''' Session token taken from the first '|'-separated part of the login reply in UserLogin; the
    ''' cx calls in this module pass it, so it only holds a usable value after OpenConnect has
    ''' logged in.
    ''' </summary>
    Public strSession As String
    ''' <summary>
    ''' Read from the registry by UserLogin through GetSetting, under application X2, the section
    ''' from GetMyEdinumber and key ul, and passed along with strSession to most cx calls.
    ''' </summary>
    Public strUnlock As String
    ''' <summary>
    ''' Set True when login fails or when OpenConnect, UpdatingStatusRelationship or
    ''' TransferDocuments catch an exception; CloseConnect resets it to False.
    ''' </summary>
    Public errorstat As Boolean
    Public blExitApp As Boolean
    Private strPartnerVal As String
    Private strSSLServer As String
    Public WsdlDll As String
    ''' <summary>
    ''' Filled as side effects of enabledProxy (address as proxy:port) and enabledAuthor
    ''' (credentials), which OpenConnect calls just before it uses them.
    ''' </summary>
    Private strProxyAddress, strUsername, strUserpwd As String
    ''' <summary>
    ''' Progress label that ListReceiving writes to; it must be assigned before ListReceiving runs,
    ''' or the first update throws and the loop ends in the catch.
    ''' </summary>
    Public objInfo As Control
    ''' <summary>
    ''' Calls the wide-character Win32 variant; the caller supplies a StringBuilder whose capacity
    ''' is at least uSize, and the return value is the number of characters written, or 0 on
    ''' failure.
    ''' </summary>
    Public Declare Unicode Function GetWindowsDirectory Lib "kernel32.dll" _
     Alias "GetWindowsDirectoryW" (ByVal lpBuffer As System.Text.StringBuilder,
         ByVal uSize As UInt32) As UInt32

    ''' <summary>
    ''' Reads the daysdelete setting for this edinumber and passes it to the server's mailbox
    ''' cleanup; when no XSETTING row matches, no request is sent.
    ''' </summary>
    Public Function deleteMailbox() As Boolean
        Try
            openConn()
            StrSQL = "SELECT daysdelete FROM XSETTING WHERE EDINUMBER = ?"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            ' OleDb binds '?' placeholders by position, so AddWithValue calls must follow the
            ' order of the '?' marks, and the name given to each is ignored.
            objCommand.Parameters.AddWithValue("?", myEdinumber)
            objDataReader = objCommand.ExecuteReader
            If objDataReader.HasRows Then
                objDataReader.Read()
                Dim strdelete As String = cx.deleteMailbox(strSession, myEdinumber, strUnlock, objDataReader.Item("daysdelete"))
                Application.DoEvents()
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Pulls the server's status list for sent documents and feeds each record to
    ''' ParsingTransactions, yielding between records so the form stays responsive.
    ''' </summary>
    Public Sub ListTransactions(ByVal strEdinumber As String)
        Try
            ' The 101-slot array is replaced whole by the returned array, so this size has no
            ' effect and UBound follows the server's count.
            Dim strTransaction(100) As String
            strTransaction = cx.listPostbox(strSession, myEdinumber, strUnlock)
            For iListTrans = 0 To UBound(strTransaction)
                ' The server marks an empty list with this exact text as an element; any elements
                ' after it are ignored.
                If strTransaction(iListTrans) = "no record found" Then Exit For
                ParsingTransactions(strTransaction(iListTrans))
                Application.DoEvents()
            Next
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Splits one status record by finding its first five commas; for 'A,B,C,D,E,F' they sit at 2,
    ''' 4, 6, 8 and 10, giving partner A, edinumber B, SNRF C, process D, date-time E and status F.
    ''' Records with fewer than five commas are skipped without a log entry.
    ''' </summary>
    Public Sub ParsingTransactions(ByVal strTransaction As String)
        Dim intEdinumberStart As Integer
        Dim intPartnerStart As Integer
        Dim intSnrfStart As Integer
        Dim intDateStart As Integer
        Dim intProcessStart As Integer
        Dim intErrorStart As Integer
        Dim strEdinumber As String
        Dim strPartner As String
        Dim strSnrf As String
        Dim strDateTime As String
        Dim strProcess As String
        Dim strError As String
        Try
            intEdinumberStart = InStr(1, strTransaction, ",")
            intPartnerStart = InStr(intEdinumberStart + 1, strTransaction, ",")
            intSnrfStart = InStr(intPartnerStart + 1, strTransaction, ",")
            intDateStart = InStr(intSnrfStart + 1, strTransaction, ",")
            intProcessStart = InStr(intDateStart + 1, strTransaction, ",")
            intErrorStart = InStr(intProcessStart + 1, strTransaction, "")
            If intEdinumberStart > 0 And intPartnerStart > 0 And intSnrfStart > 0 And intDateStart > 0 And intProcessStart > 0 Then
                strPartner = Trim(Left(strTransaction, intEdinumberStart - 1))
                strEdinumber = Trim(Mid(strTransaction, intEdinumberStart + 1, intPartnerStart - intEdinumberStart - 1))
                strSnrf = Trim(Mid(strTransaction, intPartnerStart + 1, intSnrfStart - intPartnerStart - 1))
                strProcess = Trim(Mid(strTransaction, intSnrfStart + 1, intDateStart - intSnrfStart - 1))
                strDateTime = Trim(Mid(strTransaction, intDateStart + 1, intProcessStart - intDateStart - 1))
                ' The last field runs from after the fifth comma to the end, so any extra commas
                ' stay inside strError, and a value such as 'F,G' falls into the Errors case.
                strError = Trim(Mid(strTransaction, intProcessStart + 1, Len(strTransaction) - intProcessStart))
                ' Only the exact codes 0 and 1 get their own labels; any other text, including an
                ' empty field, is stored as Errors.
                Select Case strError
                    Case "0"
                        strError = "Delivered"
                    Case "1"
                        strError = "Completed"
                    Case Else
                        strError = "Errors"
                End Select
                ' Rebuilds the time as its first 8 characters, a colon, and its last 8:
                ' 'AAAAAAAA-BBBBBBBB' becomes 'AAAAAAAA:BBBBBBBB', while a value of 8 characters
                ' or fewer repeats, so 'ABC' becomes 'ABC:ABC'.
                strDateTime = Left(strDateTime, 8) & ":" & Right(strDateTime, 8)
                UpdateTransactionStatus(strEdinumber, strSnrf, strProcess, strError, "S", strDateTime)
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one file from appPath to a partner, turns the numeric reply into a stored transaction
    ''' status and a log entry, and returns the same number. It returns 9 when IsBilateral does not
    ''' approve the partner and APRF for sending, 2 when the file is missing, the server's code
    ''' otherwise, and Err.Number after an exception.
    ''' </summary>
    Public Function SendDocument(ByVal strEdinumber As String, ByVal strPartner As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal FileEdi As String, ByVal sDocType As String) As Long
        Dim strSize As String
        Dim intCounter As Integer
        Dim strInformation As String
        Dim intReturnValue As Integer
        Dim lngSentSize As Long
        Dim strFilename As String
        Dim strContent As String
        Dim intFileNumber As Integer
        Dim ReadKT() As String
        Dim strFullPathName As String
        Dim strSentSize As String
        Dim strEdifact As String
        Dim lngFileSize As Long
        Dim StrInf As String
        Try
            Dim sDirection As String = "S"
            StrInf = "Send Document:" & vbCrLf & _
                     "   Edinumber     = " & strEdinumber & vbCrLf & _
                     "   Partner       = " & Edinumber2Localname(strPartner) & vbCrLf & _
                     "   APRF          = " & strAPRF & vbCrLf & _
                     "   SNRF          = " & strSnrf & vbCrLf & _
                     "   File Size     = " & strSize & vbCrLf & _
                     "   Filename      = " & FileEdi & vbCrLf & _
                     "   Error Message = "

            StrInf = "Send Document:" & vbCrLf & _
                        "   Edinumber     = " & strEdinumber & vbCrLf & _
                        "   Partner       = " & Edinumber2Localname(strPartner) & vbCrLf & _
                        "   APRF          = " & strAPRF & vbCrLf & _
                        "   SNRF          = " & strSnrf & vbCrLf & _
                        "   File Size     = 0" & vbCrLf & _
                        "   Filename      = " & FileEdi & vbCrLf & _
                        "   Error Message = "

            If IsBilateral(strPartner, strAPRF, sDirection) = True Then
                ' Dir returns an empty string when nothing matches the path, so a missing file is
                ' detected before any read.
                If Dir(appPath & "\" & FileEdi) = "" Then
                    SendDocument = 2
                    save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "File not found")
                Else
                    strContent = ""
                    intFileNumber = FreeFile
                    Dim sFile As String
                    sFile = appPath & "\" & FileEdi
                    If File.Exists(sFile) Then
                        ' The whole file is read and sent as a string, while the size sent with it
                        ' comes from FileLen, which counts bytes on disk.
                        strEdifact = File.ReadAllText(sFile)

                    Else
                        MsgBox("File edifact Does Not Exist")
                    End If
                    Application.DoEvents()
                    writerorr("Start Send ")
                    Application.DoEvents()
                    ' Document type EDIFACT, in any letter case and with surrounding spaces, is
                    ' sent with mode flag F; any other type, including an empty doc_type from an
                    ' unmatched XDocument join, is sent with B.
                    If UCase(Trim(sDocType)) = "EDIFACT" Then
                        intReturnValue = cx.sendDocument(strSession, strUnlock, myEdinumber, strPartner, strAPRF, strSnrf, "F", FileLen(sFile), strEdifact)
                    Else
                        intReturnValue = cx.sendDocument(strSession, strUnlock, myEdinumber, strPartner, strAPRF, strSnrf, "B", FileLen(sFile), strEdifact)
                    End If
                    Application.DoEvents()
                    writerorr("stop Send ")
                    ' Each reply code from 0 to 9 sets both the return value and a transaction
                    ' status: 0 records Delivered, and every other code records ERRORS with its
                    ' own message. A code outside 0 to 9 matches no case, so the function returns
                    ' its default 0 with no status change or log.
                    Select Case intReturnValue
                        Case 0
                            SendDocument = 0
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "Delivered", "S")
                            save2log(myUsername & ": " & "Send Document [Success]", StrInf)
                        Case 1
                            SendDocument = 1
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "File Corrupt")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "File Corrupt")
                        Case 2
                            SendDocument = 2
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "User not authorize")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "User not authorize")
                        Case 3
                            SendDocument = 3
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Trading partner does not exists")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Trading partner does not exists")
                        Case 4
                            SendDocument = 4
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Duplicate File")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Duplicate File")
                        Case 5
                            SendDocument = 5
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Invalid TUN Number")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Invalid TUN Number")
                        Case 6
                            SendDocument = 6
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Connect out task")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Connect out task")
                        Case 7
                            SendDocument = 7
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Business relationship will not permit transmission of the file")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Error TP")
                        Case 8
                            SendDocument = 8
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Digital Signature is not valid")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Error TP")
                        Case 9
                            SendDocument = 9
                            UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Run time error")
                            save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Run time error")
                    End Select
                End If
            Else
                ' The relationship check stops the send before any file access; the returned 9
                ' equals the server's run-time error code, and only the log text tells the two
                ' apart.
                SendDocument = 9
                UpdateTransactionStatus(strPartner, strAPRF, strSnrf, "ERRORS", "S", , "Partner relationship will not permit transmission of the file")
                save2log(myUsername & ": " & "Send Document [Failed]", StrInf & "Partner relationship will not permit transmission of the file")

            End If

        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> SendDocument " & ex.ToString)
            ' The VB runtime sets Err.Number from the caught exception, so the return value
            ' becomes that number.
            SendDocument = Err.Number
            save2log(myUsername & ": " & "Send Document (Error no. " & Err.Number & ")", Err.Description & " or error connection Timeout")
        End Try
    End Function

    ''' <summary>
    ''' Encrypts str with the public key of a certificate file in the cer folder under the startup
    ''' folder and returns base-64 text. Each failing step shows a message box and exits, which
    ''' leaves the result Nothing.
    ''' </summary>
    Public Function EncryptStr(ByVal str As String, ByVal FileCertificate As String, ByVal pwd As String) As String
        Dim rsa As New Chilkat.Rsa()
        Dim pblc As Chilkat.PublicKey = New Chilkat.PublicKey()

        'Any string argument automatically begins the 30-day trial.
        Dim success As Boolean
        success = rsa.UnlockComponent("YOUR_CHILKAT_RSA_UNLOCK_CODE")
        If (success <> True) Then
            MsgBox("Component is not unlocked")
            Exit Function
        End If

        rsa.EncodingMode = "base-64"
        Dim cert As Chilkat.Cert
        cert = New Chilkat.Cert()
        success = cert.LoadFromFile(Application.StartupPath & "\cer\" & FileCertificate)
        If (success <> True) Then
            MsgBox(cert.LastErrorText)
            Exit Function
        End If
        ' The key reaches the Rsa object through its XML form, which is what ImportPublicKey
        ' accepts.
        pblc = cert.ExportPublicKey()
        Dim pvkXml As String
        pvkXml = pblc.GetXml()
        success = rsa.ImportPublicKey(pvkXml)
        If (success <> True) Then
            MsgBox(rsa.LastErrorText)
            Exit Function
        End If
        Dim usePrivateKey As Boolean
        ' False selects the imported public key, so only the holder of the matching private key
        ' can decrypt the output.
        usePrivateKey = False
        Dim outEncStr As String
        outEncStr = rsa.EncryptStringENC(str, usePrivateKey)
        EncryptStr = outEncStr
    End Function

    ''' <summary>
    ''' Signs str with SHA-1 using the private key from a password-protected PFX file in the cer
    ''' folder and returns the signature as base64. Any failure shows a message box and returns
    ''' Nothing.
    ''' </summary>
    Public Function signatureStr(ByVal str As String, ByVal FileCertificate As String, ByVal pwd As String) As String

        Dim rsa As New Chilkat.Rsa()
        Dim pblc As Chilkat.PublicKey = New Chilkat.PublicKey()
        Dim prvk As Chilkat.PrivateKey = New Chilkat.PrivateKey()
        'Any string argument automatically begins the 30-day trial.
        Dim success As Boolean
        success = rsa.UnlockComponent("YOUR_CHILKAT_RSA_UNLOCK_CODE")
        If (success <> True) Then
            MsgBox("Component is not unlocked")
            Exit Function
        End If
        rsa.EncodingMode = "base-64"
        Dim cert As Chilkat.Cert
        'Load the PFX file.
        cert = New Chilkat.Cert()
        success = cert.LoadPfxFile(Application.StartupPath & "\cer\" & FileCertificate, pwd)
        If (success <> True) Then
            MsgBox(cert.LastErrorText)
            Exit Function
        End If
        prvk = cert.ExportPrivateKey()
        Dim pvkXml As String
        pvkXml = prvk.GetXml()
        success = rsa.ImportPrivateKey(pvkXml)
        If (success <> True) Then
            MsgBox(rsa.LastErrorText)
            Exit Function
        End If
        Dim sKey As Object
        sKey = str
        Dim SignBase64 As String
        Dim strsign As String
        ' Set again just before signing; the signature comes back in this encoding.
        rsa.EncodingMode = "base64"
        SignBase64 = rsa.SignStringENC(sKey, "SHA-1")
        ' An empty result means signing failed; Chilkat's error text goes to the console, and the
        ' function returns Nothing.
        If Len(SignBase64) = 0 Then
            Console.WriteLine(rsa.LastErrorText)
            MsgBox("Signature Not Succes")
            Exit Function
        End If
        signatureStr = SignBase64
    End Function

    ''' <summary>
    ''' Encrypts str with ARC4 under a fixed key and returns hex text. DecryptStrARC4 must keep the
    ''' same algorithm, encoding, key length and key, or the decrypted text will differ.
    ''' </summary>
    Public Function EncryptStrARC4(ByVal str As String) As String
        Dim success As Boolean
        Dim outStr As String
        Dim crypt As New Chilkat.Crypt2()
        success = crypt.UnlockComponent("YOUR_CHILKAT_CRYPT_UNLOCK_CODE")
        If (success <> True) Then
            MsgBox("Component is not unlocked")
            Exit Function
        End If
        crypt.CryptAlgorithm = "arc4"
        crypt.EncodingMode = "hex"
        ' The key length is in bits, so 120 means 15 bytes of key taken from the ASCII key text.
        crypt.KeyLength = 120
        'Set the encoded key
        crypt.SetEncodedKey("YOUR_ARC4_KEY", "ascii")
        outStr = crypt.EncryptStringENC(str)
        EncryptStrARC4 = outStr
    End Function

    ''' <summary>
    ''' Reverses EncryptStrARC4: takes hex input and returns the plain text. ParsingReceivings uses
    ''' it for partners whose usecert is not 1, so its settings must stay identical to the
    ''' encrypting method.
    ''' </summary>
    Public Function DecryptStrARC4(ByVal str As String) As String
        Dim success As Boolean
        Dim outStr As String
        Dim crypt As New Chilkat.Crypt2()
        success = crypt.UnlockComponent("YOUR_CHILKAT_CRYPT_UNLOCK_CODE")
        If (success <> True) Then
            MsgBox("Component is not unlocked")
            Exit Function
        End If
        crypt.CryptAlgorithm = "arc4"
        crypt.EncodingMode = "hex"
        crypt.KeyLength = 120
        'Set the encoded key
        crypt.SetEncodedKey("YOUR_ARC4_KEY", "ascii")
        outStr = crypt.DecryptStringENC(str)
        DecryptStrARC4 = outStr
    End Function

    ''' <summary>
    ''' Appends a fixed suffix to str, hashes the result with SHA-256 and returns the digest in
    ''' Crypt2's default encoding, since EncodingMode is left unset. Only code that appends the same
    ''' suffix, as ValidsignatureStrSHA256 does, can reproduce the digest.
    ''' </summary>
    Public Function signatureStrSHA256(ByVal str As String) As String
        Dim success As Boolean
        Dim outStr As String
        Dim crypt As New Chilkat.Crypt2()
        success = crypt.UnlockComponent("YOUR_CHILKAT_CRYPT_UNLOCK_CODE")
        If (success <> True) Then
            MsgBox("Component is not unlocked")
            Exit Function
        End If
        crypt.HashAlgorithm = "SHA256"
        outStr = crypt.HashStringENC(str & "YOUR_HASH_SALT")
        signatureStrSHA256 = outStr
    End Function

    ''' <summary>
    ''' Recomputes the digest exactly as signatureStrSHA256 does and compares it with signature as a
    ''' case-sensitive string, so any change to the hashing settings has to be made in both methods.
    ''' It returns False when the component cannot be unlocked.
    ''' </summary>
    Public Function ValidsignatureStrSHA256(ByVal str As String, ByVal signature As String) As Boolean
        Dim success As Boolean
        Dim reshash As String
        Dim crypt As New Chilkat.Crypt2()
        success = crypt.UnlockComponent("YOUR_CHILKAT_CRYPT_UNLOCK_CODE")
        If (success <> True) Then
            MsgBox("Component is not unlocked")
            Exit Function
        End If
        crypt.HashAlgorithm = "SHA256"
        reshash = crypt.HashStringENC(str & "YOUR_HASH_SALT")
        If reshash = signature Then
            ValidsignatureStrSHA256 = True
        Else
            ValidsignatureStrSHA256 = False
        End If
    End Function

    Public Function ListReceivedByCommand(ByVal sAprf As String, ByVal sSnrf As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT edinumber,aprf,snrf FROM XTRANSACTION WHERE status='Received'"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader
            If sAprf = "" Or sSnrf = "" Then
                While objDataReader.Read

                End While
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try

    End Function

    Public Sub ListReceivedLocal1()

    End Sub

    ''' <summary>
    ''' Asks the server for the mailbox list with flag N and passes each record, with strEdinumber,
    ''' to ParsingReceivings while showing progress in objInfo. The loop stops at 'no record found',
    ''' or at USER NOT AUTHORIZED in any letter case.
    ''' </summary>
    Public Sub ListReceiving(ByVal strEdinumber As String)
        Try
            Dim intCommandArray As Integer
            Dim strReceiving(100) As String
            Dim i As Integer = 1
            strReceiving = cx.listMailBox(strSession, strUnlock, myEdinumber, "N")
            For intCommandArray = 0 To UBound(strReceiving)
                If strReceiving(intCommandArray) = "no record found" Then Exit For
                If UCase(strReceiving(intCommandArray)) = "USER NOT AUTHORIZED" Then Exit For
                ' The count starts at 1 and the total is UBound + 1, so a three-element list shows
                ' 'Receiving 1 of 3' through 'Receiving 3 of 3'; a sentinel element, if present,
                ' is part of that total.
                objInfo.Text = "Receiving " & i & " of " & UBound(strReceiving) + 1
                i = i + 1
                Slepy(0.5)
                ParsingReceivings(strReceiving(intCommandArray), strEdinumber)
                Application.DoEvents()
            Next
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles one incoming mailbox record in a fixed order: parse it, download the content for
    ''' status N, check the storage path, decrypt and verify by the partner's certificate setting,
    ''' save the received text, insert an R row into XTransaction, expand the pre/post command, and
    ''' acknowledge it on the server last. Any exception stops the sequence where it occurs and is
    ''' logged.
    ''' </summary>
    Public Function ParsingReceivings(ByVal strReceiving As String, ByVal strEdinumber As String)
        Try
            Dim strDate As String = Format(Now, "yyyyMMdd")
            Dim strFilename As String
            Dim StrFileUrl As String
            Dim strFullPathName As String
            Dim lngSize As Long
            Dim strCommand As String
            Dim strSenderNum As String
            Dim strSize As String
            Dim strContent As String
            Dim intFileNumber As Integer
            Dim intLenght As Integer
            Dim intId As Integer
            Dim ReadKT() As String
            Dim strStatus As String
            Dim strAPRF As String
            Dim strSnrf As String
            Dim strDateTime As String
            Dim vbTmp As Object
            Dim ibyte() As Byte
            Dim SPath As String
            Dim strTempfilename As String
            Dim intByte As Integer
            Dim lngFileSize As Long
            Dim strPostFix As String
            Dim strPrepost As String
            Dim statussudahdecri As String
            Dim usecert, SendNum, strPass As String
            Dim strpath As String

            Dim intEdinumberStart As Integer
            Dim intPartnerStart As Integer
            Dim intSnrfStart As Integer
            Dim intDateStart As Integer
            Dim intProcessStart As Integer
            Dim intErrorStart As Integer

            Dim strEdinumber1 As String
            Dim strAprf1 As String
            Dim strSnrf1 As String
            Dim strDateTime1 As String
            Dim strProcess As String
            Dim strError As String


            Dim strPartner As String
            Dim FileSave As Boolean

            ' The field order differs from ParsingTransactions: here the first field is a numeric
            ' mailbox id used with extractDocByte and updateStatusMB, followed by partner, APRF,
            ' SNRF, date-time and status.
            intEdinumberStart = InStr(1, strReceiving, ",")
            intPartnerStart = InStr(intEdinumberStart + 1, strReceiving, ",")
            intSnrfStart = InStr(intPartnerStart + 1, strReceiving, ",")
            intDateStart = InStr(intSnrfStart + 1, strReceiving, ",")
            intProcessStart = InStr(intDateStart + 1, strReceiving, ",")
            If intEdinumberStart > 0 And intPartnerStart > 0 And intSnrfStart > 0 And intDateStart > 0 And intProcessStart > 0 Then
                strEdinumber1 = Trim(Left(strReceiving, intEdinumberStart - 1))
                strPartner = Trim(Mid(strReceiving, intEdinumberStart + 1, intPartnerStart - intEdinumberStart - 1))
                strAprf1 = Trim(Mid(strReceiving, intPartnerStart + 1, intSnrfStart - intPartnerStart - 1))
                strSnrf1 = Trim(Mid(strReceiving, intSnrfStart + 1, intDateStart - intSnrfStart - 1))
                strDateTime1 = Trim(Mid(strReceiving, intDateStart + 1, intProcessStart - intDateStart - 1))
                strStatus = Trim(Mid(strReceiving, intProcessStart + 1, Len(strReceiving) - intProcessStart))
                strDateTime1 = Left(strDateTime1, 8) & ":" & Right(strDateTime1, 8)
                Select Case strStatus
                    Case "N"
                        ' CLng throws for a non-numeric id, which sends control to the catch
                        ' before any folder or row is created.
                        ibyte = cx.extractDocByte(strSession, CLng(strEdinumber1))
                    ' Statuses X and A download nothing, so ibyte stays Nothing and the UTF-8
                    ' decode below throws into the catch.
                    Case "X"
                    Case "A"
                End Select
                ' Both the absolute and the relative form of Doc\<date>\<APRF> must resolve inside
                ' their date folder; an APRF such as '..\..\x' resolves above it, and the record
                ' is rejected before any directory is made.
                If Not IsInsideFolder(appPath & "\Doc\" & strDate, appPath & "\Doc\" & strDate & "\" & strAprf1) Or _
                   Not IsInsideFolder("Doc\" & strDate, "Doc\" & strDate & "\" & strAprf1) Then
                    Throw New Exception("Invalid APRF folder name: " & strAprf1)
                End If
                ' Each level is created only when Dir reports it missing, so folders that already
                ' exist are reused.
                If Dir(appPath & "\Doc", vbDirectory) = "" Then
                    MkDir(appPath & "\Doc")
                End If
                If Dir(appPath & "\Doc\" & strDate, vbDirectory) = "" Then
                    MkDir(appPath & "\Doc\" & strDate)
                End If
                If Dir(appPath & "\Doc\" & strDate & "\" & strAprf1, vbDirectory) = "" Then
                    MkDir(appPath & "\Doc\" & strDate & "\" & strAprf1)
                End If

                ' Kept relative to appPath: the same string goes into XTransaction.filename and
                ' into the pre/post command, and only SaveTextToFile receives the appPath prefix.
                strpath = "Doc\" + strDate + "\" + strAprf1 + "\RX" + GetReceiveNum() + ".DAT"
                intFileNumber = FreeFile()

                ' The downloaded bytes are read as UTF-8 text; this one string is both the input
                ' to decryption and what gets written to disk.
                Dim sFile As String = System.Text.Encoding.UTF8.GetString(ibyte)

                Dim myPassword As String
                Dim myCert As String
                Dim myfilecert As String
                openConn()
                'Mencari ADA Certifikat To Browse
                objCommand = New OleDb.OleDbCommand("SELECT * FROM XCer left JOIN XPartner ON XCer.Namecertificate = XPartner.Cername where edinumber=?", conn)
                ' Looks up the partner's certificate row; when none matches, myCert stays Nothing,
                ' which is not equal to '1', so the ARC4 branch runs.
                objCommand.Parameters.AddWithValue("?", strPartner)
                objDataReader = objCommand.ExecuteReader
                If objDataReader.HasRows Then
                    objDataReader.Read()
                    myCert = objDataReader.Item("usecert").ToString
                    myPassword = objDataReader.Item("passwordx").ToString
                    myfilecert = objDataReader.Item("filenamex").ToString
                End If
                objDataReader.Close()
                objCommand.Dispose()
                closeConn()

                Dim strContents As String
                ' With usecert 1, the text is decrypted with the cerfileconfig certificate and its
                ' signature is checked by validate_sign against the partner's filenamex
                ' certificate; otherwise DecryptStrARC4 and ValidsignatureStrSHA256 are used.
                If myCert = "1" Then
                    strContents = decrypt(sFile, cerfileconfig, cerpasswordconfig)
                    ' Assumes a fixed layout: the payload starts at zero-based offset 19 and ends
                    ' just before '</PAYLOAD>', and the signature starts right after the
                    ' 11-character '<SIGNATURE>' tag and stops 23 characters before the end. Text
                    ' that is shorter or wrapped differently makes Substring throw into the catch.
                    Dim str1 As String = strContents.Substring(19, InStr(strContents, "</PAYLOAD>") - 20)
                    Dim str2 As String = strContents.Substring(InStr(strContents, "<SIGNATURE>") + 10, Len(strContents) - InStr(strContents, "<SIGNATURE>") - 33)
                    If validate_sign(str1, myfilecert, myPassword, str2) = True Then
                        strStatus = "Received"
                    Else
                        strStatus = "Signature Not valid"
                    End If
                Else
                    strContents = DecryptStrARC4(sFile)
                    Dim str1 As String = strContents.Substring(19, InStr(strContents, "</PAYLOAD>") - 20)
                    Dim str2 As String = strContents.Substring(InStr(strContents, "<SIGNATURE>") + 10, Len(strContents) - InStr(strContents, "<SIGNATURE>") - 33)
                    If ValidsignatureStrSHA256(str1, str2) = True Then
                        strStatus = "Received"
                    Else
                        strStatus = "Signature Not valid"
                    End If
                End If

                ' The received text is written as downloaded, not decrypted; if the write fails,
                ' the function returns before the insert and before updateStatusMB, so the server
                ' entry is left unacknowledged.
                If Not SaveTextToFile(sFile, appPath & "\" & strpath) Then Exit Function
                ' Single quotes in the record fields are doubled for the SQL literals, and
                ' strStatus is always one of two fixed strings. datetime5 records the local
                ' receipt time as yyyyMMdd:HHmmss.
                Execute("INSERT INTO XTransaction (edinumber, aprf, snrf, datetime2, datetime5, trans_type, filename, status) VALUES ('" & Replace(strPartner, "'", "''") & "','" & Replace(strAprf1, "'", "''") & "','" & Replace(strSnrf1, "'", "''") & "','" & Replace(strDateTime1, "'", "''") & "','" & Format(Today, "yyyyMMdd") & ":" & Format(Date.Now, "HHmmss") & "','R','" & Replace(strpath, "'", "''") & "','" & strStatus & "')")
                strPrepost = GetPrePostCommand(strPartner, strAprf1, "R")
                ' Keywords in the configured template are replaced with this file's values; in
                ' this method the result is only tested for being non-empty.
                strPrepost = Trim(DoPrepostCommand(strPrepost, strpath, strAprf1, APRF2DocName(strAprf1), strSnrf1))
                If Not strPrepost = "" Then Application.DoEvents()
                ' Acknowledging comes after the file, the row and the command step, so an
                ' exception in any earlier step leaves the server entry unacknowledged.
                cx.updateStatusMB(CLng(strEdinumber1))
                save2log(myUsername & ": " & "Receiving Document", "Receiving Document:" & vbCrLf & _
                    "   Partner   = " & Edinumber2Localname(strPartner) & vbCrLf & _
                    "   APRF      = " & strAprf1 & vbCrLf & _
                    "   SNRF      = " & strSnrf1 & vbCrLf & _
                    "   Sent time = " & formattanggalwaktu(strDateTime1))
            End If

        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Resolves both paths to absolute form and checks, ignoring case, that strPath starts with
    ''' strBase plus a trailing separator. The added separator keeps a sibling such as 'Doc\dayX'
    ''' from counting as inside 'Doc\day', and relative inputs resolve against the current
    ''' directory.
    ''' </summary>
    Private Function IsInsideFolder(ByVal strBase As String, ByVal strPath As String) As Boolean
        Dim strFullBase As String = Path.GetFullPath(strBase.Replace("\", Path.DirectorySeparatorChar)).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Return Path.GetFullPath(strPath.Replace("\", Path.DirectorySeparatorChar)).StartsWith(strFullBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Reformats a date-time string by fixed positions: characters 1-4, 5-6 and 7-8, then 10-11,
    ''' 12-13 and the last two; '12345678:ABCDEFGH' becomes '1234/56/78/ AB:CD:GH'. Short input
    ''' gives shorter pieces rather than an error.
    ''' </summary>
    Public Function formattanggalwaktu(ByVal lgtime As String) As String
        Try
            Dim sttime As String
            Dim date1, bulan1, hari1, jam1, menit1, detik1 As String
            date1 = Left(lgtime, 4)
            bulan1 = Mid(lgtime, 5, 2)
            hari1 = Mid(lgtime, 7, 2)
            detik1 = Right(lgtime, 2)
            menit1 = Mid(lgtime, 10, 2)
            jam1 = Mid(lgtime, 12, 2)
            sttime = date1 & "/" & bulan1 & "/" & hari1 & "/ " & menit1 & ":" & jam1 & ":" & detik1
            formattanggalwaktu = sttime
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Writes strData to FullPath with StreamWriter's default UTF-8 encoding, replacing any
    ''' existing file, and returns True only when both the write and the close succeed; otherwise it
    ''' logs and returns False.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns As Boolean
        Dim objReader As StreamWriter
        Try
            objReader = New StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
            writerorr("ERROR =>>" & Ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & Ex.ToString)
        End Try
        Return bAns
    End Function


    ''' <summary>
    ''' Expands a space-separated command template: each token equal to FILENAME, APRF, DOCTYPE or
    ''' SNRF, in any case, is replaced by the matching argument, and other tokens are kept.
    ''' Replacements in every token except the last are wrapped in double quotes, and the last one
    ''' is inserted bare.
    ''' </summary>
    Private Function DoPrepostCommand(ByVal strPrepos As String, _
                                      Optional ByVal strFilename As String = "", _
                                      Optional ByVal strAPRF As String = "", _
                                      Optional ByVal strDocument As String = "", _
                                      Optional ByVal strSnrf As String = "") As String
        Dim intPosition As Integer
        Dim strPartial As String
        Dim strTempArray As String
        Dim strCommand As String
        Dim strTempArrayUpper As String
        Try
            strTempArray = ""
            strTempArrayUpper = strPrepos
            ' Example: template 'run FILENAME APRF' with filename 'a b.dat' and APRF 'X' gives '
            ' run "a b.dat" X'; the leading space comes from joining with ' ', and the caller
            ' trims it. An empty template yields a single space.
            intPosition = InStr(1, strTempArrayUpper, " ")
            While intPosition > 0
                strPartial = Left(strTempArrayUpper, intPosition - 1)
                strCommand = Trim(UCase(strPartial))
                Select Case strCommand
                    Case "FILENAME"
                        strPartial = """" & strFilename & """"
                    Case "APRF"
                        strPartial = """" & strAPRF & """"
                    Case "DOCTYPE"
                        strPartial = """" & strDocument & """"
                    Case "SNRF"
                        strPartial = """" & strSnrf & """"
                End Select
                strTempArray = strTempArray & " " & Trim(strPartial)
                ' Taking the text after the space removes the consumed token and its separator;
                ' consecutive spaces produce empty tokens, which add extra spaces to the result.
                strTempArrayUpper = Mid(strTempArrayUpper, intPosition + 1, Len(strTempArrayUpper) - intPosition)
                intPosition = InStr(1, strTempArrayUpper, " ")
            End While
            strPartial = strTempArrayUpper
            strCommand = Trim(UCase(strPartial))
            Select Case strCommand
                Case "FILENAME"
                    strPartial = strFilename
                Case "APRF"
                    strPartial = strAPRF
                Case "DOCTYPE"
                    strPartial = strDocument
                Case "SNRF"
                    strPartial = strSnrf
            End Select
            strTempArray = strTempArray & " " & Trim(strPartial)
            DoPrepostCommand = strTempArray
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    Public Function enabledBasic(ByRef sUsername As Object, ByRef sUserPwd As Object) As Boolean
        Try
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Reads the enabledssl flag from the first XSETTING row; the text converts to Boolean, so
    ''' True, False or numeric text works, and any other text throws into the catch and the function
    ''' returns False.
    ''' </summary>
    Public Function enabledSSL() As Boolean
        Try
            openConn()
            StrSQL = "SELECT enabledssl,portssl FROM XSETTING"
            Dim objCommand1 As New OleDb.OleDbCommand(StrSQL, conn)
            Dim objDataReader1 As OleDb.OleDbDataReader = objCommand1.ExecuteReader
            objDataReader1.Read()
            If objDataReader1.HasRows() Then
                enabledSSL = objDataReader1.Item("enabledssl").ToString
            End If
            objCommand1.Dispose()
            objDataReader1.Close()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the authentication flag and, as a side effect, stores the trimmed username and
    ''' password in module fields for OpenConnect's proxy credentials; with no row, both fields keep
    ''' their earlier values.
    ''' </summary>
    Public Function enabledAuthor() As Boolean
        Try
            openConn()
            StrSQL = "SELECT authentication,username,password FROM XSETTING"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows() Then
                enabledAuthor = objDataReader.Item("authentication")
                strUsername = Trim(objDataReader.Item("username"))
                strUserpwd = Trim(objDataReader.Item("password"))
            End If

        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function


    ''' <summary>
    ''' Returns the useproxy flag and stores the address as proxy:port, so 'host' and '8080' become
    ''' 'host:8080', the form the WebProxy constructor accepts.
    ''' </summary>
    Public Function enabledProxy() As Boolean
        Try
            openConn()
            StrSQL = "SELECT useproxy,proxy,port FROM XSETTING"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows Then
                enabledProxy = objDataReader.Item("useproxy").ToString
                strProxyAddress = Trim(objDataReader.Item("proxy").ToString & ":" & objDataReader.Item("port").ToString)
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    Public Function GetUrlWSDL() As String
        openConn()
        objCommand = New OleDb.OleDbCommand("select * from xsetting", conn)
        objDataReader = objCommand.ExecuteReader()

        If objDataReader.HasRows Then
            objDataReader.Read()
            server_extreme = "http://" & IIf(IsDBNull(objDataReader.Item("server_name").ToString), "", objDataReader.Item("server_name").ToString)
            strSSLServer = "https://" & Trim(objDataReader.Item("server_name").ToString) & ":" & Trim(objDataReader.Item("portssl").ToString)
        End If
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
        Return server_extreme & "/X2Service/Services?WSDL"
    End Function

    Public Function GetULSWSDL() As String
    End Function

    ''' <summary>
    ''' Creates a fresh service object in cx and configures it in a fixed order: the URL from
    ''' strWSDL, then the SSL URL instead when enabledSSL is on, then an optional proxy with
    ''' optional credentials, and the login last. errorstat ends True unless UserLogin returns True.
    ''' </summary>
    Public Sub OpenConnect(ByVal strWSDL As String)
        Try
            Dim objWebProxy As WebProxy
            cx = New fenrevo.Services
            cx.Url = strWSDL

            'jika enabled SSL true
            If enabledSSL() = True Then
                Application.DoEvents()
                ' strSSLServer must already hold a value filled by GetUrlWSDL.
                cx.Url = strSSLServer & "/X2Service/Services?WSDL"
            End If

            If enabledProxy() = True Then
                frmConnection.lblStatus.Text = "Enable Proxy"

                objWebProxy = New WebProxy(strProxyAddress)
                Application.DoEvents()
                If enabledAuthor() = True Then
                    frmConnection.lblStatus.Text = "Enable Author"
                    ' Credentials are attached only when a proxy is used; enabledAuthor has just
                    ' filled strUsername and strUserpwd.
                    objWebProxy.Credentials = New NetworkCredential(strUsername, strUserpwd)
                    Application.DoEvents()
                End If
                cx.Proxy = objWebProxy
            End If
            If UserLogin() Then
                errorstat = False
            Else
                errorstat = True
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            save2log(myUsername + "Error : " + Err.Description, "")
            errorstat = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns the sms_notification flag for a partner and APRF, or False when no relationship row
    ''' exists; a value that cannot convert to Boolean throws into the catch, which also returns
    ''' False.
    ''' </summary>
    Public Function Need2SendSMS(ByVal strPartner As String, ByVal strAPRF As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT sms_notification FROM XRelationship WHERE edinumber = ? AND aprf = ?"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objCommand.Parameters.AddWithValue("?", strPartner)
            objCommand.Parameters.AddWithValue("?", strAPRF)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows Then
                Need2SendSMS = objDataReader.Item("sms_notification")
            Else
                Need2SendSMS = False
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as Need2SendSMS, for mail_notification.
    ''' </summary>
    Public Function Need2SendEmail(ByVal strPartner As String, ByVal strAPRF As String) As Boolean
        Try
            openConn()
            StrSQL = "SELECT mail_notification FROM XRelationship WHERE edinumber = ? AND aprf = ?"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objCommand.Parameters.AddWithValue("?", strPartner)
            objCommand.Parameters.AddWithValue("?", strAPRF)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows Then
                Need2SendEmail = objDataReader.Item("mail_notification")
            Else
                Need2SendEmail = False
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the partner's mobilephone, or an empty string for an unknown partner; a null column
    ''' makes the String conversion throw, so the function logs and returns Nothing.
    ''' </summary>
    Public Function GetMobilephone(ByVal strPartner As String) As String
        Try
            openConn()
            StrSQL = "SELECT mobilephone FROM XPartner WHERE edinumber = ?"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objCommand.Parameters.AddWithValue("?", strPartner)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows Then
                GetMobilephone = objDataReader.Item("mobilephone")
            Else
                GetMobilephone = ""
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetMobilephone, for the email column, trimmed; an unknown partner gives an
    ''' empty string.
    ''' </summary>
    Public Function GetEmailAddress(ByVal strPartner As String) As String
        Try
            openConn()
            StrSQL = "SELECT email FROM XPartner WHERE edinumber = ?"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objCommand.Parameters.AddWithValue("?", strPartner)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows Then
                GetEmailAddress = Trim(objDataReader.Item("email"))
            Else
                GetEmailAddress = ""
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Hands out the current send number and advances the counter in XModule: if nomor1 is 42, the
    ''' result is '0000000042' and the column becomes 43. Format pads to ten digits and does not cut
    ''' longer numbers.
    ''' </summary>
    Public Function GetSendNum() As String
        Try
            openConn()
            StrSQL = "SELECT nomor1 FROM XModule"
            Dim objCommand1 As New OleDb.OleDbCommand(StrSQL, conn)
            Dim objDataReader1 As OleDb.OleDbDataReader = objCommand1.ExecuteReader
            objDataReader1.Read()
            If objDataReader1.HasRows Then
                GetSendNum = Format(objDataReader1.Item("nomor1"), "0000000000")
                StrSQL = "UPDATE XModule SET nomor1 = " & objDataReader1.Item("nomor1") + 1
                Execute(StrSQL)
            Else
                GetSendNum = "0000000001"
                StrSQL = "UPDATE XModule SET nomor1 = 2"
                Execute(StrSQL)
            End If
            objCommand1.Dispose()
            objDataReader1.Close()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Logs in with myEdinumber and the registry unlock value, using strtimeout as the call
    ''' timeout. Replies 1, 2 and 9 are failures, each with its own log and ErorStatusModul text,
    ''' and any other one-character reply returns False without a log. A longer reply is split on
    ''' '|' and its first part becomes strSession, so 'S123|x' gives 'S123'.
    ''' </summary>
    Private Function UserLogin() As Boolean
        Try
            Dim sParamUserLogin As Object
            openConn()
            strUnlock = GetSetting("X2", GetMyEdinumber(), "ul", "")

            cx.Timeout = strtimeout

            Dim sResponse As String = cx.login(myEdinumber, strUnlock)

            If _
            sResponse = "1" Or _
            sResponse = "2" Or _
            sResponse = "9" Then
                Select Case (sResponse)
                    Case 1
                        UserLogin = False
                        save2log(myUsername & ": " & "Login Fail", "Unauthorized user")
                        ErorStatusModul = myUsername & ": " & "Login Fail " & "Unauthorized user"
                        Exit Function
                    Case 2
                        UserLogin = False
                        save2log(myUsername & ": " & "Login Fail", "EDINUMBER expired")
                        ErorStatusModul = myUsername & ": " & "Login Fail " & "EDINUMBER expired"
                        Exit Function
                    Case 9
                        UserLogin = False
                        save2log(myUsername & ": " & "Login Fail", "Unknown Error")
                        ErorStatusModul = myUsername & ": " & "Login Fail " & "Unknown Error"
                        Exit Function
                End Select

            ElseIf Len(sResponse) = 1 Then
                Exit Function
            End If

            sParamUserLogin = Split(sResponse, "|")
            strSession = sParamUserLogin(0)
            UserLogin = True
        Catch ex As Exception
            UserLogin = False
            ErorStatusModul = "Network Error/Time Out"
            writerorr("ERROR Userlogin=>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            save2log("Connecting", "No internet Connection/Time Out Connection")
        End Try
    End Function

    ''' <summary>
    ''' Writes ibyte1 to extreme1.wsdl and ibyte to Extreme2.exe in the startup folder through
    ''' binary file numbers, and returns False if either write throws.
    ''' </summary>
    Private Function UpdatedVersion() As Boolean
        Dim ibyte() As Byte
        Dim ibyte1() As Byte
        Dim lngFileSize As Long
        Dim intByte As Integer
        Dim strFileEdifact As String
        Dim vbTmp As Object
        Try
            intByte = FreeFile()
            FileOpen(intByte, Application.StartupPath + "\extreme1.wsdl", OpenMode.Binary)
            FilePut(intByte, ibyte1)
            FileClose(intByte)

            intByte = FreeFile()
            FileOpen(intByte, Application.StartupPath + "\Extreme2.exe", OpenMode.Binary)
            FilePut(intByte, ibyte)
            FileClose(intByte)
            UpdatedVersion = True
        Catch ex As Exception
            UpdatedVersion = False
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns connection_type from the first XSetting row, or '9' when the table is empty.
    ''' </summary>
    Public Function GetConnectionType() As String
        Try
            openConn()
            StrSQL = "SELECT connection_type FROM XSetting"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows Then
                GetConnectionType = objDataReader.Item("connection_type")
            Else
                'No value found
                GetConnectionType = "9"
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns server_name and port_number joined as name:port, or '9' when the table is empty.
    ''' </summary>
    Public Function GetServerName() As String
        Try
            openConn()
            StrSQL = "SELECT server_name, port_number FROM XSetting"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader
            objDataReader.Read()
            If objDataReader.HasRows Then
                GetServerName = objDataReader.Item("server_name") & ":" & objDataReader.Item("port_number")
            Else
                'No value found
                GetServerName = "9"
            End If
            closeConn()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Registers one relationship on the server through insertTP and logs any non-zero reply with
    ''' its text; replies other than 0 to 3 are logged with an empty text. It returns 0 for every
    ''' reply except 9, which is raised as an exception so the catch returns 9 and logs that number.
    ''' </summary>
    Public Function EstablishRelationship(ByVal strEdinumber As String, ByVal strPartner As String, _
                                          ByVal strAPRF As String, ByVal strDirection As String, ByVal strUseCert As String) As Long
        Dim intReturnValue As Integer
        Try
            Dim strReturnInfo As String
            Dim StrInf As String
            StrInf = "Establish Relationship:" & vbCrLf & _
                     "   Partner ID   = " & strPartner & vbCrLf & _
                     "   APRF         = " & strAPRF & vbCrLf & _
                     "   Direction    = " & strDirection & vbCrLf & _
                     "   Error Message = "
            ' The direction label is appended after 'Error Message = ': S gives Send, and any
            ' other value gives Receive.
            If strDirection = "S" Then StrInf = StrInf & "Send" & vbNewLine Else StrInf = StrInf & "Receive" & vbNewLine
            intReturnValue = cx.insertTP(strSession, strUnlock, strEdinumber, strPartner, strAPRF, strDirection, strUseCert)
            Select Case intReturnValue
                Case 0
                    strReturnInfo = "Trading Partnership Completed"
                Case 1
                    strReturnInfo = "User not authorized"
                Case 2
                    strReturnInfo = "Trading partner relationship already exist"
                Case 3
                    strReturnInfo = "Invalid partner EDINUMBER"
                Case 9
                    Throw New Exception("Unknow Exception  where intTP : " & intReturnValue)
            End Select
            If Not intReturnValue = 0 Then
                save2log(myUsername & ": " & "Establish Relationship", StrInf & vbNewLine & strReturnInfo)
            End If
            EstablishRelationship = 0
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            EstablishRelationship = intReturnValue
            save2log(myUsername & ": " & "Establish Relationship (Error No " & intReturnValue & ")", "")
        End Try
    End Function

    ''' <summary>
    ''' Pushes every XRelationship row with status Pending, joined to its partner's usecert, to the
    ''' server, and ignores each result. It then refreshes local statuses from the server's list.
    ''' The WHERE on b.status keeps only partners that have a pending relationship.
    ''' </summary>
    Public Sub TradingRelationship(ByVal strEdinumber As String)
        Dim intReturnValue As Long
        Try
            openConn()
            StrSQL = "SELECT a.usecert, b.* FROM XPartner as a LEFT JOIN XRelationship as B ON a.edinumber = b.edinumber WHERE b.status = 'Pending'"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader
            If objDataReader.HasRows Then
                While objDataReader.Read
                    intReturnValue = EstablishRelationship(strEdinumber, objDataReader.Item("edinumber"), objDataReader.Item("aprf"), objDataReader.Item("direction"), objDataReader.Item("usecert"))
                End While
            End If
            objDataReader.Close()
            closeConn()
            UpdatingStatusRelationship(strEdinumber)
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pulls the server's relationship list for strEdinumber and passes each record to
    ''' ParsingRelationship until the element 'no records found'; an exception sets errorstat.
    ''' </summary>
    Public Sub UpdatingStatusRelationship(ByVal strEdinumber As String)
        Dim strRelationship() As String
        Try
            strRelationship = cx.listRelationship(strSession, strEdinumber)
            Application.DoEvents()
            For intCommandArray = 0 To UBound(strRelationship)
                If strRelationship(intCommandArray) = "no records found" Then Exit For
                ParsingRelationship((strRelationship(intCommandArray)))
            Next
        Catch ex As Exception
            errorstat = True
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reconciles one server relationship record of five comma-separated fields: partner, APRF
    ''' (held in strEdinumber and matched against the aprf column), direction, status code and
    ''' certificate flag. An existing local row gets the new status; otherwise the relationship is
    ''' deleted on the server. It then calls amendTP when the partner's local USECERT differs from
    ''' the server's flag.
    ''' </summary>
    Public Sub ParsingRelationship(ByVal strRelationship As String)
        Dim intEdinumberStart As Integer
        Dim intPartnerStart As Integer
        Dim intDirectionStart As Integer
        Dim intCommandStart As Integer
        Dim intCertificateStart As Integer
        Dim strEdinumber As String
        Dim strPartner As String
        Dim strDirection As String
        Dim strCommand As String
        Dim strCertificate As String
        Dim objUpdateCommand As OleDb.OleDbCommand
        Try
            intEdinumberStart = InStr(1, strRelationship, ",")
            intPartnerStart = InStr(intEdinumberStart + 1, strRelationship, ",")
            intDirectionStart = InStr(intPartnerStart + 1, strRelationship, ",")
            intCommandStart = InStr(intDirectionStart + 1, strRelationship, ",")
            ' A missing comma gives a position of 0 and a product of 0. The product is an Integer,
            ' so positions such as 100, 200, 300 and 400 (2.4 billion) exceed its range and throw
            ' OverflowException into the catch, which skips the record.
            If intEdinumberStart * intPartnerStart * intDirectionStart * intCommandStart > 0 Then
                strPartner = Trim(Left(strRelationship, intEdinumberStart - 1))
                strEdinumber = Trim(Mid(strRelationship, intEdinumberStart + 1, intPartnerStart - intEdinumberStart - 1))
                strDirection = Trim(Mid(strRelationship, intPartnerStart + 1, intDirectionStart - intPartnerStart - 1))
                strCommand = Trim(Mid(strRelationship, intDirectionStart + 1, intCommandStart - intDirectionStart - 1))
                strCertificate = Trim(Mid(strRelationship, intCommandStart + 1, Len(strRelationship) - intCommandStart))
                ' Codes 0, 1 and 9 map to fixed labels; any other code, including an empty one, is
                ' stored as Pending.
                Select Case strCommand
                    Case "0"
                        strCommand = "Active"
                    Case "1"
                        strCommand = "Active/Bilateral"
                    Case "9"
                        strCommand = "Errors"
                    Case Else
                        strCommand = "Pending"
                End Select

                openConn()
                StrSQL = "select * from XRelationship where edinumber = ? and aprf = ? and Direction = ?"
                objCommand = New OleDb.OleDbCommand(StrSQL, conn)
                objCommand.Parameters.AddWithValue("?", strPartner)
                objCommand.Parameters.AddWithValue("?", strEdinumber)
                objCommand.Parameters.AddWithValue("?", strDirection)
                objDataReader = objCommand.ExecuteReader
                objDataReader.Read()
                If objDataReader.HasRows() Then
                    ' Parameters are added in the order of the '?' marks: status, partner, APRF,
                    ' direction.
                    StrSQL = "UPDATE XRelationship SET status = ? WHERE edinumber = ? AND aprf = ? AND direction = ?"
                    objUpdateCommand = New OleDb.OleDbCommand(StrSQL, conn)
                    objUpdateCommand.Parameters.AddWithValue("?", strCommand)
                    objUpdateCommand.Parameters.AddWithValue("?", strPartner)
                    objUpdateCommand.Parameters.AddWithValue("?", strEdinumber)
                    objUpdateCommand.Parameters.AddWithValue("?", strDirection)
                    objUpdateCommand.ExecuteNonQuery()
                Else
                    Dim intReturnValue As Integer
                    ' A relationship the server lists but this database lacks is removed on the
                    ' server; only reply 9 is logged.
                    intReturnValue = cx.deleteTP(strSession, strUnlock, myEdinumber, strPartner, strEdinumber, strDirection)
                    If intReturnValue = 9 Then
                        save2log(myUsername & ": " & "Delete trading partner Fail ", "Unknown Error")
                    End If
                End If
                closeConn()

                'check certificate tiap partner
                openConn()
                StrSQL = "select * from xpartner where edinumber = ?"
                objCommand = New OleDb.OleDbCommand(StrSQL, conn)
                objCommand.Parameters.AddWithValue("?", strPartner)
                objDataReader = objCommand.ExecuteReader
                objDataReader.Read()
                If objDataReader.HasRows() Then
                    ' amendTP receives both the server's certificate flag and the local USECERT
                    ' value whenever the two differ.
                    If Not strCertificate = objDataReader.Item("USECERT").ToString Then
                        Dim sParamUpdateEncrypt As Integer
                        sParamUpdateEncrypt = cx.amendTP(strSession, strUnlock, myEdinumber, strPartner, strEdinumber, strDirection, strDirection, strCertificate, objDataReader.Item("USECERT").ToString)
                        save2log(myUsername & ": " & "Update trading partner Fail ", "Unknown Error")
                    End If
                End If
                closeConn()
            End If
        Catch Ex As Exception
            writerorr("ERROR =>>" & Ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & Ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sends every outgoing XTransaction row (trans_type O) with status QUEUED or REQUEUED through
    ''' SendDocument, showing 'Sending i of total', and then refreshes statuses with
    ''' ListTransactions. The return value counts rows attempted, not rows delivered; an exception
    ''' before it is stored sets errorstat and returns 0.
    ''' </summary>
    Public Function TransferDocuments(ByVal strEdinumber As String) As Integer

        Try
            ' Local command and reader variables keep this loop's cursor from being replaced when
            ' called methods assign the shared objCommand and objDataReader, as other methods in
            ' this module do.
            Dim objCommand As OleDb.OleDbCommand
            Dim objCommand1 As OleDb.OleDbCommand
            Dim objDataReader As OleDb.OleDbDataReader
            Dim objDataReader1 As OleDb.OleDbDataReader
            openConn()
            If conn.State = ConnectionState.Closed Then conn.Open()
            StrSQL = "SELECT t.*, d.doc_type as doc_type FROM XTransaction t LEFT JOIN XDocument d ON t.aprf = d.aprf WHERE (t.status = 'QUEUED' or t.status = 'REQUEUED') and t.trans_type = 'O'"
            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader1 = objCommand.ExecuteReader()
            Dim i As Integer
            Dim total As String
            i = 0
            If objDataReader1.HasRows Then

                ' The count uses the same join and filter as the row query, so the progress total
                ' matches the rows the loop walks through.
                objCommand1 = New OleDb.OleDbCommand("SELECT COUNT(EDINUMBER)AS JML FROM XTransaction t LEFT JOIN XDocument d ON t.aprf = d.aprf WHERE (t.status = 'QUEUED' or t.status = 'REQUEUED') and t.trans_type = 'O'", conn)
                objDataReader = objCommand1.ExecuteReader
                objDataReader.Read()
                total = objDataReader.Item("JML").ToString
                objDataReader.Close()
                objCommand1.Dispose()

                i = 0
                While objDataReader1.Read
                    i = i + 1
                    frmConnection.lblStatus.Text = "Sending " & i & " of " & total & " documents"
                    SendDocument(Trim(strEdinumber), Trim(objDataReader1.Item("edinumber").ToString), Trim(objDataReader1.Item("aprf").ToString), Trim(objDataReader1.Item("snrf").ToString), Trim(objDataReader1.Item("filename").ToString), Trim(objDataReader1.Item("doc_type").ToString))
                End While
            Else
                frmConnection.lblStatus.Text = "No document sending..."
            End If

            TransferDocuments = i
            ' Runs after all sends, so the status pull covers the documents just submitted.
            ListTransactions(strEdinumber)
            objDataReader1.Close()
            objCommand.Dispose()
            closeConn()

        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            errorstat = True
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Drops the service object and clears errorstat; OpenConnect must run again before any method
    ''' that calls cx.
    ''' </summary>
    Public Sub CloseConnect()
        Try
            cx = Nothing
            errorstat = False
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub


End Module
