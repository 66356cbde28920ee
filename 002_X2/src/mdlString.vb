Module mdlString

    Sub MustUpperCase(ByVal myTextbox As TextBox)
        'Prosedur ini menjamin agar karakter yang dimasukkan adalah huruf besar. Dikarenakan prosedur ini hanya bisa digunakan
        'pada KeyDown event dari textbox, naka karakter yang harus dipasikan adalah huruf besar ketika user memasukkan keypress
        'Syntax: Panggil prosedur ini pada keydown event dari textbox
        If Not myTextbox.ReadOnly Then
            ' Assigning Text moves the caret to the start, so its position is saved first and
            ' restored after the text is upper-cased; read-only boxes are left untouched.
            Dim mSelectionStart = myTextbox.SelectionStart
            myTextbox.Text = UCase(myTextbox.Text) 'prosedur ini mengubah input yang diberikan user (biasanya berupa karakter keyboard) menjadi huruf besar/kapital
            myTextbox.SelectionStart = mSelectionStart
        End If
    End Sub

    Sub HighlightMe(ByVal myTextbox As TextBox)
        If Not myTextbox.ReadOnly Then
            ' Selects the whole text of an editable box so the next keystroke replaces it.
            myTextbox.SelectionStart = 0
            myTextbox.SelectionLength = Len(myTextbox.Text)
        End If
    End Sub

    Function ValidateDate(ByVal myTextDate As TextBox) As Boolean
        'Fungsi ini mengembalikan true atau false untuk menyatakan apakah validasi input tanggal valid (true) atau
        'tidak valid (false). Sebagai tambahan, jika proses validasi berhasil dilakukan, maka fungsi ini akan mengubah output
        'dan memasukannya kedalam textbox, dimana tahun akan diubah menjadi selalu 4 digit (tahun 04 akan diubah menjadi 2004) 
        'Syntax: Panggil fungsi ini pada validating event. Perhatian:Validating event memiliki parameter sebagai tambahan (cancel)
        'Masukkan parameter textbox yang ingin dicek, sebagai parameter dari fungsi ini
        Dim mPosPertama As Integer
        Dim mPosKedua As Integer
        Dim mHari As String = ""
        Dim mBulan As String = ""
        Dim mTahun As String = ""
        Dim mValid As Boolean = True
        ' Finds the two dashes of a d-m-y entry; the second search starts after the first dash, or
        ' at position 1 when there is no first dash.
        mPosPertama = InStr(1, myTextDate.Text, "-")
        mPosKedua = InStr(mPosPertama + 1, myTextDate.Text, "-")
        ' Only digits and dashes pass; the first dash must be at position 2 or later and the
        ' second at 4 or later, so in "5-3-21" the dashes at 2 and 4 are the earliest allowed.
        If IsNumericPlus(myTextDate.Text, "-") Then
            If mPosPertama < 2 Or mPosKedua < 4 Then
                mValid = False
            Else
                mHari = Left(myTextDate.Text, mPosPertama - 1)
                mBulan = Mid(myTextDate.Text, mPosPertama + 1, mPosKedua - mPosPertama - 1)
                mTahun = Mid(myTextDate.Text, mPosKedua + 1, Len(myTextDate.Text) - mPosKedua)
                ' A single-digit day or month gets a leading zero, so "5-3-21" yields "05" and
                ' "03".
                If Len(Trim(mHari)) = 1 Then
                    mHari = "0" + mHari
                End If
                If Len(Trim(mBulan)) = 1 Then
                    mBulan = "0" + mBulan
                End If
                If Val(mHari) < 1 Or Val(mBulan) < 1 Then
                    mValid = False
                Else
                    Select Case Val(mBulan)
                        Case 1
                            If Val(mHari) > 31 Then
                                mValid = False
                            End If
                        ' February allows day 29 only when the year as typed is divisible by 4 and
                        ' the padded day is exactly "29"; a two-digit year such as "00" counts as
                        ' divisible.
                        Case 2
                            If Val(mHari) > 28 Then
                                If (Val(mTahun) Mod 4 = 0 And mHari = "29") Then
                                    'tahun kabisat, skip saja
                                Else
                                    mValid = False
                                End If
                            End If
                        Case 3
                            If Val(mHari) > 31 Then
                                mValid = False
                            End If
                        Case 4
                            If Val(mHari) > 30 Then
                                mValid = False
                            End If
                        Case 5
                            If Val(mHari) > 31 Then
                                mValid = False
                            End If
                        Case 6
                            If Val(mHari) > 30 Then
                                mValid = False
                            End If
                        Case 7
                            If Val(mHari) > 31 Then
                                mValid = False
                            End If
                        Case 8
                            If Val(mHari) > 31 Then
                                mValid = False
                            End If
                        Case 9
                            If Val(mHari) > 30 Then
                                mValid = False
                            End If
                        Case 10
                            If Val(mHari) > 31 Then
                                mValid = False
                            End If
                        Case 11
                            If Val(mHari) > 30 Then
                                mValid = False
                            End If
                        Case 12
                            If Val(mHari) > 31 Then
                                mValid = False
                            End If
                        ' Month 0 is already rejected above, so only a month past 12 ends here.
                        Case Else
                            mValid = False
                    End Select
                    If mValid = True Then
                        ' Two-digit years under 45 become 20xx and the rest become 19xx, so "21"
                        ' gives "2021" and "45" gives "1945"; any other length than 2 or 4 fails,
                        ' including an empty year.
                        If Len(Trim(mTahun)) = 2 Then
                            If Val(mTahun) < 45 Then
                                mTahun = "20" + mTahun
                            Else
                                mTahun = "19" + mTahun
                            End If
                        Else
                            If Not Len(Trim(mTahun)) = 4 Then
                                mValid = False
                            End If
                        End If
                    End If
                End If
            End If
        Else
            mValid = False
        End If
        ' Only a valid entry is rewritten, so "5-3-21" becomes "05-03-2021"; an invalid one keeps
        ' its text, and the caller decides from the return value.
        If mValid = True Then
            myTextDate.Text = mHari + "-" + mBulan + "-" + mTahun
        End If
        ValidateDate = mValid
    End Function

    ''' <summary>
    ''' Returns True when every character is a digit (ASCII 48-57) or equals mySpecialChar; an empty
    ''' string returns True because the loop never runs.
    ''' </summary>
    Private Function IsNumericPlus(ByVal myTeks As String, ByVal mySpecialChar As String) As Boolean
        'Fungsi ini sama seperti numeric normal, hanya karakter selain 0..9 tidak secara automatis menampilkan M.
        'Dengan fungsi ini, beberapa karakter juga bisa ditampilkan, yaitu yang ditempelkan pada parameter
        'specialChar-nya
        IsNumericPlus = True
        If Len(myTeks) > 0 Then
            For i = 1 To Len(myTeks)
                If Mid(myTeks, i, 1) = mySpecialChar Then
                ElseIf (Asc(Mid(myTeks, i, 1)) < 48 Or Asc(Mid(myTeks, i, 1)) > 57) Then
                    IsNumericPlus = False
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' Checks an H:MM entry; an invalid one is cleared and, if editable, refocused, while an empty
    ''' box is accepted as is.
    ''' </summary>
    Sub ValidateTime(ByVal myTextTime As TextBox)
        Dim mPosTitik As Integer
        Dim mJam As String
        Dim mMenit As String
        Dim mValid As Boolean = True
        mPosTitik = InStr(1, myTextTime.Text, ":")

        ' Four characters without a colon are split into "HH:MM", so "0930" becomes "09:30" and
        ' the colon is taken to be at position 3.
        If Len(Trim(myTextTime.Text)) = 4 And mPosTitik = 0 Then
            myTextTime.Text = Left(Trim(myTextTime.Text), 2) + ":" + Right(Trim(myTextTime.Text), 2)
            mPosTitik = 3
        End If
        ' A missing colon, or one in the first position, fails.
        If mPosTitik < 2 Then
            mValid = False
        Else
            If IsNumericPlus(myTextTime.Text, ":") Then
                mJam = Left(Trim(myTextTime.Text), mPosTitik - 1)
                mMenit = Mid(Trim(myTextTime.Text), mPosTitik + 1, Len(Trim(myTextTime.Text)) - mPosTitik)
                ' Hours and minutes may have at most two digits; they are padded only for the
                ' checks below, and the text keeps the form that was typed apart from the colon
                ' inserted above.
                If Len(Trim(mJam)) > 2 Or Len(Trim(mMenit)) > 2 Then
                    mValid = False
                Else
                    If Len(Trim(mJam)) = 1 Then mJam = "0" + mJam
                    If Len(Trim(mMenit)) = 1 Then mMenit = "0" + mMenit
                    If Val(mJam) < 0 Then
                        mValid = False
                    End If
                    ' Hours from 0 to 24 and minutes from 0 to 59 pass, so "24:00" is accepted.
                    If Val(mJam) > 24 Then
                        mValid = False
                    End If
                    If Val(mMenit) < 0 Then
                        mValid = False
                    End If
                    If Val(mMenit) > 59 Then
                        mValid = False
                    End If
                End If
            Else
                mValid = False
            End If
        End If
        If Trim(myTextTime.Text) = "" Then
            mValid = True
        Else
            If mValid = True Then
            Else
                myTextTime.Text = ""
                If Not myTextTime.ReadOnly Then myTextTime.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On any key other than F1 an editable box is cleared; F1 leaves its text as is.
    ''' </summary>
    Sub GetF1Date(ByVal myTextbox As TextBox, ByVal myKeycode As Integer)
        If Not myTextbox.ReadOnly Then
            If myKeycode = Keys.F1 Then
            Else
                myTextbox.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the day of the year for a "dd-MM-yyyy" string read by position: day from characters
    ''' 1-2, month from 4-5 and year from the last four, which is the layout ValidateDate writes.
    ''' </summary>
    Function Tanggal2Hari(ByVal mTanggal As String) As Long

        Dim mCounter As Integer
        ' Index 0 holds 0 so the loop below can start at 0 and add the lengths of all months
        ' before the given one.
        Dim mMonth(13) As Integer
        Dim mHari As String
        Dim mBulan As String
        Dim mTahun As String
        Tanggal2Hari = 0

        mMonth(0) = 0
        mMonth(1) = 31
        mMonth(2) = 28
        mMonth(3) = 31
        mMonth(4) = 30
        mMonth(5) = 31
        mMonth(6) = 30
        mMonth(7) = 31
        mMonth(8) = 31
        mMonth(9) = 30
        mMonth(10) = 31
        mMonth(11) = 30
        mMonth(12) = 31
        mHari = Left(mTanggal, 2)
        mBulan = Mid(mTanggal, 4, 2)
        mTahun = Right(mTanggal, 4)

        ' For "15-03-2020" the loop adds 0, 31 and 29 (the year is divisible by 4), then the day,
        ' giving 75.
        For mCounter = 0 To Val(mBulan) - 1
            If mCounter = 2 Then
                If Val(mTahun) Mod 4 = 0 Then
                    Tanggal2Hari = Tanggal2Hari + 29
                Else
                    Tanggal2Hari = Tanggal2Hari + mMonth(mCounter)
                End If
            Else
                Tanggal2Hari = Tanggal2Hari + mMonth(mCounter)
            End If
        Next mCounter
        Tanggal2Hari = Tanggal2Hari + Val(mHari)

    End Function

    ''' <summary>
    ''' Rounds the minute difference up to whole days: 1440 minutes give 1 day and 1441 give 2; a
    ''' negative difference gives 0.
    ''' </summary>
    Function HitungSelisihHari(ByVal mTanggal1 As String, ByVal mJam1 As String, ByVal mTanggal2 As String, ByVal mJam2 As String) As Integer
        Dim mMenit As Long
        mMenit = HitungSelisihMenit(mTanggal1, mJam1, mTanggal2, mJam2)
        If mMenit < 0 Then
            HitungSelisihHari = 0
        Else
            HitungSelisihHari = mMenit \ 1440
            If mMenit Mod 1440 > 0 Then
                HitungSelisihHari = HitungSelisihHari + 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Takes the hours from the first two characters and the minutes from the last two, so "09:30"
    ''' gives 570.
    ''' </summary>
    Function Jam2Menit(ByVal mJam As String) As Integer
        Jam2Menit = Val(Left(mJam, 2)) * 60 + Val(Right(mJam, 2))
    End Function

    ''' <summary>
    ''' Counts minutes from the start of the year as (day of year - 1) * 1440 plus the time of day,
    ''' so "01-01-yyyy" at "00:30" gives 30.
    ''' </summary>
    Function Tanggal2Menit(ByVal mTanggal As String, ByVal mJam As String) As Long
        Dim mMenit As Long
        mMenit = (Tanggal2Hari(mTanggal) - 1) * 24 * 60
        mMenit = mMenit + Jam2Menit(mJam)
        Tanggal2Menit = mMenit
    End Function

    ''' <summary>
    ''' Returns 0 when the start year is later than the end year; otherwise each year of difference
    ''' adds 365 days (366 for a year divisible by 4) to the end's minutes. From "31-12-2023" "23:00" to "01-01-2024" "01:00" this
    ''' gives 525540 and 525600 + 60 = 525660, so 120. Within one year, an earlier end gives a
    ''' negative result.
    ''' </summary>
    Function HitungSelisihMenit(ByVal mTglAwal As String, ByVal mJamAwal As String, ByVal mTglAkhir As String, ByVal mJamAkhir As String) As Long
        Dim mMenit1 As Long
        Dim mMenit2 As Long
        Dim mTahun1 As String
        Dim mTahun2 As String
        mTahun1 = Right(mTglAwal, 4)
        mTahun2 = Right(mTglAkhir, 4)
        If Val(mTahun1) > Val(mTahun2) Then
            HitungSelisihMenit = 0
        Else
            mMenit1 = Tanggal2Menit(mTglAwal, mJamAwal)
            mMenit2 = Tanggal2Menit(mTglAkhir, mJamAkhir)
            For mCounter As Integer = CInt(Val(mTahun1)) To CInt(Val(mTahun2)) - 1
                mMenit2 = mMenit2 + If(mCounter Mod 4 = 0, 366, 365) * 24 * 60
            Next mCounter
            HitungSelisihMenit = mMenit2 - mMenit1
        End If
    End Function

    Function CekKurung(ByVal strSQL As String) As String
        Dim jml As Integer = InStr(1, strSQL, "(")
        While jml > 0 And jml < Len(strSQL)
            strSQL = Left(strSQL, jml - 1) & "(" & Mid(strSQL, jml + 1, Len(strSQL) - jml)
            jml = InStr(jml + 1, strSQL, "(")
        End While
        jml = InStr(1, strSQL, ")")
        While jml > 0 And jml < Len(strSQL)
            strSQL = Left(strSQL, jml - 1) & ")" & Mid(strSQL, jml + 1, Len(strSQL) - jml)
            jml = InStr(jml + 1, strSQL, ")")
        End While
        Return strSQL
    End Function
End Module
