Imports System.Data.OleDb

''' <summary>
''' Each refresh reads every outbound transaction into lvOutbound, and the buttons act on the
''' selected row by its APRF and SNRF values (subitems 2 and 3), then reload the list. iOutBound
''' holds the row count from the most recent ShowQueuedList run.
''' </summary>
Public Class frmOutbound
    Dim iOutBound As Integer
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The Add dialog is modal, so the list is reloaded only after it closes, picking up any
        ' transaction it created.
        frmAddFile.ShowDialog()
        ShowQueuedList()
    End Sub

    ''' <summary>
    ''' Reads rows with trans_type 'O', oldest datetime1 first, and builds one list row per record.
    ''' The column order is partner, document name, APRF, SNRF, date, time, status, and the other
    ''' handlers read subitems by these positions (0 partner, 2 APRF, 3 SNRF, 6 status).
    ''' </summary>
    Public Sub ShowQueuedList()
        Dim iCount As Integer

        Call openConn()

        strSQL = "SELECT edinumber, aprf, snrf, datetime1, status FROM XTransaction WHERE trans_type = 'O' ORDER BY datetime1"
        objCommand = New OleDbCommand(strSQL, conn)
        objDataReader = objCommand.ExecuteReader()

        ' The list is cleared only when the query returns rows; with no rows, only the first
        ' selected item, if any, is removed and other rows stay on screen.
        If objDataReader.HasRows Then
            lvOutbound.Items.Clear()
            Do While objDataReader.Read()
                Dim LItem As ListViewItem
                ' One datetime1 value feeds both the Date and the Time columns through the two
                ' mdlLorbeto formatters.
                LItem = lvOutbound.Items.Add(Edinumber2Localname(objDataReader.Item("edinumber").ToString))
                LItem.SubItems.Add(APRF2DocName(objDataReader.Item("aprf").ToString))
                LItem.SubItems.Add(objDataReader.Item("aprf").ToString)
                LItem.SubItems.Add(objDataReader.Item("snrf").ToString)
                LItem.SubItems.Add(mdlLorbeto.FormatDate(objDataReader.Item("datetime1").ToString))
                LItem.SubItems.Add(mdlLorbeto.FormatTime(objDataReader.Item("datetime1").ToString))
                LItem.SubItems.Add(objDataReader.Item("status").ToString)
                iCount = iCount + 1
            Loop
        Else
            If lvOutbound.SelectedItems.Count > 0 Then
                lvOutbound.SelectedItems.Item(0).Remove()
            End If
        End If
        iOutBound = iCount
        ' The reader is closed before closeConn so the shared connection is not closed under an
        ' open reader.
        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()
    End Sub

    ''' <summary>
    ''' Switches the selected row between the status strings "Queued" and "Deffered", and the
    ''' comparison must match the stored text exactly. Any other status leaves the row unchanged and
    ''' skips the reload.
    ''' </summary>
    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        If lvOutbound.SelectedItems.Count > 0 Then
            Dim oldStatus As String
            oldStatus = lvOutbound.SelectedItems(0).SubItems(6).Text

            If oldStatus = "Queued" Then
                ChangeStatus(lvOutbound.SelectedItems(0).SubItems(2).Text, lvOutbound.SelectedItems(0).SubItems(3).Text, "Deffered")
                ShowQueuedList()
            ElseIf oldStatus = "Deffered" Then
                ChangeStatus(lvOutbound.SelectedItems(0).SubItems(2).Text, lvOutbound.SelectedItems(0).SubItems(3).Text, "Queued")
                ShowQueuedList()
            Else

            End If
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim i As Integer
        If lvOutbound.SelectedItems.Count > 0 Then
            ' 4 + 32 is the Yes/No buttons with the question icon, and anything but Yes cancels
            ' the delete.
            If MsgBox("Are you sure want to delete this transaction document ?", 4 + 32, "X2 V 2.0") = MsgBoxResult.Yes Then

                ' Every selected row is deleted by its APRF and SNRF pair, not only the first,
                ' before the list is rebuilt from the database.
                For i = 0 To lvOutbound.Items.Count - 1
                    If lvOutbound.Items(i).Selected = True Then
                        DeleteTransaction(lvOutbound.Items(i).SubItems(2).Text, lvOutbound.Items(i).SubItems(3).Text, "Outbound")
                    End If
                Next
                lvOutbound.Items.Clear()
                ShowQueuedList()

            End If
        End If
    End Sub

    Private Sub cmdInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInformation.Click

        If lvOutbound.SelectedItems.Count > 0 Then
            ' The "O" argument marks the transaction as outbound for the details form.
            frminfo2.ShowInformation(lvOutbound.SelectedItems(0).SubItems(2).Text, lvOutbound.SelectedItems(0).SubItems(3).Text, "O")
        End If
    End Sub

    ''' <summary>
    ''' Finds the stored file with an empty partner, so only APRF, SNRF and type filter the lookup.
    ''' It reads all lines joined without line breaks and opens frmInfo with the file text, its
    ''' path, and the show-in controls hidden.
    ''' </summary>
    Private Sub cmdView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdView.Click
        Dim sOut As String, numf As Byte, SSTR As String, sOR As String

        sOut = ""
        ' The file number is taken before the selection check; it is only opened once a readable
        ' path is known.
        numf = CByte(FreeFile)

        If lvOutbound.SelectedItems.Count > 0 Then
            SSTR = GetFilename("", lvOutbound.SelectedItems(0).SubItems(2).Text, lvOutbound.SelectedItems(0).SubItems(3).Text, "O")
        Else
            Exit Sub
        End If

        If Dir(SSTR, FileAttribute.Normal) = "" Then
            MsgBox("File wasn't exist,please reconstruct document", MsgBoxStyle.Critical, "X2 V 2.0")
            Exit Sub
        End If

        FileOpen(numf, SSTR, OpenMode.Input)
        Do Until EOF(numf)
            sOut = sOut & LineInput(numf)
        Loop
        FileClose(numf)

        If sOut = "" Then
            MsgBox("Empty Content in this file" & vbCrLf & SSTR, MsgBoxStyle.Critical)
            Exit Sub
        Else

            sOR = sOut
            sOut = CheckDecryptValidate(sOut, lvOutbound.SelectedItems(0).SubItems(0).Text)

            frmInfo.strOri = sOR
            frmInfo.CbShowIn.Visible = False
            frmInfo.LblShowIn.Visible = False
            frmInfo.txtfilename.Text = SSTR
            frmInfo.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Passing an empty strPartner drops the EDINUMBER filter. OLE DB "?" placeholders bind by
    ''' position, so the AddWithValue order must match the order in the SQL text.
    ''' </summary>
    Function GetFilename(ByVal strPartner As String, ByVal strAPRF As String, ByVal strSnrf As String, ByVal strTransType As String) As String
        Call openConn()

        If strPartner = "" Then
            strSQL = "SELECT filename FROM XTransaction WHERE aprf = ? AND snrf = ? AND trans_type = ?"
        Else
            strSQL = "SELECT filename FROM XTransaction WHERE aprf = ? AND snrf = ? AND trans_type = ? AND EDINUMBER = ?"

        End If

        objCommand = New OleDbCommand(strSQL, conn)
        objCommand.Parameters.AddWithValue("?", strAPRF)
        objCommand.Parameters.AddWithValue("?", strSnrf)
        objCommand.Parameters.AddWithValue("?", Trim(strTransType))
        If strPartner <> "" Then
            objCommand.Parameters.AddWithValue("?", Trim(strPartner))
        End If
        objDataReader = objCommand.ExecuteReader()
        ' Only the first matching row is read, and its filename is joined to appPath, for example
        ' "out\a.txt" becomes appPath & "\out\a.txt". An empty string is returned when nothing
        ' matches.
        objDataReader.Read()

        If objDataReader.HasRows Then
            GetFilename = appPath & "\" & objDataReader.Item("filename")
        Else
            GetFilename = ""
        End If
        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()
    End Function

    ''' <summary>
    ''' Activated and GotFocus both reload, so returning from a dialog refreshes the list and can
    ''' run the query more than once.
    ''' </summary>
    Private Sub frmOutbound_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call ShowQueuedList()
    End Sub

    Private Sub frmOutbound_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Call ShowQueuedList()
    End Sub

    Private Sub frmOutbound_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AddList As Boolean

        ' Reads the "flg" setting under section "X2" and this install's EDI number as a Boolean,
        ' which decides whether Add is available.
        AddList = GetSetting("X2", GetMyEdinumber, "flg", "")
        cmdAdd.Enabled = AddList
        ShowQueuedList()

    End Sub

    Private Sub lvOutbound_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvOutbound.DoubleClick
        ' A double click on a row acts as the View button for the selected item.
        Call cmdView_Click(sender, New System.EventArgs)
    End Sub

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub lvOutbound_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvOutbound.SelectedIndexChanged

    End Sub
End Class
