Module mdlFormDisplay

    Sub OpenForm(ByVal myForm As Form)
        myForm.Show()
        myForm.Focus()
    End Sub

    Sub LoadFormPos(ByVal width As Integer, ByVal height As Integer, ByVal myForm As Form)
        'Procedure ini menampilkan form pada posisi di tengah atas. Info posisi tengah atas diberikan oleh parameter width (paling kiri) dan height (paling atas) dari form
        On Error Resume Next
        ' Centres the form across mdiMain and puts its top a quarter of the way down: with mdiMain
        ' at 1024x768 and a 400x300 form, the position is (312, 117); On Error Resume Next ignores
        ' any failure.
        myForm.Location = New Point((mdiMain.Size.Width - width) / 2, (mdiMain.Size.Height - height) / 4)

    End Sub
End Module
