''' <summary>
''' Lets the user pick document definitions listed in an EXTREME.DAT file under the source folder
''' ZXPATH and install them. Loading fills lvDocument0 with one entry per file line, keeping the
''' whole line in the item's Tag. Installing splits that Tag, copies the matching .CFG and .MAP
''' files into appPath, inserts or updates the XDOCUMENT row, writes a log entry and reports
''' progress in lvDocument1. While the form is active frmdocument stays hidden, and closing the form
''' shows frmdocument again and calls its ShowDocuments.
''' </summary>
Public Class frmInstall
    Dim strList() As String
    Dim strDoc As String
    Dim errExit As Boolean
    Dim strContents As String
    Private Sub ShowDocuments()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' The form closes before frmdocument is shown, and ShowDocuments is called so that list
        ' reflects anything installed here.
        Me.Close()
        frmdocument.Show()
        frmdocument.ShowDocuments()
    End Sub

    Private Sub cmdInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstall.Click
        ' Normal mode installs only selected rows, so it needs at least one selection to do
        ' anything.
        If lvDocument0.SelectedItems.Count = 0 Then
            MsgBox("Please Select Document", vbCritical)
            Exit Sub
        End If
        InstallDoc("Normal")

    End Sub

    Private Sub cmdInstallAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstallAll.Click
        ' All mode installs every listed row, whether or not it is selected.
        InstallDoc("All")
    End Sub

    ''' <summary>
    ''' Returns True when the source folder holds a file named APRF.CFG or APRF.MAP; one of the two
    ''' is enough. Only the file name is uppercased, so strAPRF must already be uppercase to match,
    ''' e.g. "INV01" matches "inv01.cfg" but "inv01" does not.
    ''' </summary>
    Private Function checkFileExists(ByVal strAPRF As String) As Boolean
        Dim strFGet As String
        Dim fPos As String
        Dim sFrom As String
        ' Drops the last character of ZXPATH and appends "\", which assumes ZXPATH ends in a
        ' separator, e.g. "C:\SRC\" stays "C:\SRC\".
        sFrom = Mid(ZXPATH, 1, Len(ZXPATH) - 1) & "\"
        strFGet = Dir$(sFrom, FileAttribute.Normal)

        ' Dir$ with no argument returns the next entry of the same listing, and it returns "" once
        ' the listing is used up.
        Do While strFGet <> ""
            If strFGet <> "." And strFGet <> ".." Then
                If UCase(strFGet) = strAPRF & ".CFG" Or UCase(strFGet) = strAPRF & ".MAP" Then
                    fPos = fPos & "," & strFGet
                End If
            End If
            strFGet = Dir$()
        Loop

        If fPos = "" Then
            checkFileExists = False
        Else
            checkFileExists = True
        End If
        fPos = ""

    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. O'Brien becomes
    ''' O''Brien.
    ''' </summary>
    Private Function SqlText(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' With "Normal" only selected rows of lvDocument0 are processed, and with any other value
    ''' every row is. Under On Error Resume Next a failing step, such as a file copy or SQL call, is
    ''' skipped and the run continues with the next statement.
    ''' </summary>
    Private Function InstallDoc(ByVal strType As String)
        On Error Resume Next
        Dim strAPRF As String
        Dim strDocumentName As String
        Dim strDocumentType As String
        Dim strDescription As String

        Dim strCONFIG_FILE As String
        Dim strMapper_file As String

        Dim I As Integer
        Dim vTemp As Object
        Dim strINFO As String
        Dim strObject As String
        'run the query

        openConn()
        If strType = "Normal" Then
            I = 0
            For I = 0 To lvDocument0.Items.Count - 1
                If lvDocument0.Items(I).Selected = True Then
                    ' The Tag holds the original EXTREME.DAT line, with fields in the order
                    ' name;APRF;type;description.
                    vTemp = Split(lvDocument0.Items(I).Tag, ";")
                    strDocumentName = vTemp(0)
                    strAPRF = vTemp(1)
                    strDocumentType = vTemp(2)
                    strDescription = vTemp(3)
                    strCONFIG_FILE = Mid(ZXPATH, 1, Len(ZXPATH) - 1) & "\" & strAPRF & ".CFG"
                    strMapper_file = Mid(ZXPATH, 1, Len(ZXPATH) - 1) & "\" & strAPRF & ".MAP"
                    ' A missing source file ends the whole loop, so rows after it are not
                    ' installed either.
                    If Not checkFileExists(strAPRF) Then
                        MsgBox("File not found", vbExclamation, "X2 V 2.0")
                        Exit For
                    End If
                    ' The APRF lookup decides between a new row (INSERT) and an existing one
                    ' (UPDATE after confirmation).
                    strObject = "SELECT * FROM XDOCUMENT WHERE APRF = ?"
                    objCommand = New OleDb.OleDbCommand(strObject, conn)
                    objCommand.Parameters.AddWithValue("@APRF", strAPRF)
                    objDataReader = objCommand.ExecuteReader
                    ' In this mode files are copied only after the existence check, so declining
                    ' the overwrite prompt leaves the files in appPath untouched as well.
                    If Not objDataReader.HasRows Then
                        FileCopy(strCONFIG_FILE, appPath & "\" & strAPRF & ".CFG")
                        lvDocument1.Items.Add("Copying " & strAPRF & ".CFG.....")
                        ' Slepy pauses between steps, letting each progress line show before the
                        ' next one.
                        Slepy(0.6)
                        FileCopy(strMapper_file, appPath & "\" & strAPRF & ".MAP")
                        lvDocument1.Items.Add("Copying " & strAPRF & ".MAP.....")
                        Slepy(0.6)
                        lvDocument1.Items.Add("UPDATING TABLE..... ")
                        ' Column values are given by position, so they follow the XDOCUMENT column
                        ' order: APRF, name, type, description, config file, mapper file, last
                        ' update. In the timestamp, "hh" is the 12-hour clock hour.
                        strObject = "INSERT INTO XDOCUMENT VALUES('" & SqlText(strAPRF) & "','" & SqlText(strDocumentName) & "','" & SqlText(strDocumentType) & "','" & SqlText(strDescription) & "','" & SqlText(strAPRF) & ".CFG','" & SqlText(strAPRF) & ".MAP','" & Format(Now, "yyyyMMdd:hhmmss") & "')"
                        Execute(strObject)
                        strINFO = "Insert new document :" & vbCrLf & _
                        "   Document Name    = " & strDocumentName & vbCrLf & _
                        "   Document Type    = " & strDocumentType & vbCrLf & _
                        "   APRF             = " & strAPRF & vbCrLf & _
                        "   Description      = " & strDescription
                        save2log(myUsername & ": Insert new Document", strINFO)
                        Slepy(0.6)
                        lvDocument1.Items.Add("Completed")
                    Else
                        If MsgBox("Document already exists, Overwrite ?", vbYesNo) = vbYes Then
                            FileCopy(strCONFIG_FILE, appPath & "\" & strAPRF & ".CFG")
                            lvDocument1.Items.Add("Copying " & strAPRF & ".CFG.....")
                            Slepy(0.6)
                            FileCopy(strMapper_file, appPath & "\" & strAPRF & ".MAP")
                            lvDocument1.Items.Add("Copying " & strAPRF & ".MAP.....")
                            Slepy(0.6)
                            lvDocument1.Items.Add("UPDATING TABLE..... ")
                            ' APRF is set to the value it is matched on, so the key does not
                            ' change and only the other columns are refreshed.
                            strObject = "UPDATE XDOCUMENT SET APRF = '" & SqlText(strAPRF) & "',DOC_NAME = '" & SqlText(strDocumentName) & "',DOC_TYPE = '" & SqlText(strDocumentType) & "',DESCRIPTION = '" & SqlText(strDescription) & "',CONFIG_FILE = '" & SqlText(strAPRF) & ".CFG',MAPPER_FILE = '" & SqlText(strAPRF) & ".MAP',LAST_UPDATE = '" & Format(Now, "yyyyMMdd:hhmmss") & "' WHERE APRF = '" & SqlText(strAPRF) & "'"
                            Execute(strObject)
                            strINFO = "Update document :" & vbCrLf & _
                                "   Document Name    = " & strDocumentName & vbCrLf & _
                                "   Document Type    = " & strDocumentType & vbCrLf & _
                                "   APRF             = " & strAPRF & vbCrLf & _
                                "   Description      = " & strDescription
                            save2log(myUsername & ": Update Document", strINFO)
                            Slepy(0.6)
                            lvDocument1.Items.Add("Completed")
                        End If
                    End If

                End If

            Next
        Else
            For I = 0 To lvDocument0.Items.Count - 1
                ' In this mode the existence check, the SELECT and the copies run for every row,
                ' selected or not.
                vTemp = Split(lvDocument0.Items(I).Tag, ";")
                strDocumentName = vTemp(0)
                strAPRF = vTemp(1)
                strDocumentType = vTemp(2)
                strDescription = vTemp(3)
                strCONFIG_FILE = Mid(ZXPATH, 1, Len(ZXPATH) - 1) & "\" & strAPRF & ".CFG"
                strMapper_file = Mid(ZXPATH, 1, Len(ZXPATH) - 1) & "\" & strAPRF & ".MAP"
                If Not checkFileExists(strAPRF) Then
                    MsgBox("File not found", vbExclamation, "X2 V 2.0")
                    Exit For
                End If
                strObject = "SELECT * FROM XDOCUMENT WHERE APRF = ?"
                objCommand = New OleDb.OleDbCommand(strObject, conn)
                objCommand.Parameters.AddWithValue("@APRF", strAPRF)
                objDataReader = objCommand.ExecuteReader
                ' Here the files are copied before the row check, so they are overwritten even if
                ' the user later declines to update the table row.
                FileCopy(strCONFIG_FILE, appPath & "\" & strAPRF & ".CFG")
                lvDocument1.Items.Add("Copying " & strAPRF & ".CFG.....")
                Slepy(0.6)
                FileCopy(strMapper_file, appPath & "\" & strAPRF & ".MAP")
                lvDocument1.Items.Add("Copying " & strAPRF & ".MAP.....")
                Slepy(0.6)
                lvDocument1.Items.Add("UPDATING TABLE..... ")
                If Not objDataReader.HasRows Then
                    strObject = "INSERT INTO XDOCUMENT VALUES('" & SqlText(strAPRF) & "','" & SqlText(strDocumentName) & "','" & SqlText(strDocumentType) & "','" & SqlText(strDescription) & "','" & SqlText(strAPRF) & ".CFG','" & SqlText(strAPRF) & ".MAP','" & Format(Now, "yyyyMMdd:hhmmss") & "')"
                    Execute(strObject)
                    strINFO = "Insert new document :" & vbCrLf & _
                        "   Document Name    = " & strDocumentName & vbCrLf & _
                        "   Document Type    = " & strDocumentType & vbCrLf & _
                        "   APRF             = " & strAPRF & vbCrLf & _
                        "   Description      = " & strDescription
                    save2log(myUsername & ": Insert new Document", strINFO)
                Else
                    If MsgBox("Document already exists, Overwrite ?", vbYesNo) = vbYes Then
                        strObject = "UPDATE XDOCUMENT SET APRF = '" & SqlText(strAPRF) & "',DOC_NAME = '" & SqlText(strDocumentName) & "',DOC_TYPE = '" & SqlText(strDocumentType) & "',DESCRIPTION = '" & SqlText(strDescription) & "',CONFIG_FILE = '" & SqlText(strAPRF) & ".CFG',MAPPER_FILE = '" & SqlText(strAPRF) & ".MAP',LAST_UPDATE = '" & Format(Now, "yyyyMMdd:hhmmss") & "' WHERE APRF = '" & SqlText(strAPRF) & "'"
                        Execute(strObject)
                        strINFO = "Update Document :" & vbCrLf & _
                            "   Document Name    = " & strDocumentName & vbCrLf & _
                            "   Document Type    = " & strDocumentType & vbCrLf & _
                            "   APRF             = " & strAPRF & vbCrLf & _
                            "   Description      = " & strDescription
                        save2log(myUsername & ": Update Document", strINFO)
                    End If
                End If

            Next
            ' "Completed" is reported once after all rows in this mode, not once per document.
            Slepy(0.6)
            lvDocument1.Items.Add("Completed")
        End If

        ' Only the last reader and command are closed here; each pass through the loop replaces
        ' objCommand and objDataReader with new objects.
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
    End Function

    Private Sub frmInstall_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Hiding frmdocument while this form has focus leaves only one of the two forms on screen.
        frmdocument.Hide()
    End Sub

    Private Sub frmInstall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowDocumentFiles(ZXPATH)
    End Sub
    Public Sub ShowDocumentFiles(ByVal strFullpath As String)
        On Error Resume Next
        Dim strNext As String
        Dim strFolderBPA As String
        Dim strSourcePath As String
        Dim strDATfile As String
        Dim strDOCLine As String
        Dim item As System.Windows.Forms.ListViewItem
        Dim docStream As IO.StreamReader

        lvDocument0.Items.Clear()
        strNext = "a"
        strSourcePath = strFullpath
        strDATfile = RTrim(strSourcePath)
        ' The last character of the trimmed path is replaced by "\EXTREME.DAT", so a path ending
        ' in a separator, e.g. "C:\SRC\", yields "C:\SRC\EXTREME.DAT".
        strDATfile = Mid(strDATfile, 1, Len(strDATfile) - 1) & "\EXTREME.DAT"
        If Dir$(strDATfile, FileAttribute.Normal) = "" Then
            MsgBox("Invalid eXtreme Document Source!")
            ' Without the data file the form closes itself through the same handler as the Close
            ' button, which also brings back frmdocument.
            cmdClose_Click(Me, System.EventArgs.Empty)
            Exit Sub
        End If

        'Open the file in read-only mode
        docStream = New IO.StreamReader(strDATfile)

        ' strNext is seeded with "a" only so the loop is entered; reading stops from inside.
        Do While strNext <> ""
            'read each line from the file
            strNext = docStream.ReadLine()
            ' ReadLine returns Nothing at end of file, and in VB an empty string also equals
            ' Nothing, so a blank line ends the listing too.
            If strNext = Nothing Then
                Exit Do
            End If
            ' The text before the first ";" is the visible label, e.g. "Invoice;INV01;EDI;Sales"
            ' shows "Invoice". The full line goes into the Tag for InstallDoc to split.
            strDOCLine = Strings.Left(strNext, InStr(1, strNext, ";") - 1)
            item = lvDocument0.Items.Add(strDOCLine)
            item.Tag = strNext
        Loop
        'close the file
        docStream.Close()
    End Sub

    Private Sub cmdSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
