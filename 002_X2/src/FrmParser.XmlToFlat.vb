Imports System.Net.Dns
Imports System.Security.Principal
Imports System.Net.Mail

Imports System.Xml

Partial Public Class FrmParser
    Inherits Form

    ''' <summary>
    ''' Renders one mapping definition into the text of Memo1 and then writes Memo1 to a file.
    ''' global_element is the mapping element, and its PATH, FILE_NAME, UNIX_FILE_NAME, DOC_NUMBER
    ''' and DOCTYPE children steer the run. A non-empty DOC_NUMBER makes docFromXSL(DOC_NUMBER) the
    ''' source; an empty one makes docXML the source. The mapping then picks fixed-width columns,
    ''' delimited columns or EDIFACT segments. Every finished line goes to AppendToMemo, so the
    ''' order of lines in the file is the order of the traversal. Any exception ends the run in the
    ''' Catch, where it is logged through writerorr.
    ''' </summary>
    Private Sub XML_TO_FLAT(ByVal global_element As XmlNode)

        ' Loop counters. L_1 walks the main loop nodes, L_1_1 the STRUCTURE layers, L_2 the rows
        ' matched by one layer and COL the columns of a row. L_1G walks the group definitions,
        ' L_2G the nodes matched by one group and L_3G the layers of that group.
        Dim L_1, L_1_1, L_2, COL, L_1G, L_2G, L_3G As Integer
        ' Counters for the two EDIFACT branches: SEGMENT elements, the ELEMENT children of one
        ' segment, and the DATA children of one element.
        Dim segmen_count, element_count, field_count As Integer
        ' Used only by the pad-then-cut variant of fixed-width formatting. TenSpace is the number
        ' of spaces a short value needs to reach its column width, and spaci counts them as they
        ' are appended.
        Dim TenSpace, spaci As Integer
        ' ElementTextInDocFromXSLTemp holds the space-padded copy of a short value before it is
        ' cut to width. PT1 and PT2 hold the text before and after the character or marker being
        ' replaced in the EDIFACT escaping loops.
        Dim ElementTextInDocFromXSLTemp, PT1, PT2 As String

        ' The whole conversion runs inside one Try. Any failure stops it at that point and jumps
        ' to the Catch, so every step after it is skipped, including the save at the end. Examples
        ' are a VALUE path that matches nothing or a WIDTH that is not a number.
        Try

            ' PATHNode is read only after get_PATH reports that the element exists. When the
            ' element is missing, PATHText keeps whatever value it held before this call.
            If get_PATH(global_element) Then

                ' The InnerText of the PATH element is the output folder. Every save at the end
                ' starts with it.
                PATHText = PATHNode.InnerText

                ' An empty PATH element falls back to Global_path_EXE. So whenever a PATH element
                ' exists, PATHText ends up non-empty and the render-and-save block below is
                ' entered.
                If PATHText = "" Then

                    PATHText = Global_path_EXE

                End If

            End If

            ' FILE_NAMEText decides how the result is saved. Non-empty text writes to PATH plus a
            ' backslash plus FILE_NAME; empty text switches to the UNIX_FILE_NAME naming. If the
            ' element is absent, the previous value stays.
            If get_FILE_NAME(global_element) Then

                FILE_NAMEText = FILE_NAMENode.InnerText

            End If

            ' The UNIX_FILE_NAME block supplies FLAG, SUBFLAG and AUTOMATIC. SUBFLAG is needed
            ' before the document is walked, because it names the node whose text becomes part of
            ' the file name.
            If get_UNIX_FILE_NAME(global_element) Then

                ' FLAGText becomes the start of the output file name whenever FILE_NAME is empty.
                If get_FLAG(UNIX_FILE_NAMENode) Then

                    FLAGText = FLAGNode.InnerText

                End If

                If get_SUBFLAG(UNIX_FILE_NAMENode) Then

                    SUBFLAGText = FLAGNode.InnerText

                End If

                ' AUTOMATICText is compared with "NO" at save time. Any other value, including an
                ' empty one, makes the name go through GenerateUnixFileName.
                If get_AUTOMATIC(UNIX_FILE_NAMENode) Then

                    AUTOMATICText = AUTOMATICNode.InnerText

                End If

            End If

            ' Nothing is rendered and nothing is saved unless PATHText is non-empty. With no PATH
            ' element and no earlier value, the call returns without output.
            If PATHText <> "" Then

                ' A DOC_NUMBER element must exist for any output, since both the rendering and the
                ' save step sit inside this If. Its text chooses the source document.
                If get_DOC_NUMBER(global_element) Then

                    DOC_NUMBERText = DOC_NUMBERNode.InnerText

                    ' With a non-empty DOC_NUMBER, the XPath lookups of the fixed-width and
                    ' separator layouts run against docFromXSL(DOC_NUMBERText). The EDIFACT layout
                    ' of this branch is the exception: it reloads docXML from docXml2Temp instead.
                    If DOC_NUMBERText <> "" Then

                        ' A non-empty SUBFLAG is an XPath into the source document. The text of
                        ' its first match is kept in nmfilecustom and later placed after FLAG and
                        ' a dot in the file name. For example, FLAG "ORD" and node text "123" give
                        ' "ORD.123".
                        If SUBFLAGText <> "" Then

                            ' SelectSingleNode returns Nothing when the SUBFLAG path matches no
                            ' node. Reading InnerText then throws, so the path must match for the
                            ' run to continue.
                            docnodetmp = docFromXSL(DOC_NUMBERText).SelectSingleNode(SUBFLAGText)
                            nmfilecustom = docnodetmp.InnerText

                        End If

                        ' DOCTYPEText is read here, but the fixed-width and separator layouts are
                        ' chosen only by which child element exists. The text itself is compared
                        ' with "EDIFACT" only when neither FIXWIDTH nor SEPARATOR is present.
                        If get_DOCTYPE(global_element) Then

                            DOCTYPEText = DOCTYPENode.InnerText

                            ' Fixed-width layout. Each output line is the concatenation of its
                            ' column values, and each value is cut or padded with spaces to its
                            ' WIDTH, with nothing between columns.
                            If get_FIXWIDTH(DOCTYPENode) Then

                                ' STRUCTURE describes the walk. It can hold a LOOPADDRESS for the
                                ' repeating main node, LAYER entries that produce lines, GROUPS
                                ' entries for nested repeats, and a single GROUP entry.
                                If get_STRUCTURE(FIXWIDTHNode) Then

                                    ' With a LOOPADDRESS, the STRUCTURE repeats once per matching
                                    ' node. Without one, the Else branch further down renders the
                                    ' STRUCTURE layers against the document itself.
                                    If get_LOOPADDRESS(STRUCTURENode) Then

                                        ' LOOPADDRESSText is copied right after each
                                        ' get_LOOPADDRESS call. The nested calls below read
                                        ' LOOPADDRESSNode again for layers and groups, and the
                                        ' copy keeps this path.
                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                        ' MainLoopAddrInDocFromXSL holds every node that matches
                                        ' the STRUCTURE loop path, in document order. Each of them
                                        ' becomes the context node for the layers and groups
                                        ' below. A path with no matches produces no lines from
                                        ' this block.
                                        MainLoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                        ' For each main node the output order is: all STRUCTURE
                                        ' layers, then every GROUPS entry, then the single GROUP
                                        ' entry. So with two main nodes, all lines of the first
                                        ' node are written before any line of the second.
                                        For L_1 = 0 To MainLoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L1
                                            ' get_LAYER is called again for every main node. The
                                            ' group code later in the same iteration calls
                                            ' get_LAYER on group elements and then reads
                                            ' LAYERNode, so LAYERNode has to be refilled from
                                            ' STRUCTURE at this point.
                                            If get_LAYER(STRUCTURENode) Then

                                                ' VB evaluates the bound LAYERNode.Count - 1 once,
                                                ' when the For starts. A layer list with no entries
                                                ' skips the loop.
                                                For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                                    ' A layer with its own LOOPADDRESS yields one line
                                                    ' per node it matches. A layer without one yields a
                                                    ' single line, with its VALUE paths read relative to
                                                    ' the main node.
                                                    If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                        ' The layer's loop path replaces the STRUCTURE path
                                                        ' in LOOPADDRESSText. The main node list was already
                                                        ' built, so that list is not affected.
                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                        ' The layer path is evaluated with the current main
                                                        ' node as its context. A relative path therefore
                                                        ' only finds nodes inside that main node's subtree,
                                                        ' never rows that belong to other main nodes.
                                                        LoopAddrInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectNodes(LOOPADDRESSText)

                                                        ' Each node matched by the layer path becomes
                                                        ' exactly one output line. Zero matches write
                                                        ' nothing for this layer.
                                                        For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L2
                                                            ' SelText1 holds one formatted column and SelText2
                                                            ' the line being built. Both are cleared for every
                                                            ' row, so no text carries over from the previous
                                                            ' line.
                                                            SelText1 = ""
                                                            SelText2 = ""
                                                            ' If the layer has no CONTENT or no COLUMN elements,
                                                            ' SelText2 stays empty. The empty line is still
                                                            ' handed to AppendToMemo.
                                                            If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                If get_COLUMN(CONTENTNode) Then

                                                                    ' Columns are appended in the order of their COLUMN
                                                                    ' elements, and that order is their left-to-right
                                                                    ' order in the line.
                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                        ' VALUEText and WIDTHText are assigned only when the
                                                                        ' element exists. A column that lacks VALUE or WIDTH
                                                                        ' therefore reuses the text of the previous column,
                                                                        ' or of the last column handled before.
                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                        If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                        ' CInt turns the WIDTH text into the column width,
                                                                        ' so "10" gives 10. Non-numeric or empty text throws
                                                                        ' InvalidCastException and ends the run in the
                                                                        ' Catch.
                                                                        FixLengthText = CInt(WIDTHText)

                                                                        ' VALUE is an XPath evaluated against the current
                                                                        ' layer row, and its first match supplies the column
                                                                        ' text. If nothing matches, SelectSingleNode returns
                                                                        ' Nothing and reading InnerText on the next line
                                                                        ' throws.
                                                                        ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                        ' InnerText concatenates all text inside the matched
                                                                        ' node, so a VALUE pointing at an element with
                                                                        ' children yields their text run together.
                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                        ' A value longer than or equal to the width is cut
                                                                        ' to exactly the width, and a shorter value is kept
                                                                        ' whole for padding below. For width 5, "ABCDEFG"
                                                                        ' becomes "ABCDE" and "ABC" stays "ABC".
                                                                        If FixLengthText <= ElementTextInDocFromXSL.Length Then
                                                                            SelText1 = ElementTextInDocFromXSL.Substring(0, FixLengthText)
                                                                        Else
                                                                            SelText1 = ElementTextInDocFromXSL
                                                                        End If

                                                                        ' Pads with spaces, counting from the value's own
                                                                        ' length up to the width. For "ABC" at width 5 the
                                                                        ' loop runs twice, from 3 to 5, and gives "ABC  ". A
                                                                        ' value at or over the width gets no spaces.
                                                                        TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                        Do While TmpFixLengthText < FixLengthText
                                                                            SelText1 = SelText1 + " "
                                                                            TmpFixLengthText = TmpFixLengthText + 1
                                                                        Loop

                                                                        ' Columns are joined with nothing between them, so
                                                                        ' each column's position in the line comes only from
                                                                        ' the widths before it. With widths 5 and 3, the
                                                                        ' second column takes characters 6 to 8.
                                                                        SelText2 = SelText2 + SelText1

                                                                    Next COL

                                                                End If

                                                            End If

                                                            ' One call per row. AppendToMemo receives the
                                                            ' finished line, and Memo1 collects every line of
                                                            ' the run until the save at the end.
                                                            AppendToMemo(Me.Memo1, SelText2)

                                                        Next L_2

                                                    Else

                                                        ' Branch for a layer without LOOPADDRESS. It
                                                        ' produces exactly one line for the current main
                                                        ' node, so the line repeats once per main node.
                                                        SelText1 = ""
                                                        SelText2 = ""
                                                        ' As in the looping case, a missing CONTENT or
                                                        ' COLUMN still leads to an empty line being appended
                                                        ' below.
                                                        If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                            If get_COLUMN(CONTENTNode) Then

                                                                ' Columns are formatted in COLUMN order, as for the
                                                                ' looped rows.
                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                    ' VALUE and WIDTH are again assigned only when
                                                                    ' present, so missing elements reuse the previous
                                                                    ' column's text.
                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                    ' The same CInt conversion applies: the width text
                                                                    ' must be numeric, or the run stops in the Catch.
                                                                    FixLengthText = CInt(WIDTHText)

                                                                    ' With no layer row to use as context, VALUE paths
                                                                    ' are read relative to the current main node.
                                                                    ElementNodeInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectSingleNode(VALUEText)
                                                                    ' The first matching node's full text is the column
                                                                    ' value. A VALUE path with no match makes this line
                                                                    ' throw.
                                                                    ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                    ' Takes the first FixLengthText characters, so a
                                                                    ' longer value is cut to the column width: "ABCDEFG"
                                                                    ' at width 5 gives "ABCDE".
                                                                    SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                    TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                    Do While TmpFixLengthText < FixLengthText
                                                                        SelText1 = SelText1 + " "
                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                    Loop

                                                                    ' The formatted column is appended directly after
                                                                    ' the previous one, with no separator.
                                                                    SelText2 = SelText2 + SelText1

                                                                Next COL

                                                            End If

                                                        End If

                                                        ' The single line for this main node goes to Memo1,
                                                        ' after all rows of the layers listed before it.
                                                        AppendToMemo(Me.Memo1, SelText2)

                                                    End If

                                                Next L_1_1

                                            End If

                                            ' GROUPS holds a list of group definitions. They are
                                            ' processed in order, after all STRUCTURE layers of
                                            ' the current main node have been written.
                                            If get_GROUPS(STRUCTURENode) Then

                                                ' L_1G walks the group definitions. VB reads
                                                ' GROUPSNode.Count once when the For starts.
                                                For L_1G = 0 To GROUPSNode.Count - 1

                                                    ' A group with a LOOPADDRESS repeats for each node
                                                    ' matching that path under the current main node. A
                                                    ' group without one renders its layers against the
                                                    ' whole document.
                                                    If get_LOOPADDRESS(GROUPSNode.Item(L_1G)) Then

                                                        ' The group path is copied right away, because
                                                        ' get_LOOPADDRESS is called again for the group's
                                                        ' layers and LOOPADDRESSNode then changes.
                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                        ' Sub1LoopAddrInDocFromXSL holds the group's
                                                        ' repeating nodes inside the current main node. Each
                                                        ' of them becomes the context for the group's
                                                        ' layers.
                                                        Sub1LoopAddrInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectNodes(LOOPADDRESSText)

                                                        ' For each group node, all of its layers are written
                                                        ' before the next group node starts. With two group
                                                        ' nodes and layers H and D, the order is H1, D1
                                                        ' rows, H2, D2 rows.
                                                        For L_2G = 0 To Sub1LoopAddrInDocFromXSL.Count - 1

                                                            ' get_LAYER on the group element refills LAYERNode
                                                            ' with this group's own layers. From here on,
                                                            ' LAYERNode no longer refers to the STRUCTURE
                                                            ' layers.
                                                            If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                                ' L_3G walks the group's layers in order.
                                                                For L_3G = 0 To LAYERNode.Count - 1

                                                                    ' The same two cases apply as for STRUCTURE layers.
                                                                    ' With a LOOPADDRESS there is one line per match
                                                                    ' below the group node; without one there is a
                                                                    ' single line read from the group node itself.
                                                                    If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                        ' The layer path overwrites LOOPADDRESSText. The
                                                                        ' group's node list was already built above, so it
                                                                        ' is not affected.
                                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                        ' The current group node is the context, so the
                                                                        ' layer's rows are limited to that node's subtree.
                                                                        LoopAddrInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectNodes(LOOPADDRESSText)

                                                                        ' Each matched row of the group layer produces one
                                                                        ' line.
                                                                        For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L2
                                                                            ' The column and line buffers start empty for every
                                                                            ' row of the group layer.
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            ' A group layer without CONTENT or COLUMN still
                                                                            ' appends an empty line for each matched row.
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    ' Columns are added left to right in COLUMN order.
                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        ' Missing VALUE or WIDTH elements leave the previous
                                                                                        ' column's texts in place.
                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                        ' A non-numeric or empty width stops the run here
                                                                                        ' through InvalidCastException.
                                                                                        FixLengthText = CInt(WIDTHText)

                                                                                        ' Each VALUE path is evaluated relative to the group
                                                                                        ' layer's row node, and only its first match is
                                                                                        ' used.
                                                                                        ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                        ' The row value is cut to the first FixLengthText
                                                                                        ' characters. At width 4, "123456" becomes "1234".
                                                                                        SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                                        TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                                        Do While TmpFixLengthText < FixLengthText
                                                                                            SelText1 = SelText1 + " "
                                                                                            TmpFixLengthText = TmpFixLengthText + 1
                                                                                        Loop

                                                                                        ' Appends the column to the line with no separator,
                                                                                        ' so offsets are the sums of the earlier widths.
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' One line per row of the group layer reaches Memo1.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        Next L_2

                                                                    Else
                                                                        ' Group layer without its own loop path. It produces
                                                                        ' one line per group node.
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        ' Without CONTENT or COLUMN, this single line is
                                                                        ' empty but still appended.
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                ' Columns are built in COLUMN order.
                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                    ' The width text must convert with CInt, or the run
                                                                                    ' ends in the Catch.
                                                                                    FixLengthText = CInt(WIDTHText)

                                                                                    ' There is no row node here, so VALUE is read
                                                                                    ' relative to the current group node.
                                                                                    ElementNodeInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectSingleNode(VALUEText)

                                                                                    ' The text of the first match is used. If nothing
                                                                                    ' matches, this line throws.
                                                                                    ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                    ' Pads a short value before cutting. For "AB" at
                                                                                    ' width 5, TenSpace is 3, the copy becomes "AB   ",
                                                                                    ' and Substring(0, 5) keeps all five characters. A
                                                                                    ' value at or over the width goes straight to
                                                                                    ' Substring and is cut, so "ABCDEFG" gives "ABCDE".
                                                                                    If ElementTextInDocFromXSL.Length < FixLengthText Then
                                                                                        ' TenSpace is how many characters the value falls
                                                                                        ' short of the width, and it is always positive
                                                                                        ' inside this branch.
                                                                                        TenSpace = FixLengthText - ElementTextInDocFromXSL.Length
                                                                                        ElementTextInDocFromXSLTemp = ElementTextInDocFromXSL
                                                                                        ' Adds one space per missing character. The original
                                                                                        ' ElementTextInDocFromXSL is left untouched.
                                                                                        For spaci = 1 To TenSpace
                                                                                            ElementTextInDocFromXSLTemp = ElementTextInDocFromXSLTemp + " "
                                                                                        Next
                                                                                        ' After padding, the copy is exactly FixLengthText
                                                                                        ' long, so this Substring keeps the whole padded
                                                                                        ' text.
                                                                                        SelText1 = ElementTextInDocFromXSLTemp.Substring(0, FixLengthText)
                                                                                    Else
                                                                                        ' A value that already reaches the width is cut to
                                                                                        ' exactly FixLengthText characters.
                                                                                        SelText1 = ElementTextInDocFromXSL.Substring(0, FixLengthText)
                                                                                    End If

                                                                                    TmpFixLengthText = SelText1.Length
                                                                                    Do While TmpFixLengthText < FixLengthText
                                                                                        SelText1 = SelText1 + " "
                                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                                    Loop

                                                                                    ' The fixed-width column is added to the line.
                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' One line per group node reaches Memo1.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    End If

                                                                Next L_3G

                                                            End If

                                                        Next L_2G

                                                    Else

                                                        ' Branch for a group without LOOPADDRESS. Its layers
                                                        ' are still rendered inside the main-node loop, but
                                                        ' their paths are evaluated against the whole
                                                        ' document, so the lines they produce repeat once
                                                        ' for each main node.
                                                        If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                            ' Walks this group's layers, which get_LAYER has
                                                            ' just placed in LAYERNode.
                                                            For L_3G = 0 To LAYERNode.Count - 1

                                                                ' A layer with a loop path gives one line per match
                                                                ' in the document. A layer without one gives a
                                                                ' single line.
                                                                If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                    ' The layer's path is copied before any further
                                                                    ' getter call changes LOOPADDRESSNode.
                                                                    LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                    ' The document itself is the context. Its matches
                                                                    ' are therefore the same for every main node,
                                                                    ' whatever the main node's position.
                                                                    LoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                                                    ' Each document-wide match of the layer path becomes
                                                                    ' one line.
                                                                    For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1

                                                                        ' The buffers are cleared so each document-wide row
                                                                        ' starts a fresh line.
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                ' Columns follow the COLUMN order of the layer.
                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                    ' The column width comes from WIDTH and must be
                                                                                    ' numeric text.
                                                                                    FixLengthText = CInt(WIDTHText)

                                                                                    ' VALUE is read relative to the matched row, not to
                                                                                    ' the main node.
                                                                                    ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                    ' Cuts the row value to the width, so "ABCDEFG" at
                                                                                    ' width 5 gives "ABCDE".
                                                                                    SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                                    TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                                    Do While TmpFixLengthText < FixLengthText
                                                                                        SelText1 = SelText1 + " "
                                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                                    Loop

                                                                                    ' The column joins the line with no separator.
                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The row's line is appended. The same rows come
                                                                        ' again for the next main node, since the
                                                                        ' document-wide match does not change.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    Next L_2

                                                                Else

                                                                    ' Layer with no loop path inside a group with none.
                                                                    ' The line is built straight from the document.
                                                                    SelText1 = ""
                                                                    SelText2 = ""
                                                                    If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                        If get_COLUMN(CONTENTNode) Then

                                                                            ' Columns are again formatted in COLUMN order.
                                                                            For COL = 0 To COLUMNNode.Count - 1

                                                                                If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                FixLengthText = CInt(WIDTHText)

                                                                                ' With no loop context at all, VALUE is evaluated
                                                                                ' against the document. The line therefore carries
                                                                                ' the same text for every main node.
                                                                                ElementNodeInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectSingleNode(VALUEText)
                                                                                ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                ' The document-level value is cut to the column
                                                                                ' width.
                                                                                SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                                TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                                Do While TmpFixLengthText < FixLengthText
                                                                                    SelText1 = SelText1 + " "
                                                                                    TmpFixLengthText = TmpFixLengthText + 1
                                                                                Loop

                                                                                ' Columns are concatenated into one line.
                                                                                SelText2 = SelText2 + SelText1

                                                                            Next COL

                                                                        End If

                                                                    End If

                                                                    ' This single document-level line is appended once
                                                                    ' per layer for every main node.
                                                                    AppendToMemo(Me.Memo1, SelText2)

                                                                End If

                                                            Next L_3G

                                                        End If

                                                    End If

                                                Next L_1G

                                            End If


                                            ' A single GROUP element, as opposed to the GROUPS
                                            ' list, is handled after all GROUPS entries of the
                                            ' current main node. It follows the same rules but
                                            ' reads GROUPNode.
                                            If get_GROUP(STRUCTURENode) Then

                                                ' With a LOOPADDRESS, the GROUP repeats per matching
                                                ' node under the main node. Without one, its layers
                                                ' read from the whole document.
                                                If get_LOOPADDRESS(GROUPNode) Then

                                                    ' The GROUP's own loop path is copied before the
                                                    ' layer calls change LOOPADDRESSNode.
                                                    LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                    ' Nodes of the GROUP inside the current main node.
                                                    ' Each one is the context for the GROUP's layers.
                                                    Sub1LoopAddrInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectNodes(LOOPADDRESSText)

                                                    ' For each GROUP node, every layer is written before
                                                    ' the next node, which keeps each node's lines
                                                    ' together.
                                                    For L_2G = 0 To Sub1LoopAddrInDocFromXSL.Count - 1

                                                        ' get_LAYER on GROUPNode switches LAYERNode to the
                                                        ' GROUP's layers. This is repeated for every GROUP
                                                        ' node.
                                                        If get_LAYER(GROUPNode) Then

                                                            ' L_3G walks the GROUP's layers.
                                                            For L_3G = 0 To LAYERNode.Count - 1

                                                                ' Again, a layer path gives one line per match and
                                                                ' no path gives a single line.
                                                                If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                    ' The layer's path replaces the GROUP path in
                                                                    ' LOOPADDRESSText.
                                                                    LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                    ' Rows are searched only below the current GROUP
                                                                    ' node.
                                                                    LoopAddrInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectNodes(LOOPADDRESSText)

                                                                    ' One output line per matched row of the GROUP
                                                                    ' layer.
                                                                    For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L2
                                                                        ' Buffers are reset for each GROUP layer row.
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                ' Columns in COLUMN order form the line from left to
                                                                                ' right.
                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                    ' The width must be numeric. Any conversion failure
                                                                                    ' is handled by the Catch.
                                                                                    FixLengthText = CInt(WIDTHText)

                                                                                    ' The first node matching VALUE under the row
                                                                                    ' supplies the column text.
                                                                                    ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                    ' The row value is cut to the width, for example
                                                                                    ' "20240101XYZ" at width 8 gives "20240101".
                                                                                    SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                                    TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                                    Do While TmpFixLengthText < FixLengthText
                                                                                        SelText1 = SelText1 + " "
                                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                                    Loop

                                                                                    ' Adds the column to the line with no separator.
                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The GROUP layer's row line is added to Memo1.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    Next L_2

                                                                Else
                                                                    ' GROUP layer without a loop path. It gives one line
                                                                    ' per GROUP node.
                                                                    SelText1 = ""
                                                                    SelText2 = ""
                                                                    If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                        If get_COLUMN(CONTENTNode) Then

                                                                            ' Columns are formatted in COLUMN order.
                                                                            For COL = 0 To COLUMNNode.Count - 1

                                                                                If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                ' The width text is converted with CInt for this
                                                                                ' column.
                                                                                FixLengthText = CInt(WIDTHText)

                                                                                ' VALUE is resolved relative to the current GROUP
                                                                                ' node.
                                                                                ElementNodeInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectSingleNode(VALUEText)

                                                                                ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                ' The GROUP node's value is cut to the column width.
                                                                                SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                                TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                                Do While TmpFixLengthText < FixLengthText
                                                                                    SelText1 = SelText1 + " "
                                                                                    TmpFixLengthText = TmpFixLengthText + 1
                                                                                Loop

                                                                                ' The column text is appended to the line.
                                                                                SelText2 = SelText2 + SelText1

                                                                            Next COL

                                                                        End If

                                                                    End If

                                                                    ' One line per GROUP node and layer goes to Memo1.
                                                                    AppendToMemo(Me.Memo1, SelText2)

                                                                End If

                                                            Next L_3G

                                                        End If

                                                    Next L_2G

                                                Else

                                                    ' GROUP without a loop path. Each layer reads from
                                                    ' the whole document, again once per main node.
                                                    If get_LAYER(GROUPNode) Then

                                                        ' Walks the GROUP's layers for this main node.
                                                        For L_3G = 0 To LAYERNode.Count - 1

                                                            ' A layer with a path loops over document-wide
                                                            ' matches; a layer without one makes one
                                                            ' document-level line.
                                                            If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                ' Copies the layer path before LOOPADDRESSNode is
                                                                ' touched again.
                                                                LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                ' The path is evaluated against the whole
                                                                ' transformed document, independent of the current
                                                                ' main node.
                                                                LoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                                                ' Each document-wide match gives one line.
                                                                For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1

                                                                    ' Fresh buffers for each document-wide row.
                                                                    SelText1 = ""
                                                                    SelText2 = ""
                                                                    If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                        If get_COLUMN(CONTENTNode) Then

                                                                            ' Columns are built in COLUMN order.
                                                                            For COL = 0 To COLUMNNode.Count - 1

                                                                                If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                ' The width is converted from WIDTH text.
                                                                                FixLengthText = CInt(WIDTHText)

                                                                                ' VALUE is read relative to the row found in the
                                                                                ' document.
                                                                                ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                ' The row value is cut to the first FixLengthText
                                                                                ' characters.
                                                                                SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                                TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                                Do While TmpFixLengthText < FixLengthText
                                                                                    SelText1 = SelText1 + " "
                                                                                    TmpFixLengthText = TmpFixLengthText + 1
                                                                                Loop

                                                                                ' The column text is concatenated onto the line.
                                                                                SelText2 = SelText2 + SelText1

                                                                            Next COL

                                                                        End If

                                                                    End If

                                                                    ' The line for this document-wide row is appended.
                                                                    AppendToMemo(Me.Memo1, SelText2)

                                                                Next L_2

                                                            Else

                                                                ' A layer with no loop path builds one line read
                                                                ' straight from the document.
                                                                SelText1 = ""
                                                                SelText2 = ""
                                                                If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                    If get_COLUMN(CONTENTNode) Then

                                                                        ' Columns follow COLUMN order.
                                                                        For COL = 0 To COLUMNNode.Count - 1

                                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                            If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                            ' The width must be numeric text.
                                                                            FixLengthText = CInt(WIDTHText)

                                                                            ' VALUE is evaluated against the document root. It
                                                                            ' returns the same node whichever main node is
                                                                            ' current.
                                                                            ElementNodeInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectSingleNode(VALUEText)
                                                                            ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                            ' The value is cut to the column width.
                                                                            SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                                            TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                                            Do While TmpFixLengthText < FixLengthText
                                                                                SelText1 = SelText1 + " "
                                                                                TmpFixLengthText = TmpFixLengthText + 1
                                                                            Loop

                                                                            ' The column text is added to the line.
                                                                            SelText2 = SelText2 + SelText1

                                                                        Next COL

                                                                    End If

                                                                End If

                                                                ' The document-level line is appended.
                                                                AppendToMemo(Me.Memo1, SelText2)

                                                            End If

                                                        Next L_3G

                                                    End If

                                                End If

                                            End If


                                        Next L_1

                                    Else

                                        ' STRUCTURE without a LOOPADDRESS. No main loop runs, and
                                        ' the layers are read against the whole transformed
                                        ' document.
                                        If get_LAYER(STRUCTURENode) Then

                                            For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                            If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                ' The layer's path is copied for the document-wide
                                                ' search.
                                                LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                ' With no main node, the layer path is evaluated
                                                ' against the document itself.
                                                LoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                                ' Every match of the layer path becomes one output
                                                ' line.
                                                For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L2
                                                    ' Buffers are cleared per row.
                                                    SelText1 = ""
                                                    SelText2 = ""
                                                    If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                        If get_COLUMN(CONTENTNode) Then

                                                            ' Columns are appended in COLUMN order.
                                                            For COL = 0 To COLUMNNode.Count - 1

                                                                If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                ' The width text is converted with CInt, and a
                                                                ' failure ends the run.
                                                                FixLengthText = CInt(WIDTHText)

                                                                ' VALUE is read relative to the current row.
                                                                ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                ' Pads first and cuts afterwards, so short values
                                                                ' fit the width. For "AB" at width 4, TenSpace is 2,
                                                                ' the copy becomes "AB  ", and Substring(0, 4) keeps
                                                                ' all of it. A longer value is cut directly:
                                                                ' "ABCDEF" at width 4 gives "ABCD".
                                                                If ElementTextInDocFromXSL.Length < FixLengthText Then
                                                                    ' TenSpace is the shortfall between the width and
                                                                    ' the value's length.
                                                                    TenSpace = FixLengthText - ElementTextInDocFromXSL.Length
                                                                    ElementTextInDocFromXSLTemp = ElementTextInDocFromXSL
                                                                    ' One space per missing character is added to the
                                                                    ' copy, not to the original value.
                                                                    For spaci = 1 To TenSpace
                                                                        ElementTextInDocFromXSLTemp = ElementTextInDocFromXSLTemp + " "
                                                                    Next
                                                                    ' The padded copy has exactly the width, so
                                                                    ' Substring keeps it whole.
                                                                    SelText1 = ElementTextInDocFromXSLTemp.Substring(0, FixLengthText)
                                                                Else
                                                                    ' A value at or over the width is cut to exactly
                                                                    ' FixLengthText characters.
                                                                    SelText1 = ElementTextInDocFromXSL.Substring(0, FixLengthText)
                                                                End If

                                                                TmpFixLengthText = SelText1.Length
                                                                Do While TmpFixLengthText < FixLengthText
                                                                    SelText1 = SelText1 + " "
                                                                    TmpFixLengthText = TmpFixLengthText + 1
                                                                Loop

                                                                ' The column is appended to the line.
                                                                SelText2 = SelText2 + SelText1

                                                            Next COL

                                                        End If

                                                    End If

                                                    ' The row's line goes to Memo1.
                                                    AppendToMemo(Me.Memo1, SelText2)

                                                Next L_2

                                            Else

                                                ' A layer without a loop path gives one line from
                                                ' the document.
                                                SelText1 = ""
                                                SelText2 = ""
                                                If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                    If get_COLUMN(CONTENTNode) Then

                                                        ' Columns in COLUMN order.
                                                        For COL = 0 To COLUMNNode.Count - 1

                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                            If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                            ' The width is converted from text.
                                                            FixLengthText = CInt(WIDTHText)

                                                            ' VALUE is resolved against the whole transformed
                                                            ' document.
                                                            ElementNodeInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectSingleNode(VALUEText)
                                                            ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                            ' The document-level value is cut to the width.
                                                            SelText1 = Strings.Left(ElementTextInDocFromXSL, FixLengthText)

                                                            TmpFixLengthText = ElementTextInDocFromXSL.Length
                                                            Do While TmpFixLengthText < FixLengthText
                                                                SelText1 = SelText1 + " "
                                                                TmpFixLengthText = TmpFixLengthText + 1
                                                            Loop

                                                            ' The column joins the line.
                                                            SelText2 = SelText2 + SelText1

                                                        Next COL

                                                    End If

                                                End If

                                                ' The single document-level line is appended.
                                                AppendToMemo(Me.Memo1, SelText2)

                                            End If

                                            Next L_1_1

                                        End If

                                    End If

                                End If

                            Else

                                ' Delimited layout. Columns are joined with DELIMITER, and
                                ' POSITIONDELIMITER decides where delimiters sit around each
                                ' value. Widths are not read here, so values keep their full
                                ' length.
                                If get_SEPARATOR(DOCTYPENode) Then

                                    ' POSITIONDELIMITERText holds the placement code tested in
                                    ' every column loop below: "01", "10", "00" or "11".
                                    If get_POSITIONDELIMITER(SEPARATORNode) Then

                                        ' If the element is absent, POSITIONDELIMITERText keeps
                                        ' whatever value it held before this call.
                                        POSITIONDELIMITERText = POSITIONDELIMITERNode.InnerText

                                    End If

                                    ' DELIMITERText is inserted exactly as written and may be
                                    ' longer than one character. With an empty DELIMITER, the
                                    ' values are simply run together.
                                    If get_DELIMITER(SEPARATORNode) Then

                                        DELIMITERText = DELIMITERNode.InnerText

                                    End If

                                    ' In this layout the STRUCTURE is read from inside SEPARATOR
                                    ' rather than FIXWIDTH, and it is walked with the same
                                    ' main-loop, layer and group rules.
                                    If get_STRUCTURE(SEPARATORNode) Then

                                        ' With a LOOPADDRESS the structure repeats per main node.
                                        ' Without one, the Else branch renders all STRUCTURE
                                        ' layers against the document.
                                        If get_LOOPADDRESS(STRUCTURENode) Then

                                            ' The STRUCTURE path is copied before the layer and
                                            ' group calls reuse LOOPADDRESSNode.
                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                            ' The main nodes are selected from the transformed
                                            ' document, in document order.
                                            MainLoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                            ' Per main node, the order is: all STRUCTURE layers,
                                            ' then the GROUPS entries, then the single GROUP entry.
                                            For L_1 = 0 To MainLoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L1
                                                ' LAYERNode is refilled from STRUCTURE for each main
                                                ' node, because the group handling below replaces it
                                                ' with group layers.
                                                If get_LAYER(STRUCTURENode) Then

                                                    ' Walks the STRUCTURE layers. The bound is fixed
                                                    ' when the loop starts.
                                                    For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                                        ' A layer path gives one delimited line per match.
                                                        ' No path gives one line read from the main node.
                                                        If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                            ' The layer path is copied into LOOPADDRESSText.
                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                            ' Rows are searched only inside the current main
                                                            ' node.
                                                            LoopAddrInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectNodes(LOOPADDRESSText)

                                                            ' Each matched row becomes one delimited line.
                                                            For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L2
                                                                ' The column and line buffers start empty for each
                                                                ' row.
                                                                SelText1 = ""
                                                                SelText2 = ""
                                                                ' Without CONTENT or COLUMN, an empty line is still
                                                                ' appended for the row.
                                                                If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                    If get_COLUMN(CONTENTNode) Then

                                                                        ' Columns are written in COLUMN order. COL also
                                                                        ' decides which column counts as first or last for
                                                                        ' the placement codes.
                                                                        For COL = 0 To COLUMNNode.Count - 1

                                                                            ' Only VALUE is read in this layout. A column
                                                                            ' without VALUE reuses the previous path.
                                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                            ' VALUE is an XPath relative to the row. A path with
                                                                            ' no match makes InnerText throw on the next line.
                                                                            ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                            ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                            ' The code chooses the delimiter placement. With
                                                                            ' columns A, B, C and delimiter "|": "01" gives
                                                                            ' "A|B|C|", "10" gives "|A|B|C", "00" gives "A|B|C"
                                                                            ' and "11" gives "|A|B|C|".
                                                                            If POSITIONDELIMITERText = "01" Then
                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                            ElseIf POSITIONDELIMITERText = "10" Then
                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                            ElseIf POSITIONDELIMITERText = "00" Then
                                                                                ' COL = COLUMNNode.Count - 1 marks the last column,
                                                                                ' the only one written without a delimiter in mode
                                                                                ' "00". With a single column, the line is just the
                                                                                ' bare value.
                                                                                If COL = COLUMNNode.Count - 1 Then
                                                                                    SelText1 = ElementTextInDocFromXSL
                                                                                Else
                                                                                    SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                End If
                                                                            ElseIf POSITIONDELIMITERText = "11" Then
                                                                                ' In mode "11" the first column also gets a leading
                                                                                ' delimiter, so the line is enclosed on both sides.
                                                                                ' A single column "A" gives "|A|".
                                                                                If COL = 0 Then
                                                                                    SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                Else
                                                                                    SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                End If
                                                                            End If
                                                                            ' The formatted column is added to the line. In this
                                                                            ' layout values are neither trimmed nor padded.
                                                                            SelText2 = SelText2 + SelText1

                                                                        Next COL

                                                                    End If

                                                                End If

                                                                ' One delimited line per matched row reaches Memo1.
                                                                AppendToMemo(Me.Memo1, SelText2)

                                                            Next L_2

                                                        Else
                                                            ' Layer without a loop path. It gives one delimited
                                                            ' line per main node.
                                                            SelText1 = ""
                                                            SelText2 = ""
                                                            ' A missing CONTENT or COLUMN still leads to an
                                                            ' empty line below.
                                                            If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                If get_COLUMN(CONTENTNode) Then

                                                                    ' Columns in COLUMN order. First and last are judged
                                                                    ' by COL.
                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                        ' VALUE is resolved relative to the current main
                                                                        ' node.
                                                                        ElementNodeInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectSingleNode(VALUEText)
                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText
                                                                        ' Same placement codes as above, for example "00"
                                                                        ' with "X" and "Y" and delimiter ";" gives "X;Y".
                                                                        If POSITIONDELIMITERText = "01" Then
                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                            ' Only the last column goes without a delimiter in
                                                                            ' mode "00".
                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                SelText1 = ElementTextInDocFromXSL
                                                                            Else
                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                            End If
                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                            ' Mode "11" prefixes the first column with an extra
                                                                            ' delimiter.
                                                                            If COL = 0 Then
                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                            Else
                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                            End If
                                                                        End If
                                                                        ' The column is appended to the main node's line.
                                                                        SelText2 = SelText2 + SelText1

                                                                    Next COL

                                                                End If

                                                            End If

                                                            ' The main node's delimited line is appended.
                                                            AppendToMemo(Me.Memo1, SelText2)

                                                        End If

                                                    Next L_1_1

                                                End If

                                                ' GROUPS entries are processed after the STRUCTURE
                                                ' layers of the current main node, each group in
                                                ' list order.
                                                If get_GROUPS(STRUCTURENode) Then

                                                    For L_1G = 0 To GROUPSNode.Count - 1

                                                        ' A group path makes the group repeat per matching
                                                        ' node under the main node. Without one, its layers
                                                        ' read from the whole document.
                                                        If get_LOOPADDRESS(GROUPSNode.Item(L_1G)) Then

                                                            ' The group path is copied before the layer calls
                                                            ' change LOOPADDRESSNode.
                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                            ' The group's nodes are selected under the current
                                                            ' main node.
                                                            Sub1LoopAddrInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectNodes(LOOPADDRESSText)

                                                            ' All layers of one group node are written before
                                                            ' the next group node.
                                                            For L_2G = 0 To Sub1LoopAddrInDocFromXSL.Count - 1

                                                                ' LAYERNode is switched to this group's layers.
                                                                If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                                    ' L_3G walks the group's layers.
                                                                    For L_3G = 0 To LAYERNode.Count - 1

                                                                        ' A layer path gives one line per row below the
                                                                        ' group node. No path gives one line from the group
                                                                        ' node.
                                                                        If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                            ' The layer path replaces the group path in
                                                                            ' LOOPADDRESSText.
                                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                            ' Rows are limited to the current group node's
                                                                            ' subtree.
                                                                            LoopAddrInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectNodes(LOOPADDRESSText)

                                                                            ' Each row becomes one delimited line.
                                                                            For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L2
                                                                                ' Buffers are cleared per row.
                                                                                SelText1 = ""
                                                                                SelText2 = ""
                                                                                If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                    If get_COLUMN(CONTENTNode) Then

                                                                                        ' Columns in COLUMN order. COL decides the first and
                                                                                        ' last placement.
                                                                                        For COL = 0 To COLUMNNode.Count - 1

                                                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                            ' VALUE is read relative to the group layer's row.
                                                                                            ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                            ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                            ' Placement follows POSITIONDELIMITERText. For "10"
                                                                                            ' with "|", values "P" and "Q" give "|P|Q".
                                                                                            If POSITIONDELIMITERText = "01" Then
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            ElseIf POSITIONDELIMITERText = "10" Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                            ElseIf POSITIONDELIMITERText = "00" Then
                                                                                                ' Mode "00" leaves the delimiter off the last column
                                                                                                ' only.
                                                                                                If COL = COLUMNNode.Count - 1 Then
                                                                                                    SelText1 = ElementTextInDocFromXSL
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                                End If
                                                                                            ElseIf POSITIONDELIMITERText = "11" Then
                                                                                                ' Mode "11" wraps the first column, and every later
                                                                                                ' one gets a trailing delimiter.
                                                                                                If COL = 0 Then
                                                                                                    SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                                End If
                                                                                            End If
                                                                                            ' The column joins the row's line.
                                                                                            SelText2 = SelText2 + SelText1

                                                                                        Next COL

                                                                                    End If

                                                                                End If

                                                                                ' The row line is appended to Memo1.
                                                                                AppendToMemo(Me.Memo1, SelText2)

                                                                            Next L_2

                                                                        Else
                                                                            ' Group layer without a loop path. It makes one line
                                                                            ' per group node.
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    ' Columns in COLUMN order.
                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is resolved relative to the current group
                                                                                        ' node.
                                                                                        ElementNodeInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectSingleNode(VALUEText)

                                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                        ' Delimiter placement for the group node's line. For
                                                                                        ' "01" with ",", values "1" and "2" give "1,2,".
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            ' The last column has no trailing delimiter in mode
                                                                                            ' "00".
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocFromXSL
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            ' The first column is enclosed in delimiters in mode
                                                                                            ' "11".
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        ' The column is appended.
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' One line per group node is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        End If

                                                                    Next L_3G

                                                                End If

                                                            Next L_2G

                                                        Else

                                                            ' Group without a loop path. Its layers read from
                                                            ' the whole document, once per main node.
                                                            If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                                ' Walks this group's layers.
                                                                For L_3G = 0 To LAYERNode.Count - 1

                                                                    ' A layer path loops over document-wide matches; no
                                                                    ' path gives one document-level line.
                                                                    If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                        ' The layer path is copied into LOOPADDRESSText.
                                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                        ' The path is evaluated against the transformed
                                                                        ' document, not the main node.
                                                                        LoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                                                        ' Each document-wide match gives one line. The
                                                                        ' matches are the same for every main node.
                                                                        For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1

                                                                            ' Fresh buffers for each row.
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    ' Columns in COLUMN order.
                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is resolved relative to the document-wide
                                                                                        ' row.
                                                                                        ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                        ' Placement codes as above. With "00" and delimiter
                                                                                        ' "\t"-like text, only gaps between values are
                                                                                        ' filled.
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            ' The last column is written bare in mode "00".
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocFromXSL
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            ' Mode "11" adds the leading delimiter on the first
                                                                                            ' column only.
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        ' The column is concatenated onto the line.
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The document-wide row line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        Next L_2

                                                                    Else

                                                                        ' Document-level line for a layer without a path, in
                                                                        ' a group without one.
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                ' Columns in COLUMN order.
                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    ' VALUE is read from the document root, so the text
                                                                                    ' is the same for every main node.
                                                                                    ElementNodeInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                    ' Placement codes apply as in every delimited block.
                                                                                    If POSITIONDELIMITERText = "01" Then
                                                                                        SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                    ElseIf POSITIONDELIMITERText = "10" Then
                                                                                        SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                    ElseIf POSITIONDELIMITERText = "00" Then
                                                                                        ' Mode "00": the last column carries no delimiter.
                                                                                        If COL = COLUMNNode.Count - 1 Then
                                                                                            SelText1 = ElementTextInDocFromXSL
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        End If
                                                                                    ElseIf POSITIONDELIMITERText = "11" Then
                                                                                        ' Mode "11": the first column is enclosed.
                                                                                        If COL = 0 Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        End If
                                                                                    End If

                                                                                    ' The column is appended to the line.
                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The document-level line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    End If

                                                                Next L_3G

                                                            End If

                                                        End If

                                                    Next L_1G

                                                End If


                                                If get_GROUP(STRUCTURENode) Then

                                                        ' The group's own loop path decides whether it
                                                        ' repeats under the main node.
                                                        If get_LOOPADDRESS(GROUPNode) Then

                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                            ' Group nodes are selected under the current main
                                                            ' node.
                                                            Sub1LoopAddrInDocFromXSL = MainLoopAddrInDocFromXSL(L_1).SelectNodes(LOOPADDRESSText)

                                                            ' Each group node's layers are written together.
                                                            For L_2G = 0 To Sub1LoopAddrInDocFromXSL.Count - 1

                                                                ' LAYERNode is switched to this group's layers.
                                                                If get_LAYER(GROUPNode) Then

                                                                    For L_3G = 0 To LAYERNode.Count - 1

                                                                        ' A layer path gives one line per row. No path gives
                                                                        ' one line per group node.
                                                                        If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                            ' Rows are searched below the current group node.
                                                                            LoopAddrInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectNodes(LOOPADDRESSText)

                                                                            ' One delimited line per row.
                                                                            For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1 '---- ENDLOOP L2
                                                                                SelText1 = ""
                                                                                SelText2 = ""
                                                                                If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                    If get_COLUMN(CONTENTNode) Then

                                                                                        ' Columns are formatted in COLUMN order.
                                                                                        For COL = 0 To COLUMNNode.Count - 1

                                                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                            ' VALUE is relative to the row.
                                                                                            ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                            ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                            ' Placement follows POSITIONDELIMITERText.
                                                                                            If POSITIONDELIMITERText = "01" Then
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            ElseIf POSITIONDELIMITERText = "10" Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                            ElseIf POSITIONDELIMITERText = "00" Then
                                                                                                ' The last column has no delimiter in mode "00".
                                                                                                If COL = COLUMNNode.Count - 1 Then
                                                                                                    SelText1 = ElementTextInDocFromXSL
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                                End If
                                                                                            ElseIf POSITIONDELIMITERText = "11" Then
                                                                                                ' The first column is wrapped in mode "11".
                                                                                                If COL = 0 Then
                                                                                                    SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                                End If
                                                                                            End If
                                                                                            SelText2 = SelText2 + SelText1

                                                                                        Next COL

                                                                                    End If

                                                                                End If

                                                                                ' The row line is appended.
                                                                                AppendToMemo(Me.Memo1, SelText2)

                                                                            Next L_2

                                                                        Else
                                                                            ' Group layer without a loop path gives one line per
                                                                            ' group node.
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is relative to the group node.
                                                                                        ElementNodeInDocFromXSL = Sub1LoopAddrInDocFromXSL(L_2G).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                        ' Placement codes as above.
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocFromXSL
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The group node's line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        End If

                                                                    Next L_3G

                                                                End If

                                                            Next L_2G

                                                        Else

                                                            ' Group without a loop path reads its layers from
                                                            ' the document.
                                                            If get_LAYER(GROUPNode) Then

                                                                For L_3G = 0 To LAYERNode.Count - 1

                                                                    If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                        ' Document-wide rows are selected, independent of
                                                                        ' the main node.
                                                                        LoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                                                        ' One line per document-wide row.
                                                                        For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1

                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is relative to the row.
                                                                                        ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                        ' Placement codes as above.
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocFromXSL
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The row line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        Next L_2

                                                                    Else
                                                                        ' Layer without a path gives one line from the
                                                                        ' document.
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    ' VALUE is resolved against the document root.
                                                                                    ElementNodeInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                                    ' Placement codes as above.
                                                                                    If POSITIONDELIMITERText = "01" Then
                                                                                        SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                    ElseIf POSITIONDELIMITERText = "10" Then
                                                                                        SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                                    ElseIf POSITIONDELIMITERText = "00" Then
                                                                                        If COL = COLUMNNode.Count - 1 Then
                                                                                            SelText1 = ElementTextInDocFromXSL
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        End If
                                                                                    ElseIf POSITIONDELIMITERText = "11" Then
                                                                                        If COL = 0 Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                                        End If
                                                                                    End If
                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The document-level line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    End If

                                                                Next L_3G

                                                            End If

                                                        End If

                                                End If

                                            Next L_1

                                        Else

                                            ' STRUCTURE without a LOOPADDRESS in the delimited
                                            ' layout. Every STRUCTURE layer is rendered against
                                            ' the whole transformed document.
                                            If get_LAYER(STRUCTURENode) Then

                                                ' All layers are visited in order.
                                                For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                                    ' A layer path gives one line per document-wide
                                                    ' match. No path gives one line from the document.
                                                    If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                        ' The layer path is copied for the search.
                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                        ' The path is evaluated against the document itself.
                                                        LoopAddrInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                                        ' Each match is one delimited line.
                                                        For L_2 = 0 To LoopAddrInDocFromXSL.Count - 1

                                                            ' Buffers are cleared per row.
                                                            SelText1 = ""
                                                            SelText2 = ""
                                                            If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                If get_COLUMN(CONTENTNode) Then

                                                                    ' Columns in COLUMN order.
                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                        ' VALUE is relative to the matched row.
                                                                        ElementNodeInDocFromXSL = LoopAddrInDocFromXSL(L_2).SelectSingleNode(VALUEText)
                                                                        ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                        ' Placement follows POSITIONDELIMITERText, for
                                                                        ' example "11" with "|" and one value "Z" gives
                                                                        ' "|Z|".
                                                                        If POSITIONDELIMITERText = "01" Then
                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                            ' In mode "00" the last column is written without a
                                                                            ' delimiter.
                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                SelText1 = ElementTextInDocFromXSL
                                                                            Else
                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                            End If
                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                            ' In mode "11" the first column is enclosed.
                                                                            If COL = 0 Then
                                                                                SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                            Else
                                                                                SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                            End If
                                                                        End If
                                                                        ' The column is appended.
                                                                        SelText2 = SelText2 + SelText1

                                                                    Next COL

                                                                End If

                                                            End If

                                                            ' The row line is appended.
                                                            AppendToMemo(Me.Memo1, SelText2)

                                                        Next L_2

                                                    Else

                                                        ' A layer without a path gives a single line read
                                                        ' from the document.
                                                        SelText1 = ""
                                                        SelText2 = ""
                                                        If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                            If get_COLUMN(CONTENTNode) Then

                                                                ' Columns in COLUMN order.
                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                    ' VALUE is evaluated against the document root.
                                                                    ElementNodeInDocFromXSL = docFromXSL(DOC_NUMBERText).SelectSingleNode(VALUEText)
                                                                    ElementTextInDocFromXSL = ElementNodeInDocFromXSL.InnerText

                                                                    ' Placement codes as above.
                                                                    If POSITIONDELIMITERText = "01" Then
                                                                        SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                    ElseIf POSITIONDELIMITERText = "10" Then
                                                                        SelText1 = DELIMITERText + ElementTextInDocFromXSL
                                                                    ElseIf POSITIONDELIMITERText = "00" Then
                                                                        If COL = COLUMNNode.Count - 1 Then
                                                                            SelText1 = ElementTextInDocFromXSL
                                                                        Else
                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                        End If
                                                                    ElseIf POSITIONDELIMITERText = "11" Then
                                                                        If COL = 0 Then
                                                                            SelText1 = DELIMITERText + ElementTextInDocFromXSL + DELIMITERText
                                                                        Else
                                                                            SelText1 = ElementTextInDocFromXSL + DELIMITERText
                                                                        End If
                                                                    End If
                                                                    ' The column is appended.
                                                                    SelText2 = SelText2 + SelText1

                                                                Next COL

                                                            End If

                                                        End If

                                                        ' The single document line is appended.
                                                        AppendToMemo(Me.Memo1, SelText2)

                                                    End If

                                                Next L_1_1

                                            End If

                                        End If

                                    End If

                                ElseIf DOCTYPEText = "EDIFACT" Then

                                    ' EDIFACT layout. The SEGMENT, ELEMENT and DATA elements
                                    ' become segments, data elements and components. SelText2
                                    ' collects the whole interchange as one string, and it is
                                    ' appended to Memo1 once, at the end.
                                    SelTextsegmen = ""
                                    SelText2 = ""

                                    ' LoadXml replaces everything in docXML with the parsed
                                    ' docXml2Temp text. From here on, docXML no longer holds what
                                    ' it held before this call. Text that is not well-formed XML
                                    ' throws XmlException.
                                    docXML.LoadXml(docXml2Temp)

                                    ' "//SEGMENT" finds SEGMENT elements at any depth, in document
                                    ' order, and that order is the segment order of the output.
                                    LoopEDIFACTsegment = docXML.SelectNodes("//SEGMENT")

                                    ' JmlElement is the number of SEGMENT elements minus two, so
                                    ' 12 segments give 10. It later replaces the literal text
                                    ' "JmlElement" in Memo1 before saving. It is assigned only in
                                    ' the EDIFACT branches.
                                    JmlElement = LoopEDIFACTsegment.Count - 2

                                    ' One pass per segment. Each pass appends that segment's text
                                    ' and its terminator to SelText2.
                                    For segmen_count = 0 To LoopEDIFACTsegment.Count - 1


                                        ' SelTextelement is the separator written after the
                                        ' current element. It is reset at the start of each
                                        ' segment.
                                        SelTextelement = ""

                                        ' Every segment in this branch is closed with the
                                        ' apostrophe terminator.
                                        SelTextsegmen = "'"

                                        ' The ELEMENT children of the segment, in order, become
                                        ' its data elements.
                                        LoopEDIFACTelement = LoopEDIFACTsegment.Item(segmen_count).SelectNodes("ELEMENT")

                                        For element_count = 0 To LoopEDIFACTelement.Count - 1


                                            ' SelTextfield holds the most recently formatted
                                            ' component. After the element loop it still holds the
                                            ' segment's final component.
                                            SelTextfield = ""

                                            ' Every element except the last is followed by "+",
                                            ' and the last gets nothing. So three elements give
                                            ' "a+b+c", never a trailing "+".
                                            If element_count < LoopEDIFACTelement.Count - 1 Then
                                                SelTextelement = "+"
                                            Else

                                                SelTextelement = ""
                                            End If

                                            ' The DATA children are the components of the element,
                                            ' to be joined with ":".
                                            LoopEDIFACTfield = LoopEDIFACTelement.Item(element_count).SelectNodes("DATA")

                                            For field_count = 0 To LoopEDIFACTfield.Count - 1

                                                ' The raw text of the component, before escaping.
                                                EDIFACTfield = LoopEDIFACTfield.Item(field_count).InnerText

                                                ' Escaping runs in two stages. First each ' + : ? is
                                                ' swapped for a marker ~1^ to ~4^; then each marker
                                                ' becomes "?" plus the original character. Keeping ?
                                                ' in its own stage stops the ? added for the other
                                                ' characters from being doubled. Example: "A+B?C"
                                                ' becomes "A~2^B~4^C" and then "A?+B??C".
                                                Do While InStr(EDIFACTfield, "'") > 0

                                                    ' InStr is 1-based. For the first quote at position
                                                    ' p, Substring(0, p - 1) is the text before it.
                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "'") - 1)
                                                    ' A quote as the last character has no text after
                                                    ' it, so only PT1 and the marker remain. Otherwise
                                                    ' PT2 = Substring(p, Length - p) is everything after
                                                    ' the quote. Example: "AB'C" has p = 3, PT1 "AB",
                                                    ' PT2 "C".
                                                    If InStr(EDIFACTfield, "'") = EDIFACTfield.Length Then
                                                        EDIFACTfield = PT1 + "~1^"
                                                    Else
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "'"), EDIFACTfield.Length - InStr(EDIFACTfield, "'"))
                                                        EDIFACTfield = PT1 + "~1^" + PT2
                                                    End If

                                                Loop

                                                ' Same replacement for "+", which becomes marker
                                                ' ~2^. The markers hold no special character, so
                                                ' this loop does not see the ~1^ markers.
                                                Do While InStr(EDIFACTfield, "+") > 0

                                                    ' PT1 is the text before the first "+".
                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "+") - 1)
                                                    ' A trailing "+" is replaced with no tail; any other
                                                    ' position keeps the text after it.
                                                    If InStr(EDIFACTfield, "+") = EDIFACTfield.Length Then
                                                        EDIFACTfield = PT1 + "~2^"
                                                    Else
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "+"), EDIFACTfield.Length - InStr(EDIFACTfield, "+"))
                                                        EDIFACTfield = PT1 + "~2^" + PT2
                                                    End If

                                                Loop

                                                ' ":" is replaced with marker ~3^ in the same way.
                                                Do While InStr(EDIFACTfield, ":") > 0

                                                    ' PT1 is the text before the first colon.
                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, ":") - 1)
                                                    If InStr(EDIFACTfield, ":") = EDIFACTfield.Length Then
                                                        EDIFACTfield = PT1 + "~3^"
                                                    Else
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, ":"), EDIFACTfield.Length - InStr(EDIFACTfield, ":"))
                                                        EDIFACTfield = PT1 + "~3^" + PT2
                                                    End If

                                                Loop

                                                ' "?" is handled last in the first stage, with
                                                ' marker ~4^. At this point no ? has been added yet,
                                                ' so only ? from the data is marked.
                                                Do While InStr(EDIFACTfield, "?") > 0

                                                    ' PT1 is the text before the first question mark.
                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "?") - 1)
                                                    If InStr(EDIFACTfield, "?") = EDIFACTfield.Length Then
                                                        EDIFACTfield = PT1 + "~4^"
                                                    Else
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "?"), EDIFACTfield.Length - InStr(EDIFACTfield, "?"))
                                                        EDIFACTfield = PT1 + "~4^" + PT2
                                                    End If

                                                Loop

                                                ' Second stage. Each three-character marker is
                                                ' replaced by "?" and its character. PT2 starts at
                                                ' index p + 2, just past the marker: "A~1^B" has p =
                                                ' 2, PT1 "A", PT2 "B", giving "A?'B".
                                                Do While InStr(EDIFACTfield, "~1^") > 0

                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~1^") - 1)
                                                    PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~1^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~1^") + 2))
                                                    EDIFACTfield = PT1 + "?'" + PT2

                                                Loop

                                                ' Marker ~2^ becomes "?+".
                                                Do While InStr(EDIFACTfield, "~2^") > 0

                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~2^") - 1)
                                                    PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~2^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~2^") + 2))
                                                    EDIFACTfield = PT1 + "?+" + PT2

                                                Loop

                                                ' Marker ~3^ becomes "?:".
                                                Do While InStr(EDIFACTfield, "~3^") > 0

                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~3^") - 1)
                                                    PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~3^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~3^") + 2))
                                                    EDIFACTfield = PT1 + "?:" + PT2

                                                Loop

                                                ' Marker ~4^ becomes "??", so a data "?" ends up
                                                ' doubled exactly once.
                                                Do While InStr(EDIFACTfield, "~4^") > 0

                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~4^") - 1)
                                                    PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~4^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~4^") + 2))
                                                    EDIFACTfield = PT1 + "??" + PT2

                                                Loop

                                                ' A literal "[~^" in the value is turned into ":"
                                                ' after all escaping has run. That colon is
                                                ' therefore written as a plain, unescaped colon.
                                                Do While InStr(EDIFACTfield, "[~^") > 0

                                                    ' The same three-character slicing as the marker
                                                    ' loops: PT1 before "[~^", PT2 after it.
                                                    PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "[~^") - 1)
                                                    PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "[~^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "[~^") + 2))
                                                    EDIFACTfield = PT1 + ":" + PT2

                                                Loop

                                                ' Every DATA value except the last is trimmed on
                                                ' both sides and followed by ":". The last is only
                                                ' left-trimmed. So " X " and " Y " give "X:Y ", and
                                                ' the trailing space is removed by the RTrim that
                                                ' runs before "+" or "'".
                                                If field_count < LoopEDIFACTfield.Count - 1 And field_count >= 0 Then

                                                    SelTextfield = EDIFACTfield.Trim + ":"
                                                Else

                                                    SelTextfield = LTrim(EDIFACTfield)
                                                End If

                                                ' Components go straight into SelText2, which holds
                                                ' the whole output of this branch, not just the
                                                ' current segment.
                                                SelText2 = SelText2 + SelTextfield

                                            Next field_count

                                            ' Before "+" is added, SelText2 is right-trimmed, so
                                            ' trailing spaces of the last component never sit in
                                            ' front of the separator. RTrim only touches the end
                                            ' of the string.
                                            If SelTextelement = "+" Then
                                                SelText2 = RTrim(SelText2) + SelTextelement
                                            Else
                                                SelText2 = SelText2 + SelTextelement
                                            End If

                                        Next element_count

                                        ' On the final segment, snrfsspc stores the text left in
                                        ' SelTextfield by the loops, which is the last component
                                        ' formatted.
                                        If segmen_count = LoopEDIFACTsegment.Count - 1 Then

                                            snrfsspc = SelTextfield

                                        End If

                                        ' SelTextsegmen is always "'" in this branch, so each
                                        ' segment is right-trimmed and then closed. Elements
                                        ' "AAA", "1" and components "X", "Y" give "AAA+1+X:Y'".
                                        If SelTextsegmen = "'" Then
                                            SelText2 = RTrim(SelText2) + SelTextsegmen
                                        Else
                                            SelText2 = SelText2 + SelTextsegmen
                                        End If


                                    Next segmen_count

                                    ' The whole interchange goes to Memo1 in one call, with
                                    ' segments following each other after their apostrophes and no
                                    ' line breaks between them.
                                    AppendToMemo(Me.Memo1, SelText2)

                                End If

                            End If

                        End If

                    Else

                        ' Empty DOC_NUMBER. The same layouts are produced from docXML, and SUBFLAG
                        ' is evaluated against docXML too.
                        If SUBFLAGText <> "" Then
                            ' The SUBFLAG path must match a node in docXML. Its text becomes
                            ' nmfilecustom for the file name.
                            docnodetmp = docXML.SelectSingleNode(SUBFLAGText)
                            nmfilecustom = docnodetmp.InnerText
                        End If

                        ' The rules match the branch that reads docFromXSL, but every fixed-width
                        ' column here is cut with Strings.Left, without a padding step beforehand.
                        If get_DOCTYPE(global_element) Then

                            DOCTYPEText = DOCTYPENode.InnerText

                            ' Fixed-width layout read from docXML.
                            If get_FIXWIDTH(DOCTYPENode) Then

                                If get_STRUCTURE(FIXWIDTHNode) Then

                                    ' A STRUCTURE loop path repeats the structure per main node.
                                    ' Without one, the layers are read from the document.
                                    If get_LOOPADDRESS(STRUCTURENode) Then

                                        ' The STRUCTURE path is copied before nested getter calls.
                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                        ' The main nodes are selected from docXML in document
                                        ' order.
                                        MainLoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                        ' Per main node: the STRUCTURE layers, then the GROUPS
                                        ' list, and then the single GROUP entry in the second
                                        ' block below.
                                        For L_1 = 0 To MainLoopAddrInDocXML.Count - 1 '---- ENDLOOP L1
                                            ' LAYERNode is refilled from STRUCTURE, because the
                                            ' group handling replaces it.
                                            If get_LAYER(STRUCTURENode) Then

                                                For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                                    ' A layer path gives one line per row inside the
                                                    ' main node. No path gives one line from the main
                                                    ' node.
                                                    If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                        ' Rows are searched below the current main node in
                                                        ' docXML.
                                                        LoopAddrInDocXML = MainLoopAddrInDocXML(L_1).SelectNodes(LOOPADDRESSText)

                                                        ' One fixed-width line per row.
                                                        For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                            ' Buffers start empty per row.
                                                            SelText1 = ""
                                                            SelText2 = ""
                                                            If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                If get_COLUMN(CONTENTNode) Then

                                                                    ' Columns in COLUMN order, each cut to its width and
                                                                    ' joined with no separator.
                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                        ' Missing VALUE or WIDTH keeps the previous column's
                                                                        ' text.
                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                        If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                        ' The width must be numeric text.
                                                                        FixLengthText = CInt(WIDTHText)

                                                                        ' VALUE is resolved relative to the row.
                                                                        ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                        ' The value is cut to its first FixLengthText
                                                                        ' characters, so "ABCDEFG" at width 5 gives "ABCDE".
                                                                        SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                        TmpFixLengthText = ElementTextInDocXML.Length
                                                                        Do While TmpFixLengthText < FixLengthText
                                                                            SelText1 = SelText1 + " "
                                                                            TmpFixLengthText = TmpFixLengthText + 1
                                                                        Loop

                                                                        ' The column is appended.
                                                                        SelText2 = SelText2 + SelText1

                                                                    Next COL

                                                                End If

                                                            End If

                                                            ' The row's line is appended to Memo1.
                                                            AppendToMemo(Me.Memo1, SelText2)

                                                        Next L_2

                                                    Else

                                                        ' A layer without a path makes one line per main
                                                        ' node.
                                                        SelText1 = ""
                                                        SelText2 = ""
                                                        If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                            If get_COLUMN(CONTENTNode) Then

                                                                ' Columns in COLUMN order.
                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                    ' The width is converted with CInt.
                                                                    FixLengthText = CInt(WIDTHText)

                                                                    ' VALUE is relative to the main node.
                                                                    ElementNodeInDocXML = MainLoopAddrInDocXML(L_1).SelectSingleNode(VALUEText)
                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                    ' The main node's value is cut to width.
                                                                    SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                    TmpFixLengthText = ElementTextInDocXML.Length
                                                                    Do While TmpFixLengthText < FixLengthText
                                                                        SelText1 = SelText1 + " "
                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                    Loop

                                                                    ' The column is appended.
                                                                    SelText2 = SelText2 + SelText1

                                                                Next COL

                                                            End If

                                                        End If

                                                        ' The main node's line is appended.
                                                        AppendToMemo(Me.Memo1, SelText2)

                                                    End If

                                                Next L_1_1

                                            End If

                                            ' GROUPS entries for the current main node, after its
                                            ' STRUCTURE layers.
                                            If get_GROUPS(STRUCTURENode) Then

                                                For L_1G = 0 To GROUPSNode.Count - 1

                                                    ' A group path repeats the group per match under the
                                                    ' main node. Without one, its layers read from the
                                                    ' whole docXML.
                                                    If get_LOOPADDRESS(GROUPSNode.Item(L_1G)) Then

                                                        ' The group path is copied before the layer calls.
                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                        ' The group nodes inside the current main node.
                                                        Sub1LoopAddrInDocXML = MainLoopAddrInDocXML(L_1).SelectNodes(LOOPADDRESSText)

                                                        ' All layers of a group node are written before the
                                                        ' next group node.
                                                        For L_2G = 0 To Sub1LoopAddrInDocXML.Count - 1

                                                            ' LAYERNode now holds this group's layers.
                                                            If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                                For L_3G = 0 To LAYERNode.Count - 1

                                                                    ' A layer path gives one line per row under the
                                                                    ' group node. No path gives one line from the group
                                                                    ' node.
                                                                    If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                        ' Rows are limited to the group node's subtree.
                                                                        LoopAddrInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectNodes(LOOPADDRESSText)

                                                                        ' One line per row.
                                                                        For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    ' Columns in COLUMN order.
                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                        ' The width is converted from text.
                                                                                        FixLengthText = CInt(WIDTHText)

                                                                                        ' VALUE is relative to the row.
                                                                                        ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                        ' Cut to width.
                                                                                        SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                        TmpFixLengthText = ElementTextInDocXML.Length
                                                                                        Do While TmpFixLengthText < FixLengthText
                                                                                            SelText1 = SelText1 + " "
                                                                                            TmpFixLengthText = TmpFixLengthText + 1
                                                                                        Loop

                                                                                        ' Appended without a separator.
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The row line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        Next L_2

                                                                    Else
                                                                        ' One line per group node for a layer without a
                                                                        ' path.
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                    ' The width is converted from text.
                                                                                    FixLengthText = CInt(WIDTHText)

                                                                                    ' VALUE is relative to the group node.
                                                                                    ElementNodeInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectSingleNode(VALUEText)

                                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                    ' Cut to width.
                                                                                    SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                    TmpFixLengthText = ElementTextInDocXML.Length
                                                                                    Do While TmpFixLengthText < FixLengthText
                                                                                        SelText1 = SelText1 + " "
                                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                                    Loop

                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The group node's line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    End If

                                                                Next L_3G

                                                            End If

                                                        Next L_2G

                                                    Else

                                                        ' Group without a loop path: its layers read from
                                                        ' the whole docXML, once per main node.
                                                        If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                            For L_3G = 0 To LAYERNode.Count - 1

                                                                If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                    LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                    ' Document-wide rows, the same for every main node.
                                                                    LoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                                                    ' One line per document-wide row.
                                                                    For L_2 = 0 To LoopAddrInDocXML.Count - 1

                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                    FixLengthText = CInt(WIDTHText)

                                                                                    ' VALUE is relative to the row.
                                                                                    ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                    ' Cut to width.
                                                                                    SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                    TmpFixLengthText = ElementTextInDocXML.Length
                                                                                    Do While TmpFixLengthText < FixLengthText
                                                                                        SelText1 = SelText1 + " "
                                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                                    Loop

                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The row line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    Next L_2

                                                                Else

                                                                    ' A layer without a path gives one document-level
                                                                    ' line.
                                                                    SelText1 = ""
                                                                    SelText2 = ""
                                                                    If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                        If get_COLUMN(CONTENTNode) Then

                                                                            For COL = 0 To COLUMNNode.Count - 1

                                                                                If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                FixLengthText = CInt(WIDTHText)

                                                                                ' VALUE is evaluated against the docXML root.
                                                                                ElementNodeInDocXML = docXML.SelectSingleNode(VALUEText)
                                                                                ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                ' Cut to width.
                                                                                SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                TmpFixLengthText = ElementTextInDocXML.Length
                                                                                Do While TmpFixLengthText < FixLengthText
                                                                                    SelText1 = SelText1 + " "
                                                                                    TmpFixLengthText = TmpFixLengthText + 1
                                                                                Loop

                                                                                SelText2 = SelText2 + SelText1

                                                                            Next COL

                                                                        End If

                                                                    End If

                                                                    ' The document-level line is appended.
                                                                    AppendToMemo(Me.Memo1, SelText2)

                                                                End If

                                                            Next L_3G

                                                        End If

                                                    End If

                                                Next L_1G

                                            End If


                                            If get_GROUP(STRUCTURENode) Then

                                                    ' The group path decides repetition under the main
                                                    ' node.
                                                    If get_LOOPADDRESS(GROUPNode) Then

                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                        ' Group nodes are selected under the current main
                                                        ' node.
                                                        Sub1LoopAddrInDocXML = MainLoopAddrInDocXML(L_1).SelectNodes(LOOPADDRESSText)

                                                        For L_2G = 0 To Sub1LoopAddrInDocXML.Count - 1

                                                            ' LAYERNode is set to the group's layers.
                                                            If get_LAYER(GROUPNode) Then

                                                                For L_3G = 0 To LAYERNode.Count - 1

                                                                    If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                        ' Rows below the current group node.
                                                                        LoopAddrInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectNodes(LOOPADDRESSText)

                                                                        ' One line per row.
                                                                        For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                        FixLengthText = CInt(WIDTHText)

                                                                                        ' VALUE is relative to the row.
                                                                                        ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                        ' Cut to width.
                                                                                        SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                        TmpFixLengthText = ElementTextInDocXML.Length
                                                                                        Do While TmpFixLengthText < FixLengthText
                                                                                            SelText1 = SelText1 + " "
                                                                                            TmpFixLengthText = TmpFixLengthText + 1
                                                                                        Loop

                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The row line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        Next L_2

                                                                    Else
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                    FixLengthText = CInt(WIDTHText)

                                                                                    ' VALUE is relative to the group node.
                                                                                    ElementNodeInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                    ' Cut to width.
                                                                                    SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                    TmpFixLengthText = ElementTextInDocXML.Length
                                                                                    Do While TmpFixLengthText < FixLengthText
                                                                                        SelText1 = SelText1 + " "
                                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                                    Loop

                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The group node's line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    End If

                                                                Next L_3G

                                                            End If

                                                        Next L_2G

                                                    Else

                                                        If get_LAYER(GROUPNode) Then

                                                            For L_3G = 0 To LAYERNode.Count - 1

                                                                If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                    LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                    ' Document-wide rows for a group without a path.
                                                                    LoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                                                    For L_2 = 0 To LoopAddrInDocXML.Count - 1

                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                    FixLengthText = CInt(WIDTHText)

                                                                                    ' VALUE is relative to the row.
                                                                                    ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                    ' Cut to width.
                                                                                    SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                    TmpFixLengthText = ElementTextInDocXML.Length
                                                                                    Do While TmpFixLengthText < FixLengthText
                                                                                        SelText1 = SelText1 + " "
                                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                                    Loop

                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The row line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    Next L_2

                                                                Else

                                                                    SelText1 = ""
                                                                    SelText2 = ""
                                                                    If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                        If get_COLUMN(CONTENTNode) Then

                                                                            For COL = 0 To COLUMNNode.Count - 1

                                                                                If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                                FixLengthText = CInt(WIDTHText)

                                                                                ' VALUE is read from the docXML root.
                                                                                ElementNodeInDocXML = docXML.SelectSingleNode(VALUEText)
                                                                                ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                ' Cut to width.
                                                                                SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                                TmpFixLengthText = ElementTextInDocXML.Length
                                                                                Do While TmpFixLengthText < FixLengthText
                                                                                    SelText1 = SelText1 + " "
                                                                                    TmpFixLengthText = TmpFixLengthText + 1
                                                                                Loop

                                                                                SelText2 = SelText2 + SelText1

                                                                            Next COL

                                                                        End If

                                                                    End If

                                                                    ' The line is appended.
                                                                    AppendToMemo(Me.Memo1, SelText2)

                                                                End If

                                                            Next L_3G

                                                        End If

                                                    End If

                                            End If
                                        Next L_1

                                    Else

                                        ' STRUCTURE without a loop path in docXML: every layer is
                                        ' rendered against the whole document.
                                        If get_LAYER(STRUCTURENode) Then

                                            ' All STRUCTURE layers are visited in order.
                                            For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                                ' A layer path gives one line per match; no path
                                                ' gives one line from the document.
                                                If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                    LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                    ' The layer path is evaluated against docXML itself.
                                                    LoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                                    ' One fixed-width line per match.
                                                    For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                        SelText1 = ""
                                                        SelText2 = ""
                                                        If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                            If get_COLUMN(CONTENTNode) Then

                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                    If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                    ' The width comes from WIDTH via CInt.
                                                                    FixLengthText = CInt(WIDTHText)

                                                                    ' VALUE is relative to the row.
                                                                    ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                    ' Cut to width.
                                                                    SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                    TmpFixLengthText = ElementTextInDocXML.Length
                                                                    Do While TmpFixLengthText < FixLengthText
                                                                        SelText1 = SelText1 + " "
                                                                        TmpFixLengthText = TmpFixLengthText + 1
                                                                    Loop

                                                                    SelText2 = SelText2 + SelText1

                                                                Next COL

                                                            End If

                                                        End If

                                                        ' The row line is appended.
                                                        AppendToMemo(Me.Memo1, SelText2)

                                                    Next L_2

                                                Else

                                                    ' A layer without a path gives one line from the
                                                    ' document.
                                                    SelText1 = ""
                                                    SelText2 = ""
                                                    If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                        If get_COLUMN(CONTENTNode) Then

                                                            For COL = 0 To COLUMNNode.Count - 1

                                                                If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                If get_WIDTH(COLUMNNode.Item(COL)) Then WIDTHText = WIDTHNode.InnerText

                                                                FixLengthText = CInt(WIDTHText)

                                                                ' VALUE is evaluated against the docXML root.
                                                                ElementNodeInDocXML = docXML.SelectSingleNode(VALUEText)
                                                                ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                ' Cut to width.
                                                                SelText1 = Strings.Left(ElementTextInDocXML, FixLengthText)

                                                                TmpFixLengthText = ElementTextInDocXML.Length
                                                                Do While TmpFixLengthText < FixLengthText
                                                                    SelText1 = SelText1 + " "
                                                                    TmpFixLengthText = TmpFixLengthText + 1
                                                                Loop

                                                                SelText2 = SelText2 + SelText1

                                                            Next COL

                                                        End If

                                                    End If

                                                    ' The document-level line is appended.
                                                    AppendToMemo(Me.Memo1, SelText2)

                                                End If

                                            Next L_1_1

                                        End If

                                    End If

                                End If

                            Else

                                ' Delimited layout read from docXML. The same placement codes and
                                ' structure rules apply as for the transformed document.
                                If get_SEPARATOR(DOCTYPENode) Then

                                    ' The placement code is read once for the whole mapping.
                                    If get_POSITIONDELIMITER(SEPARATORNode) Then

                                        POSITIONDELIMITERText = POSITIONDELIMITERNode.InnerText

                                    End If

                                    ' The delimiter is inserted verbatim.
                                    If get_DELIMITER(SEPARATORNode) Then

                                        DELIMITERText = DELIMITERNode.InnerText

                                    End If

                                    ' STRUCTURE sits inside SEPARATOR for this layout.
                                    If get_STRUCTURE(SEPARATORNode) Then

                                        If get_LOOPADDRESS(STRUCTURENode) Then

                                            ' The STRUCTURE path is copied before nested calls.
                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                            ' The main nodes are selected from docXML.
                                            MainLoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                            ' Per main node: the STRUCTURE layers, then the GROUPS
                                            ' list and the single GROUP entry in the two blocks below.
                                            For L_1 = 0 To MainLoopAddrInDocXML.Count - 1 '---- ENDLOOP L1
                                                ' LAYERNode is refilled from STRUCTURE for each main
                                                ' node.
                                                If get_LAYER(STRUCTURENode) Then

                                                    For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                                        ' A layer path gives one line per row; no path gives
                                                        ' one line from the main node.
                                                        If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                            ' Rows are searched under the current main node.
                                                            LoopAddrInDocXML = MainLoopAddrInDocXML(L_1).SelectNodes(LOOPADDRESSText)

                                                            ' One delimited line per row.
                                                            For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                                SelText1 = ""
                                                                SelText2 = ""
                                                                If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                    If get_COLUMN(CONTENTNode) Then

                                                                        ' COL decides the first and last column for the
                                                                        ' placement codes.
                                                                        For COL = 0 To COLUMNNode.Count - 1

                                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                            ' VALUE is relative to the row.
                                                                            ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                            ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                            ' With "|" and values A, B: "01" gives "A|B|", "10"
                                                                            ' gives "|A|B", "00" gives "A|B" and "11" gives
                                                                            ' "|A|B|".
                                                                            If POSITIONDELIMITERText = "01" Then
                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                            ElseIf POSITIONDELIMITERText = "10" Then
                                                                                SelText1 = DELIMITERText + ElementTextInDocXML
                                                                            ElseIf POSITIONDELIMITERText = "00" Then
                                                                                ' The last column is bare in mode "00".
                                                                                If COL = COLUMNNode.Count - 1 Then
                                                                                    SelText1 = ElementTextInDocXML
                                                                                Else
                                                                                    SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                End If
                                                                            ElseIf POSITIONDELIMITERText = "11" Then
                                                                                ' The first column is enclosed in mode "11".
                                                                                If COL = 0 Then
                                                                                    SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                Else
                                                                                    SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                End If
                                                                            End If
                                                                            ' The column is appended with no trimming.
                                                                            SelText2 = SelText2 + SelText1

                                                                        Next COL

                                                                    End If

                                                                End If

                                                                ' The row line is appended.
                                                                AppendToMemo(Me.Memo1, SelText2)

                                                            Next L_2

                                                        Else
                                                            ' A layer without a path gives one line per main
                                                            ' node.
                                                            SelText1 = ""
                                                            SelText2 = ""
                                                            If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                If get_COLUMN(CONTENTNode) Then

                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                        ' VALUE is relative to the main node.
                                                                        ElementNodeInDocXML = MainLoopAddrInDocXML(L_1).SelectSingleNode(VALUEText)
                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText
                                                                        ' Placement codes as above.
                                                                        If POSITIONDELIMITERText = "01" Then
                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                            SelText1 = DELIMITERText + ElementTextInDocXML
                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                SelText1 = ElementTextInDocXML
                                                                            Else
                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                            End If
                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                            If COL = 0 Then
                                                                                SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                            Else
                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                            End If
                                                                        End If
                                                                        SelText2 = SelText2 + SelText1

                                                                    Next COL

                                                                End If

                                                            End If

                                                            ' The main node's line is appended.
                                                            AppendToMemo(Me.Memo1, SelText2)

                                                        End If

                                                    Next L_1_1

                                                End If

                                                ' GROUPS entries for the current main node.
                                                If get_GROUPS(STRUCTURENode) Then

                                                    For L_1G = 0 To GROUPSNode.Count - 1

                                                        ' The group path decides repetition under the main
                                                        ' node.
                                                        If get_LOOPADDRESS(GROUPSNode.Item(L_1G)) Then

                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                            ' Group nodes inside the current main node.
                                                            Sub1LoopAddrInDocXML = MainLoopAddrInDocXML(L_1).SelectNodes(LOOPADDRESSText)

                                                            For L_2G = 0 To Sub1LoopAddrInDocXML.Count - 1

                                                                ' LAYERNode is switched to the group's layers.
                                                                If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                                    For L_3G = 0 To LAYERNode.Count - 1

                                                                        If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                            ' Rows under the current group node.
                                                                            LoopAddrInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectNodes(LOOPADDRESSText)

                                                                            ' One line per row.
                                                                            For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                                                SelText1 = ""
                                                                                SelText2 = ""
                                                                                If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                    If get_COLUMN(CONTENTNode) Then

                                                                                        For COL = 0 To COLUMNNode.Count - 1

                                                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                            ' VALUE is relative to the row.
                                                                                            ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                            ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                            ' Placement codes as above.
                                                                                            If POSITIONDELIMITERText = "01" Then
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            ElseIf POSITIONDELIMITERText = "10" Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                            ElseIf POSITIONDELIMITERText = "00" Then
                                                                                                If COL = COLUMNNode.Count - 1 Then
                                                                                                    SelText1 = ElementTextInDocXML
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                                End If
                                                                                            ElseIf POSITIONDELIMITERText = "11" Then
                                                                                                If COL = 0 Then
                                                                                                    SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                                End If
                                                                                            End If
                                                                                            SelText2 = SelText2 + SelText1

                                                                                        Next COL

                                                                                    End If

                                                                                End If

                                                                                ' The row line is appended.
                                                                                AppendToMemo(Me.Memo1, SelText2)

                                                                            Next L_2

                                                                        Else
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is relative to the group node.
                                                                                        ElementNodeInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                        ' Placement codes as above.
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocXML
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The group node's line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        End If

                                                                    Next L_3G

                                                                End If

                                                            Next L_2G

                                                        Else

                                                            ' Group without a path: its layers read from the
                                                            ' whole docXML.
                                                            If get_LAYER(GROUPSNode.Item(L_1G)) Then

                                                                For L_3G = 0 To LAYERNode.Count - 1

                                                                    If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                        ' Document-wide rows, identical for every main node.
                                                                        LoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                                                        For L_2 = 0 To LoopAddrInDocXML.Count - 1

                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is relative to the row.
                                                                                        ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                        ' Placement codes as above.
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocXML
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The row line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        Next L_2

                                                                    Else
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    ' VALUE is evaluated against the docXML root.
                                                                                    ElementNodeInDocXML = docXML.SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                    ' Placement codes as above.
                                                                                    If POSITIONDELIMITERText = "01" Then
                                                                                        SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                    ElseIf POSITIONDELIMITERText = "10" Then
                                                                                        SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                    ElseIf POSITIONDELIMITERText = "00" Then
                                                                                        If COL = COLUMNNode.Count - 1 Then
                                                                                            SelText1 = ElementTextInDocXML
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        End If
                                                                                    ElseIf POSITIONDELIMITERText = "11" Then
                                                                                        If COL = 0 Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        End If
                                                                                    End If

                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The document-level line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    End If

                                                                Next L_3G

                                                            End If

                                                        End If

                                                    Next L_1G

                                                End If


                                                If get_GROUP(STRUCTURENode) Then

                                                        ' The group path decides repetition under the main
                                                        ' node.
                                                        If get_LOOPADDRESS(GROUPNode) Then

                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                            ' Group nodes under the current main node.
                                                            Sub1LoopAddrInDocXML = MainLoopAddrInDocXML(L_1).SelectNodes(LOOPADDRESSText)

                                                            For L_2G = 0 To Sub1LoopAddrInDocXML.Count - 1

                                                                ' LAYERNode is switched to the group's layers.
                                                                If get_LAYER(GROUPNode) Then

                                                                    For L_3G = 0 To LAYERNode.Count - 1

                                                                        If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                            LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                            ' Rows under the current group node.
                                                                            LoopAddrInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectNodes(LOOPADDRESSText)

                                                                            For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                                                SelText1 = ""
                                                                                SelText2 = ""
                                                                                If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                    If get_COLUMN(CONTENTNode) Then

                                                                                        For COL = 0 To COLUMNNode.Count - 1

                                                                                            If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                            ' VALUE is relative to the row.
                                                                                            ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                            ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                            ' Placement codes as above.
                                                                                            If POSITIONDELIMITERText = "01" Then
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            ElseIf POSITIONDELIMITERText = "10" Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                            ElseIf POSITIONDELIMITERText = "00" Then
                                                                                                If COL = COLUMNNode.Count - 1 Then
                                                                                                    SelText1 = ElementTextInDocXML
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                                End If
                                                                                            ElseIf POSITIONDELIMITERText = "11" Then
                                                                                                If COL = 0 Then
                                                                                                    SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                                Else
                                                                                                    SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                                End If
                                                                                            End If
                                                                                            SelText2 = SelText2 + SelText1

                                                                                        Next COL

                                                                                    End If

                                                                                End If

                                                                                ' The row line is appended.
                                                                                AppendToMemo(Me.Memo1, SelText2)

                                                                            Next L_2

                                                                        Else
                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is relative to the group node.
                                                                                        ElementNodeInDocXML = Sub1LoopAddrInDocXML(L_2G).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                        ' Placement codes as above.
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocXML
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The group node's line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        End If

                                                                    Next L_3G

                                                                End If

                                                            Next L_2G

                                                        Else

                                                            If get_LAYER(GROUPNode) Then

                                                                For L_3G = 0 To LAYERNode.Count - 1

                                                                    If get_LOOPADDRESS(LAYERNode.Item(L_3G)) Then

                                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                                        ' Document-wide rows for a group without a path.
                                                                        LoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                                                        For L_2 = 0 To LoopAddrInDocXML.Count - 1

                                                                            SelText1 = ""
                                                                            SelText2 = ""
                                                                            If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                                If get_COLUMN(CONTENTNode) Then

                                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                        ' VALUE is relative to the row.
                                                                                        ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                        ' Placement codes as above.
                                                                                        If POSITIONDELIMITERText = "01" Then
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                                SelText1 = ElementTextInDocXML
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                                            If COL = 0 Then
                                                                                                SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                            Else
                                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                            End If
                                                                                        End If
                                                                                        SelText2 = SelText2 + SelText1

                                                                                    Next COL

                                                                                End If

                                                                            End If

                                                                            ' The row line is appended.
                                                                            AppendToMemo(Me.Memo1, SelText2)

                                                                        Next L_2

                                                                    Else
                                                                        SelText1 = ""
                                                                        SelText2 = ""
                                                                        If get_CONTENT(LAYERNode.Item(L_3G)) Then

                                                                            If get_COLUMN(CONTENTNode) Then

                                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                                    ' VALUE is read from the docXML root.
                                                                                    ElementNodeInDocXML = docXML.SelectSingleNode(VALUEText)
                                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                                    ' Placement codes as above.
                                                                                    If POSITIONDELIMITERText = "01" Then
                                                                                        SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                    ElseIf POSITIONDELIMITERText = "10" Then
                                                                                        SelText1 = DELIMITERText + ElementTextInDocXML
                                                                                    ElseIf POSITIONDELIMITERText = "00" Then
                                                                                        If COL = COLUMNNode.Count - 1 Then
                                                                                            SelText1 = ElementTextInDocXML
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        End If
                                                                                    ElseIf POSITIONDELIMITERText = "11" Then
                                                                                        If COL = 0 Then
                                                                                            SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                                        Else
                                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                                        End If
                                                                                    End If
                                                                                    SelText2 = SelText2 + SelText1

                                                                                Next COL

                                                                            End If

                                                                        End If

                                                                        ' The line is appended.
                                                                        AppendToMemo(Me.Memo1, SelText2)

                                                                    End If

                                                                Next L_3G

                                                            End If

                                                        End If

                                                End If

                                            Next L_1

                                        Else

                                            ' STRUCTURE without a loop path: every layer is read
                                            ' from the whole docXML.
                                            If get_LAYER(STRUCTURENode) Then

                                                For L_1_1 = 0 To LAYERNode.Count - 1 '---- ENDLOOP L1_1

                                                    If get_LOOPADDRESS(LAYERNode.Item(L_1_1)) Then

                                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText

                                                        ' The layer path is evaluated against the document.
                                                        LoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)

                                                        ' One delimited line per match.
                                                        For L_2 = 0 To LoopAddrInDocXML.Count - 1 '---- ENDLOOP L2
                                                            SelText1 = ""
                                                            SelText2 = ""
                                                            If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                                If get_COLUMN(CONTENTNode) Then

                                                                    For COL = 0 To COLUMNNode.Count - 1

                                                                        If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                        ' VALUE is relative to the row.
                                                                        ElementNodeInDocXML = LoopAddrInDocXML(L_2).SelectSingleNode(VALUEText)
                                                                        ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                        ' Placement codes as above.
                                                                        If POSITIONDELIMITERText = "01" Then
                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                        ElseIf POSITIONDELIMITERText = "10" Then
                                                                            SelText1 = DELIMITERText + ElementTextInDocXML
                                                                        ElseIf POSITIONDELIMITERText = "00" Then
                                                                            If COL = COLUMNNode.Count - 1 Then
                                                                                SelText1 = ElementTextInDocXML
                                                                            Else
                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                            End If
                                                                        ElseIf POSITIONDELIMITERText = "11" Then
                                                                            If COL = 0 Then
                                                                                SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                            Else
                                                                                SelText1 = ElementTextInDocXML + DELIMITERText
                                                                            End If
                                                                        End If
                                                                        SelText2 = SelText2 + SelText1

                                                                    Next COL

                                                                End If

                                                            End If

                                                            ' The row line is appended.
                                                            AppendToMemo(Me.Memo1, SelText2)

                                                        Next L_2

                                                    Else

                                                        ' A layer without a path gives one line from the
                                                        ' document.
                                                        SelText1 = ""
                                                        SelText2 = ""
                                                        If get_CONTENT(LAYERNode.Item(L_1_1)) Then

                                                            If get_COLUMN(CONTENTNode) Then

                                                                For COL = 0 To COLUMNNode.Count - 1

                                                                    If get_VALUE(COLUMNNode.Item(COL)) Then VALUEText = VALUENode.InnerText

                                                                    ' VALUE is evaluated against the docXML root.
                                                                    ElementNodeInDocXML = docXML.SelectSingleNode(VALUEText)
                                                                    ElementTextInDocXML = ElementNodeInDocXML.InnerText

                                                                    ' Placement codes as above.
                                                                    If POSITIONDELIMITERText = "01" Then
                                                                        SelText1 = ElementTextInDocXML + DELIMITERText
                                                                    ElseIf POSITIONDELIMITERText = "10" Then
                                                                        SelText1 = DELIMITERText + ElementTextInDocXML
                                                                    ElseIf POSITIONDELIMITERText = "00" Then
                                                                        If COL = COLUMNNode.Count - 1 Then
                                                                            SelText1 = ElementTextInDocXML
                                                                        Else
                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                        End If
                                                                    ElseIf POSITIONDELIMITERText = "11" Then
                                                                        If COL = 0 Then
                                                                            SelText1 = DELIMITERText + ElementTextInDocXML + DELIMITERText
                                                                        Else
                                                                            SelText1 = ElementTextInDocXML + DELIMITERText
                                                                        End If
                                                                    End If
                                                                    SelText2 = SelText2 + SelText1

                                                                Next COL

                                                            End If

                                                        End If

                                                        ' The document-level line is appended.
                                                        AppendToMemo(Me.Memo1, SelText2)

                                                    End If

                                                Next L_1_1

                                            End If

                                        End If

                                    End If

                                Else

                                    ' Reached only when the mapping has neither FIXWIDTH nor
                                    ' SEPARATOR and its DOCTYPE text is "EDIFACT". Unlike the
                                    ' EDIFACT branch for the transformed document, this one does
                                    ' not trim components.
                                    If DOCTYPEText = "EDIFACT" Then

                                        SelTextsegmen = ""
                                        SelText2 = ""

                                        ' LoadXml replaces the content of docXML, the document
                                        ' this branch otherwise reads, with the parsed docXml2Temp
                                        ' text.
                                        docXML.LoadXml(docXml2Temp)

                                        ' SEGMENT elements at any depth, in document order.
                                        LoopEDIFACTsegment = docXML.SelectNodes("//SEGMENT")

                                        JmlElement = LoopEDIFACTsegment.Count - 2

                                        ' Each pass appends one segment to SelText2.
                                        For segmen_count = 0 To LoopEDIFACTsegment.Count - 1

                                            SelTextelement = ""

                                            SelTextsegmen = "'"

                                            ' The segment's ELEMENT children, in order.
                                            LoopEDIFACTelement = LoopEDIFACTsegment.Item(segmen_count).SelectNodes("ELEMENT")

                                            ' Each element is followed by "+" unless it is the
                                            ' segment's last.
                                            For element_count = 0 To LoopEDIFACTelement.Count - 1

                                                SelTextfield = ""

                                                ' Three elements give "a+b+c", with no "+" after the
                                                ' last.
                                                If element_count < LoopEDIFACTelement.Count - 1 Then
                                                    SelTextelement = "+"
                                                Else
                                                    SelTextelement = ""
                                                End If

                                                ' The DATA children are the components, joined with
                                                ' ":".
                                                LoopEDIFACTfield = LoopEDIFACTelement.Item(element_count).SelectNodes("DATA")

                                                For field_count = 0 To LoopEDIFACTfield.Count - 1

                                                    ' The raw component text, before escaping.
                                                    EDIFACTfield = LoopEDIFACTfield.Item(field_count).InnerText

                                                    ' First escaping stage: each quote becomes marker
                                                    ' ~1^. For a quote at the end, Substring(p, 0)
                                                    ' returns an empty string, so no special case is
                                                    ' needed.
                                                    Do While InStr(EDIFACTfield, "'") > 0

                                                        ' PT1 is the text before the quote, using the
                                                        ' 1-based InStr position minus one as the length.
                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "'") - 1)
                                                        ' PT2 is everything after the quote, which is empty
                                                        ' when the quote is last.
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "'"), EDIFACTfield.Length - InStr(EDIFACTfield, "'"))
                                                        EDIFACTfield = PT1 + "~1^" + PT2

                                                    Loop

                                                    ' "+" becomes marker ~2^.
                                                    Do While InStr(EDIFACTfield, "+") > 0

                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "+") - 1)
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "+"), EDIFACTfield.Length - InStr(EDIFACTfield, "+"))
                                                        EDIFACTfield = PT1 + "~2^" + PT2

                                                    Loop

                                                    ' ":" becomes marker ~3^.
                                                    Do While InStr(EDIFACTfield, ":") > 0

                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, ":") - 1)
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, ":"), EDIFACTfield.Length - InStr(EDIFACTfield, ":"))
                                                        EDIFACTfield = PT1 + "~3^" + PT2

                                                    Loop

                                                    ' "?" becomes marker ~4^. It is marked before any ?
                                                    ' is added, so only data question marks are
                                                    ' affected.
                                                    Do While InStr(EDIFACTfield, "?") > 0

                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "?") - 1)
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "?"), EDIFACTfield.Length - InStr(EDIFACTfield, "?"))
                                                        EDIFACTfield = PT1 + "~4^" + PT2

                                                    Loop

                                                    ' Second stage: ~1^ becomes "?'". PT2 starts just
                                                    ' past the three-character marker.
                                                    Do While InStr(EDIFACTfield, "~1^") > 0

                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~1^") - 1)
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~1^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~1^") + 2))
                                                        EDIFACTfield = PT1 + "?'" + PT2

                                                    Loop

                                                    ' ~2^ becomes "?+".
                                                    Do While InStr(EDIFACTfield, "~2^") > 0

                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~2^") - 1)
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~2^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~2^") + 2))
                                                        EDIFACTfield = PT1 + "?+" + PT2

                                                    Loop

                                                    ' ~3^ becomes "?:".
                                                    Do While InStr(EDIFACTfield, "~3^") > 0

                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~3^") - 1)
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~3^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~3^") + 2))
                                                        EDIFACTfield = PT1 + "?:" + PT2

                                                    Loop

                                                    ' ~4^ becomes "??". For example "5?" gives "5~4^"
                                                    ' and then "5??".
                                                    Do While InStr(EDIFACTfield, "~4^") > 0

                                                        PT1 = EDIFACTfield.Substring(0, InStr(EDIFACTfield, "~4^") - 1)
                                                        PT2 = EDIFACTfield.Substring(InStr(EDIFACTfield, "~4^") + 2, EDIFACTfield.Length - (InStr(EDIFACTfield, "~4^") + 2))
                                                        EDIFACTfield = PT1 + "??" + PT2

                                                    Loop

                                                    ' Components are joined with ":" without trimming,
                                                    ' so spaces in the data stay, and " X " and "Y" give
                                                    ' " X :Y".
                                                    If field_count < LoopEDIFACTfield.Count - 1 And field_count >= 0 Then

                                                        SelTextfield = EDIFACTfield + ":"
                                                    Else

                                                        SelTextfield = EDIFACTfield
                                                    End If

                                                    ' The component goes straight into the whole-output
                                                    ' buffer.
                                                    SelText2 = SelText2 + SelTextfield

                                                Next field_count


                                                ' The element separator is appended as it is, with
                                                ' no right-trim first.
                                                SelText2 = SelText2 + SelTextelement

                                            Next element_count

                                            ' The segment suffix is appended after the segment's
                                            ' last element.
                                            SelText2 = SelText2 + SelTextsegmen

                                        Next segmen_count

                                        ' All segments go to Memo1 in one call.
                                        AppendToMemo(Me.Memo1, SelText2)

                                    End If

                                End If

                            End If

                        End If

                    End If

                    ' Save step, reached for every layout once DOC_NUMBER exists. A non-empty
                    ' FILE_NAME gives a fixed name in PATH; otherwise the UNIX_FILE_NAME rules
                    ' build the name.
                    If FILE_NAMEText <> "" Then

                        ' Only when the literal text "JmlElement" appears in Memo1 is it replaced
                        ' everywhere by the current value of JmlElement, such as 10. Otherwise the
                        ' text is saved unchanged.
                        If InStr(Me.Memo1.Text, "JmlElement") > 0 Then
                            ' Replace receives JmlElement converted to its string form, so 10 is
                            ' written as "10".
                            Me.Memo1.Text = Me.Memo1.Text.Replace("JmlElement", JmlElement)

                            ' Runs only together with the placeholder replacement. When Memo1
                            ' holds a line break anywhere, its first two characters are dropped;
                            ' two is the length of Environment.NewLine on Windows.
                            If InStr(Me.Memo1.Text, Environment.NewLine) > 0 Then
                                Me.Memo1.Text = Me.Memo1.Text.Substring(2)
                            End If


                        End If

                        ' FILE_NAME is joined to PATH with a backslash, so "D:\data" and "res.txt"
                        ' give "D:\data\res.txt". The empty third argument is passed to
                        ' SaveTextToFile as is.
                        Call SaveTextToFile(Me.Memo1.Text, PATHText & "\" & FILE_NAMEText, "")
                        ' Clearing Memo1 after saving keeps these lines out of the output of the
                        ' next call.
                        Me.Memo1.Clear()

                    Else

                        ' With no FILE_NAME, the name comes from UNIX_FILE_NAME, whose FLAG,
                        ' SUBFLAG and AUTOMATIC are read again here. Without that element nothing
                        ' is saved and Memo1 keeps its text.
                        If get_UNIX_FILE_NAME(global_element) Then

                            If get_FLAG(UNIX_FILE_NAMENode) Then

                                ' FLAGText is the base of the file name in every case below.
                                FLAGText = FLAGNode.InnerText

                            End If

                            If get_SUBFLAG(UNIX_FILE_NAMENode) Then

                                SUBFLAGText = FLAGNode.InnerText

                            End If

                            If get_AUTOMATIC(UNIX_FILE_NAMENode) Then

                                ' AUTOMATICText chooses between a fixed name and a generated name.
                                AUTOMATICText = AUTOMATICNode.InnerText

                            End If

                            ' Only the text "NO" gives the fixed name. Any other text, empty
                            ' included, goes through GenerateUnixFileName.
                            If AUTOMATICText = "NO" Then

                                ' A non-empty SUBFLAG adds "." and nmfilecustom, the SUBFLAG node
                                ' text read before rendering.
                                If SUBFLAGText <> "" Then

                                    ' PATHText and FLAGText are joined with no separator, so the
                                    ' PATH text must end in a backslash for the file to land
                                    ' inside that folder. "D:\data\", "ORD" and "123" give
                                    ' "D:\data\ORD.123".
                                    Call SaveTextToFile(Me.Memo1.Text, PATHText & FLAGText & "." & nmfilecustom, "")
                                    Me.Memo1.Clear()

                                Else

                                    ' Without a SUBFLAG the file name is just FLAG, again placed
                                    ' straight after PATHText.
                                    Call SaveTextToFile(Me.Memo1.Text, PATHText & FLAGText, "")
                                    Me.Memo1.Clear()

                                End If

                            Else

                                If SUBFLAGText <> "" Then

                                    ' GenerateUnixFileName receives FLAG, a dot and the SUBFLAG
                                    ' node text, with "txt" as its second argument. Its result is
                                    ' appended directly after PATHText.
                                    Call SaveTextToFile(Me.Memo1.Text, PATHText & GenerateUnixFileName(FLAGText & "." & nmfilecustom, "txt"), "")
                                    Me.Memo1.Clear()

                                Else

                                    ' Without a SUBFLAG, only FLAG and "txt" go to
                                    ' GenerateUnixFileName.
                                    Call SaveTextToFile(Me.Memo1.Text, PATHText & GenerateUnixFileName(FLAGText, "txt"), "")
                                    Me.Memo1.Clear()

                                End If

                            End If

                        End If

                    End If

                End If

            End If

        Catch ex As Exception

            ' Logs the stack trace and the full exception text through writerorr. Nothing is
            ' rethrown, so the caller carries on, and the steps after the failing one, including
            ' the save, do not run for this mapping.
            Call writerorr("ERROR =>> " & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)

        End Try

    End Sub


End Class
