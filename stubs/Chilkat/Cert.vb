' Stand-in for the Chilkat component's Cert, PublicKey and PrivateKey classes (plain stand-in written
' from this project's callers), on System.Security.Cryptography.X509Certificates.

Namespace Chilkat

    Public Class Cert
        Implements IDisposable

        Private m_cert As Security.Cryptography.X509Certificates.X509Certificate2
        Public Property LastErrorText As String = ""

        ' A .cer/.crt/.der file, DER or PEM.
        Public Function LoadFromFile(ByVal fileName As String) As Boolean
            Try
                Return Load(New Security.Cryptography.X509Certificates.X509Certificate2(File.ReadAllBytes(fileName)))
            Catch ex As Exception
                Return Fail(fileName, ex)
            End Try
        End Function

        ' A .pfx/.p12 file; a wrong password gives False.
        Public Function LoadPfxFile(ByVal fileName As String, ByVal password As String) As Boolean
            Try
                Return Load(New Security.Cryptography.X509Certificates.X509Certificate2(File.ReadAllBytes(fileName), password, Security.Cryptography.X509Certificates.X509KeyStorageFlags.Exportable))
            Catch ex As Exception
                Return Fail(fileName, ex)
            End Try
        End Function

        ' The certificate itself as Base64 text.
        Public Function LoadFromBase64(ByVal encodedCert As String) As Boolean
            Try
                Return Load(New Security.Cryptography.X509Certificates.X509Certificate2(Common.Decode(encodedCert, "base64")))
            Catch ex As Exception
                Return Fail("Base64 text", ex)
            End Try
        End Function

        Private Function Load(ByVal c As Security.Cryptography.X509Certificates.X509Certificate2) As Boolean
            m_cert = c
            LastErrorText = ""
            Return True
        End Function

        Private Function Fail(ByVal source As String, ByVal ex As Exception) As Boolean
            m_cert = Nothing
            LastErrorText = "Cannot load the certificate from " & source & ": " & ex.Message
            Return False
        End Function

        Public Function ExportPublicKey() As PublicKey
            If m_cert Is Nothing Then
                LastErrorText = "No certificate is loaded."
                Return Nothing
            End If
            ' This line has no Try, so in this stub an error while reading the key throws, whereas
            ' Chilkat's methods report a failure by returning Nothing and setting LastErrorText.
            Return New PublicKey With {.Xml = m_cert.PublicKey.Key.ToXmlString(False)}
        End Function

        ' Nothing when the certificate carries no private key (a .cer/.crt file).
        Public Function ExportPrivateKey() As PrivateKey
            Try
                If m_cert Is Nothing OrElse Not m_cert.HasPrivateKey Then
                    LastErrorText = "The certificate has no private key."
                    Return Nothing
                End If
                Return New PrivateKey With {.Xml = m_cert.PrivateKey.ToXmlString(True)}
            Catch ex As Exception
                LastErrorText = "Cannot export the private key: " & ex.Message
                Return Nothing
            End Try
        End Function

        ' One part of the subject name, "" when it is absent.
        Private Function SubjectPart(ByVal name As String) As String
            If m_cert Is Nothing Then Return ""
            For Each line As String In m_cert.SubjectName.Decode(Security.Cryptography.X509Certificates.X500DistinguishedNameFlags.UseNewLines).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim eq As Integer = line.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim, name, StringComparison.OrdinalIgnoreCase) Then
                    Dim value As String = line.Substring(eq + 1).Trim
                    If value.Length >= 2 AndAlso value.StartsWith("""") AndAlso value.EndsWith("""") Then value = value.Substring(1, value.Length - 2).Replace("""""", """")
                    Return value
                End If
            Next
            Return ""
        End Function

        Public ReadOnly Property SubjectC As String
            Get
                Return SubjectPart("C")
            End Get
        End Property

        Public ReadOnly Property SubjectS As String
            Get
                Return SubjectPart("S")
            End Get
        End Property

        Public ReadOnly Property SubjectL As String
            Get
                Return SubjectPart("L")
            End Get
        End Property

        Public ReadOnly Property SubjectO As String
            Get
                Return SubjectPart("O")
            End Get
        End Property

        Public ReadOnly Property SubjectOU As String
            Get
                Return SubjectPart("OU")
            End Get
        End Property

        Public ReadOnly Property SubjectCN As String
            Get
                Return SubjectPart("CN")
            End Get
        End Property

        Public ReadOnly Property SubjectE As String
            Get
                Return SubjectPart("E")
            End Get
        End Property

        ' The X.509 version (3 for today's certificates), 0 with no certificate.
        Public ReadOnly Property Version As Integer
            Get
                Return If(m_cert Is Nothing, 0, m_cert.Version)
            End Get
        End Property

        Public ReadOnly Property ValidFrom As Date
            Get
                Return If(m_cert Is Nothing, Date.MinValue, m_cert.NotBefore)
            End Get
        End Property

        Public ReadOnly Property ValidTo As Date
            Get
                Return If(m_cert Is Nothing, Date.MinValue, m_cert.NotAfter)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_cert IsNot Nothing Then m_cert.Reset()
            m_cert = Nothing
        End Sub

    End Class

    ' A public key as RSA key XML (RSA.ToXmlString).
    Public Class PublicKey
        Implements IDisposable

        Friend Xml As String = ""

        Public Function GetXml() As String
            Return Xml
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Xml = ""
        End Sub

    End Class

    ' A private key as RSA key XML with its private parts (RSA.ToXmlString(True)).
    Public Class PrivateKey
        Implements IDisposable

        Friend Xml As String = ""

        Public Function GetXml() As String
            Return Xml
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Xml = ""
        End Sub

    End Class

End Namespace
