Public Class frmCertDetail
    ''' <summary>
    ''' Reads the stored certificate named by cername, writes its subject fields and version into
    ''' rtbInfo, then shows this form modally.
    ''' </summary>
    Public Function ViewCer(ByVal cername As String) As String
        Dim pfxName As String
        Dim pfxPassword As String

        Dim rsa As New Chilkat.Rsa
        Dim cert As New Chilkat.Cert
        Dim success As Boolean
        Dim success_x As Boolean
        Dim cersubject As String

        ' Load and unlock the Chilkat crypt component.
        success = rsa.UnlockComponent("CHILKAT_UNLOCK_CODE")
        ' Stops before any database access when the unlock fails.
        If (success <> True) Then
            MsgBox("Component is not unlocked")
            Exit Function
        End If

        ' Uses the shared connection opened by openConn, which closeConn closes once the row has
        ' been read.
        openConn()
        StrSQL = "SELECT * FROM XCer where namecertificate=?"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        ' OleDb parameters bind by position, so this value fills the single placeholder.
        objCommand.Parameters.AddWithValue("?", cername)
        objDataReader = objCommand.ExecuteReader()
        If objDataReader.HasRows = True Then
            ' Only the first matching row is read; with no row pfxName stays Nothing, Right gives
            ' an empty string, no branch loads, and the error message below appears.
            objDataReader.Read()
            pfxPassword = IIf(IsDBNull(objDataReader("passwordx").ToString), "", objDataReader("passwordx").ToString)
            pfxName = objDataReader("filenamex").ToString

        End If
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()

        'Access certificate
        If UCase(Microsoft.VisualBasic.Right(pfxName, 3)) = "PFX" Or UCase(Microsoft.VisualBasic.Right(pfxName, 3)) = "P12" Then
            ' The type is picked from the last three characters ignoring case, so "site.P12" comes
            ' here; only PFX/P12 files take the password.
            success_x = cert.LoadPfxFile(appPath & "\cer\" & pfxName, pfxPassword)
        ElseIf UCase(Microsoft.VisualBasic.Right(pfxName, 3)) = "DER" Then
            success_x = cert.LoadFromFile(appPath & "\cer\" & pfxName)
        ElseIf UCase(Microsoft.VisualBasic.Right(pfxName, 3)) = "CER" Or UCase(Microsoft.VisualBasic.Right(pfxName, 3)) = "CRT" Then
            success_x = cert.LoadFromFile(appPath & "\cer\" & pfxName)
        End If

        ' Also reached when the extension is unrecognised, since success_x keeps its default of
        ' False.
        If (success_x <> True) Then
            MsgBox("Error Certificate or Certificate Not exist")
            Exit Function
        End If

        cersubject = "Country=" & cert.SubjectC & vbCrLf & _
               "State=" & cert.SubjectS & vbCrLf & _
               "Location=" & cert.SubjectL & vbCrLf & _
               "Okula=" & cert.SubjectO & vbCrLf & _
               "Division=" & cert.SubjectOU & vbCrLf & _
               "Company Name =" & cert.SubjectCN & vbCrLf & _
               "Email=" & cert.SubjectE

        cersubject = cersubject & vbCrLf & "Version   :" & cert.Version

        rtbInfo.Text = cersubject


        ' Blocks until cmdClose closes the dialog.
        Me.ShowDialog()
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
