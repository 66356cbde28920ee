Imports System.Xml

Partial Public Class FrmParser
    Inherits Form

    ''' <summary>
    ''' Looks for a direct child element named POSITION_FLAG under global_element and returns
    ''' True when one exists. The relative XPath name matches only direct children and is
    ''' case-sensitive. SelectSingleNode keeps only the first match in document order. Any
    ''' exception, such as the one thrown when global_element is Nothing, is caught and becomes
    ''' False. So False means either that no such child exists or that the lookup failed.
    ''' </summary>
    Public Function get_POSITIONFLAG(ByVal global_element As XmlNode) As Boolean

        Try
            POSITIONFLAGNode = global_element.SelectSingleNode("POSITION_FLAG")
            Return POSITIONFLAGNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when global_element has a GROUP child. Only direct children match. For
    ''' &lt;ROOT&gt;&lt;GROUPS&gt;&lt;GROUP/&gt;&lt;/GROUPS&gt;&lt;/ROOT&gt; with ROOT passed
    ''' in, the method returns False; the GROUPS element itself must be passed.
    ''' </summary>
    Public Function get_GROUP(ByVal global_element As XmlNode) As Boolean

        Try
            GROUPNode = global_element.SelectSingleNode("GROUP")
            Return GROUPNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Collects every GROUPS child of global_element into GROUPSNode. On an element,
    ''' SelectNodes returns a list even when nothing matches, so True here means the query ran.
    ''' For example, an element with no GROUPS children gives True with GROUPSNode.Count equal
    ''' to 0, so the count is what tells how many were found.
    ''' </summary>
    Public Function get_GROUPS(ByVal global_element As XmlNode) As Boolean

        Try
            GROUPSNode = global_element.SelectNodes("GROUPS")
            Return GROUPSNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when global_element has a UNIX_FILE_NAME child, and stores the first such
    ''' child.
    ''' </summary>
    Public Function get_UNIX_FILE_NAME(ByVal global_element As XmlNode) As Boolean

        Try
            UNIX_FILE_NAMENode = global_element.SelectSingleNode("UNIX_FILE_NAME")
            Return UNIX_FILE_NAMENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Stores the first FLAG child in FLAGNode. A later call to get_SUBFLAG replaces it, so
    ''' read FLAGNode before that call if the FLAG node is needed.
    ''' </summary>
    Public Function get_FLAG(ByVal global_element As XmlNode) As Boolean

        Try
            FLAGNode = global_element.SelectSingleNode("FLAG")
            Return FLAGNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Writes the SUBFLAG child into the FLAGNode field that get_FLAG also uses. With
    ''' &lt;E&gt;&lt;FLAG/&gt;&lt;SUBFLAG/&gt;&lt;/E&gt;, calling get_FLAG and then get_SUBFLAG
    ''' leaves FLAGNode on SUBFLAG. If SUBFLAG is absent, the field becomes Nothing even though
    ''' FLAG exists.
    ''' </summary>
    Public Function get_SUBFLAG(ByVal global_element As XmlNode) As Boolean

        Try
            FLAGNode = global_element.SelectSingleNode("SUBFLAG")
            Return FLAGNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a DOC_NUMBER child exists. A DOC_NUMBER element nested one level
    ''' deeper is not found.
    ''' </summary>
    Public Function get_DOC_NUMBER(ByVal global_element As XmlNode) As Boolean

        Try
            DOC_NUMBERNode = global_element.SelectSingleNode("DOC_NUMBER")
            Return DOC_NUMBERNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a LOOPADDRESS child exists, and stores the first one.
    ''' </summary>
    Public Function get_LOOPADDRESS(ByVal global_element As XmlNode) As Boolean

        Try
            LOOPADDRESSNode = global_element.SelectSingleNode("LOOPADDRESS")
            Return LOOPADDRESSNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Works like get_GROUPS and gathers all COLUMN children into a list. With three COLUMN
    ''' children, COLUMNNode.Count is 3. With none, the method still returns True and the count
    ''' is 0.
    ''' </summary>
    Public Function get_COLUMN(ByVal global_element As XmlNode) As Boolean

        Try
            COLUMNNode = global_element.SelectNodes("COLUMN")
            Return COLUMNNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a VALUE child exists. If two are present, only the first is kept in
    ''' VALUENode.
    ''' </summary>
    Public Function get_VALUE(ByVal global_element As XmlNode) As Boolean

        Try
            VALUENode = global_element.SelectSingleNode("VALUE")
            Return VALUENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a WIDTH child exists. Only presence is checked, so an empty
    ''' &lt;WIDTH/&gt; also gives True.
    ''' </summary>
    Public Function get_WIDTH(ByVal global_element As XmlNode) As Boolean

        Try
            WIDTHNode = global_element.SelectSingleNode("WIDTH")
            Return WIDTHNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when an XSL_FILE child exists, and stores it in XSL_FILENode.
    ''' </summary>
    Public Function get_XSL_FILE(ByVal global_element As XmlNode) As Boolean

        Try
            XSL_FILENode = global_element.SelectSingleNode("XSL_FILE")
            Return XSL_FILENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a DOC_IN_MEMORY child exists. Only presence is checked; the child's
    ''' text is not read here.
    ''' </summary>
    Public Function get_DOC_IN_MEMORY(ByVal global_element As XmlNode) As Boolean

        Try
            DOC_IN_MEMORYNode = global_element.SelectSingleNode("DOC_IN_MEMORY")
            Return DOC_IN_MEMORYNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True when a NEW_DOC child exists, and stores it in NEW_DOCNode.
    ''' </summary>
    Public Function get_NEW_DOC(ByVal global_element As XmlNode) As Boolean

        Try
            NEW_DOCNode = global_element.SelectSingleNode("NEW_DOC")
            Return NEW_DOCNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when an APPEND_TO_MAIN_DOC child exists, and stores the first such child.
    ''' </summary>
    Public Function get_APPEND_TO_MAIN_DOC(ByVal global_element As XmlNode) As Boolean

        Try
            APPEND_TO_MAIN_DOCNode = global_element.SelectSingleNode("APPEND_TO_MAIN_DOC")
            Return APPEND_TO_MAIN_DOCNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a NEW_DOC_NUMBER child exists. Its field is separate from
    ''' DOC_NUMBERNode, so both nodes can be held at once.
    ''' </summary>
    Public Function get_NEW_DOC_NUMBER(ByVal global_element As XmlNode) As Boolean

        Try
            NEW_DOC_NUMBERNode = global_element.SelectSingleNode("NEW_DOC_NUMBER")
            Return NEW_DOC_NUMBERNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Stores the XML_FILE child in XML_FILENode. A later get_XML call replaces it, so the
    ''' order of the two calls decides what the field holds.
    ''' </summary>
    Public Function get_XML_FILE(ByVal global_element As XmlNode) As Boolean

        Try
            XML_FILENode = global_element.SelectSingleNode("XML_FILE")
            Return XML_FILENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Looks for a child named XML and writes it into XML_FILENode, the same field that
    ''' get_XML_FILE fills. Only a child tagged exactly XML, case included, matches.
    ''' </summary>
    Public Function get_XML(ByVal global_element As XmlNode) As Boolean

        Try
            XML_FILENode = global_element.SelectSingleNode("XML")
            Return XML_FILENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when an SQL_QUERY child exists. The query text stays inside the stored node
    ''' and is not read here.
    ''' </summary>
    Public Function get_SQL_QUERY(ByVal global_element As XmlNode) As Boolean

        Try
            SQL_QUERYNode = global_element.SelectSingleNode("SQL_QUERY")
            Return SQL_QUERYNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when an SQL_CMD child exists, and stores the first one.
    ''' </summary>
    Public Function get_SQL_CMD(ByVal global_element As XmlNode) As Boolean

        Try
            SQL_CMDNode = global_element.SelectSingleNode("SQL_CMD")
            Return SQL_CMDNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when an INSERT_TO_TABLE child exists, and stores it.
    ''' </summary>
    Public Function get_INSERT_TO_TABLE(ByVal global_element As XmlNode) As Boolean

        Try
            INSERT_TO_TABLENode = global_element.SelectSingleNode("INSERT_TO_TABLE")
            Return INSERT_TO_TABLENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a TABLE_NAME child exists, and stores it.
    ''' </summary>
    Public Function get_TABLE_NAME(ByVal global_element As XmlNode) As Boolean

        Try
            TABLE_NAMENode = global_element.SelectSingleNode("TABLE_NAME")
            Return TABLE_NAMENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True when a DATABASE child exists. The ALIAS_NAME, DB_NAME, USER_NAME and
    ''' PASSWORD lookups below each search only the element passed to them. They must therefore
    ''' be given the node that directly holds those children.
    ''' </summary>
    Public Function get_DATABASE(ByVal global_element As XmlNode) As Boolean

        Try
            DATABASENode = global_element.SelectSingleNode("DATABASE")
            Return DATABASENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when an ALIAS_NAME child exists, and stores the first one.
    ''' </summary>
    Public Function get_ALIAS_NAME(ByVal global_element As XmlNode) As Boolean

        Try
            ALIAS_NAMENode = global_element.SelectSingleNode("ALIAS_NAME")
            Return ALIAS_NAMENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a DB_NAME child exists, and stores it.
    ''' </summary>
    Public Function get_DB_NAME(ByVal global_element As XmlNode) As Boolean

        Try
            DB_NAMENode = global_element.SelectSingleNode("DB_NAME")
            Return DB_NAMENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a USER_NAME child exists, and stores it.
    ''' </summary>
    Public Function get_USER_NAME(ByVal global_element As XmlNode) As Boolean

        Try
            USER_NAMENode = global_element.SelectSingleNode("USER_NAME")
            Return USER_NAMENode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a PASSWORD child exists. The node is stored as found; its content is
    ''' neither read nor changed here.
    ''' </summary>
    Public Function get_PASSWORD(ByVal global_element As XmlNode) As Boolean

        Try
            PASSWORDNode = global_element.SelectSingleNode("PASSWORD")
            Return PASSWORDNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Searches for a child named FORMAT, not Format_DateTime, and stores it in
    ''' Format_DateTimeNode.
    ''' </summary>
    Public Function get_Format_DateTime(ByVal global_element As XmlNode) As Boolean

        Try
            Format_DateTimeNode = global_element.SelectSingleNode("FORMAT")
            Return Format_DateTimeNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a DATE_MACHINE_SYSTEM child exists, and stores it.
    ''' </summary>
    Public Function get_DATE_MACHINE_SYSTEM(ByVal global_element As XmlNode) As Boolean

        Try
            DATE_MACHINE_SYSTEMNode = global_element.SelectSingleNode("DATE_MACHINE_SYSTEM")
            Return DATE_MACHINE_SYSTEMNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a TIME_MACHINE_SYSTEM child exists, and stores it.
    ''' </summary>
    Public Function get_TIME_MACHINE_SYSTEM(ByVal global_element As XmlNode) As Boolean

        Try
            TIME_MACHINE_SYSTEMNode = global_element.SelectSingleNode("TIME_MACHINE_SYSTEM")
            Return TIME_MACHINE_SYSTEMNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a DATETIME_MACHINE_SYSTEM child exists. This is a separate name from
    ''' the DATE and TIME lookups, so each of the three is found independently.
    ''' </summary>
    Public Function get_DATETIME_MACHINE_SYSTEM(ByVal global_element As XmlNode) As Boolean

        Try
            DATETIME_MACHINE_SYSTEMNode = global_element.SelectSingleNode("DATETIME_MACHINE_SYSTEM")
            Return DATETIME_MACHINE_SYSTEMNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a HISTORY child exists, and stores it.
    ''' </summary>
    Public Function get_HISTORY(ByVal global_element As XmlNode) As Boolean

        Try
            HISTORYNode = global_element.SelectSingleNode("HISTORY")
            Return HISTORYNode IsNot Nothing

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when an AUTOMATIC child exists. Only presence is checked, whatever the
    ''' child contains.
    ''' </summary>
    Public Function get_AUTOMATIC(ByVal global_element As XmlNode) As Boolean

        Try
            AUTOMATICNode = global_element.SelectSingleNode("AUTOMATIC")
            Return AUTOMATICNode IsNot Nothing


        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True when a HOME_EXE_DIR child exists, and stores it.
    ''' </summary>
    Public Function get_HOME_EXE_DIR(ByVal global_element As XmlNode) As Boolean

        Try
            HOME_EXE_DIRNode = global_element.SelectSingleNode("HOME_EXE_DIR")
            Return HOME_EXE_DIRNode IsNot Nothing


        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True when a SET child exists, and stores the first one.
    ''' </summary>
    Public Function get_SET(ByVal global_element As XmlNode) As Boolean

        Try
            SETNode = global_element.SelectSingleNode("SET")
            Return SETNode IsNot Nothing


        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Searches for a child named SPLIT, not SPLIT_DOC, and stores it in SPLITNode.
    ''' </summary>
    Public Function get_SPLIT_DOC(ByVal global_element As XmlNode) As Boolean

        Try
            SPLITNode = global_element.SelectSingleNode("SPLIT")
            Return SPLITNode IsNot Nothing


        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
