Imports System.Xml
Imports System.IO
Partial Public Class FrmParser
    Inherits System.Windows.Forms.Form

#Region "CONVERTER"

    ''' <summary>
    ''' Converts one configured incoming file into XML and adds it to the shared rootDocXML node.
    ''' The config node global_element supplies the root element name, the record tag, the folder,
    ''' the file pattern and a DOCTYPE node, and the DOCTYPE's content picks one of three parsers. A
    ''' FIXWIDTH child selects fixed-width layers, a SEPARATOR child selects delimited lines, and
    ''' DOCTYPE text equal to "EDIFACT" selects segment parsing with escape handling. Each parser
    ''' builds its own XmlDocument whose root carries a file_name attribute, then appends that root
    ''' to rootDocXML. At the end the result is copied to docXmlTemp and rootDocXML is emptied, so
    ''' callers must read docXmlTemp after each call. All state lives in form-level fields that the
    ''' get_ helpers fill.
    ''' </summary>
    Private Sub FLAT_TO_XML(ByVal global_element As XmlNode)
        Dim LayerParent As String = ""
        Dim LayerChild As String = ""
        ' i, j and k are reused across branches: i walks LAYER entries in the fixed-width parser
        ' but numbers DATA components in EDIFACT, j numbers fields or elements, and k is only a
        ' same-group flag.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim IdentifierLength As String = ""
        Dim Identifier As String = ""
        Dim ChildFlag As Boolean
        ' These two hold the text before and after a matched token while escape sequences and
        ' placeholders are swapped one occurrence at a time.
        Dim tmpTransCodeEDI As String = ""
        Dim tmpTransCodeEDI2 As String = ""

        Try
            ' tmpFlag holds the identifier of the last fixed-width group element, and it is
            ' form-level state. Clearing it here makes the first matching record of this call
            ' always open a new group element, instead of joining a group left over from an
            ' earlier file.
            tmpFlag = ""
            ' Each get_ helper is used as a test; only when it returns True is the matching
            ' ...Node field read. A missing config node leaves the ...Text field with whatever an
            ' earlier call stored.
            If get_ELEMENT_NAME(global_element) Then
                ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
            End If
            If get_TAG_RECORD_DATA(global_element) Then
                TAG_RECORD_DATAText = TAG_RECORD_DATANode.InnerText
            End If

            ' An empty PATH falls back to Global_path_EXE. The folder is joined to file names by
            ' plain concatenation, so it must already end with a path separator.
            If get_PATH(global_element) Then
                PATHText = PATHNode.InnerText
                If PATHText = "" Then
                    PATHText = Global_path_EXE
                End If
            End If
            If get_FILE_NAME(global_element) Then
                FILE_NAMEText = FILE_NAMENode.InnerText
            End If

            ' DOCTYPEText is the InnerText of the whole DOCTYPE node. For the EDIFACT branch the
            ' node must therefore hold just that text, with no FIXWIDTH or SEPARATOR child.
            If get_DOCTYPE(global_element) Then
                DOCTYPEText = DOCTYPENode.InnerText
                If get_FIXWIDTH(DOCTYPENode) Then
                    If get_STRUCTURE(FIXWIDTHNode) Then
                        ' LAYERNode is a list of layer configs. Every layer is tried, in order,
                        ' against every line of the file.
                        If get_LAYER(STRUCTURENode) Then

                            ' An empty name from getRandomFileName means there is nothing to
                            ' process. The branch then does nothing, and only the final snapshot
                            ' and clear below run.
                            FlatFileName = getRandomFileName(PATHText, FILE_NAMEText)
                            If FlatFileName <> "" Then
                                ' A fresh document per file keeps this file's elements apart until
                                ' the finished root is imported into rootDocXML.
                                doc = New XmlDocument
                                root = doc.CreateElement(ELEMENT_NAMEText)
                                atribut = doc.CreateAttribute("file_name")
                                atribut.InnerText = FlatFileName
                                root.SetAttributeNode(atribut)
                                doc.AppendChild(root)
                                'OPEN PATH
                                fFixedName = PATHText & FlatFileName
                                If File.Exists(fFixedName) Then
                                    Using sr As StreamReader = New StreamReader(fFixedName)
                                    ' Peek returns -1 only at end of stream, so every line is
                                    ' read, including empty ones.
                                    While sr.Peek <> -1
                                        'get isi file
                                        isiFixedName = sr.ReadLine()
                                        'Write data to parent
                                        For i = 0 To LAYERNode.Count - 1
                                            ' isiFixedName is shortened by a matching layer, so
                                            ' later layers in the same pass see only what earlier
                                            ' layers left of the line.
                                            If get_CONTENT(LAYERNode.Item(i)) Then
                                                CONTENTText = CONTENTNode.InnerText
                                                If CONTENTText <> "" Then
                                                    ' j restarts for each layer, so every record numbers
                                                    ' its fields from field1.
                                                    ChildFlag = False
                                                    j = 0
                                                    'Write data With subfields to parent
                                                    LayerParent = CONTENTText.Substring(0, InStr(CONTENTText, "*") - 1)
                                                    CONTENTText = CONTENTText.Substring(InStr(CONTENTText, "*"), CONTENTText.Length - InStr(CONTENTText, "*"))
                                                    If InStr(CONTENTText, "*") > 0 Then
                                                        ' The second value is the identifier length.
                                                        ' Continuing the example, IdentifierLength becomes
                                                        ' "1" and CONTENTText becomes "3*5*", the list of
                                                        ' field widths.
                                                        IdentifierLength = CONTENTText.Substring(0, InStr(CONTENTText, "*") - 1)
                                                        CONTENTText = CONTENTText.Substring(InStr(CONTENTText, "*"), CONTENTText.Length - InStr(CONTENTText, "*"))
                                                        ' The line must be strictly longer than the
                                                        ' identifier, so a line holding only the identifier
                                                        ' never matches. Example: line "HABC12345" (length 9
                                                        ' > 1) starts with "H", so ChildFlag is set.
                                                        If isiFixedName.Length > CInt(IdentifierLength) Then
                                                            If isiFixedName.Substring(0, CInt(IdentifierLength)) = LayerParent Then
                                                                ChildFlag = True
                                                            End If
                                                        Else
                                                            ChildFlag = False
                                                        End If
                                                        If ChildFlag Then
                                                            ' The identifier is cut off the line before the
                                                            ' widths are applied, so widths count from the first
                                                            ' character after it. Example: "HABC12345" leaves
                                                            ' "ABC12345".
                                                            Identifier = isiFixedName.Substring(0, CInt(IdentifierLength))
                                                            isiFixedName = isiFixedName.Substring(CInt(IdentifierLength), isiFixedName.Length - CInt(IdentifierLength))

                                                            ' Consecutive records with the same identifier share
                                                            ' one group element, and a different identifier
                                                            ' opens a new one. Example: lines starting H, H, D
                                                            ' give <H> with two record children, followed by
                                                            ' <D>. tmpFlag carries across layers and lines
                                                            ' within the file.
                                                            If tmpFlag = Identifier Then
                                                                k = 1
                                                            Else
                                                                k = 0
                                                            End If
                                                            If k = 0 Then
                                                                ' The group element is named after the identifier
                                                                ' text itself, so the identifier must be a valid XML
                                                                ' name or CreateElement throws.
                                                                child = doc.CreateElement(Identifier)
                                                                root.AppendChild(child)
                                                            End If
                                                            tmpFlag = Identifier

                                                            ' Each matching line becomes its own record element
                                                            ' under the current group. Its fixed-width fields
                                                            ' follow as field1..fieldN children.
                                                            child1 = doc.CreateElement(TAG_RECORD_DATAText)
                                                            child.AppendChild(child1)

                                                            ' Widths are consumed in order until no "*" remains.
                                                            ' Example: widths "3*5*" on "ABC12345" give field1
                                                            ' "ABC", then field2 "12345", leaving the line
                                                            ' empty.
                                                            While InStr(CONTENTText, "*") > 0
                                                                j = j + 1
                                                                IdentifierLength = CONTENTText.Substring(0, InStr(CONTENTText, "*") - 1)
                                                                CONTENTText = CONTENTText.Substring(InStr(CONTENTText, "*"), CONTENTText.Length - InStr(CONTENTText, "*"))
                                                                ' When fewer characters remain than the width asks
                                                                ' for, the rest is taken trimmed and the width
                                                                ' shrinks to what is left, so the Substring below
                                                                ' yields "" instead of throwing. Example: width 5
                                                                ' with "12" left gives field "12" and an empty
                                                                ' remainder.
                                                                If isiFixedName.Length >= CInt(IdentifierLength) Then
                                                                    LayerChild = isiFixedName.Substring(0, CInt(IdentifierLength))
                                                                Else
                                                                    LayerChild = isiFixedName.Trim
                                                                    IdentifierLength = CStr(isiFixedName.Length)
                                                                End If
                                                                isiFixedName = isiFixedName.Substring(CInt(IdentifierLength), isiFixedName.Length - CInt(IdentifierLength))
                                                                child2 = doc.CreateElement("field" & j)
                                                                child1.AppendChild(child2)
                                                                child2.AppendChild(doc.CreateTextNode(LayerChild))

                                                            End While
                                                        End If
                                                    End If
                                                    'Write data to parent without subfields
                                                    If LayerParent = "" Then
                                                        ' An empty parent name, from a CONTENT that starts
                                                        ' with "*", sends this layer's record element
                                                        ' directly under the root instead of under a group
                                                        ' element.
                                                        child = doc.CreateElement(TAG_RECORD_DATAText)
                                                        root.AppendChild(child)
                                                        While InStr(CONTENTText, "*") > 0
                                                            j = j + 1
                                                            IdentifierLength = CONTENTText.Substring(0, InStr(CONTENTText, "*") - 1)
                                                            CONTENTText = CONTENTText.Substring(InStr(CONTENTText, "*"), CONTENTText.Length - InStr(CONTENTText, "*"))
                                                            LayerChild = isiFixedName.Substring(0, CInt(IdentifierLength))
                                                            isiFixedName = isiFixedName.Substring(CInt(IdentifierLength), isiFixedName.Length - CInt(IdentifierLength))
                                                            child1 = doc.CreateElement("field" & j)
                                                            child.AppendChild(child1)
                                                            child1.AppendChild(doc.CreateTextNode(LayerChild))
                                                        End While
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End While
                                    ' The reader is closed before the document is merged, so the
                                    ' file is no longer held open by this method.
                                    End Using
                                    PindahFile(FlatFileName, PATHText, PATHText & "HISTORY")
                                    ' ImportNode makes a deep copy owned by rootDocXML's document.
                                    ' This is needed because doc is a separate XmlDocument and its
                                    ' nodes cannot be appended there directly.
                                    Dim newNode As XmlNode = rootDocXML.OwnerDocument.ImportNode(doc.DocumentElement, True)
                                    rootDocXML.AppendChild(newNode)
                                    ' This snapshot is taken again at the end of the method, after
                                    ' the other branches have had their turn.
                                    docXmlTemp = rootDocXML.OuterXml
                                End If
                            End If
                        End If
                    End If
                Else
                    ' The delimited parser uses POSITIONFLAG (a prefix length), GROUP (the tag
                    ' that starts a record) and DELIMITER. Only DELIMITER is required to run it.
                    ' POSITIONFLAGText and GROUPText are form-level fields that are not reset
                    ' here, so a missing node leaves the value from an earlier call.
                    If get_SEPARATOR(DOCTYPENode) Then
                        If get_POSITIONFLAG(SEPARATORNode) Then
                            POSITIONFLAGText = POSITIONFLAGNode.InnerText
                        End If
                        If get_GROUP(SEPARATORNode) Then
                            GROUPText = GROUPNode.InnerText
                        End If
                        If get_DELIMITER(SEPARATORNode) Then
                            DELIMITERText = DELIMITERNode.InnerText
                            'EXECUTE FILE
                            FlatFileName = getRandomFileName(PATHText, FILE_NAMEText)
                            If FlatFileName <> "" Then
                                doc = New XmlDocument
                                root = doc.CreateElement(ELEMENT_NAMEText)
                                atribut = doc.CreateAttribute("file_name")
                                atribut.InnerText = FlatFileName
                                root.SetAttributeNode(atribut)
                                doc.AppendChild(root)
                                child = root
                                subchild = Nothing

                                ' Memo1, a form text box, serves as a buffer. The file is read
                                ' into it whole, the original is deleted, and the text is written
                                ' back under the same name before line-by-line parsing starts.
                                Memo1.Clear()
                                If File.Exists(PATHText & FlatFileName) Then
                                    Memo1.Text = GetFileContents(PATHText & FlatFileName, "")
                                    File.Delete(PATHText & FlatFileName)
                                    SaveTextToFile(Memo1.Text, PATHText & FlatFileName, "")
                                End If

                                ' Clearing Memo1 here keeps the file text out of the form while
                                ' the file is parsed from disk.
                                Memo1.Clear()
                                fDelimitedName = PATHText & FlatFileName
                                If File.Exists(fDelimitedName) Then
                                    'read file
                                    Using sr As StreamReader = New StreamReader(fDelimitedName)
                                    While sr.Peek <> -1
                                        'get isi file
                                        j = 0
                                        isiDelimitedName = sr.ReadLine()

                                        'Write data To parent
                                        If POSITIONFLAGText <> "" Then
                                            ' With POSITIONFLAG set, the first POSITIONFLAG
                                            ' characters are the tag (fewer on a shorter line); the
                                            ' string converts implicitly to an integer.
                                            If Strings.Left(isiDelimitedName, POSITIONFLAGText) = GROUPText Then
                                                child = doc.CreateElement(TAG_RECORD_DATAText)
                                                root.AppendChild(child)
                                            End If
                                        Else
                                            ' Without POSITIONFLAG the tag is the text before the
                                            ' first delimiter. Example: delimiter "*" and GROUP
                                            ' "ST" make line "ST*850" open a new record element. A
                                            ' line without the delimiter is its own tag.
                                            If Split(isiDelimitedName, DELIMITERText)(0) = GROUPText Then
                                                child = doc.CreateElement(TAG_RECORD_DATAText)
                                                root.AppendChild(child)

                                            ElseIf GROUPText = "" Then
                                                ' With an empty GROUP, every line opens its own
                                                ' record element.
                                                child = doc.CreateElement(TAG_RECORD_DATAText)
                                                root.AppendChild(child)
                                            End If
                                        End If
                                        ' A PO1 line opens a nested record element inside the
                                        ' current record. It and the following CTP, PID, PO4
                                        ' and SDQ lines go under it until the next PO1.
                                        ' Example: ST, PO1, PID, PO1, CTP give a record
                                        ' holding ST plus two sub-records, [PO1, PID] and
                                        ' [PO1, CTP].
                                        If Split(isiDelimitedName, DELIMITERText)(0) = "PO1" Then
                                            subchild = doc.CreateElement(TAG_RECORD_DATAText)
                                            child.AppendChild(subchild)
                                        End If

                                        'Create Child Element
                                        Try
                                            ' A tag that is not a valid XML name, including an
                                            ' empty tag from an empty line or a line that starts
                                            ' with the delimiter, makes CreateElement throw. The
                                            ' segment is then named "unknownfield" and processing
                                            ' continues.
                                            If POSITIONFLAGText <> "" Then
                                                child1 = doc.CreateElement(Strings.Left(isiDelimitedName, POSITIONFLAGText))
                                            Else
                                                child1 = doc.CreateElement(Split(isiDelimitedName, DELIMITERText)(0))
                                            End If
                                        Catch ex As Exception
                                            child1 = doc.CreateElement("unknownfield")
                                        End Try

                                        ' These segment tags go under the sub-record of the
                                        ' last PO1 line. Before any PO1, and for all other
                                        ' tags, they go straight under the current record element.
                                        If Split(isiDelimitedName, DELIMITERText)(0) = "PO1" Then
                                            subchild.AppendChild(child1)
                                        ElseIf Split(isiDelimitedName, DELIMITERText)(0) = "CTP" AndAlso subchild IsNot Nothing Then
                                            subchild.AppendChild(child1)
                                        ElseIf Split(isiDelimitedName, DELIMITERText)(0) = "PID" AndAlso subchild IsNot Nothing Then
                                            subchild.AppendChild(child1)
                                        ElseIf Split(isiDelimitedName, DELIMITERText)(0) = "PO4" AndAlso subchild IsNot Nothing Then
                                            subchild.AppendChild(child1)
                                        ElseIf Split(isiDelimitedName, DELIMITERText)(0) = "SDQ" AndAlso subchild IsNot Nothing Then
                                            subchild.AppendChild(child1)
                                        Else
                                            child.AppendChild(child1)
                                        End If

                                        'Write Child Element
                                        If POSITIONFLAGText <> "" Then
                                            isiDelimitedName = Mid(isiDelimitedName, CInt(POSITIONFLAGText) + 2)
                                        End If

                                        'get config witch delimiter
                                        While InStr(isiDelimitedName, DELIMITERText) > 0
                                            j = j + 1
                                            LayerChild = isiDelimitedName.Substring(0, InStr(isiDelimitedName, DELIMITERText) - 1)
                                            isiDelimitedName = isiDelimitedName.Substring(InStr(isiDelimitedName, DELIMITERText) - 1 + DELIMITERText.Length, isiDelimitedName.Length - (InStr(isiDelimitedName, DELIMITERText) - 1 + DELIMITERText.Length))
                                            child2 = doc.CreateElement("field" & j)
                                            child1.AppendChild(child2)
                                            child2.AppendChild(doc.CreateTextNode(LayerChild))
                                        End While
                                        ' Whatever follows the last delimiter becomes the
                                        ' final field, so a line with n delimiters yields
                                        ' n+1 field elements.
                                        j = j + 1
                                        child2 = doc.CreateElement("field" & j)
                                        child1.AppendChild(child2)
                                        child2.AppendChild(doc.CreateTextNode(isiDelimitedName))

                                    End While
                                    ' The reader must be closed before PindahFile is handed the
                                    ' file, because an open StreamReader keeps the file locked.
                                    End Using

                                    ' PindahFile receives the file name, the source folder and the
                                    ' HISTORY folder under that source folder.
                                    PindahFile(FlatFileName, PATHText, PATHText & "HISTORY")
                                    rootDocXML.AppendChild(rootDocXML.OwnerDocument.ImportNode(doc.DocumentElement, True))
                                End If

                            End If
                        End If
                    ElseIf DOCTYPEText = "EDIFACT" Then
                        FlatFileName = getRandomFileName(PATHText, FILE_NAMEText)
                        If FlatFileName <> "" Then
                            ' The EDIFACT branch uses fixed element names (SEGMENT, ELEMENT, DATA,
                            ' and NOMOR for positions) instead of the TAG_RECORD_DATA config.
                            doc = New XmlDocument
                            root = doc.CreateElement(ELEMENT_NAMEText)
                            atribut = doc.CreateAttribute("file_name")
                            atribut.InnerText = FlatFileName
                            root.SetAttributeNode(atribut)
                            doc.AppendChild(root)

                            ' The whole file is loaded into Memo1 and the original is deleted, so
                            ' escapes can be replaced across the full text before it is written
                            ' back.
                            Memo1.Clear()
                            If File.Exists(PATHText & FlatFileName) Then
                                Memo1.Text = GetFileContents(PATHText & FlatFileName, "")
                                File.Delete(PATHText & FlatFileName)
                            End If

                            ' In EDIFACT "?" is the release character, so "??", "?'", "?+" and
                            ' "?:" stand for literal characters. They are swapped for the
                            ' placeholders ~4^, ~1^, ~2^ and ~3^ so that the later splits on ', +
                            ' and : cannot break on them. "??" is handled first: in "??'" the
                            ' escaped "?" becomes "~4^", leaving "'" as a real segment terminator.
                            ' Example: "A??B" gives InStr 2, so the text before is "A", the text
                            ' from index 3 is "B", and the result is "A~4^B".
                            While InStr(Memo1.Text, "??") > 0
                                tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "??") - 1)
                                tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "??") + 1, Memo1.Text.Length - (InStr(Memo1.Text, "??") + 1))
                                Memo1.Text = tmpTransCodeEDI & "~4^" & tmpTransCodeEDI2
                            End While

                            While InStr(Memo1.Text, "?'") > 0
                                tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "?'") - 1)
                                tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "?'") + 1, Memo1.Text.Length - (InStr(Memo1.Text, "?'") + 1))
                                Memo1.Text = tmpTransCodeEDI & "~1^" & tmpTransCodeEDI2
                            End While

                            While InStr(Memo1.Text, "?+") > 0
                                tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "?+") - 1)
                                tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "?+") + 1, Memo1.Text.Length - (InStr(Memo1.Text, "?+") + 1))
                                Memo1.Text = tmpTransCodeEDI & "~2^" & tmpTransCodeEDI2
                            End While

                            While InStr(Memo1.Text, "?:") > 0
                                tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "?:") - 1)
                                tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "?:") + 1, Memo1.Text.Length - (InStr(Memo1.Text, "?:") + 1))
                                Memo1.Text = tmpTransCodeEDI & "~3^" & tmpTransCodeEDI2
                            End While

                            ' The placeholder text replaces the deleted file so it can be read
                            ' back one line at a time.
                            SaveTextToFile(Memo1.Text, PATHText & FlatFileName, "")

                            Memo1.Clear()
                            fDelimitedName = PATHText & FlatFileName
                            If File.Exists(fDelimitedName) Then
                                'read file
                                Dim sr As StreamReader = New StreamReader(fDelimitedName)
                                While sr.Peek <> -1
                                    'get isi file
                                    isiDelimitedName = sr.ReadLine()

                                    ' One line may hold several segments, each ending in "'", and
                                    ' they are peeled off one at a time. Text after the last "'"
                                    ' on a line never becomes a segment.
                                    While InStr(isiDelimitedName, "'") > 0
                                        ' j restarts for every segment, so ELEMENT numbering
                                        ' begins at 1 and the segment tag is always ELEMENT 1.
                                        j = 0
                                        EDIFACTsegment = isiDelimitedName.Substring(0, InStr(isiDelimitedName, "'") - 1)

                                        ' When "'" is the last character, the remainder is set to
                                        ' "" directly so Substring is not asked to start past the
                                        ' end.
                                        If InStr(isiDelimitedName, "'") < isiDelimitedName.Length Then
                                            isiDelimitedName = isiDelimitedName.Substring(InStr(isiDelimitedName, "'"), isiDelimitedName.Length - InStr(isiDelimitedName, "'"))
                                        Else
                                            isiDelimitedName = ""
                                        End If

                                        'Write data To parent
                                        child = doc.CreateElement("SEGMENT")
                                        root.AppendChild(child)


                                        ' The segment splits on "+" into elements. Example:
                                        ' "NAD+BY+123::9" gives ELEMENT 1 "NAD" and ELEMENT 2 "BY"
                                        ' here, and the last piece, "123::9", is handled after the
                                        ' loop.
                                        While InStr(EDIFACTsegment, "+") > 0
                                            j = j + 1
                                            EDIFACTelement = EDIFACTsegment.Substring(0, InStr(EDIFACTsegment, "+") - 1)
                                            EDIFACTsegment = EDIFACTsegment.Substring(InStr(EDIFACTsegment, "+"), EDIFACTsegment.Length - InStr(EDIFACTsegment, "+"))

                                            ' The NAME attribute is set from the first element. A
                                            ' segment with no "+" at all skips this loop and gets
                                            ' no NAME attribute.
                                            If j = 1 Then
                                                atribut = doc.CreateAttribute("NAME")
                                                atribut.InnerText = EDIFACTelement
                                                child.SetAttributeNode(atribut)
                                            End If

                                            child1 = doc.CreateElement("ELEMENT")
                                            child.AppendChild(child1)
                                            atribut = doc.CreateAttribute("NOMOR")
                                            atribut.InnerText = j
                                            child1.SetAttributeNode(atribut)

                                            ' i restarts for every element, so DATA components are
                                            ' numbered from 1.
                                            i = 0
                                            While InStr(EDIFACTelement, ":") > 0
                                                i = i + 1
                                                EDIFACTfield = EDIFACTelement.Substring(0, InStr(EDIFACTelement, ":") - 1)
                                                ' A trailing ":" leaves an empty remainder, so no
                                                ' empty DATA is added for it. Empty components
                                                ' between colons do get DATA elements: "123::9"
                                                ' yields DATA 1 "123", DATA 2 "" and DATA 3 "9".
                                                If InStr(EDIFACTelement, ":") < EDIFACTelement.Length Then
                                                    EDIFACTelement = EDIFACTelement.Substring(InStr(EDIFACTelement, ":"), EDIFACTelement.Length - InStr(EDIFACTelement, ":"))
                                                Else
                                                    EDIFACTelement = ""
                                                End If
                                                child2 = doc.CreateElement("DATA")
                                                child1.AppendChild(child2)
                                                ' Placeholders are turned back into the bare
                                                ' characters, dropping the release character, so XML
                                                ' holds the unescaped value. Each token is 3
                                                ' characters, hence the start index InStr+2.
                                                ' Example: "A~2^B" becomes "A+B".
                                                While InStr(EDIFACTfield, "~4^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~4^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~4^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~4^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & "?" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTfield, "~1^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~1^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~1^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~1^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & "'" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTfield, "~2^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~2^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~2^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~2^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & "+" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTfield, "~3^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~3^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~3^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~3^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While
                                                ' "[~^" is also mapped to ":". This method never
                                                ' writes that token itself, so it can only come from
                                                ' the input text.
                                                While InStr(EDIFACTfield, "[~^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "[~^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "[~^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "[~^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While

                                                child2.AppendChild(doc.CreateTextNode(EDIFACTfield))
                                                atribut = doc.CreateAttribute("NOMOR")
                                                atribut.InnerText = i
                                                child2.SetAttributeNode(atribut)
                                            End While

                                            ' After the last ":", or when the element has no ":"
                                            ' at all, the remainder becomes the final DATA. An
                                            ' element without ":" gets exactly one DATA, and an
                                            ' empty element such as the gap in "++" gets none.
                                            If EDIFACTelement <> "" Then
                                                i = i + 1
                                                child2 = doc.CreateElement("DATA")
                                                child1.AppendChild(child2)

                                                While InStr(EDIFACTelement, "~4^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~4^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~4^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~4^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & "?" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "~1^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~1^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~1^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~1^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & "'" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "~2^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~2^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~2^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~2^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & "+" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "~3^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~3^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~3^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~3^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "[~^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "[~^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "[~^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "[~^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While

                                                child2.AppendChild(doc.CreateTextNode(EDIFACTelement))
                                                atribut = doc.CreateAttribute("NOMOR")
                                                atribut.Value = i
                                                child2.SetAttributeNode(atribut)
                                            End If
                                        End While

                                        ' The text after the segment's last "+" still needs its
                                        ' own ELEMENT. It goes through the same component split
                                        ' and placeholder restore as the elements inside the loop.
                                        If EDIFACTsegment <> "" Then
                                            j = j + 1
                                            EDIFACTelement = EDIFACTsegment
                                            child1 = doc.CreateElement("ELEMENT")
                                            child.AppendChild(child1)
                                            atribut = doc.CreateAttribute("NOMOR")
                                            atribut.InnerText = j
                                            child1.SetAttributeNode(atribut)

                                            i = 0
                                            While InStr(EDIFACTelement, ":") > 0
                                                i = i + 1
                                                EDIFACTfield = EDIFACTelement.Substring(0, InStr(EDIFACTelement, ":") - 1)
                                                ' Here a trailing ":" needs no special case:
                                                ' Substring at the string's length returns "", so
                                                ' the following test adds no empty DATA.
                                                EDIFACTelement = EDIFACTelement.Substring(InStr(EDIFACTelement, ":"), EDIFACTelement.Length - InStr(EDIFACTelement, ":"))
                                                child2 = doc.CreateElement("DATA")
                                                child1.AppendChild(child2)
                                                While InStr(EDIFACTfield, "~4^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~4^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~4^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~4^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & "?" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTfield, "~1^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~1^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~1^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~1^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & "'" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTfield, "~2^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~2^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~2^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~2^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & "+" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTfield, "~3^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~3^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~3^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~3^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTfield, "[~^") > 0
                                                    tmpTransCodeEDI = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "[~^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "[~^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "[~^") + 2))
                                                    EDIFACTfield = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While

                                                child2.AppendChild(doc.CreateTextNode(EDIFACTfield))
                                                atribut = doc.CreateAttribute("NOMOR")
                                                atribut.InnerText = i
                                                child2.SetAttributeNode(atribut)
                                            End While

                                            If EDIFACTelement <> "" Then
                                                i = i + 1
                                                child2 = doc.CreateElement("DATA")
                                                child1.AppendChild(child2)

                                                While InStr(EDIFACTelement, "~4^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~4^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~4^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~4^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & "?" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "~1^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~1^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~1^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~1^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & "'" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "~2^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~2^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~2^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~2^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & "+" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "~3^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "~3^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "~3^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "~3^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While
                                                While InStr(EDIFACTelement, "[~^") > 0
                                                    tmpTransCodeEDI = EDIFACTelement.Substring(0, InStr(EDIFACTelement, "[~^") - 1)
                                                    tmpTransCodeEDI2 = EDIFACTelement.Substring(InStr(EDIFACTelement, "[~^") + 2, EDIFACTelement.Length - (InStr(EDIFACTelement, "[~^") + 2))
                                                    EDIFACTelement = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                                End While

                                                child2.AppendChild(doc.CreateTextNode(EDIFACTelement))
                                                atribut = doc.CreateAttribute("NOMOR")
                                                atribut.Value = i
                                                child2.SetAttributeNode(atribut)
                                            End If
                                        End If
                                    End While

                                End While
                                sr.Close()
                                sr.Dispose()

                                ' The placeholder file is read back and deleted again so it can be
                                ' rewritten with the escapes restored.
                                Memo1.Clear()
                                If File.Exists(PATHText & FlatFileName) Then
                                    Memo1.Text = GetFileContents(PATHText & FlatFileName, "")
                                    File.Delete(PATHText & FlatFileName)
                                End If

                                ' The reverse mapping puts the original release sequences back.
                                ' Example: "A~1^B" becomes "A?'B". "[~^" becomes a plain ":".
                                While InStr(Memo1.Text, "~4^") > 0
                                    tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "~4^") - 1)
                                    tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "~4^") + 2, Memo1.Text.Length - (InStr(Memo1.Text, "~4^") + 2))
                                    Memo1.Text = tmpTransCodeEDI & "??" & tmpTransCodeEDI2
                                End While
                                While InStr(Memo1.Text, "~1^") > 0
                                    tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "~1^") - 1)
                                    tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "~1^") + 2, Memo1.Text.Length - (InStr(Memo1.Text, "~1^") + 2))
                                    Memo1.Text = tmpTransCodeEDI & "?'" & tmpTransCodeEDI2
                                End While
                                While InStr(Memo1.Text, "~2^") > 0
                                    tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "~2^") - 1)
                                    tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "~2^") + 2, Memo1.Text.Length - (InStr(Memo1.Text, "~2^") + 2))
                                    Memo1.Text = tmpTransCodeEDI & "?+" & tmpTransCodeEDI2
                                End While
                                While InStr(Memo1.Text, "~3^") > 0
                                    tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "~3^") - 1)
                                    tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "~3^") + 2, Memo1.Text.Length - (InStr(Memo1.Text, "~3^") + 2))
                                    Memo1.Text = tmpTransCodeEDI & "?:" & tmpTransCodeEDI2
                                End While
                                While InStr(Memo1.Text, "[~^") > 0
                                    tmpTransCodeEDI = Memo1.Text.Substring(0, InStr(Memo1.Text, "[~^") - 1)
                                    tmpTransCodeEDI2 = Memo1.Text.Substring(InStr(Memo1.Text, "[~^") + 2, Memo1.Text.Length - (InStr(Memo1.Text, "[~^") + 2))
                                    Memo1.Text = tmpTransCodeEDI & ":" & tmpTransCodeEDI2
                                End While

                                ' The rewritten text takes the file's original name, and that file
                                ' is then passed to PindahFile.
                                SaveTextToFile(Memo1.Text, PATHText & FlatFileName, "")
                                Memo1.Clear()

                                PindahFile(FlatFileName, PATHText, PATHText & "HISTORY")
                                ' As in the fixed-width branch, the root is deep-copied into
                                ' rootDocXML's document before it is appended.
                                Dim newNode As XmlNode = rootDocXML.OwnerDocument.ImportNode(doc.DocumentElement, True)
                                rootDocXML.AppendChild(newNode)
                            End If

                        End If
                    End If
                End If

            End If
            ' This runs after every successful branch, and also when no file was found. docXmlTemp
            ' gets the serialized result, then rootDocXML is emptied so the next call starts with
            ' no children or attributes.
            docXmlTemp = rootDocXML.OuterXml
            rootDocXML.RemoveAll()

        Catch ex As Exception
            ' Any exception, whether from malformed config, a short line or a bad tag, ends the
            ' call here. The docXmlTemp snapshot and the clearing of rootDocXML are skipped, so
            ' anything already appended stays for the next call.
            writerorr("ERROR =>> " & ex.ToString & Environment.NewLine & " MESSAGE =>> " & ex.Message)
        End Try

    End Sub

#End Region
End Class
