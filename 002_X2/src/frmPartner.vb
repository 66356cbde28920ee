''' <summary>
''' Fills two list views from the database: partners from XPartner and, for the chosen partner, its
''' exchanges from XRelationship. The EDI number in column 1 of a partner row is the key every
''' handler passes on. ShowPartners selects the first row and calls ShowRelationship, and clicks or
''' key releases on the partner list reload the lower list. Add and edit set the shared blEdit flag
''' and hand off to frmAddPartner or frmAddRelationship. Deletes ask DeletePartner or Cek_Rel first,
''' then reload. Both loaders share the openConn/closeConn connection and the StrSQL, objCommand and
''' objDataReader fields.
''' </summary>
Public Class frmPartner

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds one row per partner, ordered by local name, with columns local name, EDI number,
    ''' network and certificate name, in that order.
    ''' </summary>
    Public Sub ShowPartners()
        Call openConn()
        StrSQL = "SELECT localname, edinumber, network,cername FROM XPartner ORDER BY localname"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        If objDataReader.HasRows Then
            ' The list is cleared before the rows are read back, and with an empty table both
            ' lists are emptied below.
            lvPartner.Items.Clear()
            Do While objDataReader.Read
                With lvPartner
                    Dim itemx As ListViewItem = .Items.Add(objDataReader("localname").ToString)
                    itemx.SubItems.Add(objDataReader("edinumber").ToString)
                    itemx.SubItems.Add(objDataReader("network").ToString)
                    itemx.SubItems.Add(objDataReader("cername").ToString)
                End With
            Loop
        Else
            lvPartner.Items.Clear()
            lvRelationship.Items.Clear()
        End If

        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()
        ' Selecting the first row and loading its exchanges keeps the lower list tied to a shown
        ' partner after each reload, for example after a delete.
        If lvPartner.Items.Count > 0 Then
            lvPartner.Items(0).Selected = True
            Call ShowRelationship(lvPartner.SelectedItems(0).SubItems.Item(1).Text)
        End If
    End Sub

    ''' <summary>
    ''' The EDI number is bound as an OleDb positional parameter, and Nothing is turned into an
    ''' empty string so AddWithValue always gets a value.
    ''' </summary>
    Public Sub ShowRelationship(ByVal strEdinumber As String)
        Call openConn()
        StrSQL = "SELECT XRelationship.aprf, XRelationship.Direction, XRelationship.status,XRelationship.doc_name FROM XRelationship WHERE XRelationship.edinumber = ?"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objCommand.Parameters.AddWithValue("?", If(strEdinumber, String.Empty))
        objDataReader = objCommand.ExecuteReader
        ' Cleared before reading, so a partner with no exchanges shows an empty list.
        lvRelationship.Items.Clear()
        If objDataReader.HasRows Then
            Do While objDataReader.Read
                With lvRelationship
                    Dim itemx As ListViewItem = .Items.Add(objDataReader("doc_name").ToString)
                    itemx.SubItems.Add(objDataReader("aprf").ToString)
                    Dim strDirection As String = objDataReader("direction").ToString
                    ' Direction is stored as one letter. The delete handler takes the first letter
                    ' of this text back, so "Send" gives "S", "Receive" gives "R" and "N/A" gives
                    ' "N".
                    If strDirection = "S" Then
                        itemx.SubItems.Add("Send")
                    ElseIf strDirection = "R" Then
                        itemx.SubItems.Add("Receive")
                    Else
                        itemx.SubItems.Add("N/A")
                    End If
                    itemx.SubItems.Add(objDataReader("status").ToString)
                End With
            Loop
        Else
            If lvRelationship.SelectedItems.Count > 0 Then lvRelationship.SelectedItems(0).Remove()
        End If

        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()
    End Sub

    Private Sub frmPartner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ShowPartners()
    End Sub

    Private Sub lvPartner_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if called; double-clicks on the list are handled by
    ''' lvRelationship_DoubleClick1.
    ''' </summary>
    Private Sub lvRelationship_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lvRelationship.Items.Count > 0 Then
            Call cmdEditR_Click_1(sender, New System.EventArgs)
        End If
    End Sub

    Private Sub cmdAddP_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddP.Click
        ' blEdit is a shared flag that tells the dialog it is adding rather than editing. The
        ' network can be chosen only when adding.
        blEdit = False
        My.Forms.frmAddPartner.cboNetwork.Enabled = True
        My.Forms.frmAddPartner.AddPartner()
        My.Forms.frmAddPartner.ShowDialog()
    End Sub

    Private Sub cmdEditP_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditP.Click
        ' Any error is passed over, and the next statement still runs.
        On Error Resume Next
        blEdit = True
        If lvPartner.SelectedItems.Count > 0 Then
            With My.Forms.frmAddPartner
                .cboNetwork.Enabled = False
                Call .EditPartner(lvPartner.SelectedItems(0).SubItems.Item(1).Text)
                .ShowDialog()
            End With
        End If
    End Sub

    Private Sub cmdDeleteP_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteP.Click
        Dim K As Integer
        If lvPartner.Items.Count > 0 Then
            ' Every row is checked, and each selected partner is deleted by EDI number. A nonzero
            ' result from DeletePartner shows the "has relationship" message for that partner.
            If MsgBox("Are you sure want to delete this partner ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0") = MsgBoxResult.Yes Then
                For K = 0 To lvPartner.Items.Count - 1
                    If lvPartner.Items(K).Selected Then
                        If DeletePartner(lvPartner.Items(K).SubItems.Item(1).Text) = 0 Then
                        Else
                            MsgBox("Cannot delete partner has relationship detail.", MsgBoxStyle.Information, "X2 V 2.0")
                        End If
                    End If
                Next K
                ' Reloads once after the loop, so the removed rows disappear and the first partner
                ' is reselected.
                Call ShowPartners()
            End If
        End If
    End Sub

    Private Sub cmdEditR_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditR.Click
        ' EditExisting receives the partner's local name and EDI number, plus the exchange's APRF
        ' and direction text, from columns 1 and 2 of the exchange row.
        blEdit = True
        If lvPartner.SelectedItems.Count = 0 Then
            MsgBox("Select Partner", MsgBoxStyle.Critical, Nothing)
        ElseIf lvRelationship.SelectedItems.Count > 0 Then
            Call My.Forms.frmAddRelationship.EditExisting(lvPartner.SelectedItems(0).SubItems.Item(0).Text, lvPartner.SelectedItems(0).SubItems.Item(1).Text, lvRelationship.SelectedItems(0).SubItems.Item(1).Text, lvRelationship.SelectedItems(0).SubItems.Item(2).Text)
        End If
    End Sub

    Private Sub cmdDeleteR_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteR.Click
        Dim K As Integer
        If lvRelationship.SelectedItems.Count > 0 Then
            If MsgBox("Are you sure want to delete this relationship detail(s) ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0") = MsgBoxResult.Yes Then
                For K = 0 To lvRelationship.Items.Count - 1
                    If lvRelationship.Items(K).Selected Then
                        ' The delete key is the partner's EDI number, the APRF and the first
                        ' letter of the direction text. Cek_Rel must return True, which the
                        ' message shows happens only when no transaction document exists.
                        If Cek_Rel(lvPartner.SelectedItems(0).SubItems.Item(1).Text, lvRelationship.Items(K).SubItems.Item(1).Text, Microsoft.VisualBasic.Left(lvRelationship.Items(K).SubItems.Item(2).Text, 1)) Then
                            DeleteRelationship(lvPartner.SelectedItems(0).SubItems.Item(1).Text, lvRelationship.Items(K).SubItems.Item(1).Text, Microsoft.VisualBasic.Left(lvRelationship.Items(K).SubItems.Item(2).Text, 1))
                        Else
                            MsgBox("Cannot delete relationship (" & UCase(lvPartner.SelectedItems(0).SubItems.Item(0).Text) & "-" & UCase(lvPartner.SelectedItems(0).SubItems.Item(1).Text) & ") has transaction document.", MsgBoxStyle.Information, "X2 V 2.0")
                        End If
                    End If
                Next
                ' Reloads the exchanges of the same partner, so deleted rows vanish.
                ShowRelationship(lvPartner.SelectedItems(0).SubItems.Item(1).Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' With rows present, reads SelectedItems(0) only when the click left a row selected. The Else
    ''' branch clears a list that is already empty.
    ''' </summary>
    Private Sub lvPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPartner.Click
        If lvPartner.Items.Count > 0 Then
            If lvPartner.SelectedItems.Count > 0 Then Call ShowRelationship(lvPartner.SelectedItems(0).SubItems.Item(1).Text)
        Else
            lvPartner.Items.Clear()
        End If
    End Sub

    Private Sub lvPartner_DoubleClick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPartner.DoubleClick
        If lvPartner.Items.Count > 0 Then Call cmdEditP_Click_1(sender, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Key up covers arrow-key moves. If nothing is selected, it falls back to the first partner.
    ''' If there are no partners, it empties the exchange list.
    ''' </summary>
    Private Sub lvPartner_KeyUp1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvPartner.KeyUp
        If lvPartner.SelectedItems.Count > 0 Then
            Call ShowRelationship(lvPartner.SelectedItems(0).SubItems.Item(1).Text)
        ElseIf lvPartner.Items.Count > 0 Then
            Call ShowRelationship(lvPartner.Items(0).SubItems.Item(1).Text)
        Else
            lvRelationship.Items.Clear()
        End If
    End Sub

    Private Sub lvPartner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPartner.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' AddNew receives the row's Text, which is column 0, the local name. The list is reloaded
    ''' after AddNew returns, so new exchanges show at once.
    ''' </summary>
    Private Sub cmdAddR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddR.Click
        blEdit = False
        If lvPartner.Items.Count > 0 Then
            If lvPartner.SelectedItems.Count > 0 Then
                My.Forms.frmAddRelationship.AddNew(lvPartner.SelectedItems(0).Text)
                ShowRelationship(lvPartner.SelectedItems(0).SubItems(1).Text)
            Else
                MsgBox("Select Business Partner first.", MsgBoxStyle.Information, "X2 V 2.0")
            End If
        Else

        End If
    End Sub

    Private Sub lvRelationship_DoubleClick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvRelationship.DoubleClick
        If lvRelationship.Items.Count > 0 Then Call cmdEditR_Click_1(sender, New System.EventArgs)
    End Sub

End Class
