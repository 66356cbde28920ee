''' <summary>
''' Dialog that queues one local file for sending; every control reads and writes its own fields
''' directly, and the queue entry is only written when all checks in cmdAdd_Click pass.
''' </summary>
Public Class frmAddFile

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the file list in step with the chosen folder; if the path cannot be applied, an
    ''' information box is shown and the old list stays.
    ''' </summary>
    Private Sub dirList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dirList.SelectedIndexChanged
        Try
            fileList.Path = dirList.Path
        Catch ex As Exception
            MessageBox.Show("File tidak ditemukan", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Moving to a new drive points the folder list at that drive's current folder; an unreadable
    ''' drive ends in the same information box.
    ''' </summary>
    Private Sub driveList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles driveList.SelectedIndexChanged
        Try
            dirList.Path = driveList.Drive
        Catch ex As Exception
            MessageBox.Show("File tidak ditemukan", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The index order must match the Items order set in the designer (Flat, Text, Xml, All); index
    ''' 3 or no selection (-1) falls through to *.*.
    ''' </summary>
    Private Sub ReFreshList()
        fileList.Path = dirList.Path

        If cboFileType.SelectedIndex = 0 Then
            fileList.Pattern = "*.flt"
        ElseIf cboFileType.SelectedIndex = 1 Then
            fileList.Pattern = "*.txt"
        ElseIf cboFileType.SelectedIndex = 2 Then
            fileList.Pattern = "*.xml"
        Else
            fileList.Pattern = "*.*"
        End If
    End Sub

    Private Sub cboFileType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFileType.SelectedIndexChanged
        ReFreshList()
    End Sub

    Private Sub fileList_SelectedIndexChanged(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles fileList.SelectedIndexChanged
        ' Full path is kept in lblFilename, which cmdAdd_Click uses both as the "file chosen" test
        ' and as the path it queues.
        lblFilename.Text = fileList.Path & "\" & fileList.SelectedItem
    End Sub

    ''' <summary>
    ''' Lists the partner's outgoing ('S') relationships, looked up by the partner's edinumber, into
    ''' cboDocument as "doc_name [aprf]", using the shared StrSQL, objCommand and objDataReader.
    ''' </summary>
    Private Sub ShowDocuments(ByVal strLocalname As String)
        Dim strEdinumber As String = Localname2Edinumber(strLocalname)
        StrSQL = "SELECT XRelationship.doc_name, XRelationship.aprf " _
            & "FROM XRelationship WHERE XRelationship.edinumber = ?" _
            & " AND XRelationship.direction = 'S'"

        openConn()
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objCommand.Parameters.AddWithValue("?", strEdinumber)
        objDataReader = objCommand.ExecuteReader()
        cboDocument.Items.Clear()
        While objDataReader.Read()
            cboDocument.Items.Add(objDataReader("doc_name").ToString() & " [" & objDataReader("aprf").ToString() & "]")
        End While

    End Sub

    ''' <summary>
    ''' Runs each time the form regains focus, so any typed text in the combos and the chosen file
    ''' label are wiped when the user returns from another window.
    ''' </summary>
    Private Sub frmAddFile_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fileList.Pattern = "*"
        cboFileType.Text = ""
        lblFilename.Text = ""
        cboPartner.Text = ""
        cboDocument.Text = ""
    End Sub

    ''' <summary>
    ''' Fills the partner combo once, from every localname in XPartner.
    ''' </summary>
    Private Sub frmAddFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        StrSQL = "SELECT localname from XPartner"

        openConn()
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader()
        cboPartner.Items.Clear()
        While objDataReader.Read()
            cboPartner.Items.Add(objDataReader("localname").ToString())
        End While

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Any runtime error skips only the failing statement and carries on, so bad input does not
        ' stop the handler.
        On Error Resume Next

        Dim strDocName As String
        Dim dblCk As String
        Dim dblCk2 As String
        Dim v As Object

        strDocName = cboDocument.Text
        dblCk = fileList.SelectedItem
        v = Split(dblCk, ".")
        ' Keeps the text before the first dot, e.g. "INV01.flt" gives "INV01".
        dblCk = v(0)

        If lblFilename.Text = "" Then
            MsgBox("You must specify filename.", MsgBoxStyle.Information, "X2 V 2.0")
            Exit Sub
        End If
        If cboPartner.SelectedIndex < 0 Then
            MsgBox("You must select trading partner.", MsgBoxStyle.Information, "X2 V 2.0")
            Exit Sub
        End If
        If cboDocument.SelectedIndex < 0 Then
            MsgBox("You must specify document name.", MsgBoxStyle.Information, "X2 V 2.0")
            Exit Sub
        End If

        ' Takes the text between "[" and the last character: for "Invoice [INV01]", "[" is at 9
        ' and length is 15, so Mid(s, 10, 5) gives "INV01", trimmed to "INV01" and compared
        ' case-insensitively.
        dblCk2 = Mid(strDocName, InStr(1, strDocName, "[") + 1, Len(strDocName) - InStr(1, strDocName, "[") - 1)
        If Trim(UCase(dblCk)) <> Trim(UCase(dblCk2)) Then
            MsgBox("File Invalid", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' The document name is queued with its bracketed code, together with the full file path.
        AddQueuedList(cboPartner.Text, cboDocument.Text, lblFilename.Text, "", "")
        Cursor = Cursors.Default
        Me.Close()

    End Sub

    ''' <summary>
    ''' Clicking reloads documents for whatever text the combo holds at that moment.
    ''' </summary>
    Private Sub cboPartner_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboPartner.MouseClick
        ShowDocuments(cboPartner.Text)
    End Sub

    Private Sub cboPartner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPartner.SelectedIndexChanged
        ShowDocuments(cboPartner.Text)
        ' Clears the previous document so a choice from another partner cannot be queued.
        cboDocument.Text = Nothing
    End Sub

    Private Sub lblFilename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFilename.Click

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub
End Class
