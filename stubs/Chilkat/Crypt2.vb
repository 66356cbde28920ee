' Stand-in for the Chilkat component's Crypt2 class (plain stand-in written from this project's callers):
' ARC4 (written here) and 3DES-ECB encryption, and hashes, on System.Security.Cryptography.
Namespace Chilkat

    Public Class Crypt2

        Private m_key() As Byte = New Byte() {}
        Public Property LastErrorText As String = ""
        ' "arc4" or "3des".
        Public Property CryptAlgorithm As String = ""
        ' Encoding of cipher text and hashes: "hex" (upper-case, the default) or "base64".
        Public Property EncodingMode As String = "hex"
        ' Key size in bits: the key is cut to it; 3DES takes 16 bytes up to 128 bits, else 24.
        Public Property KeyLength As Integer = 128
        ' Only "ecb" is done.
        Public Property CipherMode As String = "ecb"
        ' Kept as set; 3DES always pads by PKCS#7.
        Public Property PaddingScheme As Integer
        ' "SHA256", "md5" or another name that System.Security.Cryptography knows.
        Public Property HashAlgorithm As String = "sha1"

        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            Return Common.UnlockTrial(LastErrorText)
        End Function

        ' The key as "hex" (text that is not hex is taken as its ASCII bytes) or "ascii" text.
        Public Sub SetEncodedKey(ByVal key As String, ByVal encoding As String)
            Try
                m_key = Common.Decode(key, encoding)
                If LCase(encoding) = "hex" AndAlso Common.Encode(m_key, "hex") <> UCase(key) Then m_key = System.Text.Encoding.ASCII.GetBytes(key)
            Catch ex As Exception
                m_key = System.Text.Encoding.ASCII.GetBytes(If(key, ""))
            End Try
        End Sub

        Public Function EncryptStringENC(ByVal str As String) As String
            Try
                Return Common.Encode(Transform(Common.Utf8.GetBytes(If(str, "")), True), EncodingMode)
            Catch ex As Exception
                LastErrorText = "Encryption failed: " & ex.Message
                Return ""
            End Try
        End Function

        Public Function DecryptStringENC(ByVal str As String) As String
            Try
                Return Common.Utf8.GetString(Transform(Common.Decode(str, EncodingMode), False))
            Catch ex As Exception
                LastErrorText = "Decryption failed: " & ex.Message
                Return ""
            End Try
        End Function

        Public Function HashStringENC(ByVal str As String) As String
            Try
                Using h As Security.Cryptography.HashAlgorithm = Security.Cryptography.HashAlgorithm.Create(HashAlgorithm)
                    If h Is Nothing Then Throw New NotSupportedException("unknown hash algorithm " & HashAlgorithm)
                    Return Common.Encode(h.ComputeHash(Common.Utf8.GetBytes(If(str, ""))), EncodingMode)
                End Using
            Catch ex As Exception
                LastErrorText = "Hashing failed: " & ex.Message
                Return ""
            End Try
        End Function

        Private Function Transform(ByVal data() As Byte, ByVal encrypt As Boolean) As Byte()
            Dim key() As Byte = m_key
            If KeyLength > 0 AndAlso key.Length > KeyLength \ 8 Then ReDim Preserve key(KeyLength \ 8 - 1)
            Select Case LCase(CryptAlgorithm)
                Case "arc4"
                    Return Arc4(key, data)
                Case "3des"
                    If LCase(CipherMode) <> "ecb" Then Throw New NotSupportedException("cipher mode " & CipherMode)
                    ' Short keys are filled up with zero bytes.
                    ReDim Preserve key(If(KeyLength > 128, 24, 16) - 1)
                    Using des As New Security.Cryptography.TripleDESCryptoServiceProvider
                        des.Mode = Security.Cryptography.CipherMode.ECB
                        des.Padding = Security.Cryptography.PaddingMode.PKCS7
                        Dim t As Security.Cryptography.ICryptoTransform = If(encrypt, des.CreateEncryptor(key, New Byte(7) {}), des.CreateDecryptor(key, New Byte(7) {}))
                        Return t.TransformFinalBlock(data, 0, data.Length)
                    End Using
                Case Else
                    Throw New NotSupportedException("crypt algorithm " & CryptAlgorithm)
            End Select
        End Function

        ' RC4: the same keystream XOR encrypts and decrypts.
        Private Shared Function Arc4(ByVal key() As Byte, ByVal data() As Byte) As Byte()
            If key.Length = 0 Then Throw New ArgumentException("no key has been set")
            Dim s(255) As Integer
            For i As Integer = 0 To 255
                s(i) = i
            Next
            Dim j As Integer = 0
            For i As Integer = 0 To 255
                j = (j + s(i) + key(i Mod key.Length)) And 255
                Dim t As Integer = s(i) : s(i) = s(j) : s(j) = t
            Next
            Dim output(data.Length - 1) As Byte
            Dim x As Integer = 0, y As Integer = 0
            For n As Integer = 0 To data.Length - 1
                x = (x + 1) And 255
                y = (y + s(x)) And 255
                Dim t As Integer = s(x) : s(x) = s(y) : s(y) = t
                output(n) = CByte(data(n) Xor s((s(x) + s(y)) And 255))
            Next
            Return output
        End Function

    End Class

End Namespace
