Imports System.Xml
Imports System.Xml.Xsl
Imports System.IO

Partial Public Class FrmParser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs four stages in order: expand E notation, round at DecimalDigit, expand E notation
    ''' again, then cut the fraction to DecimalDigit places, before calling ThousandsFormat. Each
    ''' stage has its own Try and on failure restores the last good value saved in strCopy, so a
    ''' failing stage passes the previous result on instead of aborting; only a failure outside the
    ''' stages returns "0".
    ''' </summary>
    Function StringToFloatFormat(ByVal DecimalValue As String, ByVal DecimalDigit As Integer) As String
        Dim StrRes As String
        Try
            Dim DecimalLen As Integer = 1
            Dim TestRound As String = ""
            Dim strZero As String = "0."
            ' In this method strCopy is a local string that shadows the strCopy function of this
            ' class.
            Dim strCopy As String
            Dim ScientificNotationCount As Integer
            Dim ScientificDigitCount As Integer

            ' Seeded with the input, so a failure in the first stage falls back to the original
            ' text.
            strCopy = DecimalValue

            Try
                'CHECK FOR SCIENTIFIC NOTATION
                If InStr(DecimalValue, "E") > 0 Then
                    'SCIENTIFIC NOTATION DETECTED
                    ScientificNotationCount = CInt(DecimalValue.Substring(InStr(DecimalValue, "E")))
                    ScientificDigitCount = (DecimalValue.Substring(InStr(DecimalValue, "."), InStr(DecimalValue, "E") - 1 - InStr(DecimalValue, "."))).Length

                    ' When the mantissa has fewer fractional digits than the exponent, the point
                    ' is dropped and one zero is appended per missing place until the count
                    ' reaches the exponent.
                    If ScientificDigitCount < ScientificNotationCount Then
                        DecimalValue = DecimalValue.Substring(0, InStr(DecimalValue, ".") - 1) & DecimalValue.Substring(InStr(DecimalValue, "."), InStr(DecimalValue, "E") - 1 - InStr(DecimalValue, "."))
                        Do While (ScientificDigitCount < ScientificNotationCount)
                            DecimalValue = DecimalValue & "0"
                            ScientificDigitCount = ScientificDigitCount + 1
                        Loop
                    ElseIf ScientificDigitCount > ScientificNotationCount Then
                        DecimalValue = DecimalValue.Substring(0, InStr(DecimalValue, ".") - 1) & DecimalValue.Substring(InStr(DecimalValue, "."), ScientificNotationCount)
                    End If
                    ' Only a completed expansion is saved as the fallback for later stages.
                    strCopy = DecimalValue
                End If
            Catch ex As Exception
                DecimalValue = strCopy
            End Try

            Try
                'CHECK IF REQUIRED NEED TO ROUND OFF DECIMAL DIGIT
                If InStr(DecimalValue, ".") > 0 Then
                    If DecimalValue.Substring(InStr(DecimalValue, ".")).Length > DecimalDigit Then
                        'DECIMAL ROUND OFF NEED TO BE PERFORM 
                        TestRound = DecimalValue.Substring(InStr(DecimalValue, ".") + DecimalDigit, 1)
                        ' When the digit after the kept places is 5 or more, an increment of one
                        ' unit in the last kept place is built. For DecimalDigit 2 the loop runs
                        ' once, giving "0", and the result is "0.01"; for DecimalDigit 1 or less
                        ' the loop does not run and the increment is "0.1".
                        If CInt(TestRound) >= 5 Then
                            TestRound = ""
                            Do While (DecimalDigit > DecimalLen)
                                'COUNTER LENGTH SO THAT "0" MATCH DECIMAL DIGIT LENGTH
                                TestRound = TestRound & "0"
                                DecimalLen = DecimalLen + 1
                            Loop
                            TestRound = strZero & TestRound & "1"
                        Else
                            ' A "0" increment leaves the value unchanged when the next digit is
                            ' below 5.
                            TestRound = "0"
                        End If
                        'ROUND OFF DECIMAL VALUE
                        DecimalValue = Convert.ToString(Convert.ToDouble(DecimalValue) + Convert.ToDouble(TestRound))
                        ' Convert.ToString on the summed Double can render E notation for very
                        ' large or very small magnitudes, which is why the E-notation stage
                        ' repeats after rounding.
                        strCopy = DecimalValue
                    End If
                End If
            Catch ex As Exception
                DecimalValue = strCopy
            End Try

            'CHECK FOR SCIENTIFIC NOTATION
            Try
                ' Unlike the first pass, this one also handles an exponent equal to the fractional
                ' digit count, and for more digits than the exponent it puts a point back after
                ' the shifted digits.
                If InStr(DecimalValue, "E") > 0 Then
                    'SCIENTIFIC NOTATION DETECTED
                    ScientificNotationCount = CInt(DecimalValue.Substring(InStr(DecimalValue, "E")))
                    ScientificDigitCount = (DecimalValue.Substring(InStr(DecimalValue, "."), InStr(DecimalValue, "E") - 1 - InStr(DecimalValue, "."))).Length

                    If ScientificDigitCount < ScientificNotationCount Then
                        DecimalValue = DecimalValue.Substring(0, InStr(DecimalValue, ".") - 1) & DecimalValue.Substring(InStr(DecimalValue, "."), InStr(DecimalValue, "E") - 1 - InStr(DecimalValue, "."))
                        Do While (ScientificDigitCount < ScientificNotationCount)
                            DecimalValue = DecimalValue & "0"
                            ScientificDigitCount = ScientificDigitCount + 1
                        Loop
                    ElseIf ScientificDigitCount > ScientificNotationCount Then
                        DecimalValue = DecimalValue.Substring(0, InStr(DecimalValue, ".") - 1) & DecimalValue.Substring(InStr(DecimalValue, "."), ScientificNotationCount) & "." & DecimalValue.Substring(InStr(DecimalValue, ".") + ScientificNotationCount, InStr(DecimalValue, "E") - 1 - InStr(DecimalValue, ".") - ScientificNotationCount)
                    ElseIf ScientificDigitCount = ScientificNotationCount Then
                        DecimalValue = DecimalValue.Substring(0, InStr(DecimalValue, ".") - 1) & DecimalValue.Substring(InStr(DecimalValue, "."), ScientificNotationCount)
                    End If
                    strCopy = DecimalValue
                End If
            Catch ex As Exception
                DecimalValue = strCopy
            End Try

            Try
                'CHECK IF REQUIRED NEED TO ROUND OFF DECIMAL DIGIT
                If InStr(DecimalValue, ".") > 0 Then
                    ' The cut runs after rounding, so the digits dropped here were already
                    ' reflected in the increment; the result keeps its integer part and a point
                    ' ahead of the kept digits.
                    If DecimalValue.Substring(InStr(DecimalValue, ".")).Length > DecimalDigit Then
                        DecimalValue = DecimalValue.Substring(0, InStr(DecimalValue, ".") - 1) & "." & DecimalValue.Substring(InStr(DecimalValue, "."), DecimalDigit)
                        strCopy = DecimalValue
                    End If
                End If
            Catch ex As Exception
                DecimalValue = strCopy
            End Try

            ' Comma is the fixed separator, and only "." is treated as the decimal point, both
            ' here and in ThousandsFormat.
            StrRes = ThousandsFormat(DecimalValue, ",")
            StringToFloatFormat = StrRes
        Catch ex As Exception
            ' A failure outside the staged Try blocks logs through writerorr and yields "0".
            writerorr(ex.ToString & " strCopy")
            StrRes = "0"
            StringToFloatFormat = StrRes
        End Try
    End Function
    ''' <summary>
    ''' Groups the integer part in threes from the right and leaves the fraction untouched. For
    ''' example, "1234567.89" gives aSt "1234567" and bSt ".89"; the loop builds ",567" and then
    ''' ",234,567", leaving aSt "1", and the result is "1,234,567.89". Input of three or fewer
    ''' integer digits is returned unchanged.
    ''' </summary>
    Function ThousandsFormat(ByVal Content As String, ByVal Separator As String) As String
        Dim sRes As String = ""
        Try
            Dim bCo As String = ""
            Dim aSt As String = ""
            Dim bSt As String = ""
            Dim temp As String = ""

            ' InStr is 1-based, so InStr minus 1 is the 0-based index of the point: the integer
            ' part goes to aSt, and the point with its fraction goes to bSt.
            If InStr(Content, ".") > 0 Then
                aSt = Content.Substring(0, InStr(Content, ".") - 1)
                bSt = Content.Substring(InStr(Content, ".") - 1)
            Else
                aSt = Content
            End If
            Do While aSt.TrimStart("-"c).Length > 3
                temp = aSt.Substring(aSt.Length - 3) & temp
                temp = Separator & temp
                aSt = aSt.Substring(0, aSt.Length - 3)
            Loop
            sRes = aSt & temp & bSt
            bCo = sRes

            ThousandsFormat = bCo
        Catch ex As Exception
            ' On failure sRes still holds "", so an empty string is returned.
            ThousandsFormat = sRes
        End Try
    End Function
    ''' <summary>
    ''' Compiles the stylesheet on every call and writes the output through an XmlWriter into a
    ''' StringWriter. On failure it logs and returns whatever text the writer already holds,
    ''' possibly empty, so callers always receive a string.
    ''' </summary>
    Public Function TransformNode(ByVal docXml As XmlDocument, ByVal stylesheet As XmlDocument) As String
        Dim xslTran As New XslCompiledTransform
        Dim writer As New StringWriter

        Try
            xslTran.Load(stylesheet)
            xslTran.Transform(docXml, XmlWriter.Create(writer))
        Catch ex As Exception
            writerorr("ERROR >>> " & ex.ToString)
            TransformNode = writer.ToString()
            Exit Function
        End Try
        TransformNode = writer.ToString()
    End Function
    ''' <summary>
    ''' Returns the whole file as one string. After a caught failure the return value is the
    ''' exception's stack trace, the same text placed in ErrInfo, so a caller must check ErrInfo to
    ''' tell file text from an error.
    ''' </summary>
    Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Dim strContents As String
        Dim objReader As StreamReader
        Try
            objReader = New StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            objReader.Dispose()
            Return strContents
        Catch Ex As Exception
            ' objReader is still Nothing if the constructor threw, so the reader is closed only
            ' when it was opened.
            If objReader IsNot Nothing Then
                objReader.Close()
                objReader.Dispose()
            End If
            writerorr(Ex.ToString)
            ErrInfo = Ex.StackTrace
            Return ErrInfo
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the write and the close both succeed; a failure is logged and returns
    ''' False.
    ''' </summary>
    Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Dim objReader As StreamWriter
        Try
            ' This StreamWriter constructor creates the file or overwrites an existing one,
            ' writing UTF-8.
            objReader = New StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            objReader.Dispose()
            bAns = True
        Catch Ex As Exception
            If objReader IsNot Nothing Then
                objReader.Close()
                objReader.Dispose()
            End If
            writerorr(Ex.ToString & " SaveTextToFile")
        End Try
        Return bAns
    End Function

    ''' <summary>
    ''' Reads three child values from global_element in a fixed order, then logs the outer XML of
    ''' the docFromXSL entry selected by the document number.
    ''' </summary>
    Private Sub XML_TO_TBL(ByVal global_element As XmlNode)
        Try
            writerorr("XML_TO_TBL INSIDE")
            If get_TAG_RECORD_DATA(global_element) = True Then
                TAG_RECORD_DATAText = TAG_RECORD_DATANode.InnerText
            End If
            If get_TABLE_NAME(global_element) = True Then
                TABLE_NAMEText = TABLE_NAMENode.InnerText
            End If

            If get_DOC_NUMBER(global_element) = True Then
                DOC_NUMBERText = DOC_NUMBERNode.InnerText
                If DOC_NUMBERText <> "" Then
                    ' DOC_NUMBERText must convert with CInt to an index within docFromXSL's
                    ' bounds; CInt rounds fractional text, and any failure falls to the Catch,
                    ' which logs the stack trace and message instead of throwing.
                    writerorr(docFromXSL(CInt(DOC_NUMBERText)).DocumentElement.OuterXml)
                Else
                End If

            End If
        Catch ex As Exception
            writerorr("ERROR =>> " & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the substring only when the whole range fits, otherwise "". For example, ("ABCDE",
    ''' 1, 3) gives "BCD", while ("ABCDE", 3, 3) gives "" because 5 &lt; 6. An exception such as a
    ''' negative start is logged, and the function then returns Nothing.
    ''' </summary>
    Private Function strCopy(ByVal strSource As String, ByVal start As Integer, ByVal numberOfChar As Integer) As String
        Try
            Dim resString As String = ""

            If strSource.Length >= start + numberOfChar Then
                resString = strSource.Substring(start, numberOfChar)
            End If
            Return resString
        Catch ex As Exception
            writerorr(ex.ToString & " strCopy")
        End Try
    End Function
    ''' <summary>
    ''' The ByRef TextBox parameter Memo1 shadows the form's Memo1 field inside this method.
    ''' </summary>
    Private Sub AppendToMemo(ByRef Memo1 As TextBox, ByVal strToAppend As String)
        Try
            ' Because of the Trim check, a box holding only whitespace gets no leading line break
            ' before the first appended line.
            If Memo1.Text.Trim.Length > 0 Then
                Memo1.AppendText(Environment.NewLine & strToAppend)
            Else
                Memo1.AppendText(strToAppend)
            End If
        Catch ex As Exception
            writerorr(ex.ToString & " AppendToMemo")
        End Try
    End Sub
    ''' <summary>
    ''' No setup runs on load, so every field keeps its default until it is assigned.
    ''' </summary>
    Private Sub FrmParser_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
