''' <summary>
''' Password based encryption helpers used by GenerateKeyKode: Encrypt gives Base64 Rijndael
''' cipher text, StringToHex the hex of each character and HasMD5 the MD5 hash in hex.
''' </summary>
Public Class ClsCrypto
    Private m_abytPWord() As Byte

    Public Property asgnPWord() As Byte()
        Get
            Return m_abytPWord
        End Get
        Set(ByVal value As Byte())
            m_abytPWord = value
        End Set
    End Property

    ''' <summary>
    ''' Key and IV come from one PBKDF2 stream with a fixed salt, 32 bytes and then the next 16, so
    ''' the same text and password always give the same cipher text, and swapping the two GetBytes
    ''' calls would change every result.
    ''' </summary>
    Public Shared Function Encrypt(ByVal strText As String, ByVal strPassword As String) As String
        Dim objKey As New System.Security.Cryptography.Rfc2898DeriveBytes(strPassword, System.Text.Encoding.UTF8.GetBytes("ClsCrypto"))
        Dim objAes As New System.Security.Cryptography.RijndaelManaged
        objAes.Key = objKey.GetBytes(32)
        objAes.IV = objKey.GetBytes(16)
        Dim abytData() As Byte = System.Text.Encoding.UTF8.GetBytes(strText)
        Return Convert.ToBase64String(objAes.CreateEncryptor().TransformFinalBlock(abytData, 0, abytData.Length))
    End Function

    Public Function StringToHex(ByVal strText As String) As String
        Dim sbHex As New System.Text.StringBuilder
        For Each chr As Char In strText
            ' Each UTF-16 code becomes hex padded to two digits: "A" gives "41" and a line feed
            ' gives "0A", but a code above 255, such as U+20AC, gives four digits.
            sbHex.Append(Hex(AscW(chr)).PadLeft(2, "0"c))
        Next
        Return sbHex.ToString
    End Function

    Public Function HasMD5(ByVal strText As String) As String
        Dim abytHash() As Byte = System.Security.Cryptography.MD5.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes(strText))
        ' The 16-byte hash gives 32 upper-case hex digits once the dashes are removed.
        Return BitConverter.ToString(abytHash).Replace("-", "")
    End Function
End Class
