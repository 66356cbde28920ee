' Stand-in for the TobyEmden.Security.Encryption Crypto class (plain stand-in written from this
' project's callers in mdlSecutiry): shared settings, Rijndael encryption and MD5 hashes.
Namespace TobyEmden.Security.Encryption

    Public Class Crypto

        Public Enum Algorithm
            Rijndael
            MD5
        End Enum

        ' How the text is turned into bytes before encrypting or hashing.
        Public Enum EncodingType
            ASCII
        End Enum

        Public Shared Property EncryptionAlgorithm As Algorithm
        Public Shared Property Encoding As EncodingType
        Public Shared Property Key As String
        ' The result of the last call: Base64 cipher text, or the MD5 hash as lower-case hex.
        Public Shared Property Content As String = ""
        ' Why the last call failed (Nothing after a success).
        Public Shared Property CryptoException As Exception

        ' Rijndael (AES-256, CBC, PKCS#7): key = SHA-256 of Key, IV = MD5 of Key, so the same text and
        ' key always give the same cipher text.
        Public Shared Function EncryptString(ByVal str As String) As Boolean
            Return Run(Function(data)
                           If EncryptionAlgorithm <> Algorithm.Rijndael Then Throw New NotSupportedException(EncryptionAlgorithm.ToString & " is not an encryption algorithm")
                           If String.IsNullOrEmpty(Key) Then Throw New ArgumentException("No key has been set")
                           Dim keyBytes() As Byte = Bytes(Key)
                           Using aes As New Global.System.Security.Cryptography.RijndaelManaged
                               aes.Mode = Global.System.Security.Cryptography.CipherMode.CBC
                               aes.Padding = Global.System.Security.Cryptography.PaddingMode.PKCS7
                               Using sha As New Global.System.Security.Cryptography.SHA256Managed, md5 As Global.System.Security.Cryptography.MD5 = Global.System.Security.Cryptography.MD5.Create
                                   Using t As Global.System.Security.Cryptography.ICryptoTransform = aes.CreateEncryptor(sha.ComputeHash(keyBytes), md5.ComputeHash(keyBytes))
                                       Return Convert.ToBase64String(t.TransformFinalBlock(data, 0, data.Length))
                                   End Using
                               End Using
                           End Using
                       End Function, str)
        End Function

        Public Shared Function GenerateHash(ByVal str As String) As Boolean
            Return Run(Function(data)
                           If EncryptionAlgorithm <> Algorithm.MD5 Then Throw New NotSupportedException(EncryptionAlgorithm.ToString & " is not a hash algorithm")
                           Using md5 As Global.System.Security.Cryptography.MD5 = Global.System.Security.Cryptography.MD5.Create
                               Return BitConverter.ToString(md5.ComputeHash(data)).Replace("-", "").ToLowerInvariant
                           End Using
                       End Function, str)
        End Function

        Private Shared Function Bytes(ByVal text As String) As Byte()
            Return Global.System.Text.Encoding.ASCII.GetBytes(If(text, ""))
        End Function

        Private Shared Function Run(ByVal work As Func(Of Byte(), String), ByVal str As String) As Boolean
            Try
                Content = work(Bytes(str))
                CryptoException = Nothing
                Return True
            Catch ex As Exception
                Content = ""
                CryptoException = ex
                Return False
            End Try
        End Function

    End Class

End Namespace
