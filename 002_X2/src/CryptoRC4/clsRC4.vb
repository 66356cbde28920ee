Imports System.Runtime.InteropServices
Imports System.Text

Namespace CryptoRC4
''' <summary>
''' RC4 Encryption
''' </summary>
Public Class clsRC4
    ''' <summary>
    ''' Event that shows encrypt/decrypt progress
    ''' </summary>
    ''' <param name="Percent">current progress</param>
    Public Event Progress(ByVal Percent As Long)
    Private m_Key As String
    Private m_sBox(255) As Integer
    Private byteArray() As Byte
    Private hiByte As Long, hiBound As Long

Private Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" _
   (ByVal Destination As Long, Source As Long, ByVal Length As Long)

    ''' <summary>
    ''' Encrypt File specified in InFile to OutFile
    ''' </summary>
    ''' <param name="InFile">file to be encrypted</param>
    ''' <param name="OutFile">file output</param>
    ''' <param name="Overwrite">set True to overwrite OutFile is exist</param>
    ''' <param name="Key">key for encryption</param>
    Public Function EncryptFile(ByVal InFile As String, ByVal OutFile As String, _
   ByVal Overwrite As Boolean, Optional ByVal Key As String = "") As Boolean
        On Error GoTo error_handler
        If Not FileExist(InFile) Then Return False
        If FileExist(OutFile) And Not Overwrite Then Return False

        Dim D() As Byte
        Dim FF As Integer = FreeFile()
        FileOpen(FF, InFile, OpenMode.Binary)
        ReDim D(LOF(FF) - 1)
        FileGet(FF, D)
        FileClose(FF)

        EncryptByte(D, Key)


        If FileExist(OutFile) Then Kill(OutFile)
        FF = FreeFile()
        FileOpen(FF, OutFile, OpenMode.Binary)
        FilePut(FF, D)
        FileClose(FF)

        Return True
