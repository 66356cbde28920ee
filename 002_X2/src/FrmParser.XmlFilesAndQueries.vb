' Moves XML between files, an in-memory document and a Jet database, driven by configuration nodes
' passed in as global_element. XML_TO_MEMORY loads a file and attaches its root under rootDocXML.
' MEMORY_TO_XML saves docXML or a docFromXSL entry, optionally split into one file per record.
' QUERY_TO_XML fills SQL templates with docXML values through ValidateXMLDOMTEXT and
' getXMLDOMTEXT, runs them with Open_Query, and lets QueryToXML turn reader rows into elements.
' Most methods exchange data through form-level fields (the Text values, doc, root, DbReader,
' ConDb, docXmlTemp), so each query must run Open_Query, then QueryToXML, then Close_DataBase.
Imports System.Xml
Imports System.Data.OleDb

Partial Public Class FrmParser
   Inherits Form

   '///////////////////////////////////////////
   ' variabel file custom
   '///////////////////////////////////////////
   '///////////////////////////////////////////

   'Tambahan per kebutuhan khusus

   '
   '///////////////////////////////////////////////////////////////////////////////////////////
   Public Sub XML_TO_MEMORY(ByVal global_element As XmlNode)
      ' Loads one XML file named by the configuration and attaches a deep copy of its root to
      ' rootDocXML. Each get_ call that returns False leaves the matching form field with whatever
      ' an earlier call stored, so values can carry over from one configuration node to the next.
      Try

         Dim ada As Boolean
         ada = get_ELEMENT_NAME(global_element)
         If Not ada = False Then
            ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
         End If

         ada = get_PATH(global_element)
         If Not ada = False Then
            PATHText = PATHNode.InnerText
            ' An empty PATH element means the executable's folder. PATHText is later joined to
            ' file names with no separator added, so it must end with one.
            If PATHText = "" Then PATHText = Global_path_EXE
         End If

         ada = get_FILE_NAME(global_element)
         If Not ada = False Then
            FILE_NAMEText = FILE_NAMENode.InnerText
         End If

         '//proses save file dari XML to XSL
         XMLFileName = getRandomFileName(PATHText, FILE_NAMEText)

         ' An empty name from getRandomFileName skips both loading and attaching.
         If Not XMLFileName = "" Then

            tmpDocFromXSL = New XmlDocument
            tmpDocFromXSL.Load(PATHText & XMLFileName)

            ' An empty ELEMENT_NAME puts the loaded root straight under rootDocXML. Otherwise a
            ' wrapper element is created, and the counter is raised before use, so each wrapper
            ' takes the next slot of subRootDocXML and earlier slots stay filled.
            If Not ELEMENT_NAMEText = "" Then
               nmrSubRootDocXML = nmrSubRootDocXML + 1
               subRootDocXML(nmrSubRootDocXML) = docXML.CreateElement(ELEMENT_NAMEText)

               ' ImportNode with deep True copies the whole loaded tree into docXML's ownership,
               ' because a node owned by tmpDocFromXSL cannot be appended there directly.
               subRootDocXML(nmrSubRootDocXML).AppendChild(docXML.ImportNode(tmpDocFromXSL.DocumentElement, True))
               rootDocXML.AppendChild(subRootDocXML(nmrSubRootDocXML))
            Else
               rootDocXML.AppendChild(rootDocXML.OwnerDocument.ImportNode(tmpDocFromXSL.DocumentElement, True))
            End If

         End If

         '//bila file berhasil di buka, maka di pindahkan ke folder HISTORY
         PindahFile(XMLFileName, PATHText, PATHText & "HISTORY")

      Catch ex As Exception
         ' When loading throws, control jumps here before PindahFile, so the file is not moved to
         ' HISTORY. Whatever was already appended to rootDocXML stays there.
         writerorr("ERROR =>> " & ex.StackTrace & System.Environment.NewLine & _
                   " MESSAGE =>> " & ex.ToString)
      End Try
   End Sub


    ''' <summary>
    ''' Saves under PATHText either the docFromXSL entry named by DOC_NUMBER or, when DOC_NUMBER is
    ''' empty, docXML. A non-empty FILE_NAME gives a fixed name. Otherwise the UNIX_FILE_NAME
    ''' settings choose the name, and a SPLIT_DOC setting writes one file per node matched by
    ''' LOOPADDRESS. Nothing is saved when PATHText is empty or the DOC_NUMBER element is absent.
    ''' </summary>
    Public Sub MEMORY_TO_XML(ByVal global_element As XmlNode)
        Try

            Dim ada As Boolean
            ada = get_PATH(global_element)
            If Not ada = False Then
                PATHText = PATHNode.InnerText
                If PATHText = "" Then PATHText = Global_path_EXE
            End If

            ada = get_FILE_NAME(global_element)
            If Not ada = False Then
                FILE_NAMEText = FILE_NAMENode.InnerText
            End If

            ada = get_UNIX_FILE_NAME(global_element)
            If Not ada = False Then

                ' FLAG, SUBFLAG and AUTOMATIC are looked up inside the UNIX_FILE_NAME node, not
                ' directly in global_element.
                ada = get_FLAG(UNIX_FILE_NAMENode)
                If Not ada = False Then
                    FLAGText = FLAGNode.InnerText
                End If

                ada = get_SUBFLAG(UNIX_FILE_NAMENode)
                If Not ada = False Then
                    SUBFLAGText = FLAGNode.InnerText
                End If

                ada = get_AUTOMATIC(UNIX_FILE_NAMENode)
                If Not ada = False Then
                    AUTOMATICText = AUTOMATICNode.InnerText
                End If

            End If

            If Not PATHText = "" Then

                ada = get_DOC_NUMBER(global_element)
                If Not ada = False Then
                    DOC_NUMBERText = DOC_NUMBERNode.InnerText
                    If Not DOC_NUMBERText = "" Then

                        If Not SUBFLAGText = "" Then

                            ' DOC_NUMBERText is a string used as the index, so it must convert to
                            ' an integer within docFromXSL's bounds. SUBFLAGText is run as an
                            ' XPath on that document, and the text of its first match becomes
                            ' nmfilecustom, the suffix placed after FLAG. A query with no match
                            ' leaves docnodetmp Nothing, and the InnerText access throws into the
                            ' Catch.
                            docnodetmp = docFromXSL(DOC_NUMBERText).SelectSingleNode(SUBFLAGText)
                            nmfilecustom = docnodetmp.InnerText

                        End If

                        If Not FILE_NAMEText = "" Then
                            ' A non-empty FILE_NAME overrides every UNIX_FILE_NAME setting.
                            docFromXSL(DOC_NUMBERText).Save(PATHText & FILE_NAMEText)
                        Else

                            'Bila saat di desain element FILE_NAME kosong tapi elemen UNIX_FILE_NAME yang di gunakan
                            ada = get_UNIX_FILE_NAME(global_element)
                            If Not ada = False Then

                                ada = get_FLAG(UNIX_FILE_NAMENode)
                                If Not ada = False Then
                                    FLAGText = FLAGNode.InnerText
                                End If

                                ada = get_SUBFLAG(UNIX_FILE_NAMENode)
                                If Not ada = False Then
                                    SUBFLAGText = FLAGNode.InnerText
                                End If

                                ada = get_AUTOMATIC(UNIX_FILE_NAMENode)
                                If Not ada = False Then
                                    AUTOMATICText = AUTOMATICNode.InnerText
                                End If

                                'Tambahan per kebutuhan khusus
                                ada = get_SPLIT_DOC(UNIX_FILE_NAMENode)
                                If Not ada = False Then

                                    ' LOOPADDRESS is read from inside the split node, but its text
                                    ' is an XPath run against the whole chosen document.
                                    ada = get_LOOPADDRESS(SPLITNode)
                                    If Not ada = False Then
                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText
                                        LoopAddrSPLITDoc = docFromXSL(DOC_NUMBERText).SelectNodes(LOOPADDRESSText)

                                        For i = 0 To LoopAddrSPLITDoc.Count - 1

                                            ' Each match's parent supplies the copy. Only the
                                            ' parent's first child, deep-imported, becomes the
                                            ' root of a fresh document. If the parent has several
                                            ' children, only the first one is written, whichever
                                            ' node matched.
                                            SPLITDocNode = LoopAddrSPLITDoc.Item(i).ParentNode
                                            SPLITdoc = New XmlDocument

                                            'Copy(jaga bila terjadi dobel tampil pada insert database)
                                            '----------------------------------------------------------------------
                                            SPLITdoc.AppendChild(SPLITdoc.ImportNode(SPLITDocNode.FirstChild, True))
                                            '----------------------------------------------------------------------

                                            If AUTOMATICText = "NO" Then

                                                ' With AUTOMATIC "NO", every split is saved to the
                                                ' same fixed name, FLAG or FLAG.nmfilecustom, so
                                                ' each save replaces the file written before it. Any
                                                ' other value, empty included, names each file
                                                ' through GenerateUnixFileName with the "xml"
                                                ' extension.
                                                If Not SUBFLAGText = "" Then
                                                    SPLITdoc.Save(PATHText & FLAGText & "." & nmfilecustom)
                                                Else
                                                    SPLITdoc.Save(PATHText & FLAGText)
                                                End If

                                            Else

                                                If Not SUBFLAGText = "" Then
                                                    SPLITdoc.Save(PATHText & GenerateUnixFileName(FLAGText & "." & nmfilecustom, "xml"))
                                                Else
                                                    SPLITdoc.Save(PATHText & GenerateUnixFileName(FLAGText, "xml"))
                                                End If

                                            End If

                                        Next

                                    End If

                                Else

                                    ' Without SPLIT_DOC the whole document is saved once, under
                                    ' the same naming rules as the split loop.
                                    If AUTOMATICText = "NO" Then

                                        If Not SUBFLAGText = "" Then
                                            docFromXSL(DOC_NUMBERText).Save(PATHText & FLAGText & "." & nmfilecustom)
                                        Else
                                            docFromXSL(DOC_NUMBERText).Save(PATHText & FLAGText)
                                        End If

                                    Else

                                        If Not SUBFLAGText = "" Then
                                            docFromXSL(DOC_NUMBERText).Save(PATHText & GenerateUnixFileName(FLAGText & "." & nmfilecustom, "xml"))
                                        Else
                                            docFromXSL(DOC_NUMBERText).Save(PATHText & GenerateUnixFileName(FLAGText, "xml"))
                                        End If

                                    End If

                                End If
                            End If
                        End If
                    Else
                        'bila tidak ada document number yan dinyatakan
                        'maka akan di kerjakan filename dalam docXML

                        'kasus bila subflag di buat dengan query
                        If Not SUBFLAGText = "" Then
                            ' With no document number, SUBFLAG is evaluated against docXML. The
                            ' rest of this branch repeats the one above, with docXML as the
                            ' source.
                            docnodetmp = docXML.SelectSingleNode(SUBFLAGText)
                            nmfilecustom = docnodetmp.InnerText
                        End If

                        If Not FILE_NAMEText = "" Then

                            docXML.Save(PATHText & FILE_NAMEText)

                        Else

                            'Bila saat di desain element FILE_NAME kosong tapi elemen UNIX_FILE_NAME yang di gunakan
                            ada = get_UNIX_FILE_NAME(global_element)
                            If Not ada = False Then

                                ada = get_FLAG(UNIX_FILE_NAMENode)
                                If Not ada = False Then
                                    FLAGText = FLAGNode.InnerText
                                End If

                                ada = get_SUBFLAG(UNIX_FILE_NAMENode)
                                If Not ada = False Then
                                    SUBFLAGText = FLAGNode.InnerText
                                End If

                                ada = get_AUTOMATIC(UNIX_FILE_NAMENode)
                                If Not ada = False Then
                                    AUTOMATICText = AUTOMATICNode.InnerText
                                End If

                                'Tambahan per kebutuhan khusus
                                ada = get_SPLIT_DOC(UNIX_FILE_NAMENode)
                                If Not ada = False Then

                                    ada = get_LOOPADDRESS(SPLITNode)
                                    If Not ada = False Then
                                        LOOPADDRESSText = LOOPADDRESSNode.InnerText
                                        ' Here LOOPADDRESS selects in docXML, so the split files
                                        ' are cut from the in-memory document.
                                        LoopAddrSPLITDoc = docXML.SelectNodes(LOOPADDRESSText)

                                        For i = 0 To LoopAddrSPLITDoc.Count - 1
                                            SPLITDocNode = LoopAddrSPLITDoc.Item(i).ParentNode
                                            SPLITdoc = New XmlDocument

                                            'Copy(jaga bila terjadi dobel tampil pada insert database)
                                            '----------------------------------------------------------------------
                                            SPLITdoc.AppendChild(SPLITdoc.ImportNode(SPLITDocNode.FirstChild, True))
                                            '----------------------------------------------------------------------

                                            If AUTOMATICText = "NO" Then

                                                If Not SUBFLAGText = "" Then
                                                    SPLITdoc.Save(PATHText & FLAGText & "." & nmfilecustom)
                                                Else
                                                    SPLITdoc.Save(PATHText & FLAGText)
                                                End If

                                            Else

                                                If Not SUBFLAGText = "" Then
                                                    SPLITdoc.Save(PATHText & GenerateUnixFileName(FLAGText & "." & nmfilecustom, "xml"))
                                                Else
                                                    SPLITdoc.Save(PATHText & GenerateUnixFileName(FLAGText, "xml"))
                                                End If

                                            End If
                                        Next
                                    End If
                                Else
                                    If AUTOMATICText = "NO" Then
                                        If Not SUBFLAGText = "" Then
                                            docXML.Save(PATHText & FLAGText & "." & nmfilecustom)
                                        Else
                                            docXML.Save(PATHText & FLAGText)
                                        End If
                                    Else
                                        If Not SUBFLAGText = "" Then
                                            docXML.Save(PATHText & GenerateUnixFileName(FLAGText & "." & nmfilecustom, "xml"))
                                        Else
                                            docXML.Save(PATHText & GenerateUnixFileName(FLAGText, "xml"))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' A failure stops at the first save that fails, and files already written stay on
            ' disk.
            writerorr("ERROR =>> " & ex.StackTrace & System.Environment.NewLine & _
                      " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

   ''' <summary>
   ''' Builds a result element named ELEMENT_NAME from one or more SQL runs. With a LOOPADDRESS, the
   ''' template is filled and run once for each node that LOOPADDRESS selects in docXML. Without
   ''' one, it is filled from docXML's document element and run once. Empty ELEMENT_NAME or SQL_CMD
   ''' text skips all work.
   ''' </summary>
   Public Sub QUERY_TO_XML(ByVal global_element As XmlNode)
      Try

         Dim ada As Boolean
         ada = get_TAG_RECORD_DATA(global_element)
         If Not ada = False Then
            TAG_RECORD_DATAText = TAG_RECORD_DATANode.InnerText
         End If

         ada = get_LOOPADDRESS(global_element)
         If Not ada = False Then
            ' When the LOOPADDRESS element is absent, LOOPADDRESSText keeps its value from an
            ' earlier call, and that value decides the branch below.
            LOOPADDRESSText = LOOPADDRESSNode.InnerText
         End If

         ada = get_ELEMENT_NAME(global_element)
         If Not ada = False Then
            ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText

            If Not ELEMENT_NAMEText = "" Then

               'create database
               ada = get_SQL_CMD(global_element)
               If Not ada = False Then
                  SQL_CMDText = SQL_CMDNode.InnerText

                  If Not SQL_CMDText = "" Then

                     ' doc and root are form fields, so QueryToXML appends its rows to this fresh
                     ' document.
                     doc = New XmlDocument
                     root = doc.CreateElement(ELEMENT_NAMEText)
                     doc.AppendChild(root)

                       If LOOPADDRESSText <> "" Then
                           LoopAddrInDocXML = docXML.SelectNodes(LOOPADDRESSText)
                           For i = 0 To LoopAddrInDocXML.Count - 1
                               ' Placeholders are resolved relative to the current loop node. An
                               ' empty result, which is also what ValidateXMLDOMTEXT returns after
                               ' a failure, skips the query.
                               ElementTextInDocXML = ValidateXMLDOMTEXT(SQL_CMDText, LoopAddrInDocXML.Item(i))

                               If Not ElementTextInDocXML = "" Then
                                   ' For a SELECT, Open_Query leaves a reader in DbReader.
                                   ' QueryToXML must read it before Close_DataBase closes the
                                   ' connection under it.
                                   Open_Query(ElementTextInDocXML)
                                   QueryToXML(TAG_RECORD_DATAText)
                                   Close_DataBase()
                               End If
                           Next
                       Else
                           ' A docXmlTemp longer than 10 characters replaces the whole of docXML
                           ' before the template is filled. A shorter value or Nothing leaves
                           ' docXML as it is.
                           If Not (docXmlTemp Is Nothing) AndAlso docXmlTemp.Length > 10 Then
                               docXML.LoadXml(docXmlTemp)
                           End If
                           ElementTextInDocXML = ValidateXMLDOMTEXT(SQL_CMDText, docXML.DocumentElement)
                           If Not ElementTextInDocXML = "" Then
                               Open_Query(ElementTextInDocXML)
                               QueryToXML(TAG_RECORD_DATAText)
                               Close_DataBase()
                           End If
                       End If

                     ' ImportNode with deep False copies only the element itself, and QueryToXML
                     ' has already emptied root with RemoveAll. So this adds an empty ELEMENT_NAME
                     ' element; the rows were already placed by QueryToXML.
                     copy = rootDocXML.OwnerDocument.ImportNode(doc.DocumentElement, False)
                     rootDocXML.AppendChild(copy)

                  End If

               End If

            End If

         End If

      Catch ex As Exception
         writerorr(ex.ToString & " QUERY_TO_XML")
      End Try
   End Sub

    ''' <summary>
    ''' Turns each row of DbReader into a TagRec element under root, with one child per column named
    ''' after that column. For example, TagRec ROW and a row with ID 7 and NAME A give a ROW element
    ''' holding an ID child with text 7 and a NAME child with text A.
    ''' </summary>
    Public Sub QueryToXML(ByVal TagRec As String)
      Try

         ' When DbReader is Nothing, no rows are read and no copy is made.
         If Not DbReader Is Nothing Then

            Dim i As Integer
            While DbReader.Read()
               child = doc.CreateElement(TagRec)
               root.AppendChild(child)
               For i = 0 To DbReader.FieldCount - 1
                  child1 = doc.CreateElement(DbReader.GetName(i))
                  child.AppendChild(child1)
                  ' Convert.ToString renders a DBNull value as an empty string. A column name that
                  ' is not a valid XML name makes CreateElement throw into the Catch.
                  child1.AppendChild(doc.CreateTextNode(Convert.ToString(DbReader(i))))
               Next
            End While

                ' A docXmlTemp longer than 25 characters receives the batch: it is parsed, the
                ' rows' container is appended under its root, and the text is stored back.
                ' Otherwise the batch is copied under rootDocXML.
                If docXmlTemp.Length > 25 Then
                    Dim tmpDoc As New XmlDocument
                    tmpDoc.LoadXml(docXmlTemp)
                    Dim copy = tmpDoc.ImportNode(doc.DocumentElement, True)
                    tmpDoc.DocumentElement().AppendChild(copy)
                    docXmlTemp = tmpDoc.OuterXml
                Else
                    Dim copy = rootDocXML.OwnerDocument.ImportNode(doc.DocumentElement, True)
                    rootDocXML.AppendChild(copy)
                End If
                ' Emptying root after each copy keeps this query's rows from being copied again by
                ' the next QueryToXML call.
                root.RemoveAll()

         End If

      Catch ex As Exception
         writerorr(ex.ToString & " QueryToXML")
      End Try
   End Sub


   ''' <summary>
   ''' Builds a Jet OLE DB connection string from the file path and database password, and opens
   ''' ConDb only when it is closed. An already open connection is reused, and both arguments are
   ''' then ignored.
   ''' </summary>
   Public Sub Open_DataBase(ByVal DB_Name As String, ByVal Password As String)

      If ConDb.State = ConnectionState.Closed Then
         ConDb.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_Name & ";Jet OLEDB:Database Password=" & Password & ""
         ConDb.Open()
      End If

   End Sub

   Public Sub Close_DataBase()

      ' Only an Open connection is closed, so a second call does nothing.
      If ConDb.State = ConnectionState.Open Then
         ConDb.Close()
      End If

   End Sub

   Public Sub Open_Query(ByVal sqlCmd As String)
      Try

         ' InStr here searches for the whole command inside the word SELECT, so any command longer
         ' than six characters gives 0 and the first six upper-cased characters are kept. For
         ' example, "select id from t" yields SELECT and goes to Do_SelectSQL, while "UPDATE t SET
         ' x=1" yields UPDATE. Leading spaces push SELECT out of those six characters, and a
         ' command shorter than six characters makes Substring throw into the Catch.
         Dim cariverb As String = UCase(sqlCmd).Substring(0, InStr("SELECT", UCase(sqlCmd)) + 6)

         If UCase(cariverb) = UCase("SELECT") Then
            Call Do_SelectSQL(sqlCmd)
         Else
            Call Do_NonSelectSQL(sqlCmd)
         End If

      Catch ex As Exception
         writerorr(ex.ToString & " Open_Query")
      End Try

   End Sub

   ''' <summary>
   ''' Opens the connection from the DB_NAMEText and PASSWORDText fields if needed and leaves the
   ''' open reader in DbReader for QueryToXML. On failure, DbReader keeps whatever it held before.
   ''' </summary>
   Public Sub Do_SelectSQL(ByVal sqlCmd As String)
      Try

         Call Open_DataBase(DB_NAMEText, PASSWORDText)
         Dim dbcmd As New OleDbCommand(sqlCmd, ConDb)

            DbReader = dbcmd.ExecuteReader()

      Catch ex As Exception
         writerorr(ex.ToString & " Do_SelectSQL")
      End Try
   End Sub

   ''' <summary>
   ''' Runs the command only for its effect on the database. The affected-row count is discarded and
   ''' DbReader is left untouched.
   ''' </summary>
   Public Sub Do_NonSelectSQL(ByVal sqlCmd As String)
      Try

         Call Open_DataBase(DB_NAMEText, PASSWORDText)
         Dim dbcmd As New OleDbCommand(sqlCmd, ConDb)
         dbcmd.ExecuteNonQuery()

      Catch ex As Exception
         writerorr(ex.ToString & " Do_NonSelectSQL")
      End Try
   End Sub

   ''' <summary>
   ''' Replaces each placeholder with the text of the node its XPath selects from xmlSourceNode. A
   ''' placeholder is XMLDOMELEMENT, then one separator character, then the XPath, then
   ''' !XMLDOMELEMENT. For example, with an ID child holding O'B, "WHERE
   ''' ID='XMLDOMELEMENT.ID!XMLDOMELEMENT'" becomes "WHERE ID='O''B'".
   ''' </summary>
   Public Function ValidateXMLDOMTEXT(ByVal TextData As String, ByVal xmlSourceNode As XmlNode) As String
      '//Parse text yang mengandung XMLDOMELEMENT.getXMLDOMTEXT(xpath)!XMLDOMELEMENT'
      Try

         ' Set first, so any failure below returns an empty string, and QUERY_TO_XML then skips
         ' the query.
         ValidateXMLDOMTEXT = ""

         '/////////////////////////////////////////////////////////////////////////////////////
         Dim tmpDataQuery1 As String
         Dim tmpText1 As String
         Dim tmpText2 As String
         Dim xpath As String

         tmpText2 = TextData
         ' Each pass removes the first placeholder along with its closing marker. A value that
         ' itself contains XMLDOMELEMENT would be processed again by a later pass.
         While InStr(tmpText2, "XMLDOMELEMENT") > 0
            ' The result is run as SQL, so quotes in the node's text are doubled.
            tmpText1 = Replace(getXMLDOMTEXT(tmpText2, xmlSourceNode), "'", "''")
            tmpDataQuery1 = tmpText2.Substring(0, InStr(tmpText2, "XMLDOMELEMENT") - 1)
            ' InStr gives the 1-based position p of the closing marker's "!", so the 0-based index
            ' p + 13 is the first character after its 14 characters. The variable xpath therefore
            ' holds the rest of the text, not an XPath.
            xpath = tmpText2.Substring(InStr(tmpText2, "!XMLDOMELEMENT") + 13, tmpText2.Length - (InStr(tmpText2, "!XMLDOMELEMENT") + 13))
            tmpText2 = tmpDataQuery1 & tmpText1 & xpath
         End While

         ValidateXMLDOMTEXT = tmpText2
         '/////////////////////////////////////////////////////////////////////////////////////

      Catch ex As Exception
         writerorr("ERROR =>> " & ex.StackTrace & System.Environment.NewLine & _
                   " MESSAGE =>> " & ex.ToString)
      End Try
   End Function

   ''' <summary>
   ''' Returns the text of the node picked by the first placeholder in queryXML, evaluated relative
   ''' to xmlSourceNode. A missing node or any failure gives an empty string.
   ''' </summary>
   Public Function getXMLDOMTEXT(ByVal queryXML As String, ByVal xmlSourceNode As XmlNode) As String
      'function ini mengambil data dari xml
   Try

         '/////////////////////////////////////////////////////////////////////////////////////
         Dim sqlCmd As String
         Dim sqlCmdContentText As String
         Dim nodeTMP As XmlNode

         sqlCmdContentText = ""
         ' The start is 13 past the 1-based marker position, which as a 0-based index lies one
         ' character past the 13-character marker, so one separator is skipped. For
         ' "XMLDOMELEMENT.ID!XMLDOMELEMENT" the start is 14 and the length is 17 minus 15, giving
         ' "ID". strCopy returns an empty string when the range runs past the text.
         sqlCmd = strCopy(queryXML, InStr(queryXML, "XMLDOMELEMENT") + 13, InStr(queryXML, "!XMLDOMELEMENT") - (InStr(queryXML, "XMLDOMELEMENT") + 14))

         nodeTMP = xmlSourceNode.SelectSingleNode(sqlCmd)

         If Not nodeTMP Is Nothing Then
            sqlCmdContentText = nodeTMP.InnerText
         Else
            sqlCmdContentText = ""
         End If

         getXMLDOMTEXT = sqlCmdContentText
         '/////////////////////////////////////////////////////////////////////////////////////

      Catch ex As Exception
         writerorr("ERROR =>> " & ex.StackTrace & System.Environment.NewLine & _
                   " MESSAGE =>> " & ex.ToString)
         getXMLDOMTEXT = ""
      End Try
   End Function


End Class
