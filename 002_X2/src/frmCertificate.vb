''' <summary>
''' Loads the certificates from the XCer table when the form opens, and lets the user add, view or
''' delete them with the buttons. shoCert and deletecert share the module-level connection, command
''' and reader, so each one opens the connection before it queries. The View button and a
''' double-click on the list both send the selected row's certificate name, taken from the second
''' column, to the detail form. Delete runs deletecert for every selected row and then reloads the
''' list.
''' </summary>
Public Class frmCertificate

    Private certDeleted As Boolean = False

    Private Sub cmdAdd_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmaddcertificate.ShowDialog()

    End Sub
    ''' <summary>
    ''' Numbers the rows from 1 in name order, so the No column shows a display position and not a
    ''' stored key; with three certificates the rows read 1, 2, 3.
    ''' </summary>
    Public Sub shoCert()
        Call openConn()
        Dim i As Integer = 0
        StrSQL = "SELECT * FROM XCer ORDER BY Namecertificate"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        If objDataReader.HasRows = True Then
            'needed this to clear the previous query..
            lvcert.Items.Clear()
            Do While objDataReader.Read
                i += 1
                Dim item As ListViewItem = lvcert.Items.Add(CStr(i))
                item.SubItems.Add(objDataReader("Namecertificate").ToString)
                item.SubItems.Add(objDataReader("Filenamex").ToString)
                item.SubItems.Add(objDataReader("Validfrom").ToString)
                item.SubItems.Add(objDataReader("Validto").ToString)
            Loop
        End If
        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()

    End Sub

    Private Sub frmCertificate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        shoCert()
    End Sub

    Private Sub cmdView_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        openConn()
        Dim cername As String
        If lvcert.SelectedItems.Count > 0 Then
            ' SubItems(1) is the Certificate Name column, because SubItems(0) holds the row
            ' number.
            cername = lvcert.SelectedItems.Item(0).SubItems(1).Text
            frmCertDetail.ViewCer(cername)

        End If
        Call closeConn()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim cername As String
        Dim cerFile As String = Nothing
        If lvcert.SelectedItems.Count > 0 Then
            'untuk menampilkan pesan delete
            If MsgBox("Are you sure want to delete this transaction document ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "X2 V 2.0") = MsgBoxResult.Yes Then
                ' Walks every row and checks Selected, so each selected certificate is checked and
                ' deleted, while cerFile keeps only the file name of the last selected row.
                For i As Integer = 0 To lvcert.Items.Count - 1
                    If lvcert.Items.Item(i).Selected = True Then
                        cername = lvcert.Items.Item(i).SubItems(1).Text
                        cerFile = lvcert.Items.Item(i).SubItems(2).Text
                        Call deletecert(cername)
                    End If
                Next
                lvcert.Items.Clear()
                shoCert()
                If certDeleted AndAlso My.Computer.FileSystem.FileExists(appPath & "\cer\" & cerFile) Then
                    Kill(appPath & "\cer\" & cerFile)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses the delete when a partner row uses the name or when the name equals cerconfig;
    ''' otherwise it deletes by name and doubles single quotes, so a name like O'Neil stays inside
    ''' the SQL literal.
    ''' </summary>
    Public Sub deletecert(ByVal cert As String)
        certDeleted = False
        Call openConn()
        objCommand = New OleDb.OleDbCommand("select * from xpartner where cername=?", conn)
        objCommand.Parameters.AddWithValue("@cername", cert)

        objDataReader = objCommand.ExecuteReader()
        If objDataReader.HasRows Then
            MsgBox("This certificate is being used for partner")
        Else
            If cerconfig = cert Then
                MsgBox("This certificate is being used in X2" + GetMyEdinumber())
            Else
                Call Execute("delete from XCer where NameCertificate='" & Replace(cert, "'", "''") & "'")
                certDeleted = True
            End If
        End If
        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        frmaddcertificate.ShowDialog()
    End Sub

    Private Sub lvcert_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvcert.DoubleClick
        cmdView_Click_1(sender, New EventArgs())
    End Sub


    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