error_handler:
        FileClose(FF)
        Return False
    End Function

    ''' <summary>
    ''' Decrypt file specified in InFile to OutFile
    ''' </summary>
    ''' <param name="InFile">file to be decrypted</param>
    ''' <param name="OutFile">file output</param>
    ''' <param name="Overwrite">not used; the call fails if OutFile exists</param>
    ''' <param name="Key">key for decrypt</param>
    Public Function DecryptFile(ByVal InFile As String, ByVal OutFile As String, _
        ByVal Overwrite As Boolean, Optional ByVal Key As String = "") As Boolean
        On Error GoTo error_handler
        If Not FileExist(InFile) Then Return False
        If FileExist(OutFile) Then Return False

        Dim D() As Byte
        Dim FF As Integer = FreeFile()
        FileOpen(FF, InFile, OpenMode.Binary)
        ReDim D(LOF(FF) - 1)
        FileGet(FF, D)
        FileClose(FF)

        DecryptByte(D, Key)


        If FileExist(OutFile) Then Kill(OutFile)
        FF = FreeFile()
        FileOpen(FF, OutFile, OpenMode.Binary)
        FilePut(FF, D)
        FileClose(FF)

        Return True
error_handler:
        FileClose(FF)
        Return False
    End Function
    ''' <summary>
    ''' Decrypt bytes in byteArray
    ''' </summary>
    ''' <param name="byteArray">bytes to be decrypt</param>
    ''' <param name="Key">key for decryption</param>
    Public Sub DecryptByte(ByVal byteArray() As Byte, Optional ByVal Key As String = "")
        EncryptByte(byteArray, Key)
    End Sub

    ''' <summary>
    ''' encrypt a string
    ''' </summary>
    ''' <param name="Text">string to be encrypt</param>
    ''' <param name="Key">key for encryption</param>
    ''' <param name="OutputInHex">output in hexa</param>
    Public Function EncryptString(ByVal Text As String, Optional ByVal Key As String = "", _
        Optional ByVal OutputInHex As Boolean = False) As String
        Dim R() As Byte = Encoding.Unicode.GetBytes(Text)
        Me.EncryptByte(R, Key)
        Dim C(R.Length \ 2 - 1) As Char
        System.Buffer.BlockCopy(R, 0, C, 0, R.Length)
        Dim FF As String = New String(C)
        If OutputInHex Then
            FF = EnHex(FF)
        End If
        Return FF
    End Function

    ''' <summary>
    ''' decrypt a string
    ''' </summary>
    ''' <param name="Text">string to be decrypt</param>
    ''' <param name="Key">key for decryption</param>
    ''' <param name="IsTextInHex">set True if Text is in hex</param>
    Public Function DecryptString(ByVal Text As String, Optional ByVal Key As String = "", _
            Optional ByVal IsTextInHex As Boolean = False) As String
        If IsTextInHex Then Text = DeHex(Text)
        Dim R(Text.Length * 2 - 1) As Byte
        System.Buffer.BlockCopy(Text.ToCharArray(), 0, R, 0, R.Length)
        Me.DecryptByte(R, Key)
        Return Encoding.Unicode.GetString(R)
    End Function

    ''' <summary>
    ''' encrypt bytes in byteArray
    ''' </summary>
    ''' <param name="byteArray">bytes to be encrypt</param>
    ''' <param name="Key">key for encrypt</param>
    Public Sub EncryptByte(ByVal byteArray() As Byte, Optional ByVal Key As String = "")

        Dim i As Long, Temp As Byte
        Dim j As Long, a As Long, b As Long, c As Long, d As Long

        Dim lMax As Long, SBox(255) As Integer

        If Len(Key) > 0 Then Me.Key = Key
        ' With no key ever set the S-box is all zeros and the bytes would come out unchanged.
        If Len(m_Key) = 0 Then Throw New ArgumentException("No key has been set.", "Key")

        System.Buffer.BlockCopy(m_sBox, 0, SBox, 0, System.Buffer.ByteLength(m_sBox))
        lMax = UBound(byteArray) + 1
        j = lMax
        For i = 0 To lMax - 1
            a = (a + 1) Mod 256
            b = (b + SBox(a)) Mod 256
            Temp = SBox(a)
            SBox(a) = SBox(b)
            SBox(b) = Temp
            byteArray(i) = byteArray(i) Xor SBox((SBox(a) + SBox(b)) Mod 256)
            If i >= d Then
                c = Int(i / j * 100)
                d = j * ((c + 1) / 100) + 1
                RaiseEvent Progress(c)
            End If
        Next i
        If c <> 100 Then RaiseEvent Progress(100)
    End Sub

    ''' <summary>
    ''' encryption/decryption key
    ''' </summary>
    ''' <value>key</value>
    ''' <remarks>if encrypt used same Key then must decrypt with same key</remarks>
    Public Property Key() As String
        Set(ByVal Value As String)
            If m_Key = Value Then Exit Property
            m_Key = Value

            Dim K() As Byte = Encoding.Unicode.GetBytes(m_Key)
            Dim lLen As Long: lLen = K.Length

            Dim i As Long, iPos As Long, iSwap As Byte

            For i = 0 To 255
                m_sBox(i) = i
            Next i

            For i = 0 To 255
                iPos = (iPos + m_sBox(i) + (K(i Mod lLen))) Mod 256
                iSwap = m_sBox(i)
                m_sBox(i) = m_sBox(iPos)
                m_sBox(iPos) = iSwap
            Next i
        End Set

        Get
            Return Nothing
        End Get
    End Property

    Private Sub Reset()
        hiByte = 0
        hiBound = 1024
        ReDim byteArray(hiBound)
    End Sub

    Private Sub Append(ByRef StringData As String, Optional ByVal Length As Long = 0)
        Dim i As Long
        If Length > 0 Then
            i = Length
        Else
            i = Len(StringData)
        End If
        If i * 2 + hiByte > hiBound Then
            hiBound = hiBound + 1024
            ReDim Preserve byteArray(hiBound)
        End If
        System.Buffer.BlockCopy(StringData.ToCharArray(), 0, byteArray, CInt(hiByte), CInt(i * 2))
        hiByte = hiByte + i * 2
    End Sub

    Private Function DeHex(ByVal Data As String) As String
        Reset()
        Dim i As Double
        For i = 1 To Len(Data) Step 4
            Append(ChrW(CInt(Val("&H" & Mid(Data, i, 4))) And &HFFFF), 0)
        Next i
        DeHex = GData
        Reset()
    End Function

    Private Function EnHex(ByVal Data As String) As String
        Reset()
        Dim i As Double, KeyStr As String
        For i = 1 To Len(Data)
            KeyStr = Hex$(AscW(Mid(Data, i, 1)))
            If Len(KeyStr) < 4 Then KeyStr = KeyStr.PadLeft(4, "0"c)
            Append(KeyStr)
        Next i
        EnHex = GData
        Reset()
    End Function

    Private Function FileExist(ByVal Filename As String) As Boolean
        On Error GoTo error_handler
        FileLen(Filename)
        Return True
error_handler:
        Return False
    End Function
    Public Function VarPtr(ByVal e As Object) As Integer

       Dim GC As GCHandle = GCHandle.Alloc(e, GCHandleType.Pinned)
       VarPtr = GC.AddrOfPinnedObject.ToInt32()
       GC.Free()

    End Function

    Private Property GData() As String
        Get
            Dim byteString As String
            Dim C(CInt(hiByte \ 2) - 1) As Char
            System.Buffer.BlockCopy(byteArray, 0, C, 0, CInt(hiByte))
            byteString = New String(C)
            GData = byteString
        End Get

        Set(ByVal Value As String)

        End Set
    End Property


End Class
End Namespace
