Imports System.Text
Imports System.Security.Cryptography
Imports TobyEmden.Security.Encryption

Module mdlSecutiry

    Public Const AcakKata As String = "YOUR_SECRET_WORD"
    Private arData() As Byte
    Private arPWord() As Byte
    Private m_intCipher As Integer
    Private m_abytPWord() As Byte
    Public g_intHashType As Int32
    Private Const MAX_PATH As Integer = 260

    Private Declare Auto Function GetVolumeInformation Lib "kernel32.dll" (ByVal RootPathName As String, ByVal VolumeNameBuffer As StringBuilder, ByVal VolumeNameSize As UInteger, ByRef VolumeSerialNumber As UInteger, _
        ByRef MaximumComponentLength As UInteger, ByRef FileSystemFlags As UInteger, ByVal FileSystemNameBuffer As StringBuilder, ByVal FileSystemNameSize As UInteger) As UInteger
    Public Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" _
        (ByVal lpRootPathName As String, ByRef lpFreeBytesAvailableToCaller As Integer, _
        ByRef lpTotalNumberOfBytes As Integer, ByRef lpTotalNumberOfFreeBytes As Integer) As Integer

    ''' <summary>
    ''' Encrypts namaKey with ClsCrypto.Encrypt, converts the result with StringToHex and returns
    ''' its HasMD5 hash; when encryption yields blank text, a message box is shown and the function
    ''' returns Nothing.
    ''' </summary>
    Public Function GenerateKeyKode(ByVal namaKey As String, ByVal password As String) As String
        Dim enc As New UTF8Encoding
        Dim objCrypto As New ClsCrypto
        Dim myEncrypt As String
        Dim hash As String
        ' A blank namaKey leaves arPWord as a one-element array and assigns no asgnPWord;
        ' otherwise the helper gets the password's UTF-8 bytes.
        If Len(Trim(namaKey)) = 0 Then
            ReDim arPWord(0)
        Else
            arPWord = enc.GetBytes(password)
            objCrypto.asgnPWord = arPWord
        End If
        myEncrypt = ClsCrypto.Encrypt(namaKey, password)
        If Len(Trim(myEncrypt)) = 0 Then
            MsgBox("Algorithm not supported by this provider")
            objCrypto = Nothing
            Exit Function
        End If
        Dim strHex As String = objCrypto.StringToHex(myEncrypt)
        hash = objCrypto.HasMD5(strHex)
        objCrypto = Nothing
        Return hash
    End Function

    ''' <summary>
    ''' Always reads drive C:, whatever PathName holds, and returns the root, the label and a serial
    ''' string through the ByRef parameters.
    ''' </summary>
    Public Sub rgbGetVolumeInformationRDI(ByRef PathName As String, ByRef DrvVolumeName As String, _
     ByRef DrvSerialNo As String)
        PathName = "c:\"
        DrvVolumeName = Space(14)
        Dim drive As String = System.IO.Path.GetPathRoot(PathName)
        If Not drive.EndsWith("\") Then
            drive &= "\"
        End If
        Dim lpRootPathName As String = drive
        Dim lpVolumeNameBuffer As New StringBuilder(MAX_PATH + 1)
        Dim lpVolumeSerialNumber As UInteger
        Dim lpMaximumComponentLength As UInteger
        Dim lpFileSystemFlags As UInteger
        Dim lpFileSystemNameBuffer As New StringBuilder(MAX_PATH + 1)
        Dim ret As Long = GetVolumeInformation(lpRootPathName, _
            lpVolumeNameBuffer, CType(lpVolumeNameBuffer.Capacity, UInteger), _
            lpVolumeSerialNumber, lpMaximumComponentLength, lpFileSystemFlags, _
            lpFileSystemNameBuffer, _
            CType(lpFileSystemNameBuffer.Capacity, UInteger))

        ' A zero return is turned into a Win32Exception carrying Err.LastDllError, so callers must
        ' be ready to catch it.
        If ret = 0 Then
            Throw New System.ComponentModel.Win32Exception(Err.LastDllError)
        End If
        PathName = lpRootPathName
        DrvVolumeName = lpVolumeNameBuffer.ToString
        ' The label is cut at its first null character, and a blank label becomes "(no label)".
        Dim l As Integer = InStr(DrvVolumeName, vbNullChar)
        If l <> 0 Then
            DrvVolumeName = Left$(DrvVolumeName, l - 1)
        End If
        If Len(Trim$(DrvVolumeName)) = 0 Then DrvVolumeName = "(no label)"
        Dim dwVolumeSerialNumber As Long
        Dim Lo As Long = GetHiWord(dwVolumeSerialNumber) And &HFFFF&
        Dim Hi As Long = GetLoWord(dwVolumeSerialNumber) And &HFFFF&
        ' Each part is shown as at most four hex digits, right-padded with A, so &H3F becomes
        ' "3FAA"; the two groups are joined by a dash.
        Dim SLo As String = Left$(Hex$(Lo), 4)
        If Len(SLo) < 4 Then SLo &= New String("A"c, 4 - Len(SLo))
        Dim SHi As String = Left$(Hex$(Hi), 4)
        If Len(SHi) < 4 Then SHi &= New String("A"c, 4 - Len(SHi))
        DrvSerialNo = SLo & "-" & SHi
    End Sub

    Public Function GetHiWord(ByVal dw As Long) As Integer
        ' Divides dw by &HFFFF with integer division, taking one less when dw And &H80000000 is
        ' non-zero.
        If dw And &H80000000 Then GetHiWord = dw \ &HFFFF& - 1 Else GetHiWord = dw \ &HFFFF&
    End Function

    Public Function GetLoWord(ByVal dw As Long) As Integer
        ' Both branches give the low 16 bits as a positive value: &HABCD has bit 15 set, and
        ' &H8000 Or &H2BCD is &HABCD again.
        If dw And &H8000& Then GetLoWord = &H8000& Or (dw And &H7FFF&) Else GetLoWord = dw And &HFFFF&
    End Function

    Public Function getOSVersion() As String

    End Function

    ''' <summary>
    ''' Encrypts str with Rijndael and ASCII encoding through the shared Crypto settings, which are
    ''' set on every call because encrMD5 changes the same settings; on failure the exception
    ''' message is returned in place of cipher text.
    ''' </summary>
    Public Function encrTPLDS(ByVal str As String)
        Dim strcontent As String = String.Empty
        Dim keyString As String = String.Empty
        Dim e As Crypto.Algorithm
        e = Crypto.Algorithm.Rijndael
        keyString = "YOUR_ENCRYPTION_KEY"
        Crypto.EncryptionAlgorithm = e
        Crypto.Encoding = Crypto.EncodingType.ASCII
        Crypto.Key = keyString
        If Crypto.EncryptString(str) Then
            strcontent = Crypto.Content
        Else
            strcontent = Crypto.CryptoException.Message
        End If
        Return strcontent
    End Function


    'method enkripsi MD5
    Public Function encrMD5(ByVal str As String)
        ' Hashes str with MD5 through the same shared settings without setting a key; on failure
        ' it also returns the exception message.
        Dim strcontent As String = String.Empty
        Dim e As Crypto.Algorithm
        e = Crypto.Algorithm.MD5
        Crypto.EncryptionAlgorithm = e
        Crypto.Encoding = Crypto.EncodingType.ASCII
        If Crypto.GenerateHash(str) Then
            strcontent = Crypto.Content
        Else
            strcontent = Crypto.CryptoException.Message
        End If
        Return strcontent
    End Function

    ''' <summary>
    ''' Deletes 'S' rows in status Complete and 'R' rows in status Translate once they are
    ''' daysdelete days old, with the count read from the first XSETTING row; with no row the count
    ''' stays 0 and the cutoff is today.
    ''' </summary>
    Public Sub DelDataTransaction()
        Dim day As Integer
        openConn()
        StrSQL = "SELECT * FROM XSETTING"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        If objDataReader.HasRows Then
            objDataReader.Read()
            day = Val(objDataReader("daysdelete").ToString)
        End If
        Dim mDateStr As String = Format(Now, "M/d/yyyy")
        Dim mDateCek As Date = DateAdd("d", 0 - day, "#" & mDateStr & "#")
        ' Rebuilds the cutoff as yyyyMMdd: "dd-MM-yyyy" loses its separators to become ddMMyyyy,
        ' and Mid takes characters 5-8, 3-4 and 1-2.
        Dim mDateCekStr As String = Format(mDateCek, "dd-MM-yyyy")
        mDateCekStr = Replace(mDateCekStr, "-", "/")
        mDateCekStr = Replace(mDateCekStr, "/", "")
        mDateCekStr = Mid(mDateCekStr, 5, 4) + Mid(mDateCekStr, 3, 2) + Mid(mDateCekStr, 1, 2)
        ' A text comparison of the first eight characters against the yyyyMMdd cutoff orders by
        ' date and includes rows dated on the cutoff day; 'S' rows use datetime2 and 'R' rows use
        ' datetime3.
        StrSQL = "DELETE FROM XTransaction Where (trans_type='S' and status='Complete') and left(datetime2,8) <='" & mDateCekStr & " ' "
        Execute(StrSQL)
        StrSQL = "DELETE FROM XTransaction Where (trans_type='R' and status='Translate') and left(datetime3,8) <='" & mDateCekStr & " ' "
        Execute(StrSQL)
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
    End Sub

End Module
