' Stand-in for the Chilkat component's Rsa class (plain stand-in written from this project's callers):
' RSA PKCS#1 v1.5 encryption and signatures on System.Security.Cryptography, keys as RSA key XML.
Namespace Chilkat

    Public Class Rsa
        Implements IDisposable

        Private m_key As Security.Cryptography.RSACryptoServiceProvider
        Public Property LastErrorText As String = ""
        ' Encoding of cipher text and signatures: "base64" (also "base-64", the default) or "hex".
        Public Property EncodingMode As String = "base64"

        ''' <summary>
        ''' This stub ignores unlockCode and only ever runs the 30-day trial in Common, whereas
        ''' Chilkat accepts a purchased unlock code with no time limit.
        ''' </summary>
        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            Return Common.UnlockTrial(LastErrorText)
        End Function

        Public Function ImportPublicKey(ByVal keyXml As String) As Boolean
            Return Import(keyXml, False)
        End Function

        ' Takes only XML that holds the private parts.
        Public Function ImportPrivateKey(ByVal keyXml As String) As Boolean
            Return Import(keyXml, True)
        End Function

        Private Function Import(ByVal keyXml As String, ByVal needPrivate As Boolean) As Boolean
            Try
                Dim k As New Security.Cryptography.RSACryptoServiceProvider
                k.FromXmlString(keyXml)
                If needPrivate Then k.ExportParameters(True)
                m_key = k
                LastErrorText = ""
                Return True
            Catch ex As Exception
                LastErrorText = If(needPrivate, "Not a private key: ", "Not a public key: ") & ex.Message
                Return False
            End Try
        End Function

        ' UTF-8 text encrypted with the public key in blocks of (key size - 11) bytes.
        Public Function EncryptStringENC(ByVal str As String, ByVal usePrivateKey As Boolean) As String
            Try
                ' In this stub usePrivateKey = True always fails, returning "" with LastErrorText
                ' set, whereas Chilkat's Rsa then encrypts with the private key.
                If usePrivateKey Then Throw New NotSupportedException("encryption with the private key is not supported")
                Dim data() As Byte = Common.Utf8.GetBytes(If(str, ""))
                Dim room As Integer = m_key.KeySize \ 8 - 11
                Dim output As New MemoryStream
                For i As Integer = 0 To data.Length - 1 Step room
                    Dim part(Math.Min(room, data.Length - i) - 1) As Byte
                    Array.Copy(data, i, part, 0, part.Length)
                    Dim block() As Byte = m_key.Encrypt(part, False)
                    output.Write(block, 0, block.Length)
                Next
                Return Common.Encode(output.ToArray, EncodingMode)
            Catch ex As Exception
                Return Failed("Encryption failed: ", ex)
            End Try
        End Function

        ' The inverse of EncryptStringENC, with the private key.
        Public Function DecryptStringENC(ByVal str As String, ByVal usePrivateKey As Boolean) As String
            Try
                ' In this stub usePrivateKey = False always fails, returning "" with LastErrorText
                ' set, whereas Chilkat's Rsa then decrypts with the public key.
                If Not usePrivateKey Then Throw New NotSupportedException("decryption with the public key is not supported")
                Dim data() As Byte = Common.Decode(str, EncodingMode)
                Dim size As Integer = m_key.KeySize \ 8
                If data.Length Mod size <> 0 Then Throw New FormatException("the cipher text is not a whole number of " & size & "-byte blocks")
                Dim p As Security.Cryptography.RSAParameters = m_key.ExportParameters(True)
                Dim k() As Numerics.BigInteger = {ToNumber(p.Modulus), ToNumber(p.P), ToNumber(p.Q), ToNumber(p.DP), ToNumber(p.DQ), ToNumber(p.InverseQ)}
                Dim output As New MemoryStream
                For i As Integer = 0 To data.Length - 1 Step size
                    Dim block(size - 1) As Byte
                    Array.Copy(data, i, block, 0, size)
                    Dim part() As Byte = DecryptBlock(block, k)
                    output.Write(part, 0, part.Length)
                Next
                Return Common.Utf8.GetString(output.ToArray)
            Catch ex As Exception
                Return Failed("Decryption failed: ", ex)
            End Try
        End Function

        ' PKCS#1 v1.5 decryption of one block, done here because Mono's own padding check lets
        ' malformed blocks through: EM = 00 02, at least 8 non-zero bytes, 00, message.
        ' k holds Modulus, P, Q, DP, DQ, InverseQ as numbers.
        Private Shared Function DecryptBlock(ByVal block() As Byte, ByVal k() As Numerics.BigInteger) As Byte()
            Dim c As Numerics.BigInteger = ToNumber(block)
            If c >= k(0) Then Throw New Security.Cryptography.CryptographicException("cipher block out of range")
            Dim m1 As Numerics.BigInteger = Numerics.BigInteger.ModPow(c, k(3), k(1))
            Dim m2 As Numerics.BigInteger = Numerics.BigInteger.ModPow(c, k(4), k(2))
            Dim h As Numerics.BigInteger = (k(5) * (m1 - m2)) Mod k(1)
            If h.Sign < 0 Then h += k(1)
            Dim little() As Byte = (m2 + h * k(2)).ToByteArray
            Dim em(block.Length - 1) As Byte
            For i As Integer = 0 To Math.Min(little.Length, em.Length) - 1
                em(em.Length - 1 - i) = little(i)
            Next
            Dim sep As Integer = Array.IndexOf(em, CByte(0), 2)
            If em(0) <> 0 OrElse em(1) <> 2 OrElse sep < 10 Then Throw New Security.Cryptography.CryptographicException("bad PKCS#1 padding: wrong key or damaged cipher text")
            Dim part(em.Length - sep - 2) As Byte
            Array.Copy(em, sep + 1, part, 0, part.Length)
            Return part
        End Function

        ' Big-endian unsigned bytes as a number.
        Private Shared Function ToNumber(ByVal bigEndian() As Byte) As Numerics.BigInteger
            Dim little(bigEndian.Length) As Byte
            For i As Integer = 0 To bigEndian.Length - 1
                little(i) = bigEndian(bigEndian.Length - 1 - i)
            Next
            Return New Numerics.BigInteger(little)
        End Function

        ' Signature of the UTF-8 text; hashAlg "SHA-1" (or another name such as "SHA-256").
        Public Function SignStringENC(ByVal str As String, ByVal hashAlg As String) As String
            Try
                Return Common.Encode(m_key.SignData(Common.Utf8.GetBytes(If(str, "")), HashName(hashAlg)), EncodingMode)
            Catch ex As Exception
                Return Failed("Signing failed: ", ex)
            End Try
        End Function

        Public Function VerifyStringENC(ByVal str As String, ByVal hashAlg As String, ByVal sig As String) As Boolean
            Try
                LastErrorText = ""
                If m_key.VerifyData(Common.Utf8.GetBytes(If(str, "")), HashName(hashAlg), Common.Decode(sig, EncodingMode)) Then Return True
                LastErrorText = "The signature does not match the text."
            Catch ex As Exception
                LastErrorText = "Verification failed: " & ex.Message
            End Try
            Return False
        End Function

        Private Shared Function HashName(ByVal hashAlg As String) As String
            Return UCase(Replace(hashAlg, "-", ""))
        End Function

        Private Function Failed(ByVal what As String, ByVal ex As Exception) As String
            LastErrorText = what & If(m_key Is Nothing, "no key has been imported", ex.Message)
            Return ""
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_key IsNot Nothing Then m_key.Clear()
            m_key = Nothing
        End Sub

    End Class

End Namespace
