' Imports the Chilkat classes behind a form that registers a certificate file. Browsing picks a
' file and shows the password field only for PFX or P12 files. Saving loads the file with Chilkat
' and copies it into the application's cer folder. It then inserts an XCer row and refreshes
' frmCertificate's list. The row's flagprivate is '1' when a private key is exported, and '0' when
' the first attempt throws and the catch block repeats the copy and insert.
Imports Chilkat
Public Class frmaddcertificate
    ''' <summary>
    ''' Full path of the chosen file, set by Button1_Click and read by cmdSave_Click when loading
    ''' and copying.
    ''' </summary>
    Public FILENAME As String
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Cleared first, so a cancelled dialog leaves an empty path, and Right("", 3) then hides
        ' the password field.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Cer|*.Cer|Crt|*.Crt|der|*.der|pfx|*.pfx|p12|*.p12"
        OpenFileDialog1.ShowDialog()
        txtfilenameCer.Text = OpenFileDialog1.FileName
        FILENAME = txtfilenameCer.Text
        ' Upper-casing the last three characters makes the test case-insensitive, so "x.p12" and
        ' "x.P12" both match "P12".
        If UCase(Microsoft.VisualBasic.Right(txtfilenameCer.Text, 3)) = "PFX" Or UCase(Microsoft.VisualBasic.Right(txtfilenameCer.Text, 3)) = "P12" Then
            txtCerPassword.Visible = True
            lblpwd.Visible = True
        Else
            txtCerPassword.Visible = False
            lblpwd.Visible = False
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim crypt As New Rsa
        Dim cert As New Cert
        Dim statusx As Boolean
        Try


            Dim key As New PrivateKey

            Dim blunlock As Boolean


            ' Every other Chilkat call in this method runs only after this unlock succeeds.
            blunlock = crypt.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")

            If Not blunlock Then
                MsgBox("Component is not unlocked")
                Return
            End If
            If txtfilenameCer.Text = "" Then
                MsgBox("Please browse a certificate", vbCritical)
                Exit Sub
            End If
            If txtCername.Text = "" Then
                MsgBox("Please fill certificate name", vbCritical)
                Exit Sub
            End If
            ' Extension dispatch: only PFX and P12 files use the password. Any extension not
            ' tested here loads nothing, and the method carries on with an empty Cert.
            If UCase(Microsoft.VisualBasic.Right(txtfilenameCer.Text, 3)) = "PFX" Or UCase(Microsoft.VisualBasic.Right(txtfilenameCer.Text, 3)) = "P12" Then
                statusx = cert.LoadPfxFile(FILENAME, txtCerPassword.Text)
                If Not statusx Then
                    MsgBox("Password not valid", vbCritical)
                    Return
                End If
            ElseIf UCase(Microsoft.VisualBasic.Right(txtfilenameCer.Text, 3)) = "DER" Then
                statusx = cert.LoadFromFile(FILENAME)
                If Not statusx Then
                    MsgBox("Certificate Not Valid")
                    Return
                End If
            ElseIf UCase(Microsoft.VisualBasic.Right(txtfilenameCer.Text, 3)) = "CER" Or UCase(Microsoft.VisualBasic.Right(txtfilenameCer.Text, 3)) = "CRT" Then
                statusx = cert.LoadFromFile(FILENAME)
                If Not statusx Then
                    MsgBox("Certificate Not Valid")
                    Return
                End If
            End If

            ' An exception from here to the insert sends control to the catch block, which redoes
            ' the copy and insert with flagprivate '0'.
            key = cert.ExportPrivateKey
            Dim publicKeyXml As String = key.GetXml()
            Dim ValidFrom As String = Format(cert.ValidFrom, "dd-MM-yyyy")
            Dim ValidTo As String = Format(cert.ValidTo, "dd-MM-yyyy")

            ' Text comparison rejects any path that contains StartupPath & "\Cer" in any case.
            ' Other files are copied under their bare file name, which Dir returns.
            If InStr(1, FILENAME, Application.StartupPath & "\Cer", CompareMethod.Text) = 0 Then

                FileCopy(FILENAME, Application.StartupPath & "\cer\" & Dir(FILENAME))
            Else
                MsgBox("Tidak Boleh ngambil di folder ini")
                Exit Sub
            End If

            ' Each quote in the text values is doubled, so "a'b" is stored as "a''b". The dates
            ' are written as dd-MM-yyyy strings.
            Execute("INSERT INTO XCer (Filenamex, Namecertificate, Passwordx,validfrom,validto,flagprivate) VALUES('" & Replace(Dir(FILENAME), "'", "''") & "','" & Replace(txtCername.Text, "'", "''") & "','" & Replace(txtCerPassword.Text, "'", "''") & "','" & ValidFrom & "','" & ValidTo & "','1')")
            frmCertificate.shoCert()

            Me.Close()
        Catch ex As Exception
            Try


                Dim ValidFrom As String = Format(cert.ValidFrom, "dd-MM-yyyy")
                Dim ValidTo As String = Format(cert.ValidTo, "dd-MM-yyyy")

                If InStr(1, FILENAME, Application.StartupPath & "\Cer", CompareMethod.Text) = 0 Then

                    FileCopy(FILENAME, Application.StartupPath & "\cer\" & Dir(FILENAME))
                Else
                    MsgBox("Tidak Boleh ngambil di folder ini")
                    Exit Sub
                End If
                Execute("INSERT INTO XCer (Filenamex, Namecertificate, Passwordx,validfrom,validto,flagprivate) VALUES('" & Replace(Dir(FILENAME), "'", "''") & "','" & Replace(txtCername.Text, "'", "''") & "','" & Replace(txtCerPassword.Text, "'", "''") & "','" & ValidFrom & "','" & ValidTo & "','0')")
                frmCertificate.shoCert()
                Me.Close()
            Catch er As Exception
                writerorr(er.ToString)
                MsgBox(er.Message, vbCritical)
            End Try
            ' Runs after the fallback block finishes or fails, so the first exception is logged
            ' either way.
            writerorr(ex.ToString)
        End Try
    End Sub

    Private Sub frmaddcertificate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears all three fields each time the form loads.
        txtCername.Text = Nothing
        txtCerPassword.Text = Nothing
        txtfilenameCer.Text = Nothing
    End Sub


End Class
