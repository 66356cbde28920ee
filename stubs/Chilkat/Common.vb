' Stand-in for the Chilkat component's shared parts (plain stand-in written from this project's callers):
' the encodings the callers name and the 30-day trial that UnlockComponent starts.
Namespace Chilkat

    Friend Module Common

        ' Text is UTF-8 throughout.
        Friend ReadOnly Utf8 As New UTF8Encoding(False)

        ' "base64"/"base-64" give Base64, "hex" gives upper-case hex, "ascii" the bytes as text.
        Friend Function Encode(ByVal data() As Byte, ByVal mode As String) As String
            Select Case LCase(Trim(mode))
                Case "hex"
                    Return BitConverter.ToString(data).Replace("-", "")
                Case "ascii"
                    Return Encoding.ASCII.GetString(data)
                Case Else
                    Return Convert.ToBase64String(data)
            End Select
        End Function

        ' Decoders skip what cannot belong to the text (line breaks, a trailing "="); hex takes either case.
        Friend Function Decode(ByVal text As String, ByVal mode As String) As Byte()
            If text Is Nothing Then text = ""
            Select Case LCase(Trim(mode))
                Case "hex"
                    Dim digits As New StringBuilder
                    For Each c As Char In text
                        If Uri.IsHexDigit(c) Then digits.Append(c)
                    Next
                    If digits.Length Mod 2 <> 0 Then Throw New FormatException("odd number of hex digits")
                    Dim data(digits.Length \ 2 - 1) As Byte
                    For i As Integer = 0 To data.Length - 1
                        data(i) = Convert.ToByte(digits.ToString(i * 2, 2), 16)
                    Next
                    Return data
                Case "ascii"
                    Return Encoding.ASCII.GetBytes(text)
                Case Else
                    Dim s As String = text.Replace(vbCr, "").Replace(vbLf, "").Replace(" ", "").TrimEnd("="c)
                    If s.Length Mod 4 = 1 Then Throw New FormatException("not Base64 text")
                    Return Convert.FromBase64String(s.PadRight(s.Length + (4 - s.Length Mod 4) Mod 4, "="c))
            End Select
        End Function

        ' The first unlock on this machine records its date; unlocking works for 30 days from then.
        Friend Function UnlockTrial(ByRef lastError As String) As Boolean
            Try
                Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Chilkat-standin")
                Dim record As String = Path.Combine(folder, "trial-start")
                If Not File.Exists(record) Then
                    Directory.CreateDirectory(folder)
                    File.WriteAllText(record, DateTime.UtcNow.ToString("o"))
                End If
                Dim started As DateTime = DateTime.Parse(File.ReadAllText(record).Trim, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.RoundtripKind)
                Dim days As Double = (DateTime.UtcNow - started.ToUniversalTime).TotalDays
                If days >= 0 AndAlso days < 30 Then Return True
                lastError = "The 30-day trial that began on " & started.ToString("yyyy-MM-dd") & " is not in force today."
            Catch ex As Exception
                lastError = "The trial record cannot be read or written: " & ex.Message
            End Try
            Return False
        End Function

    End Module

End Namespace
