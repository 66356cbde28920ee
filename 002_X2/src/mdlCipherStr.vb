Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.IO


''' <summary>
''' Converts files between raw bytes and Base64 text on disk. EncodeFile writes the Base64 string of
''' the source's bytes to the destination, and DecodeFile writes the bytes decoded from Base64
''' source text. Both then read the destination back line by line into one string and delete
''' result.txt in the startup folder before returning that string.
''' </summary>
Module mdlCipherStr
    'USE FOR BASE64--FILE CIPHER
    Public Function DecodeFile(ByVal srcFile As String, ByVal destFile As String) As String
        ' From here on, any failing statement is skipped, so the function still returns, with
        ' Content left Nothing if nothing was read.
        On Error Resume Next
        Dim buffer() As Byte
        'Source String To Byte
        Dim strm As New StreamReader(srcFile)
        Dim strCONTENT As String = strm.ReadToEnd()
        strm.Close()

        buffer = Convert.FromBase64String(strCONTENT)

        If File.Exists(destFile) Then
            File.Delete(destFile)
        End If
        Dim obwStrm As New FileStream(destFile, FileMode.Create)
        obwStrm.Write(buffer, 0, buffer.Length)
        obwStrm.Close()

        Dim FilePath As String = destFile
        Dim Content As String
        If File.Exists(FilePath) Then
            Dim objReader As New StreamReader(FilePath)
            ' ReadLine drops line endings, so the decoded lines are joined with no separator.
            Do While objReader.Peek <> -1
                Content = Content & objReader.ReadLine
            Loop
            objReader.Close()
        Else
            MsgBox("File Does Not Exist")
        End If
        Kill(Application.StartupPath & "\result.txt")
        Return Content
    End Function
    Public Function EncodeFile(ByVal srcFile As String, ByVal destfile As String) As String
        'Open the file to encode.
        Dim content As String
        Dim FS As New FileStream(srcFile, FileMode.Open)
        Dim bytes() As Byte
        ' The upper bound is Length minus one, so a 3-byte file gives bytes(0) to bytes(2).
        ReDim bytes(FS.Length - 1)
        FS.Read(bytes, 0, FS.Length)
        FS.Close()
        ' Every 3 bytes become 4 characters, so a 3-byte file encodes to 4 characters.
        Dim TextEncodedFile As String = Convert.ToBase64String(bytes)
        Dim str As New StreamWriter(destfile, False)
        str.Write(TextEncodedFile)
        str.Close()
        Dim FilePath As String = destfile
        ' ToBase64String inserts no line breaks, so the read-back text equals TextEncodedFile.
        If File.Exists(FilePath) Then
            Dim objReader As New StreamReader(FilePath)
            Do While objReader.Peek <> -1
                content = content & objReader.ReadLine
            Loop
            objReader.Close()
        Else
            MsgBox("File Does Not Exist")
        End If
        ' Hapus file hasil baca.
        Kill(Application.StartupPath & "\result.txt")
        Return content
    End Function
    
End Module
