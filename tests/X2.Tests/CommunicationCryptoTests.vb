' Checks the ARC4 string round trip and the SHA-256 signature helpers. The assembly attribute
' turns off xUnit's parallel runs for every test class, because the tests change the current
' folder and shared globals.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class CommunicationCryptoTests

    <Fact>
    Public Sub Arc4RoundTripGivesTheTextBack()
        Dim strText As String = "<PAYLOAD>UNH+1+CUSDEC:D:96B:UN'" & vbCrLf & "BGM+830+DOK 1?+2'</PAYLOAD>"
        Dim strCipher As String = EncryptStrARC4(strText)
        Assert.NotEqual(strText, strCipher)
        Assert.Equal(strText, DecryptStrARC4(strCipher))
    End Sub

    <Fact>
    Public Sub Sha256SignatureFailsForTamperedText()
        Dim strSign As String = signatureStrSHA256("UNH+1+CUSDEC'")
        Assert.True(ValidsignatureStrSHA256("UNH+1+CUSDEC'", strSign))
        Assert.False(ValidsignatureStrSHA256("UNH+2+CUSDEC'", strSign))
    End Sub
End Class
