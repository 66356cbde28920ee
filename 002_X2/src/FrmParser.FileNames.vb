Imports System.Xml

Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Threading.Thread

Partial Public Class FrmParser
    Inherits System.Windows.Forms.Form

    Function getRandomFileName(ByVal GlobalPath As String, ByVal GlobalFile As String) As String
        Dim RandomFileName As String
        Dim retRandomFile As String
        Dim StrSubPath As String

        Try

            StrSubPath = ""

            ' Only a separator after the first character matches, so a name with a leading
            ' separator is left whole. Each segment keeps a trailing separator: "a\b\c.xml" gives
            ' StrSubPath "a\b\" and GlobalFile "c.xml".
            While GlobalFile.IndexOf("\") > 0
                StrSubPath = StrSubPath & GlobalFile.Substring(0, GlobalFile.IndexOf("\")) & "\"
                GlobalFile = GlobalFile.Substring((GlobalFile.IndexOf("\") + 1), (GlobalFile.Length - GlobalFile.IndexOf("\")) - 1)
            End While


            While GlobalFile.IndexOf("/") > 0
                StrSubPath = StrSubPath & GlobalFile.Substring(0, GlobalFile.IndexOf("/")) & "/"
                GlobalFile = GlobalFile.Substring((GlobalFile.IndexOf("/") + 1), (GlobalFile.Length - GlobalFile.IndexOf("/")) - 1)
            End While

            RandomFileName = ""
            ' With GlobalPath "D:\in" and file "a\b\c.xml", PATHText becomes "D:\in\a\b\", and the
            ' function returns "c.xml".
            PATHText = GlobalPath & "\" & StrSubPath

            ' The style of the trailing separator follows the first separator found; "\" wins
            ' whenever one appears after the first character.
            If PATHText.IndexOf("\") > 0 And PATHText.Substring(PATHText.Length - 1, 1) <> "\" Then
                PATHText = PATHText & "\"
            ElseIf PATHText.IndexOf("/") > 0 And PATHText.Substring(PATHText.Length - 1, 1) <> "/" Then
                PATHText = PATHText & "/"
            End If

            RandomFileName = GlobalFile
            retRandomFile = RandomFileName

        Catch ex As Exception
            Call writerorr(ex.StackTrace)
            retRandomFile = ""
        End Try

        Return retRandomFile
    End Function

    Private Sub PindahFile(ByVal FileName As String, BeginDirName As String, EndDirName As String)

        On Error GoTo L0
        Exit Sub
L0:
        Call writerorr("Error Number :" & Err.Number & "Error Discription :" & Err.Description & "Func/sub : PindahFile")

    End Sub
    Function GenerateUnixFileName(ByVal FileName As String, ByVal ExtName As String) As String
        Dim RandomFileName As String
        Dim retRandomFile As String
        Dim tmpDateString As String
        Dim tmpTimeString As String
        Dim StrSubPath As String

        Try
            Dim TItem As DateTime
            Dim yearText As Integer
            Dim monthText As Integer
            Dim dayText As Integer
            Dim hourText As Integer
            Dim minText As Integer
            Dim secondText As Integer
            Dim milisecondText As Integer

            retRandomFile = ""
            StrSubPath = ""

            ' This is the same segment stripping as in getRandomFileName, so StrSubPath here also
            ' holds the folder names, each followed by its separator.
            While FileName.IndexOf("\") > 0
                StrSubPath = StrSubPath & FileName.Substring(0, FileName.IndexOf("\")) & "\"
                FileName = FileName.Substring((FileName.IndexOf("\") + 1), (FileName.Length - FileName.IndexOf("\")) - 1)
            End While

            While FileName.IndexOf("/") > 0
                StrSubPath = StrSubPath & FileName.Substring(0, FileName.IndexOf("/")) & "/"
                FileName = FileName.Substring((FileName.IndexOf("/") + 1), (FileName.Length - FileName.IndexOf("/")) - 1)
            End While


            TItem = Now
            yearText = TItem.Year
            monthText = TItem.Month
            dayText = TItem.Day

            ' Parts are zero-padded, so day 5 and month 3 give "0503" followed by the year.
            ' Different dates therefore produce different strings.
            tmpDateString = dayText.ToString("00") & monthText.ToString("00") & yearText.ToString("0000")
            hourText = TItem.Hour
            minText = TItem.Minute
            secondText = TItem.Second
            milisecondText = TItem.Millisecond

            ' With 9 hours, 7 minutes, 3 seconds and 45 ms, the result is "090703045".
            tmpTimeString = hourText.ToString("00") & minText.ToString("00") & secondText.ToString("00") & milisecondText.ToString("000")

            ' For "report.xml" and ExtName "done", the name is "report.xml.<date>.<time>.done".
            ' The original extension is kept.
            RandomFileName = FileName & "." & tmpDateString & "." & tmpTimeString & "." & ExtName
            retRandomFile = StrSubPath & RandomFileName
        Catch ex As Exception
            Call writerorr(ex.ToString)
            retRandomFile = ""
        End Try

        Return retRandomFile
    End Function

    Sub travelChildren(nlist1 As XmlNodeList)
        Dim lStr As String
        Try
            ' Each recursive call has its own Try block, so an error inside a child only stops
            ' that child's remaining siblings.
            For i As Integer = 0 To nlist1.Count - 1 Step 1
                If nlist1.Item(i).NodeType = XmlNodeType.Element Or nlist1.Item(i).NodeType = XmlNodeType.EntityReference Then
                    travelChildren(nlist1.Item(i).ChildNodes)
                ElseIf nlist1.Item(i).NodeType = XmlNodeType.Text Then
                    lStr = Trim(nlist1.Item(i).InnerText)
                    ' Every value gets a leading comma, so a record that starts empty begins with
                    ' ",".
                    dataRecord = dataRecord & "," & lStr
                    dataList.Add(lStr)
                End If
            Next
        Catch ex As Exception
            Call writerorr(ex.ToString)
        End Try
    End Sub

End Class
