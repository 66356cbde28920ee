' Runs a script-driven command mode. A command line is split into positional tokens; the first
' token names a KEY=VALUE script file, and each DO { ... } block in that file runs one command
' against the partner, relationship and transaction tables. Script values can pull command-line
' tokens with $n, and a LOGGER line sets the field layout that every report writer here reads from
' the shared myLogger array and the intTotal count. Commands add partners or document
' relationships, queue or unqueue outbound files, connect to the network, or extract received
' documents into a flat file. UNQUEUE, CONNECT and EXTRACT write a two-line status file (a code,
' then a message). RunEXT is the entry point and finishes with End, so the process stops once the
' script has run or failed.
Imports System.IO
Imports X2.mdlCommunication
Module cmd
    ''' <summary>
    ''' Holds the command-line tokens stored by ParsingParameter, starting at index 1; index 0 is
    ''' never written. Index 1 is the script path, and $n in a script reads index n. The upper bound
    ''' is 20, so a 21st token would be out of range.
    ''' </summary>
    Public myParam(20) As String
    Public myLogger(10) As String
    ''' <summary>
    ''' Number of myLogger entries in use. When it is zero, every report writer falls back to its
    ''' own fixed column layout.
    ''' </summary>
    Public intTotal As Integer
    ''' <summary>
    ''' Win32 call that writes the short (8.3) form of an existing path into the caller's buffer and
    ''' returns the length it wrote; GetShortFileName uses it.
    ''' </summary>
    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a '...' SQL literal; for example O'Neil
    ''' becomes O''Neil. Every string value from the script that this module splices into SQL passes
    ''' through here first.
    ''' </summary>
    Private Function SqlQuote(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Splits a command line into myParam(1), myParam(2) and so on at spaces, keeping a
    ''' double-quoted run that contains spaces as one token. Each pass stores the first token and
    ''' trims it off the rest. For example, job.ext ACME "My File.txt" gives (1)=job.ext, (2)=ACME
    ''' and (3)=My File.txt. The pass after that quoted last token finds an empty remainder and
    ''' stores an empty (4). Blank input leaves myParam untouched, and entries past the last written
    ''' one keep their earlier values.
    ''' </summary>
    Private Sub ParsingParameter(ByVal sParameter As String)
        Dim KontinuOperasi As Boolean
        Dim intSpacePos As Integer, intQuotePos As Integer, intCount As Integer
        If Trim(sParameter) = "" Then Exit Sub

        sParameter = Trim(sParameter)
        intCount = 0
        intQuotePos = InStr(1, sParameter, """")
        intSpacePos = InStr(1, sParameter, " ")
        KontinuOperasi = True

        While KontinuOperasi
            intCount = intCount + 1
            ' The quoted branch is taken only when a quote exists and comes before the first
            ' space. When no space remains, intSpacePos is 0, so a lone token such as "job.ext"
            ' goes to the space branch instead; it is kept whole, and its quotes are removed at
            ' the end of the pass.
            If intQuotePos < intSpacePos And intQuotePos > 0 Then
                If InStr(1, sParameter, """") > 0 Then
                    'Process text with spaces embedded within double quotes 
                    myParam(intCount) = Mid(sParameter, 2, InStr(2, sParameter, """") - 2)
                    'Remove first parameter from command line
                    sParameter = Trim(Mid(sParameter, InStr(2, sParameter, """") + 1, Len(sParameter) - InStr(2, sParameter, """")))
                Else
                    'Closing double quote not found 
                    myParam(intCount) = Trim(sParameter)
                    KontinuOperasi = False
                End If
            Else
                ' An unquoted token is everything up to the first space. When no space is left,
                ' the whole remainder is the final token and the loop ends.
                If InStr(1, sParameter, " ") > 0 Then
                    'Process text with no embedded spaces 
                    myParam(intCount) = Trim(Left(sParameter, InStr(1, sParameter, " ")))
                    'Remove first parameter from command line 
                    sParameter = Trim(Mid(sParameter, InStr(1, sParameter, " ") + 1, Len(sParameter) - InStr(1, sParameter, " ")))
                Else
                    myParam(intCount) = Trim(sParameter)
                    KontinuOperasi = False
                End If
            End If

            ' Positions are recomputed on the shortened text for the next pass. After a quoted
            ' token that ends the line, both positions become 0 and the next pass stores an empty
            ' entry and stops.
            If KontinuOperasi = True Then
                intQuotePos = InStr(1, sParameter, """")
                intSpacePos = InStr(1, sParameter, " ")
            End If
            ' Removes any quotes still in the stored token, such as quotes inside a token taken by
            ' the space branch.
            myParam(intCount) = Replace(myParam(intCount), """", vbNullString)
        End While
    End Sub

    ''' <summary>
    ''' Entry point for script mode. The first token names the script, and every line is checked for
    ''' DO {, for }, and for KEY=VALUE. Once both markers have been seen, the command held in
    ''' COMMAND runs with the values collected so far. Values are never reset between blocks, so a
    ''' later block reuses any key it does not set again. STATUS, LOG and BATCHFILE default to
    ''' EXTREME.STA, EXTREME.LOG and EXTREME.CMD, and ALGORITHM defaults to 0.
    ''' </summary>
    Sub RunEXT(ByVal strCmdLine As String)
        On Error GoTo errHand
        Dim sCommand As String = ""
        Dim sDir As String, sDocument As String = "", sLocalname As String = "", sFileType As String = "", sFilename As String
        Dim iPos As Integer
        Dim strStatusFile As String = "EXTREME.STA", strLOGFile = "EXTREME.LOG", strBATCHFile As String = "EXTREME.CMD", strDelimeter As String, strNetwork As String, _
            strDirection As String = "", strAPRF As String = "", strPartnerName As String = "", strAlgo As String = "0", _
            strPassphrase As String = "", strKey As String, strSalt As String, strSNRF As String = "", strEmailNotice As String, strSMSNotice As String, _
            strEncrypt As String, sCurLine As String, _
            strPartnerEDI As String, strPartnerEDIName As String, strEmail As String, strMobilePhone As String, _
            strHeader1 As String, strHeader2 As String, strHeader3 As String, strHeader4 As String, _
            PrePost As String

        ' User name written into audit entries by save2log; a USER line in the script replaces it.
        myUsername = "MASTER"
        sDir = ""

        Dim blnFlagWriting As Boolean = False
        Dim blnFlagClosing As Boolean = False

        sCurLine = strCmdLine

        ParsingParameter(sCurLine)

        ' With an empty command line nothing is read, and the run falls through to End.
        If Len(strCmdLine) > 0 Then
            'ensures that the extension to the file path is EXT 
            If UCase(Right(myParam(1), 4)) = ".ESP" Then myParam(1) = Left(myParam(1), InStr(1, UCase(myParam(1)), ".ESP") - 1) & ".EXT"
            ' Forces the .EXT extension. For example, job.esp becomes job.EXT and job becomes
            ' job.EXT; a name already ending in .ext in any case is kept.
            If UCase(Right(myParam(1), 4)) <> ".EXT" Then myParam(1) = myParam(1) & ".EXT"

            ' A script path that Dir cannot find is skipped without a message, and the process
            ' ends.
            If Dir(myParam(1)) <> "" Then

                Dim sFilePath As String = myParam(1)
                Dim reader As StreamReader = New StreamReader(sFilePath)
                While reader.Peek <> -1
                    Dim line As String = reader.ReadLine()
                    ' Only an = after the first character marks a key line, so a line that starts
                    ' with = or has no = is never read as a setting.
                    iPos = InStr(1, line, "=")

                    ' DO { is matched after trimming and upper-casing, while } is matched after
                    ' trimming only. The command runs on the iteration that sees the second of the
                    ' two markers, after that line's own key, if any, has been read.
                    If UCase(Trim(line)) = "DO {" Then
                        blnFlagWriting = True
                    End If

                    If Trim(line) = "}" Then
                        blnFlagClosing = True
                    End If

                    If iPos > 1 Then
                        ' A value starting with $ is replaced by the command-line token it
                        ' numbers. For example, PARTNER=$2 with arguments job.ext ACME sets the
                        ' partner to ACME. The text after $ is converted to an index, so a
                        ' non-numeric or out-of-range reference raises an error that errHand shows
                        ' before the process ends.
                        Select Case UCase(Trim(Left(line, iPos - 1)))
                            Case "COMMAND"
                                sCommand = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(sCommand, 1) = "$" Then sCommand = myParam(Mid(sCommand, 2, Len(sCommand) - 1))
                            Case "USER"
                                myUsername = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(myUsername, 1) = "$" Then myUsername = myParam(Mid(myUsername, 2, Len(myUsername) - 1))
                            Case "APRF"
                                strAPRF = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strAPRF, 1) = "$" Then strAPRF = myParam(Mid(strAPRF, 2, Len(strAPRF) - 1))
                            Case "SNRF"
                                strSNRF = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strSNRF, 1) = "$" Then strSNRF = myParam(Mid(strSNRF, 2, Len(strSNRF) - 1))
                            Case "PARTNER"
                                sLocalname = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(sLocalname, 1) = "$" Then sLocalname = myParam(Mid(sLocalname, 2, Len(sLocalname) - 1))
                            Case "DOCUMENT"
                                sDocument = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(sDocument, 1) = "$" Then sDocument = myParam(Mid(sDocument, 2, Len(sDocument) - 1))
                            Case "FILETYPE"
                                sFileType = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(sFileType, 1) = "$" Then sFileType = myParam(Mid(sFileType, 2, Len(sFileType) - 1))
                            Case "FILENAME"
                                sFilename = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(sFilename, 1) = "$" Then sFilename = myParam(Mid(sFilename, 2, Len(sFilename) - 1))
                            Case "COPYFILE"
                                sDir = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(sDir, 1) = "$" Then sDir = myParam(Mid(sDir, 2, Len(sDir) - 1))
                            Case "STATUS"
                                strStatusFile = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strStatusFile, 1) = "$" Then strStatusFile = myParam(Mid(strStatusFile, 2, Len(strStatusFile) - 1))
                            Case "LOG"
                                strLOGFile = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strLOGFile, 1) = "$" Then strLOGFile = myParam(Mid(strLOGFile, 2, Len(strLOGFile) - 1))
                            Case "BATCHFILE"
                                strBATCHFile = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strBATCHFile, 1) = "$" Then strBATCHFile = myParam(Mid(strBATCHFile, 2, Len(strBATCHFile) - 1))
                            ' DELIMETER is taken literally, without $ substitution; the report
                            ' writers turn the words space and enter into a blank and a line
                            ' break.
                            Case "DELIMETER"
                                strDelimeter = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                            ' Parsed at once into myLogger and intTotal, so the layout applies to
                            ' every command that runs after this line in the script.
                            Case "LOGGER"
                                ParsingLogger(Trim(Mid(line, iPos + 1, Len(line) - iPos)))
                            Case "NETWORK"
                                strNetwork = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strNetwork, 1) = "$" Then strNetwork = myParam(Mid(strNetwork, 2, Len(strNetwork) - 1))
                            Case "LOCALNAME"
                                strPartnerName = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strPartnerName, 1) = "$" Then strPartnerName = myParam(Mid(strPartnerName, 2, Len(strPartnerName) - 1))
                            Case "EDINUMBER"
                                strPartnerEDI = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strPartnerEDI, 1) = "$" Then strPartnerEDI = myParam(Mid(strPartnerEDI, 2, Len(strPartnerEDI) - 1))
                            Case "EDINAME"
                                strPartnerEDIName = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strPartnerEDIName, 1) = "$" Then strPartnerEDIName = myParam(Mid(strPartnerEDIName, 2, Len(strPartnerEDIName) - 1))
                            Case "EMAIL"
                                strEmail = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strEmail, 1) = "$" Then strEmail = myParam(Mid(strEmail, 2, Len(strEmail) - 1))
                            Case "MOBILEPHONE"
                                strMobilePhone = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strMobilePhone, 1) = "$" Then strMobilePhone = myParam(Mid(strMobilePhone, 2, Len(strMobilePhone) - 1))
                            Case "DIRECTION"
                                strDirection = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strDirection, 1) = "$" Then strDirection = myParam(Mid(strDirection, 2, Len(strDirection) - 1))
                            Case "ALGORITHM"
                                strAlgo = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strAlgo, 1) = "$" Then strAlgo = myParam(Mid(strAlgo, 2, Len(strAlgo) - 1))
                            Case "KEY"
                                strKey = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strKey, 1) = "$" Then strKey = myParam(Mid(strKey, 2, Len(strKey) - 1))
                            Case "SALT"
                                strSalt = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strSalt, 1) = "$" Then strSalt = myParam(Mid(strSalt, 2, Len(strSalt) - 1))
                            Case "EMAILNOTICE"
                                strEmailNotice = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strEmailNotice, 1) = "$" Then strEmailNotice = myParam(Mid(strEmailNotice, 2, Len(strEmailNotice) - 1))
                            Case "SMSNOTICE"
                                strSMSNotice = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strSMSNotice, 1) = "$" Then strSMSNotice = myParam(Mid(strSMSNotice, 2, Len(strSMSNotice) - 1))
                            Case "ENCRYPT"
                                strEncrypt = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strEncrypt, 1) = "$" Then strEncrypt = myParam(Mid(strEncrypt, 2, Len(strEncrypt) - 1))
                            ' The PREPOST value is held in strPassphrase and reaches
                            ' AddDocumentRel as its prepost column.
                            Case "PREPOST"
                                strPassphrase = Trim(Mid(line, iPos + 1, Len(line) - iPos))
                                If Left(strPassphrase, 1) = "$" Then strPassphrase = myParam(Mid(strPassphrase, 2, Len(strPassphrase) - 1))

                            ' An unknown key only shows a message, and reading continues with the
                            ' next line.
                            Case Else
                                MsgBox("Unknown command = " & UCase(Trim(Left(line, iPos - 1))) & " in .EXT file.", vbInformation, "X2 V 2.0")
                        End Select
                    End If

                    If blnFlagWriting = True And blnFlagClosing = True Then
                        ' Old status and log files under appPath are deleted before each command,
                        ' so whatever is there afterwards was written by this command.
                        If Dir(appPath & "\" & strStatusFile) <> "" Then Kill(appPath & "\" & strStatusFile)
                        If Dir(appPath & "\" & strLOGFile) <> "" Then Kill(appPath & "\" & strLOGFile)

                        ' Only a stored setting of exactly 0 stops the run and ends the process. A
                        ' missing setting reads as an empty string and lets the command proceed.
                        If GetSetting("X2", GetMyEdinumber, "flg", "") = "0" Then
                            MsgBox("Enabler Not Active", MsgBoxStyle.Exclamation)
                            End
                        End If

                        Select Case UCase(sCommand)
                            Case "ADDPARTNER"
                                AddPartnerRel(strPartnerName, strPartnerEDI, strSNRF, strEmail, strMobilePhone, strNetwork, _
                                              strPartnerEDIName)

                            Case "REMPARTNER"

                            Case "ADDDOCUMENTREL"
                                ' The ALGORITHM text goes to an Integer parameter, so it must
                                ' convert to a number.
                                AddDocumentRel(sLocalname, sDocument, strDirection, strAPRF, strAlgo, strKey, strSalt, strEmailNotice, strSMSNotice, strEncrypt, strPassphrase, strStatusFile, strLOGFile, strBATCHFile)

                            Case "REMDOCUMENT"

                            Case "ADDQUEUE"
                                ' A file name containing * or ? is expanded, and each matching
                                ' file is queued separately. Otherwise the single name is queued
                                ' as written.
                                If InStr(1, sFilename, "*") > 0 Or InStr(1, sFilename, "?") > 0 Then
                                    If Dir(appPath & "\History", vbDirectory) = "" Then MkDir(appPath & "\History")
                                    ' Matches are listed in the short form of the path's folder
                                    ' part, combined with the name pattern; for example,
                                    ' C:\In\*.edi lists the files in C:\In that match *.edi. Dir
                                    ' returns bare names, so the folder part is joined on again
                                    ' wherever a file is used.
                                    Dim sEDIFile As String = Dir(GetShortFileName(Mid(sFilename, 1, InStrRev(sFilename, "\"))) & Mid(sFilename, InStrRev(sFilename, "\") + 1), vbNormal), sEDIName As String, sEDITemp As String, intPosition As Integer, sDIRName As String, strWildChar As String, sCopyFile As String
                                    ' AddQueued calls Dir itself, so the matching names are all read before the first is queued.
                                    Dim sEDIFiles As New List(Of String)
                                    While sEDIFile <> ""
                                        sEDIFiles.Add(sEDIFile)
                                        sEDIFile = Dir()
                                    End While

                                    For Each sEDIFile In sEDIFiles
                                        ' Each file's partner comes from ScanPartner. It returns
                                        ' PARTNER unchanged, or cuts the name out of the file name
                                        ' when PARTNER holds SUBSTR(...) or SPLIT(...).
                                        sEDIName = ScanPartner(sLocalname, sEDIFile)

                                        If sDir <> "" Then
                                            sCopyFile = sDir
                                            ' A wildcard in COPYFILE is replaced by the derived
                                            ' partner name. For example, C:\Out\*.edi with partner
                                            ' ACME splits at the last backslash into C:\Out\ and
                                            ' *.edi, then gives C:\Out\ACME.edi. A COPYFILE
                                            ' without wildcards is used as the target path
                                            ' exactly.
                                            If InStr(1, sDir, "*") > 0 Or InStr(1, sDir, "?") > 0 Then
                                                intPosition = InStrRev(sDir, "\")
                                                sEDITemp = Mid(sDir, intPosition + 1, Len(sDir) - (intPosition - 1))
                                                sDIRName = Mid(sDir, 1, intPosition)

                                                ' When both wildcard characters appear, ? is the one
                                                ' replaced because it is checked second, and only
                                                ' that character is substituted.
                                                If InStr(1, sDir, "*") > 0 Then strWildChar = "*"
                                                If InStr(1, sDir, "?") > 0 Then strWildChar = "?"

                                                sEDITemp = Replace(sEDITemp, strWildChar, sEDIName)
                                                sCopyFile = sDIRName & sEDITemp
                                            End If

                                            ' The copy, not the original file, is what gets queued
                                            ' under the derived partner.
                                            FileCopy(Mid(sFilename, 1, InStrRev(sFilename, "\")) & sEDIFile, sCopyFile)
                                            AddQueued(sFileType, sCopyFile, sEDIName, strAPRF, sDocument, strStatusFile, strLOGFile, strDelimeter, strSNRF)
                                        Else
                                            ' Without COPYFILE the original file is queued in
                                            ' place, using its folder plus the matched name.
                                            AddQueued(strFiletype:=sFileType, strFilename:=Mid(sFilename, 1, InStrRev(sFilename, "\")) & sEDIFile, strLocalname:=sEDIName, strAPRF:=strAPRF, strDocument:=sDocument, strStatus:=strStatusFile, strLOG:=strLOGFile, strDelimeter:=strDelimeter, strSnrf:=strSNRF)
                                        End If

                                    Next

                                Else
                                    ' A plain name is queued with PARTNER used directly, without
                                    ' passing through ScanPartner.
                                    AddQueued(strFiletype:=sFileType, strFilename:=sFilename, strLocalname:=sLocalname, strAPRF:=strAPRF, strDocument:=sDocument, strStatus:=strStatusFile, strLOG:=strLOGFile, strDelimeter:=strDelimeter, strSnrf:=strSNRF)
                                    ' Lets pending window messages run before the next script line
                                    ' is read.
                                    Application.DoEvents()

                                End If

                            Case "UNQUEUE"
                                ' UNQUEUE always targets outbound transactions, trans_type 'O'.
                                DelQueued(sLocalname, strAPRF, strSNRF, "O", strStatusFile, strLOGFile, strDelimeter)
                                Application.DoEvents()

                            Case "CONNECT"
                                Connect(strNetwork, strStatusFile, strLOGFile, strDelimeter, strAPRF)
                                Application.DoEvents()

                            Case "EXTRACT"
                                ' EXTRACT works on received transactions, trans_type 'R', and
                                ' writes them into the file named by FILENAME.
                                Extract(sLocalname, strAPRF, "R", strStatusFile, strLOGFile, strDelimeter, sFilename, strSNRF)
                                Application.DoEvents()

                            Case Else
                                MsgBox("Unknown command = " & UCase(sCommand) & " in .EXT file.", vbInformation, "X2 V 2.0")

                        End Select

                        ' Clearing both flags means the next command runs only after a fresh DO {
                        ' and } pair. The collected values are kept.
                        blnFlagWriting = False
                        blnFlagClosing = False
                    End If
                End While

                reader.Close()

            End If
        End If
        End
' Any run-time error raised in the script loop, or in a called routine without its own handler,
' lands here. The error is shown and the process ends.
errHand:
        MsgBox(Err.Description)
        End
    End Sub

    Private Sub ParsingLogger(ByVal sParameter As String)
        Dim intCount As Integer, intAtPos As Integer
        If sParameter = "" Then Exit Sub

        intCount = 0
        intAtPos = InStr(1, sParameter, "@")
        While intAtPos > 0
            intCount = intCount + 1
            If InStr(1, sParameter, " ") > 0 Then
                'Process text with no embedded spaces 
                myLogger(intCount) = Trim(Left(sParameter, InStr(1, sParameter, " ")))
                'Remove first parameter from command line 
                sParameter = Trim(Mid(sParameter, InStr(1, sParameter, " ") + 1, Len(sParameter) - InStr(1, sParameter, " ")))
                intAtPos = InStr(1, sParameter, "@")
            Else
                ' The last token has no space after it, so it is stored whole, and clearing the
                ' text ends the loop.
                myLogger(intCount) = Trim(sParameter)
                sParameter = ""
                intAtPos = 0
            End If
        End While

        intTotal = intCount
    End Sub

    ''' <summary>
    ''' Adds a partner row keyed by EDI number. When that number already exists and the user answers
    ''' Yes, it updates the row's SNRF, EDI name, e-mail and mobile phone instead; the local name
    ''' and network are left as stored. Every outcome, including a No answer, goes to the audit log,
    ''' and it is logged as an edit whenever no insert happened.
    ''' </summary>
    Private Sub AddPartnerRel(ByVal strPartnerLocalname As String, ByVal strEdinumber As String, _
        ByVal strSnrf As String, ByVal strEmail As String, ByVal strMobilePhone As String, _
        ByVal strNetwork As String, ByVal strPartnerEdiName As String)
        Dim sMsg As String
        Dim isInsert As Boolean = False

        openConn()

        ' The existence test looks at the EDI number only.
        Dim sSQL As String = "SELECT * FROM XPartner WHERE edinumber = '" & SqlQuote(strEdinumber) & "'"
        objCommand = New OleDb.OleDbCommand(sSQL, conn)
        objDataReader = objCommand.ExecuteReader

        If Not objDataReader.HasRows Then
            Execute("INSERT INTO XPartner (edinumber, localname, network, snrf, ediname, email, mobilephone)" & _
                    " VALUES ('" & SqlQuote(Trim(strEdinumber)) & "','" & _
                    SqlQuote(Trim(strPartnerLocalname)) & "','" & _
                    SqlQuote(Trim(strNetwork)) & "','" & _
                    SqlQuote(Trim(strSnrf)) & "','" & _
                    SqlQuote(Trim(strPartnerEdiName)) & "','" & _
                    SqlQuote(Trim(strEmail)) & "','" & _
                    SqlQuote(Trim(strMobilePhone)) & "')")
            isInsert = True
        Else
            If MsgBox("This partner already exist.", vbInformation + vbYesNo, "X2 V 2.0") = vbYes Then
                Execute("UPDATE XPartner SET " & _
                    "snrf = '" & SqlQuote(Trim(strSnrf)) & "'," & _
                    "ediname = '" & SqlQuote(Trim(strPartnerEdiName)) & "'," & _
                    "email = '" & SqlQuote(Trim(strEmail)) & "',mobilephone = '" & SqlQuote(Trim(strMobilePhone)) & "' " & _
                    "WHERE edinumber = '" & SqlQuote(Trim(strEdinumber)) & "'")
                isInsert = False
            End If
        End If
        ' The reader and command are released before the shared connection is closed.
        objDataReader.Close()
        objCommand.Dispose()

        closeConn()

        sMsg = "Partner detail:" & vbCrLf & _
            "  Localname   = " & Trim(strPartnerLocalname) & vbCrLf & _
            "  EDI Number  = " & Trim(strEdinumber) & vbCrLf & _
            "  SNRF        = " & Trim(strSnrf)

        If isInsert Then
            save2log(myUsername & ": Add new partner", sMsg)
        Else
            save2log(myUsername & ": Edit existing partner", sMsg)
        End If

    End Sub

    ''' <summary>
    ''' Returns the short form of a path through GetShortPathNameA, using a 255-character buffer and
    ''' the returned length to cut the result. When Dir finds nothing for FullPath, the function
    ''' returns Nothing. Callers join that result with a file pattern, and Nothing joins as an empty
    ''' string, so the pattern alone reaches Dir. An error is shown and also yields Nothing.
    ''' </summary>
    Public Function GetShortFileName(ByVal FullPath As String) As String
        On Error GoTo ErrHand

        Dim RetVal As Long
        Dim LongPath As String
        Dim ShortPath As String

        If Dir(FullPath, vbNormal) = "" Then Exit Function

        LongPath = Space(255)
        ' RetVal is the number of characters written, so Left$ drops the unused spaces from the
        ' buffer.
        RetVal = GetShortPathName(FullPath, LongPath, Len(LongPath))
        ShortPath = Left$(LongPath, RetVal)

        GetShortFileName = ShortPath

        Exit Function
ErrHand:
        MsgBox(Err.Description)
        Exit Function
    End Function

    ''' <summary>
    ''' Derives a partner name from a file name. When partnerName holds no parenthesis it is
    ''' returned unchanged. Otherwise the text before the first ( selects SUBSTR or SPLIT, and the
    ''' text between the first ( and the first ) is split on commas to give the arguments, indexed
    ''' from 0.
    ''' </summary>
    Public Function ScanPartner(ByVal partnerName As String, ByVal FileName As String) As String
        Dim tmpA, tmpB As Object, tmpStr As String
        Dim intB, intC As Integer

        If InStr(1, partnerName, "(") <> 0 Then
            Select Case UCase(Left(partnerName, InStr(1, partnerName, "(") - 1))
                Case "SUBSTR"
                    ' SUBSTR uses the second and third arguments as start and length on FileName.
                    ' For example, SUBSTR(x,1,4) with ACME0001.edi gives Mid("ACME0001.edi", 1, 4)
                    ' = ACME.
                    tmpA = Split(Mid(partnerName, InStr(1, partnerName, "(") + 1, InStr(1, partnerName, ")") - (InStr(1, partnerName, "(") + 1)), ",")
                    tmpStr = Mid(FileName, InStrRev(FileName, "\") + 1)

                    intC = tmpA(1)
                    intB = tmpA(2)

                    ScanPartner = Mid(FileName, intC, intB)
                Case "SPLIT"
                    'SPLIT(fname(-4),_)
                    tmpA = Split(Mid(partnerName, InStr(1, partnerName, "(") + 1, InStr(1, partnerName, ")") - (InStr(1, partnerName, "(") + 1)), ",")
                    tmpStr = Mid(FileName, InStrRev(FileName, "\") + 1)
                    ' SPLIT splits the bare file name on the second argument and returns the
                    ' second piece. For example, SPLIT(x,_) with INV_ACME_01.txt splits into INV,
                    ' ACME and 01.txt and returns ACME.
                    tmpB = Split(tmpStr, tmpA(1))
                    ScanPartner = tmpB(1)

                Case Else
                    ' An unknown function name only shows a message, and the function returns
                    ' Nothing.
                    MsgBox("Unknown command " & Left(partnerName, InStr(1, partnerName, "(") - 1))
            End Select
        Else
            ScanPartner = partnerName
        End If

    End Function

    ''' <summary>
    ''' Hands one file to AddQueuedList, then rewrites the log file with a report of outbound
    ''' transactions for this APRF. The log uses the LOGGER layout, or a fixed one when intTotal is
    ''' 0.
    ''' </summary>
    Private Sub AddQueued(ByVal strFiletype As String, ByVal strFilename As String, ByVal strLocalname As String, ByVal strAPRF As String, ByVal strDocument As String, _
        ByVal strStatus As String, ByVal strLOG As String, ByVal strDelimeter As String, _
        ByVal strSnrf As String)

        Dim intFileHandleLOG As Integer, intCount As Integer, _
            retString As String

        ' Files for DOKMANIF and DOKRKSP are used exactly as given. Any other name is made
        ' relative to the program folder; for example, out\a.edi becomes the startup path plus
        ' \out\a.edi.
        If Not ((strAPRF = "DOKMANIF") Or (strAPRF = "DOKRKSP")) Then
            strFilename = Application.StartupPath & "\" & strFilename
        End If
        strStatus = Application.StartupPath & "\" & strStatus

        ' The words space and enter stand for a blank and a CR LF pair, since those are hard to
        ' write as a script value.
        If LCase(strDelimeter) = "space" Then strDelimeter = " "
        If LCase(strDelimeter) = "enter" Then strDelimeter = vbCrLf

        ' The document label passed on is the document name followed by the APRF in brackets, for
        ' example DOC [ABC].
        AddQueuedList(strLocalname, strDocument & " [" & strAPRF & "]", strFilename, strSnrf, strStatus)

        intFileHandleLOG = FreeFile()
        ' The log path is used as given, so it resolves against the current directory. Output mode
        ' replaces any earlier content.
        FileOpen(intFileHandleLOG, strLOG, OpenMode.Output)

        openConn()

        ' For BC23 only the newest outbound row by DATETIME1 is read. Otherwise all outbound rows
        ' are read, and rows with another APRF are skipped below.
        If strAPRF = "BC23" Then
            StrSQL = "SELECT TOP 1 * FROM XTransaction WHERE trans_type = 'O' ORDER BY DATETIME1 DESC"
        Else
            StrSQL = "SELECT * FROM XTransaction WHERE trans_type = 'O'"
        End If

        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader

        While objDataReader.Read
            retString = ""

            ' The fixed layout is date, time, SNRF, partner local name and status. WriteLine puts
            ' the string in quotes and ends the line, while the custom layout below uses Print and
            ' writes no quotes.
            If intTotal = 0 Then
                If strAPRF = objDataReader("aprf").ToString Then
                    retString = FormatDate(Trim(objDataReader("datetime1").ToString))
                    retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime1").ToString))
                    retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                    retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                    retString = retString & strDelimeter & Trim(objDataReader("status").ToString)
                    WriteLine(intFileHandleLOG, retString)
                End If
            Else
                If strAPRF = objDataReader("aprf").ToString Then
                    ' In the custom layout each LOGGER token adds one field, with the delimiter
                    ' placed only between fields. For example, @snrf @partner with delimiter ;
                    ' gives 123;ACME. Unknown tokens add nothing. A field counts as first while
                    ' retString is still empty, so an empty leading value lets the next field
                    ' start without a delimiter.
                    For intCount = 1 To intTotal

                        Select Case LCase(myLogger(intCount))
                            Case "@time"
                                If retString = "" Then
                                    retString = FormatTime(Trim(objDataReader("datetime1").ToString))
                                Else
                                    retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime1").ToString))
                                End If
                            Case "@date"
                                If retString = "" Then
                                    ' @date removes the spaces from FormatDate's text here and in
                                    ' Connect. DelQueued and Extract keep those spaces.
                                    retString = Replace(FormatDate(Trim(objDataReader("datetime1").ToString)), " ", "")
                                Else
                                    retString = retString & strDelimeter & Replace(FormatDate(Trim(objDataReader("datetime1").ToString)), " ", "")
                                End If
                            Case "@snrf"
                                If retString = "" Then
                                    retString = Trim(objDataReader("snrf").ToString)
                                Else
                                    retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                                End If
                            Case "@aprf"
                                If retString = "" Then
                                    retString = Trim(objDataReader("aprf").ToString)
                                Else
                                    retString = retString & strDelimeter & Trim(objDataReader("aprf").ToString)
                                End If
                            Case "@partner"
                                If retString = "" Then
                                    retString = Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                Else
                                    retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                End If
                            Case "@receiver"
                                If retString = "" Then
                                    retString = Trim(objDataReader("edinumber").ToString)
                                Else
                                    retString = retString & strDelimeter & Trim(objDataReader("edinumber").ToString)
                                End If
                            Case "@tracking"
                                If retString = "" Then
                                    retString = UCase(Trim(objDataReader("status").ToString))
                                Else
                                    retString = retString & strDelimeter & UCase(Trim(objDataReader("status").ToString))
                                End If
                            Case "@filename"
                                If retString = "" Then
                                    retString = Trim(objDataReader("filename").ToString)
                                Else
                                    retString = retString & strDelimeter & Trim(objDataReader("filename").ToString)
                                End If
                        End Select

                    Next

                    Print(intFileHandleLOG, retString & vbCrLf)
                End If
            End If
        End While

        ' The log file is closed before the reader and connection are released.
        FileClose(intFileHandleLOG)

        objDataReader.Close()
        objCommand.Dispose()

        closeConn()
    End Sub

    ''' <summary>
    ''' Removes the outbound transactions that match partner, APRF, SNRF and type. Before deleting,
    ''' the first matching row is reported to the log file, and that file is created only when a row
    ''' exists. The delete, the audit entry and the 0/SUCCESS status run even when nothing matched.
    ''' An error shows a message and returns without writing a status file, which RunEXT has already
    ''' removed.
    ''' </summary>
    Private Sub DelQueued(ByVal strLocalname As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal strTransType As String, _
        ByVal strStatus As String, ByVal strLOG As String, ByVal strDelimeter As String)
        On Error GoTo errHand
        Dim intCount As Integer, intFileHandleLOG As Integer, retString As String

        ' Both file names are placed under appPath, unlike in AddQueued, which uses the log name
        ' as given.
        strLOG = appPath & "\" & strLOG
        strStatus = appPath & "\" & strStatus

        If LCase(strDelimeter) = "space" Then strDelimeter = " "
        If LCase(strDelimeter) = "enter" Then strDelimeter = vbCrLf

        openConn()

        ' The partner's local name is turned into its EDI number for the lookup. The delete below
        ' repeats the same four conditions.
        StrSQL = "SELECT * FROM XTransaction WHERE edinumber = '" & SqlQuote(Localname2Edinumber(strLocalname)) & "' AND aprf = '" & SqlQuote(strAPRF) & "' " & _
            "AND snrf = '" & SqlQuote(strSnrf) & "' AND trans_type = '" & SqlQuote(strTransType) & "'"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader

        If objDataReader.HasRows Then
            ' Only the first matching row is reported, even when several match.
            objDataReader.Read()

            retString = ""
            intFileHandleLOG = FreeFile()
            FileOpen(intFileHandleLOG, strLOG, OpenMode.Output)

            If intTotal = 0 Then
                retString = FormatDate(Trim(objDataReader("datetime1").ToString))
                retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime1").ToString))
                retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                retString = retString & strDelimeter & Trim(objDataReader("status").ToString)
                ' WriteLine writes the fixed layout in quotes followed by a line end.
                WriteLine(intFileHandleLOG, retString)
            Else
                For intCount = 1 To intTotal

                    Select Case LCase(myLogger(intCount))
                        Case "@time"
                            If retString = "" Then
                                retString = FormatTime(Trim(objDataReader("datetime1").ToString))
                            Else
                                retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime1").ToString))
                            End If
                        Case "@date"
                            If retString = "" Then
                                ' @date keeps FormatDate's spaces in this writer.
                                retString = FormatDate(Trim(objDataReader("datetime1").ToString))
                            Else
                                retString = retString & strDelimeter & FormatDate(Trim(objDataReader("datetime1").ToString))
                            End If
                        Case "@snrf"
                            If retString = "" Then
                                retString = Trim(objDataReader("snrf").ToString)
                            Else
                                retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                            End If
                        Case "@aprf"
                            If retString = "" Then
                                retString = Trim(objDataReader("aprf").ToString)
                            Else
                                retString = retString & strDelimeter & Trim(objDataReader("aprf").ToString)
                            End If
                        Case "@partner"
                            If retString = "" Then
                                retString = Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                            Else
                                retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                            End If
                        Case "@receiver"
                            If retString = "" Then
                                retString = Trim(objDataReader("edinumber").ToString)
                            Else
                                retString = retString & strDelimeter & Trim(objDataReader("edinumber").ToString)
                            End If
                        Case "@tracking"
                            If retString = "" Then
                                retString = UCase(Trim(objDataReader("status").ToString))
                            Else
                                retString = retString & strDelimeter & UCase(Trim(objDataReader("status").ToString))
                            End If
                        Case "@filename"
                            If retString = "" Then
                                retString = Trim(objDataReader("filename").ToString)
                            Else
                                retString = retString & strDelimeter & Trim(objDataReader("filename").ToString)
                            End If
                    End Select

                Next

                ' Print adds no line end, so the custom log holds one line without a trailing
                ' break.
                Print(intFileHandleLOG, retString)
            End If

            FileClose(intFileHandleLOG)

        End If

        Execute("DELETE FROM XTransaction WHERE edinumber = '" & SqlQuote(Localname2Edinumber(strLocalname)) & "' AND aprf = '" & SqlQuote(strAPRF) & "' " & _
                     "AND snrf = '" & SqlQuote(strSnrf) & "' AND trans_type = '" & SqlQuote(strTransType) & "'")
        save2log(myUsername & ": Delete Outbound Transaction", "Delete Outbound Transaction:" & vbCrLf & _
            "   APRF     = " & strAPRF & vbCrLf & "   SNRF     = " & strSnrf)

        objDataReader.Close()
        objCommand.Dispose()

        closeConn()

        intFileHandleLOG = FreeFile()
        ' The status file holds two lines: the code 0, then SUCCESS.
        FileOpen(intFileHandleLOG, strStatus, OpenMode.Output)
        PrintLine(intFileHandleLOG, "0")
        PrintLine(intFileHandleLOG, "SUCCESS")
        FileClose(intFileHandleLOG)

        Exit Sub
errHand:
        MsgBox("error on func delqueue" & Err.Description)
    End Sub

    ''' <summary>
    ''' Runs a network session through frmConnection.Connect and writes the result to the status
    ''' file. On success it also rewrites the log with every sent ('S') row and then every received
    ''' ('R') row, filtered by APRF unless APRF is empty. Any exception replaces the status with the
    ''' error number and text and is recorded through writerorr.
    ''' </summary>
    Private Sub Connect(ByVal strNetwork As String, ByVal strStatus As String, ByVal strLOG As String, ByVal strDelimeter As String, ByVal strAPRF As String)
        Dim intFileHandleStatus As Integer, intFileHandleLOG As Integer, intCount As Integer, _
            retString As String

        strStatus = appPath & "\" & strStatus
        strLOG = appPath & "\" & strLOG

        Try
            If LCase(strDelimeter) = "space" Then strDelimeter = " "
            If LCase(strDelimeter) = "enter" Then strDelimeter = vbCrLf
            ' This station's own EDI number and password are loaded into the shared values before
            ' the session starts.
            myEdinumber = GetMyEdinumber()
            myEdipassword = GetMyPassword()

            ' A result of 0 counts as success. Any other result writes status 1 with the text held
            ' in ErorStatusModul, and no log is written.
            If frmConnection.Connect(strNetwork, strStatus) = 0 Then

                intFileHandleStatus = FreeFile()
                FileOpen(intFileHandleStatus, strStatus, OpenMode.Output)
                PrintLine(intFileHandleStatus, "0")
                PrintLine(intFileHandleStatus, "SUCCESS")
                FileClose(intFileHandleStatus)

                intFileHandleLOG = FreeFile()
                FileOpen(intFileHandleLOG, strLOG, OpenMode.Output)

                openConn()

                ' Sent rows are reported first, then received rows, both into the same open log
                ' file.
                StrSQL = "SELECT * FROM XTransaction WHERE trans_type = 'S'"
                objCommand = New OleDb.OleDbCommand(StrSQL, conn)
                objDataReader = objCommand.ExecuteReader
                If objDataReader.HasRows Then
                    While objDataReader.Read
                        retString = ""
                        If intTotal = 0 Then
                            If strAPRF = objDataReader("aprf").ToString Or strAPRF = "" Then
                                ' The fixed layout picks the timestamp by status: DELIVERED uses
                                ' datetime3 and COMPLETED uses datetime4. Any other status gets no
                                ' date or time, so its line begins with the delimiter.
                                If UCase(objDataReader("status").ToString) = "DELIVERED" Then
                                    retString = FormatDate(Trim(objDataReader("datetime3").ToString))
                                    retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime3").ToString))
                                ElseIf UCase(objDataReader("status").ToString) = "COMPLETED" Then
                                    retString = FormatDate(Trim(objDataReader("datetime4").ToString))
                                    retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime4").ToString))
                                End If
                                retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                                retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                retString = retString & strDelimeter & Trim(objDataReader("status").ToString)
                                PrintLine(intFileHandleLOG, retString)
                            End If
                        Else
                            If strAPRF = objDataReader("aprf").ToString Or strAPRF = "" Then
                                For intCount = 1 To intTotal

                                    Select Case LCase(myLogger(intCount))
                                        Case "@filename"
                                            If retString = "" Then
                                                retString = Trim(objDataReader("filename").ToString)
                                            Else
                                                retString = retString & strDelimeter & Trim(objDataReader("filename").ToString)
                                            End If
                                        ' In the custom layout, SENT and ERRORS also take their
                                        ' time from datetime2. Any other status adds no field at
                                        ' all for @time or @date.
                                        Case "@time"
                                            If UCase(objDataReader("status").ToString) = "DELIVERED" Then
                                                If retString = "" Then
                                                    retString = FormatTime(Trim(objDataReader("datetime3").ToString))
                                                Else
                                                    retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime3").ToString))
                                                End If
                                            ElseIf UCase(objDataReader("status").ToString) = "COMPLETED" Then
                                                If retString = "" Then
                                                    retString = FormatTime(Trim(objDataReader("datetime4").ToString))
                                                Else
                                                    retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime4").ToString))
                                                End If
                                            ElseIf UCase(objDataReader("status").ToString) = "SENT" Or UCase(objDataReader("status").ToString) = "ERRORS" Then
                                                If retString = "" Then
                                                    retString = FormatTime(Trim(objDataReader("datetime2").ToString))
                                                Else
                                                    retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime2").ToString))
                                                End If
                                            End If
                                        Case "@date"
                                            If UCase(objDataReader("status").ToString) = "DELIVERED" Then
                                                If retString = "" Then
                                                    retString = Replace(FormatDate(Trim(objDataReader("datetime3").ToString)), " ", "")
                                                Else
                                                    retString = retString & strDelimeter & Replace(FormatDate(Trim(objDataReader("datetime3").ToString)), " ", "")
                                                End If
                                            ElseIf UCase(objDataReader("status").ToString) = "COMPLETED" Then
                                                If retString = "" Then
                                                    retString = Replace(FormatDate(Trim(objDataReader("datetime4").ToString)), " ", "")
                                                Else
                                                    retString = retString & strDelimeter & Replace(FormatDate(Trim(objDataReader("datetime4").ToString)), " ", "")
                                                End If
                                            ElseIf UCase(objDataReader("status").ToString) = "SENT" Or UCase(objDataReader("status").ToString) = "ERRORS" Then
                                                If retString = "" Then
                                                    retString = Replace(FormatDate(Trim(objDataReader("datetime2").ToString)), " ", "")
                                                Else
                                                    retString = retString & strDelimeter & Replace(FormatDate(Trim(objDataReader("datetime2").ToString)), " ", "")
                                                End If
                                            End If
                                        Case "@snrf"
                                            If retString = "" Then
                                                retString = Trim(objDataReader("snrf").ToString)
                                            Else
                                                retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                                            End If
                                        Case "@aprf"
                                            If retString = "" Then
                                                retString = Trim(objDataReader("aprf").ToString)
                                            Else
                                                retString = retString & strDelimeter & Trim(objDataReader("aprf").ToString)
                                            End If
                                        Case "@partner"
                                            If retString = "" Then
                                                retString = Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                            Else
                                                retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                            End If
                                        Case "@receiver"
                                            If retString = "" Then
                                                retString = Trim(objDataReader("edinumber").ToString)
                                            Else
                                                retString = retString & strDelimeter & Trim(objDataReader("edinumber").ToString)
                                            End If
                                        Case "@tracking"
                                            If retString = "" Then
                                                retString = UCase(Trim(objDataReader("status").ToString))
                                            Else
                                                retString = retString & strDelimeter & UCase(Trim(objDataReader("status").ToString))
                                            End If
                                    End Select
                                Next

                                PrintLine(intFileHandleLOG, retString)

                            End If
                        End If
                    End While
                End If

                ' The connection is closed and reopened between the two queries, so the second
                ' reader starts on a fresh connection.
                closeConn()

                openConn()

                StrSQL = "SELECT * FROM XTransaction WHERE trans_type = 'R'"
                objCommand = New OleDb.OleDbCommand(StrSQL, conn)
                objDataReader = objCommand.ExecuteReader
                If objDataReader.HasRows Then

                End If

                ' Received rows always take their date and time from datetime5, whatever their
                ' status.
                While objDataReader.Read
                    retString = ""
                    If intTotal = 0 Then
                        If strAPRF = objDataReader("aprf").ToString Or strAPRF = "" Then
                            retString = FormatDate(Trim(objDataReader("datetime5").ToString))
                            retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime5").ToString))
                            retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                            retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                            retString = retString & strDelimeter & Trim(objDataReader("status").ToString)
                            PrintLine(intFileHandleLOG, retString)
                        End If
                    Else
                        If strAPRF = objDataReader("aprf").ToString Or strAPRF = "" Then
                            For intCount = 1 To intTotal
                                Select Case LCase(myLogger(intCount))
                                    Case "@time"
                                        If retString = "" Then
                                            retString = FormatTime(Trim(objDataReader("datetime5").ToString))
                                        Else
                                            retString = retString & strDelimeter & FormatTime(Trim(objDataReader("datetime5").ToString))
                                        End If
                                    Case "@date"
                                        If retString = "" Then
                                            retString = Replace(FormatDate(Trim(objDataReader("datetime5").ToString)), " ", "")
                                        Else
                                            retString = retString & strDelimeter & Replace(FormatDate(Trim(objDataReader("datetime5").ToString)), " ", "")
                                        End If
                                    Case "@snrf"
                                        If retString = "" Then
                                            retString = Trim(objDataReader("snrf").ToString)
                                        Else
                                            retString = retString & strDelimeter & Trim(objDataReader("snrf").ToString)
                                        End If
                                    Case "@aprf"
                                        If retString = "" Then
                                            retString = Trim(objDataReader("aprf").ToString)
                                        Else
                                            retString = retString & strDelimeter & Trim(objDataReader("aprf").ToString)
                                        End If
                                    Case "@partner"
                                        If retString = "" Then
                                            retString = Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                        Else
                                            retString = retString & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                        End If
                                    Case "@receiver"
                                        If retString = "" Then
                                            retString = Trim(objDataReader("edinumber").ToString)
                                        Else
                                            retString = retString & strDelimeter & Trim(objDataReader("edinumber").ToString)
                                        End If
                                    Case "@tracking"
                                        If retString = "" Then
                                            retString = UCase(Trim(objDataReader("status").ToString))
                                        Else
                                            retString = retString & strDelimeter & UCase(Trim(objDataReader("status").ToString))
                                        End If
                                    Case "@filename"
                                        If retString = "" Then
                                            retString = Trim(objDataReader("filename").ToString)
                                        Else
                                            retString = retString & strDelimeter & Trim(objDataReader("filename").ToString)
                                        End If
                                End Select

                            Next
                            PrintLine(intFileHandleLOG, retString)
                        End If
                    End If
                End While

                FileClose(intFileHandleLOG)
            Else
                ' For a failed session, the status file is written with code 1 and the text held
                ' in ErorStatusModul.
                intFileHandleStatus = FreeFile()
                FileOpen(intFileHandleStatus, strStatus, OpenMode.Output)
                PrintLine(intFileHandleStatus, "1")
                PrintLine(intFileHandleStatus, ErorStatusModul)
                FileClose(intFileHandleStatus)
            End If

            closeConn()
        Catch ex As Exception
            ' The exception path writes Err.Number and Err.Description as the two status lines,
            ' then records the stack trace.
            intFileHandleStatus = FreeFile()
            FileOpen(intFileHandleStatus, strStatus, OpenMode.Output)
            PrintLine(intFileHandleStatus, Err.Number)
            PrintLine(intFileHandleStatus, Err.Description)
            FileClose(intFileHandleStatus)

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Runs the given SQL on the shared connection and returns True when it yields any row. It
    ''' replaces the shared objCommand and objDataReader and leaves the new reader open, so the
    ''' caller must have opened conn and must close the reader. An exception is recorded, and the
    ''' function returns False.
    ''' </summary>
    Function cek_documen(ByVal sqil As String) As Boolean
        Try
            objCommand = New OleDb.OleDbCommand(sqil, conn)
            objDataReader = objCommand.ExecuteReader()
            If objDataReader.HasRows Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString())
        End Try
    End Function

    ''' <summary>
    ''' Turns received transactions still in status Received into one flat file. Each document is
    ''' either copied as binary or decrypted, signature-checked and parsed, and the rows produced
    ''' are appended to the flat file. The document's transaction status is updated, a status file
    ''' is written, and a report line for each row goes to the log. Any exception writes status 1
    ''' with the exception text.
    ''' </summary>
    Private Sub Extract(ByVal strLocalname As String, ByVal strAPRF As String, ByVal strTransType As String, ByVal strStatus As String, ByVal strLOG As String, ByVal strDelimeter As String, _
    ByVal strFlatfile As String, ByVal strSnrf As String)

        Try
            Dim decipher As Boolean
            Dim fsstatus As Integer

            Dim intFileHandleStatus As Integer, intFileHandleFLT As Integer, intCount As Integer, retstr As String
            Dim strencyrpt As String
            Dim errorheader As String, ket As String
            Dim sPathfile As String

            Dim myPasswordCerx As String, myFilenamex As String


            ' The status, log and flat file names are all placed under appPath.
            strStatus = appPath & "\" & strStatus
            strLOG = appPath & "\" & strLOG
            strFlatfile = appPath & "\" & strFlatfile

            If LCase(strDelimeter) = "space" Then strDelimeter = " "
            If LCase(strDelimeter) = "enter" Then strDelimeter = vbCrLf

            openConn()

            ' SNRF and partner narrow the query only when they are given. For example, an empty
            ' partner and an empty SNRF select every received row for the APRF.
            If strSnrf <> "" Then
                If strLocalname = "" Then

                    StrSQL = "SELECT * FROM XTransaction WHERE aprf = '" & SqlQuote(strAPRF) & "' AND snrf = '" & SqlQuote(Trim(strSnrf)) & "' AND trans_type = '" & _
                        SqlQuote(strTransType) & "' AND status = 'Received'"
                Else
                    StrSQL = "SELECT * FROM XTransaction WHERE edinumber = '" & SqlQuote(Localname2Edinumber(strLocalname)) & "' AND aprf = '" & SqlQuote(strAPRF) & "' " & _
                        "AND snrf = '" & SqlQuote(Trim(strSnrf)) & "' AND trans_type = '" & SqlQuote(strTransType) & "' AND status = 'Received'"
                End If
            Else
                If strLocalname = "" Then
                    StrSQL = "SELECT * FROM XTransaction WHERE  aprf = '" & SqlQuote(strAPRF) & "' AND trans_type = '" & SqlQuote(strTransType) & "' AND status = 'Received'"
                Else
                    StrSQL = "SELECT * FROM XTransaction WHERE edinumber = '" & SqlQuote(Localname2Edinumber(strLocalname)) & "' AND aprf = '" & SqlQuote(strAPRF) & "' " & _
                        "AND trans_type = '" & SqlQuote(strTransType) & "' AND status = 'Received'"
                End If
            End If

            intFileHandleFLT = FreeFile()
            ' The flat file is opened once and every processed document is appended to it,
            ' replacing what the file held before.
            FileOpen(intFileHandleFLT, strFlatfile, OpenMode.Output)

            intFileHandleStatus = FreeFile()
            If Dir(strStatus) <> "" Then Kill(strStatus)
            If Dir(strLOG) <> "" Then Kill(strLOG)

            ' This handle, despite its name, writes the report log. The status file is written
            ' separately on fresh handles.
            FileOpen(intFileHandleStatus, strLOG, OpenMode.Output)

            objCommand = New OleDb.OleDbCommand(StrSQL, conn)
            objDataReader = objCommand.ExecuteReader

            If objDataReader.HasRows Then
                While objDataReader.Read
                    Dim strDocType As String
                    strDocType = APRF2DocName(strAPRF)

                    ' Documents whose APRF maps to NON EDI DOCUMENT are copied unchanged to
                    ' Binary\Binary-<snrf>, replacing an older copy, and that copy is what gets
                    ' appended to the flat file.
                    If UCase(strDocType) = "NON EDI DOCUMENT" Then
                        If Dir(Application.StartupPath & "\Binary", vbDirectory) = "" Then MkDir(Application.StartupPath & "\Binary")
                        If Dir(Application.StartupPath & "\Binary\Binary-" & objDataReader("snrf").ToString, vbNormal) <> "" Then Kill(Application.StartupPath & "\Binary\Binary-" & objDataReader("snrf").ToString)
                        sPathfile = Application.StartupPath & "\Binary\Binary-" & objDataReader("snrf").ToString

                        If errorheader <> "" Then
                            If errorheader = "" Then
                                save2log(myUsername & ": Translation completed", ket & "Translated ")
                                UpdateTransactionStatus(objDataReader("edinumber").ToString, objDataReader("aprf").ToString, objDataReader("snrf").ToString, "Translated", "R")
                                decipher = True
                            Else
                                save2log(myUsername & ": Translation failed", ket & "Error" & vbCrLf & "    Error Message         = Error in decrypt file")
                                UpdateTransactionStatus(objDataReader("edinumber").ToString, objDataReader("aprf").ToString, objDataReader("snrf").ToString, _
                                                      "Error", "R", , "Error in Decrypt File")
                                decipher = False
                            End If

                        Else

                            ' The received file is copied, the translation is logged, and the row
                            ' is marked Translated.
                            FileCopy(objDataReader("filename").ToString, Application.StartupPath & "\Binary\Binary-" & objDataReader("snrf").ToString)
                            save2log(myUsername & ": Translation completed", ket & "Translated ")

                            UpdateTransactionStatus(objDataReader("edinumber").ToString, objDataReader("aprf").ToString, objDataReader("snrf").ToString, "Translated", "R")

                            decipher = True
                        End If


                    Else

                        ' EDI documents need both <aprf>.CFG and <aprf>.MAP in the program folder.
                        ' The lines appended later come from files that match <aprf>.FLT there.
                        sPathfile = Application.StartupPath & "\" & objDataReader("aprf").ToString & ".FLT"

                        If Not (Dir$(Application.StartupPath & "\" & objDataReader("aprf").ToString & ".CFG", FileAttribute.Normal) = "") And _
                                 Not (Dir$(Application.StartupPath & "\" & objDataReader("aprf").ToString & ".MAP", FileAttribute.Normal) = "") Then

                            If objDataReader("FILENAME").ToString <> "" Then

                                ' An .XSL copy of the map is made when none exists, and it is
                                ' deleted again after parsing.
                                If Not File.Exists(appPath & "\" & Trim(strAPRF) & ".XSL") Then
                                    System.IO.File.Copy(appPath & "\" & Trim(strAPRF) & ".MAP", appPath & "\" & Trim(strAPRF) & ".XSL")

                                End If

                                Dim Filepath As String = appPath & "\" & Trim(strAPRF) & ".EDI"

                                ' The received file is copied to a working .EDI file, and only its
                                ' first line is read as the encrypted text.
                                FileCopy(objDataReader("Filename").ToString, Filepath)

                                Dim intFile As Integer = FreeFile()
                                Dim Ciphertext1, v As String

                                FileOpen(intFile, Filepath, OpenMode.Input)
                                Ciphertext1 = LineInput(intFile)
                                FileClose(intFile)

                                Dim objcommand1 As New System.Data.OleDb.OleDbCommand()
                                Dim Reader As System.Data.OleDb.OleDbDataReader

                                ' The sender's certificate settings come from XCer joined to
                                ' XPartner by local name, and only the first row is used.
                                objcommand1 = New System.Data.OleDb.OleDbCommand("SELECT * FROM XCer LEFT JOIN XPartner ON XCer.Namecertificate = XPartner.Cername where localname='" & SqlQuote(Edinumber2Localname(objDataReader("edinumber").ToString)) & "'", conn)
                                Reader = objcommand1.ExecuteReader()
                                If Reader.HasRows Then
                                    Reader.Read()
                                    v = Reader("usecert").ToString
                                    myPasswordCerx = Reader("passwordx").ToString
                                    myFilenamex = Reader("filenamex").ToString
                                End If

                                Reader.Close()
                                objcommand1.Dispose()

                                ' A usecert value of 1 selects certificate decryption and
                                ' validate_sign. Any other value uses DecryptStrARC4 and
                                ' ValidsignatureStrSHA256, and so does the case where no row
                                ' matched and v stayed Nothing.
                                If v = "1" Then


                                    strencyrpt = decrypt(Ciphertext1, cerfileconfig, cerpasswordconfig)
                                    ' The payload skips the first 19 characters and stops just
                                    ' before </PAYLOAD>. For example, if </PAYLOAD> starts at
                                    ' 1-based position 50, Substring(19, 30) takes 0-based
                                    ' characters 19 to 48.
                                    Ciphertext1 = strencyrpt.Substring(19, InStr(strencyrpt, "</PAYLOAD>") - 20)
                                    ' The signature starts right after the 11-character
                                    ' <SIGNATURE> tag and leaves out the final 23 characters. For
                                    ' example, with a length of 200 and the tag at 1-based
                                    ' position 120, the code takes 47 characters from 0-based
                                    ' index 130.
                                    Dim signature As String = strencyrpt.Substring(InStr(strencyrpt, "<SIGNATURE>") + 10, Len(strencyrpt) - InStr(strencyrpt, "<SIGNATURE>") - 33)

                                    If validate_sign(Ciphertext1, myFilenamex, myPasswordCerx, signature) Then
                                        retstr = "Translated"

                                    Else
                                        ' A failed check does not stop processing. The status
                                        ' becomes Signature Not valid, but the payload is still
                                        ' written out and parsed.
                                        retstr = "Signature Not valid"
                                    End If

                                Else
                                    strencyrpt = mdlCommunication.DecryptStrARC4(Ciphertext1)

                                    Ciphertext1 = strencyrpt.Substring(19, InStr(strencyrpt, "</PAYLOAD>") - 20)
                                    Dim signature As String = strencyrpt.Substring(InStr(strencyrpt, "<SIGNATURE>") + 10, Len(strencyrpt) - InStr(strencyrpt, "<SIGNATURE>") - 33)


                                    If mdlCommunication.ValidsignatureStrSHA256(Ciphertext1, signature) Then
                                        retstr = "Translated"
                                    Else
                                        retstr = "Signature Not valid"
                                    End If
                                End If

                                intFile = FreeFile()
                                ' The working .EDI file is overwritten with the payload after
                                ' &amp;, &lt; and &gt; are turned back into &, < and >.
                                FileOpen(intFile, Filepath, OpenMode.Output)

                                Print(intFile, (Ciphertext1.Replace("&amp;", "&").Replace("&lt;", "<").Replace("&gt;", ">")))
                                FileClose(intFile)


                                If Not System.IO.File.Exists(Filepath) Then
                                    MsgBox("File edifact is not exist", vbCritical)
                                    Exit Sub
                                Else
                                    ' Parsing is driven by the APRF's .CFG file. The Doc folder
                                    ' and a dated subfolder for the APRF are created when missing.
                                    FrmParser.XMLXSL(Trim(strAPRF) & ".CFG")
                                    If Not Dir$(Application.StartupPath & "\Doc", FileAttribute.Directory) <> "" Then
                                        MkDir(Application.StartupPath & "\Doc")
                                    End If

                                    If Dir$(Application.StartupPath & "\Doc\" & Format(Now, "yyyyMMdd"), FileAttribute.Directory) = "" Then
                                        MkDir(Application.StartupPath & "\Doc\" & Format(Now, "yyyyMMdd") & "\" & strAPRF)
                                    End If

                                    Kill(appPath & "\" & Trim(strAPRF) & ".XSL")
                                    Kill(Filepath)
                                    save2log(myUsername & ": Translation completed", ket & retstr)
                                    ' The transaction status is set to retstr, so a bad signature
                                    ' is recorded as Signature Not valid rather than Translated.
                                    UpdateTransactionStatus(objDataReader("edinumber").ToString, objDataReader("aprf").ToString, objDataReader("snrf").ToString, retstr, "R")
                                    decipher = True
                                End If

                            End If

                        Else
                            ' A missing .CFG or .MAP is logged, sets the row to Error, and writes
                            ' status 1 with the reason.
                            save2log(myUsername & ": Translation failed", ket & "Error" & vbCrLf & "    Error Message         = Mapper File Not Found")
                            UpdateTransactionStatus(objDataReader("edinumber").ToString, objDataReader("aprf").ToString, objDataReader("snrf").ToString, _
                                                      "Error", "R", , "Mapper File Not Found")
                            fsstatus = FreeFile()
                            FileOpen(fsstatus, strStatus, OpenMode.Output)
                            PrintLine(fsstatus, "1")
                            PrintLine(fsstatus, "Mapper File Not Found")
                            FileClose(fsstatus)
                            ErorStatusModul = ""
                            decipher = False

                        End If
                    End If


                    If decipher = True Then
                        ' Each file matching sPathfile is appended to the flat file and then
                        ' deleted. After each delete, Dir is called again with the full pattern
                        ' instead of continuing with Dir(), and the loop ends once no match is
                        ' left.
                        Dim strFilename As String = Dir(GetShortFileName(Mid(sPathfile, 1, InStrRev(sPathfile, "\"))) & Mid(sPathfile, InStrRev(sPathfile, "\") + 1, Len(sPathfile)), vbNormal)

                        While strFilename <> ""
                            fsstatus = FreeFile()
                            If UCase(strDocType) = "NON EDI DOCUMENT" Then
                                FileOpen(fsstatus, Application.StartupPath & "\Binary\" & strFilename, OpenMode.Input)
                            Else
                                FileOpen(fsstatus, Application.StartupPath & "\" & strFilename, OpenMode.Input)
                            End If

                            While Not (EOF(fsstatus))
                                retstr = LineInput(fsstatus)

                                ' LineInput stops at carriage returns, so bare line feeds can
                                ' remain inside a line. Each piece before a line feed is written
                                ' with Print, which adds no line end, and only the last piece is
                                ' closed by PrintLine.
                                While InStr(1, retstr, vbLf)
                                    Print(intFileHandleFLT, Left(retstr, InStr(1, retstr, vbLf) - 1))
                                    retstr = Mid(retstr, InStr(1, retstr, vbLf) + 1, Len(retstr) - InStr(1, retstr, vbLf))
                                End While

                                PrintLine(intFileHandleFLT, retstr)
                            End While

                            FileClose(fsstatus)

                            If UCase(strDocType) = "NON EDI DOCUMENT" Then
                                Kill(Application.StartupPath & "\Binary\" & strFilename)
                            Else
                                Kill(Application.StartupPath & "\" & strFilename)
                            End If

                            strFilename = Dir(GetShortFileName(Mid(sPathfile, 1, InStrRev(sPathfile, "\"))) & Mid(sPathfile, InStrRev(sPathfile, "\") + 1, Len(sPathfile)), vbNormal)
                        End While
                        fsstatus = FreeFile()
                        ' The 0/SUCCESS status is rewritten after each document whose files were
                        ' appended.
                        FileOpen(fsstatus, strStatus, OpenMode.Output)
                        PrintLine(fsstatus, "0")
                        PrintLine(fsstatus, "SUCCESS")
                        FileClose(fsstatus)

                    End If

                    retstr = ""

                    ' The fixed report layout is date, time, SNRF, partner and status, all timed
                    ' from datetime5.
                    If intTotal = 0 Then
                        retstr = FormatDate(Trim(objDataReader("datetime5").ToString))
                        retstr = retstr & strDelimeter & FormatTime(Trim(objDataReader("datetime5").ToString))
                        retstr = retstr & strDelimeter & Trim(objDataReader("snrf").ToString)
                        retstr = retstr & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                        retstr = retstr & strDelimeter & Trim(objDataReader("status").ToString)
                        PrintLine(intFileHandleStatus, retstr)
                    Else


                        For intCount = 1 To intTotal

                            Select Case LCase(myLogger(intCount))
                                Case "@time"
                                    If retstr = "" Then
                                        retstr = FormatTime(Trim(objDataReader("datetime5").ToString))
                                    Else
                                        retstr = retstr & strDelimeter & FormatTime(Trim(objDataReader("datetime5").ToString))
                                    End If
                                Case "@date"
                                    If retstr = "" Then
                                        retstr = FormatDate(Trim(objDataReader("datetime5").ToString))
                                    Else
                                        retstr = retstr & strDelimeter & FormatDate(Trim(objDataReader("datetime5").ToString))
                                    End If
                                Case "@snrf"
                                    If retstr = "" Then
                                        retstr = Trim(objDataReader("snrf").ToString)
                                    Else
                                        retstr = retstr & strDelimeter & Trim(objDataReader("snrf").ToString)
                                    End If
                                Case "@aprf"
                                    If retstr = "" Then
                                        retstr = Trim(objDataReader("aprf").ToString)
                                    Else
                                        retstr = retstr & strDelimeter & Trim(objDataReader("aprf").ToString)
                                    End If
                                Case "@partner"
                                    If retstr = "" Then
                                        retstr = Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                    Else
                                        retstr = retstr & strDelimeter & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                    End If
                                ' @receiver here is this station's own EDI number from
                                ' GetMyEdinumber, not the row's edinumber.
                                Case "@receiver"
                                    If retstr = "" Then
                                        retstr = Trim(GetMyEdinumber)
                                    Else
                                        retstr = retstr & strDelimeter & Trim(GetMyEdinumber)
                                    End If
                                Case "@tracking"
                                    If retstr = "" Then
                                        retstr = UCase(Trim(objDataReader("status").ToString))
                                    Else
                                        retstr = retstr & strDelimeter & UCase(Trim(objDataReader("status").ToString))
                                    End If
                            End Select
                        Next

                        PrintLine(intFileHandleStatus, retstr)
                    End If


                    If Not decipher Then UpdateTransactionStatus(objDataReader("edinumber").ToString, objDataReader("aprf").ToString, objDataReader("snrf").ToString, "Translated", "R")

                End While

            Else
                ' With no Received rows the run still reports 0/SUCCESS, and the flat file is left
                ' empty.
                intFileHandleStatus = FreeFile()
                FileOpen(intFileHandleStatus, strStatus, OpenMode.Output)
                PrintLine(intFileHandleStatus, "0")
                PrintLine(intFileHandleStatus, "SUCCESS")
                FileClose(intFileHandleStatus)

            End If
            FileClose(intFileHandleFLT)
            FileClose(intFileHandleStatus)

            closeConn()

            ' For RSSPCP, IPDATA\RSSPCP.flt is moved into the program folder. Any error in the
            ' move is ignored.
            If strAPRF.ToUpper = "RSSPCP" Then
                Try
                    FileCopy(Application.StartupPath & "\IPDATA\RSSPCP.flt", Application.StartupPath & "\RSSPCP.flt")
                    Kill(Application.StartupPath & "\IPDATA\RSSPCP.flt")
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ' The exception text becomes the second status line after code 1, and the stack trace
            ' is recorded.
            Dim fstatus As Integer

            fstatus = FreeFile()
            FileOpen(fstatus, strStatus, OpenMode.Output)
            PrintLine(fstatus, "1")
            PrintLine(fstatus, ex.ToString)
            FileClose(fstatus)

            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Adds a Pending document relationship for a partner after checking the script values, then
    ''' rewrites the log with every pending relationship for the APRF. Key and salt rules apply only
    ''' to NON EDI DOCUMENT names. The partner must already exist, and an existing relationship with
    ''' the same EDI number, APRF and direction letter is refused.
    ''' </summary>
    Private Sub AddDocumentRel(ByVal strPartner As String, ByVal strDocName As String, ByVal strDirection As String, ByVal strAPRF As String, _
        ByVal intAlgo As Integer, ByVal strKey As String, ByVal strSalt As String, _
        ByVal strIsEmail As String, ByVal strIsSMS As String, ByVal strEncrypt As String, _
        ByVal strPrepost As String, ByVal strStatus As String, ByVal strLOG As String, ByVal strBatch As String)
        ' A failing statement is skipped and the next one runs. For example, an empty EMAILNOTICE
        ' makes CBool fail, which leaves isEmail False.
        On Error Resume Next
        Dim sMsg As String, TmpA, TmpB As String, strEdinumber As String
        Dim intFileHandleLOG As Integer, intCount As Integer, _
            retString As String, strDocOkMenu As String

        StrSQL = "SELECT * FROM XDOCUMENT WHERE DOC_NAME = '" & SqlQuote(Trim(strDocName)) & "'"
        If Trim(strDocName) = "" Then
            MsgBox("You must type the Document Name in .EXT file.", vbInformation, "X2 V 2.0")
            Exit Sub
        End If

        If Trim(strDirection) = "" Then
            MsgBox("You must specify direction of relationship in .EXT file.", vbInformation, "X2 V 2.0")
            Exit Sub
        End If

        If Trim(strPartner) = "" Then
            MsgBox("You must specify Partner (Localname) of relationship in .EXT file.", vbInformation, "X2 V 2.0")
            Exit Sub
        End If

        Dim Partnerexist As Boolean
        Dim isEmail, isEncrypt, isSMS As Boolean
        isEmail = CBool(strIsEmail)
        isSMS = CBool(strIsSMS)
        isEncrypt = CBool(strEncrypt)


        ' For NON EDI DOCUMENT names, an algorithm above 0 needs both KEY and SALT, while
        ' algorithm 0 needs both empty. Every other document gets algorithm 0 and empty keys.
        If Not InStr(Trim(UCase(strDocName)), "NON EDI DOCUMENT") = 0 Then
            If intAlgo > 0 Then
                TmpA = ",Algo,Key1,Key2"
                If strKey = "" Or strSalt = "" Then
                    MsgBox("Please specify key and salt for the encryption", vbExclamation)
                    Exit Sub
                Else
                    TmpB = "," & intAlgo & ",'" & SqlQuote(Trim(strKey)) & "','" & SqlQuote(Trim(strSalt)) & "'"
                End If

            Else
                TmpA = ",algo,key1,key2"
                If strKey <> "" Or strSalt <> "" Then
                    MsgBox("Key or Salt should be empty", vbInformation, "X2 V 2.0")
                    Exit Sub
                Else
                    TmpB = ",0,'',''"
                End If
            End If


        Else
            TmpA = ",Algo,Key1,Key2"
            TmpB = ",0,'',''"
        End If

        strEdinumber = Localname2Edinumber(strPartner)

        ' Localname2Edinumber gives an empty string for an unknown local name, and in that case
        ' nothing is written.
        If strEdinumber = "" Then
            MsgBox("This partner doesn't exist in business relationship", vbInformation, "X2 V 2.0")
            Exit Sub
        End If

        Partnerexist = False
        openConn()

        ' The duplicate check uses the EDI number, the APRF and the first letter of DIRECTION, and
        ' that letter is also what gets stored.
        StrSQL = "SELECT * FROM XRelationship WHERE edinumber = '" & SqlQuote(strEdinumber) & "' AND aprf = '" & SqlQuote(strAPRF) & "' AND Direction = '" & SqlQuote(Left$(strDirection, 1)) & "'"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        objDataReader.Read()
        If Not objDataReader.HasRows Then
            ' When ENCRYPT is false, the encryption columns are stored as 0 with empty keys,
            ' whatever ALGORITHM, KEY and SALT held.
            If isEncrypt = False Then TmpB = ",0,'',''"
            ' The notification flags are joined into the SQL as the words True and False, and the
            ' status is set to Pending.
            StrSQL = "INSERT INTO XRelationship (edinumber, aprf,doc_name, direction, prepost, mail_notification, sms_notification, status" & TmpA & ") " & _
            "VALUES ('" & SqlQuote(strEdinumber) & "','" & SqlQuote(strAPRF) & "','" & SqlQuote(strDocName) & "','" & SqlQuote(Left$(strDirection, 1)) & _
            "','" & SqlQuote(Trim(strPrepost)) & "'," & IIf(isEmail, True, False) & "," & IIf(isSMS, True, False) & "," & "'Pending'" & TmpB & ")"

            Execute(StrSQL)
            Partnerexist = True
        Else

            ' An existing relationship only shows a message; nothing is inserted and no log is
            ' written.
            MsgBox("This relationship detail already exist.", vbInformation, "X2 V 2.0")
            Exit Sub

        End If

        closeConn()

        sMsg = "Partner detail:" & vbCrLf & _
            "  Localname   = " & Trim(strPartner) & vbCrLf & _
            "  EDI Number  = " & Trim(strEdinumber) & vbCrLf & _
            "  Document    = " & Trim(strDocName) & vbCrLf & _
            "  APRF        = " & Trim(strAPRF) & vbCrLf & _
            "  Direction   = " & Trim(strDirection) & vbCrLf & _
            "  Prepost     = " & Trim(strPrepost) & vbCrLf & _
            "  EmailNotice = " & Trim(strIsEmail) & vbCrLf & _
            "  SMSNotice   = " & Trim(strIsSMS) & vbCrLf & _
            "  Encrypt     = " & Trim(strEncrypt)

        ' The audit entry lists every relationship field exactly as read from the script.
        save2log(myUsername & ": Add new partner", sMsg)

        intFileHandleLOG = FreeFile()
        ' The log path is used as given, so it resolves against the current directory and replaces
        ' any earlier content.
        FileOpen(intFileHandleLOG, strLOG, OpenMode.Output)
        ' retString is a line break used as the field separator, so each field of a pending
        ' relationship lands on its own line.
        retString = vbCrLf

        openConn()

        ' Lists every pending relationship for this APRF, not only the one just added.
        StrSQL = "SELECT * FROM XRelationship WHERE status = 'pending'"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader

        While objDataReader.Read
            strDocOkMenu = ""
            If intTotal = 0 Then
                If strAPRF = objDataReader("aprf").ToString Then
                    strDocOkMenu = objDataReader("doc_name").ToString
                    strDocOkMenu = strDocOkMenu & retString & objDataReader("aprf").ToString
                    strDocOkMenu = strDocOkMenu & retString & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                    strDocOkMenu = strDocOkMenu & retString & Trim(objDataReader("status").ToString)
                    Print(intFileHandleLOG, strDocOkMenu & vbCrLf)
                End If
            Else
                If strAPRF = objDataReader("aprf").ToString Then
                    For intCount = 1 To intTotal

                        ' Only @aprf, @partner and @receiver add text in this writer; @time,
                        ' @date, @snrf and @tracking add nothing.
                        Select Case LCase(myLogger(intCount))
                            Case "@time"

                            Case "@date"

                            Case "@snrf"

                            Case "@aprf"
                                If strDocOkMenu = "" Then
                                    strDocOkMenu = Trim(objDataReader("aprf").ToString)
                                Else
                                    strDocOkMenu = strDocOkMenu & retString & Trim(objDataReader("aprf").ToString)
                                    TmpA = strDocOkMenu
                                End If
                            Case "@partner"
                                If strDocOkMenu = "" Then
                                    strDocOkMenu = Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                Else
                                    strDocOkMenu = strDocOkMenu & retString & Trim(Edinumber2Localname(objDataReader("edinumber").ToString))
                                    TmpB = strDocOkMenu
                                End If
                            Case "@receiver"
                                If strDocOkMenu = "" Then
                                    strDocOkMenu = Trim(objDataReader("edinumber").ToString)
                                Else
                                    strDocOkMenu = strDocOkMenu & retString & Trim(objDataReader("edinumber").ToString)
                                End If
                            Case "@tracking"
                                If strDocOkMenu = "" Then

                                Else

                                End If
                        End Select

                    Next

                    Print(intFileHandleLOG, strDocOkMenu & vbCrLf)
                End If
            End If
        End While
        FileClose(intFileHandleLOG)

    End Sub

End Module
