Public Class frmdocument
    ''' <summary>
    ''' Rebuilds the list from XDocument sorted by doc_name, filling four columns per row (name,
    ''' aprf, last update, description); it opens and closes the connection itself and works through
    ''' the shared StrSQL, objCommand and objDataReader.
    ''' </summary>
    Public Sub ShowDocuments()
        Dim objItem As ListViewItem


        Call openConn()

        StrSQL = "SELECT * FROM XDocument ORDER BY doc_name"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        lvDocument.Items.Clear()
        If objDataReader.HasRows = True Then
            While objDataReader.Read
                objItem = lvDocument.Items.Add(objDataReader("doc_name").ToString)
                objItem.SubItems.Add(objDataReader("aprf").ToString)
                ' The same last_update text is passed to both FormatDate and FormatTime, and the
                ' two results are joined with ", " into one column.
                objItem.SubItems.Add(FormatDate(objDataReader("last_update").ToString) + ", " + FormatTime(objDataReader("last_update").ToString))
                ' A blank or whitespace-only description still adds an empty subitem, so every row
                ' has a fourth column for the delete code's SubItems(3).
                If Trim(objDataReader("description").ToString) = "" Then
                    objItem.SubItems.Add("")
                Else
                    objItem.SubItems.Add(objDataReader("description").ToString)
                End If
            End While
        End If
        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()

    End Sub

    Private Sub frmDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvDocument.Items.Clear()
        Call ShowDocuments()
    End Sub

    Private Sub lvDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim status As Boolean, intyes As Integer

        If lvDocument.Items.Count > 0 Then
            ' The BINARY check ignores case, so "binary" or "Binary" in the aprf column also
            ' blocks the delete.
            If UCase(lvDocument.SelectedItems(0).SubItems(1).Text) = "BINARY" Then
                MsgBox("Cannot delete default document", MsgBoxStyle.Exclamation)
            Else
                intyes = MsgBox("Are you sure want to delete this document ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0")
                If intyes = MsgBoxResult.Yes Then
                    ' Only the first selected row is deleted, identified by its name, aprf and
                    ' description texts; the list is reloaded only when DeleteDocument returns
                    ' True.
                    status = DeleteDocument(lvDocument.SelectedItems(0).SubItems(0).Text, _
                                        lvDocument.SelectedItems(0).SubItems(1).Text, _
                                        lvDocument.SelectedItems(0).SubItems(3).Text)
                    If status = True Then
                        Call ShowDocuments()
                    Else
                        MsgBox("Fail to delete document.", MsgBoxStyle.Information, "X2 V 2.0")
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub cmdInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstall.Click
        Dim sSetFolder As String
        sSetFolder = "Select Folder"
        ' ZXPATH is set to the chosen folder before frmInstall is opened, so that order must be
        ' kept.
        ZXPATH = BrowseForFolder(sSetFolder, Me)
        Call OpenForm(frmInstall)
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any runtime error moves on to the next statement, so one failed delete does not stop the
        ' loop or the final reload.
        On Error Resume Next

        Dim status As Boolean, i As Integer, intyes As Integer

        If lvDocument.SelectedItems.Count > 0 Then
            intyes = MsgBox("Are you sure want to delete this document ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0")
            If intyes = MsgBoxResult.Yes Then
                ' Deletes every selected row by index, for example rows 0 and 2 giving two
                ' DeleteDocument calls; the list is reloaded only after the loop, so the indexes
                ' stay valid throughout.
                For i = 0 To lvDocument.Items.Count - 1
                    If lvDocument.Items.Item(i).Selected Then
                        status = False
                        status = DeleteDocument(lvDocument.Items.Item(i).SubItems(0).Text, _
                                            lvDocument.Items.Item(i).SubItems(1).Text, _
                                            lvDocument.Items.Item(i).SubItems(3).Text)
                        If status = True Then
                        Else
                            ' Each failed row shows its own message, so three failures give three
                            ' message boxes.
                            MsgBox("Fail to delete document.", MsgBoxStyle.Information, "X2 V 2.0")
                        End If
                    End If
                Next
            End If
        Else
            MsgBox("Select Document", MsgBoxStyle.Information, "X2 V 2.0")
        End If

        ' The reload runs even when nothing was selected or the user answered No.
        Call ShowDocuments()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub lvDocument_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvDocument.SelectedIndexChanged

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub
End Class
