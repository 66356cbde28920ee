' Wraps one file, named by the Filename property, for in-place encryption and decryption through
' clsRC4 and for line-based reading and writing. Encrypt and decrypt write their output to a
' temporary file in a folder the caller gives, copy it back over the original, then delete the
' temporary file. Text writes and whole-file reads go through a late-bound FileSystemObject
' created in the constructor. Line reads use FileOpen and LineInput and cache the lines in HC.
' Failures show a message box and return False, 0 or an empty string.
Imports System.Runtime.InteropServices
Imports X2.CryptoRC4

Public Class clsFileHandler
    Inherits Object

    ''' <summary>
    ''' These are FileSystemObject OpenTextFile modes: 2 overwrites the file and 8 appends to it.
    ''' </summary>
    Const ForWriting = 2
    Const ForAppending = 8

    ''' <summary>
    ''' This is the Win32 ANSI copy. Passing 0 for bFailIfExists lets it overwrite the destination,
    ''' and a return value of 0 means the copy failed.
    ''' </summary>
    Private Declare Function CopyFile Lib "kernel32" Alias "CopyFileA" _
            (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, _
             ByVal bFailIfExists As Integer) As Integer

    Private mvarfileName As String

    ''' <summary>
    ''' Untyped fields are late-bound Objects: fs holds the FileSystemObject and F holds the stream
    ''' opened by the write methods.
    ''' </summary>
    Dim F, fs, sDate, sTime, MsgType
    Dim strData, Msg, sFile, sTitle As String
    ''' <summary>
    ''' Holds the lines from the last readStringFromFile call, indexed from 1.
    ''' </summary>
    Dim HC As New Collection
    Dim myCryptoObj As New clsRC4

    ''' <summary>
    ''' Returns the clsRC4 result, or False if Filename is empty, the copy back fails, or an error
    ''' reaches the handler.
    ''' </summary>
    Public Function DecryptFileN(ByVal strTargetFolderWithoutSlash As String, ByVal strPasswdToRecover As String) As Boolean
        Dim intpos As Integer
        Dim strtargetfile As String
        Dim mycrypt As Boolean
        Dim oldfilename As String

        On Error GoTo handler

        If Filename = "" Then
            DecryptFileN = False
            Return False
        End If

        Dim oItem = Split(Filename, "\")
        intpos = UBound(oItem)
        oldfilename = oItem(intpos)
        ' Drops the last four characters, so C:\data\notes.txt gives the temporary file
        ' notesDeCrYpteD. A name shorter than four characters makes Left throw, which goes to the
        ' handler.
        strtargetfile = Left(oItem(intpos), Len(oItem(intpos)) - 4)
        strtargetfile = strtargetfile + "DeCrYpteD"
        mycrypt = myCryptoObj.DecryptFile(Me.Filename, strTargetFolderWithoutSlash + "\" + strtargetfile, True, strPasswdToRecover)
        Dim onlypath As String
        onlypath = Left(Filename, Len(oldfilename))

        ' The original is replaced before the temporary file is deleted, so it changes only after
        ' the copy succeeds.
        If CopyFile(strTargetFolderWithoutSlash + "\" + strtargetfile, Me.Filename, 0) = 0 Then
            DecryptFileN = False
            Return False
        End If
        FileSystem.Kill(strTargetFolderWithoutSlash + "\" + strtargetfile)
        DecryptFileN = mycrypt
        Return mycrypt

' Reached only when an error is raised; execution then falls through to End Function, which
' returns False.
handler:
        DecryptFileN = False
        MsgBox("An error has occured while decrypting the file.", vbCritical + vbOKOnly, "File Error")

    End Function

    Public Function EncryptFile(ByVal strTargetFolderWithoutSlash As String, ByVal strPasswdToSet As String) As Boolean
        Dim intpos As Integer
        Dim strtargetfile As String
        Dim mycrypt As Boolean
        Dim oldfilename As String

        On Error GoTo handler

        If Filename = "" Then
            EncryptFile = False
            Return False
        End If

        Dim oItem = Split(Filename, "\")
        intpos = UBound(oItem)
        oldfilename = oItem(intpos)
        strtargetfile = Left(oItem(intpos), Len(oItem(intpos)) - 4)
        strtargetfile = strtargetfile + "enCrYpteD"
        mycrypt = myCryptoObj.EncryptFile(Me.Filename, strTargetFolderWithoutSlash + "\" + strtargetfile, True, strPasswdToSet)
        Dim onlypath As String
        onlypath = Left(Filename, Len(oldfilename))

        ' Unlike the API copy in DecryptFileN, a failed copy here raises an exception, which goes
        ' to the handler.
        My.Computer.FileSystem.CopyFile(strTargetFolderWithoutSlash + "\" + strtargetfile, Me.Filename, True)
        FileSystem.Kill(strTargetFolderWithoutSlash + "\" + strtargetfile)
        EncryptFile = mycrypt
        Return mycrypt

handler:
        EncryptFile = False
        MsgBox("An error occured while encrypting the file.", vbCritical + vbOKOnly, "File Error")

    End Function

    ''' <summary>
    ''' The create flag is True, so a missing file is created and an existing file is truncated.
    ''' </summary>
    Private Function writeDataFile(ByVal theDataToSave As String) As Boolean
        On Error GoTo handler
        F = fs.OpenTextFile(Me.Filename, ForWriting, True)
        F.Write(theDataToSave)
        F.Close()

        writeDataFile = True
        Exit Function
handler:
        writeDataFile = False
        MsgBox("Some error has occured while operating on file.", vbCritical + vbOKOnly, "File Error")
    End Function

    ''' <summary>
    ''' Collection indexes start at 1. For a three-line file, 2 returns the middle line, and 4
    ''' raises an error that returns an empty string.
    ''' </summary>
    Public Function readStringFromFile(Optional ByVal dwdLineNumberToRead As Long = 1L) As String
        Dim intFileNo As Long
        Dim STextLine As String
        On Error GoTo handler
        intFileNo = FreeFile()
        ' Clearing first stops lines from an earlier read from shifting the indexes.
        Me.HC.Clear()
        FileSystem.FileOpen(intFileNo, Filename, OpenMode.Input)
        Do Until EOF(intFileNo) = True
            STextLine = LineInput(intFileNo)
            Me.HC.Add(STextLine)
        Loop
        FileSystem.FileClose(intFileNo)
        readStringFromFile = HC.Item(dwdLineNumberToRead)
        Exit Function
handler:
        readStringFromFile = ""
        MsgBox("File read error." + Chr(13) + "Please make sure proper access rights are available to read the file.", vbCritical + vbOKOnly, "File Error")
    End Function

    Public Function appendStringToFile(ByVal strStringToAppend As String) As Long
        On Error GoTo handler

        If Filename = "" Then
            MsgBox("No file name was set. Please, recheck the file handling statements", vbCritical + vbOKOnly, "No File Status")
            ' Leaves the Long result at its default of 0, the same value an error returns.
            Exit Function
        End If

        ' No create flag is passed, so appending to a missing file raises an error and returns 0.
        F = fs.OpenTextFile(Me.Filename, ForAppending)
        F.Write(strStringToAppend + vbCrLf)
        F.Close()

        appendStringToFile = 1
        Exit Function
handler:
        appendStringToFile = 0
        MsgBox("Some error has occured while operating on file.", vbCritical + vbOKOnly, "File Error")
    End Function

    Public Function saveStringToFile(ByVal strValueToAdd As String) As Long
        On Error GoTo handler
        If Filename = "" Then
            MsgBox("No file name was set. Please, recheck the file handling statements", vbCritical + vbOKOnly, "No File Status")
            Exit Function
        End If
        F = fs.OpenTextFile(Me.Filename, ForWriting, True)
        F.Write(strValueToAdd + vbCrLf)
        F.Close()

        saveStringToFile = 1
        Exit Function
handler:
        saveStringToFile = 0
        MsgBox("Some error has occured while operating on file.", vbCritical + vbOKOnly, "File Error")
    End Function

    Public Property Filename() As String

        Get
            Filename = mvarfileName
        End Get
        Set(ByVal value As String)
            mvarfileName = value
        End Set

    End Property

    ''' <summary>
    ''' On error this returns Nothing without showing a message.
    ''' </summary>
    Private Function readWholeFile() As String
        Dim B
        On Error GoTo handler

        B = fs.GetFile(Filename)
        Dim D
        D = B.OpenTextStream(1, -2)  'open in read mode and system default format
        strData = D.ReadAll
        D.Close()

        readWholeFile = strData
        Exit Function
handler:
    End Function

    Sub New()
        ' Errors are ignored here, so if creation fails fs stays Nothing and later
        ' FileSystemObject calls fall into their handlers.
        On Error Resume Next
        fs = CreateObject("Scripting.FileSystemObject")

    End Sub

End Class
