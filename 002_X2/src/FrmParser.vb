Imports System.Xml
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmParser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor only builds the designer controls. No rule file is read until XMLXSL is
    ''' called with a path.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the component container
        ' throws.
        Try
            ' The designer creates components only when the form holds non-visual components, so
            ' it can be Nothing. Disposing is False on the finalizer path, where managed objects
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Memo1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Memo1
        '
        Me.Memo1.Location = New System.Drawing.Point(27, 24)
        Me.Memo1.Multiline = True
        Me.Memo1.Name = "Memo1"
        Me.Memo1.Size = New System.Drawing.Size(233, 171)
        Me.Memo1.TabIndex = 1
        '
        'FrmParser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(272, 228)
        Me.Controls.Add(Me.Memo1)
        Me.Name = "FrmParser"
        Me.Text = "FrmParser"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' The multiline text box is the form's only control. WithEvents lets designer-wired handlers
    ''' attach to it.
    ''' </summary>
    Friend WithEvents Memo1 As System.Windows.Forms.TextBox

    Dim dataList As New ArrayList
    Dim doc As XmlDocument
    Dim docXmlTemp As String = ""
    Dim docXml2Temp As String = ""
    Dim JmlElement As Integer = 0
    Dim root As XmlElement
    Dim child, subchild, child1, child2 As XmlElement
    Dim atribut As XmlAttribute
    Dim nlist As XmlNodeList
    Dim dataRecord, nmfilecustom, FlatFileName, XSLFileName, XMLFileName As String
    Dim fFixedName, isiFixedName, fFixed As String
    Dim fDelimitedName, isiDelimitedName, fDelimited As String
    Dim tmpFlag As String
    Dim FixLengthText, TmpFixLengthText As Integer
    Dim SelText1, SelText2, SelTextsegmen, SelTextelement, SelTextfield As String
    ''' <summary>
    ''' This counts the wrapper elements added to rootDocXML and indexes subRootDocXML. XMLXSL
    ''' increments it before each store, so slot 0 stays empty and the first stamp lands in slot 1.
    ''' Within XMLXSL it is only ever incremented, even when a new root document is created.
    ''' </summary>
    Dim nmrSubRootDocXML As Integer = 0
    Dim tmp1_XML, tmp2_XML As String
    Dim LoopAddrInDocFromXSL, MainLoopAddrInDocFromXSL, Sub1LoopAddrInDocFromXSL As XmlNodeList
    Dim ElementNodeInDocFromXSL As XmlNode
    Dim ElementTextInDocFromXSL As String
    Dim LoopAddrInDocXML, MainLoopAddrInDocXML, Sub1LoopAddrInDocXML As XmlNodeList
    Dim ElementNodeInDocXML As XmlNode
    Dim ElementTextInDocXML As String
    Dim rootMemoryDocXML As XmlElement
    Dim LoopAddrInDocSolvimexXML As XmlNodeList
    Dim solvimexXML As XmlDocument
    Dim OrdersNode As XmlNode 'OrdersNode
    Dim DocumentsNode As XmlNode 'DocumentsNode
    Dim DocumentNode As xmlNode  'DocumentNode
    Dim PurchaseOrderNode As xmlNode  'PurchaseOrderNode
    Dim PurchaseOrderNumberNode As xmlNode  'PurchaseOrderNumberNode
    Dim PurchaseOrderNumberColumnNode As xmlElement  'PurchaseOrderNumberColumnNode
    Dim atributPurchaseOrderNumber As xmlAttribute  'PurchaseOrderNumberColumnNode > atribut
    Dim PurchaseOrderJobNode As xmlNode  'PurchaseOrderJobNode
    Dim PurchaseOrderJobColumnNode As xmlElement  'PurchaseOrderJobColumnNode
    Dim atributPurchaseOrderJob As xmlAttribute  'PurchaseOrderJobColumnNode > atribut
    Dim NoteNode As xmlNode  'NoteNode
    Dim NoteColumnNode As xmlElement  'NoteColumnNode
    Dim atributNote As xmlAttribute  'NoteColumnNode > atribut
    Dim BuyerNode As xmlNode  'BuyerNode
    Dim BuyerNameNode As xmlNode  'BuyerNameNode
    Dim BuyerAddress1Node As xmlNode  'BuyerAddress1Node
    Dim BuyerAddress2Node As xmlNode  'BuyerAddress2Node
    Dim BuyerAddress3Node As xmlNode  'BuyerAddress3Node
    Dim BuyerLocationIDNode As xmlNode  'BuyerLocationIDNode
    Dim SupplierNode As xmlNode  'SupplierNode
    Dim SupplierNameNode As xmlNode  'SupplierNameNode
    Dim SupplierAddress1Node As xmlNode  'SupplierAddress1Node
    Dim SupplierAddress2Node As xmlNode  'SupplierAddress2Node
    Dim SupplierAddress3Node As xmlNode  'SupplierAddress3Node
    Dim SupplierLocationIDNode As xmlNode  'SupplierLocationIDNode
    Dim ShipToNode As xmlNode  'ShipToNode
    Dim ShipToNameNode As xmlNode  'ShipToNameNode
    Dim ShipToTermsNode As xmlNode  'ShipToTermsNode
    Dim ShipToDeliveryNode As xmlNode  'ShipToDeliveryNode
    Dim ShipToDeliveryTimeNode As xmlNode  'ShipToDeliveryTimeNode
    Dim ShipToPackNode As xmlNode  'ShipToPackNode
    Dim ShipToPackColumnNode As xmlElement  'ShipToPackColumnNode
    Dim atributShipToPack As xmlAttribute  'ShipToPackColumnNode > atribut
    Dim BillToNode As xmlNode  'BillToNode
    Dim BillTopaymentNode As xmlNode  'BillTopaymentNode
    Dim BillTopaymentDESCRIPTIONNode As xmlNode  'BillTopaymentDESCRIPTIONNode
    Dim BillTopaymentDESCRIPTIONColumnNode As xmlElement  'BillTopaymentDESCRIPTIONColumnNode
    Dim atributBillTopaymentDESCRIPTION As xmlAttribute  'BillTopaymentDESCRIPTIONColumnNode > atribut
    Dim BillTopaymentNoteNode As xmlNode  'BillTopaymentNoteNode
    Dim BillTopaymentNoteColumnNode As xmlElement  'BillTopaymentNoteColumnNode
    Dim atributBillTopaymentNote As xmlAttribute  'BillTopaymentNoteColumnNode > atribut
    Dim DtlJobNode As xmlNode  'DtlJobNode
    Dim DtlJobColumnNode As xmlElement  'DtlJobColumnNode
    Dim atributDtlJob As xmlAttribute  'DtlJobColumnNode > atribut
    Dim DetailsNode As xmlNode  'DetailsNode
    Dim DetailNode As xmlNode  'DetailNode
    Dim LineItemNode As xmlNode  'LineItemNode
    Dim QuantityNode As xmlNode  ''QuantityNode
    Dim PriceNode As xmlNode  'PriceNode
    Dim DeliveryNode As xmlNode  'DeliveryNode
    Dim DeliveryDateNode As xmlNode  'DeliveryDateNode
    Dim DtlSummaryNode As xmlNode  'DtlSummaryNode
    Dim DtlSummaryLineItemNode As xmlNode  'DtlSummaryLineItemNode
    Dim DtlSummaryLineItemTotalsNode As xmlNode  'DtlSummaryLineItemTotalsNode
    Dim FooSummaryNode As xmlNode  'FooSummaryNode
    Dim FooSummaryAmountNode As xmlNode  'FooSummaryAmountNode
    Dim ReceiveNode As xmlNode  'ReceiveNode
    Dim EntryNode As xmlNode  'EntryNode
    Dim AccountNode As xmlNode  'AccountNode
    Dim QCCheckingNode As xmlNode  'QCCheckingNode
    Dim QCCheckingDateNode As xmlNode  'QCCheckingDateNode
    Dim tmpDocFromXSL, xslStyle As XmlDocument
    Dim docXML As XmlDocument
    Dim rootDocXML As XmlElement
    ''' <summary>
    ''' The VB upper bound is inclusive, so this holds 1000001 slots. A counter past 1000000 raises
    ''' IndexOutOfRangeException, which the catch in XMLXSL absorbs, and that ends the whole run.
    ''' </summary>
    Dim subRootDocXML(1000000) As XmlElement
    Dim docFromXSL(1000000) As XmlDocument
    Dim rootDocFromXSL As XmlElement
    Dim docXTR As XmlDocument
    ''' <summary>
    ''' The get_ helpers below write these node fields. A later lookup replaces the value, whatever
    ''' parent it searched, so each field reflects only the most recent lookup of its tag.
    ''' </summary>
    Dim DOC_ROOT_ELEMENTNode As xmlNode
    Dim ELEMENT_NAMENode As xmlNode
    Dim ELEMENT_NAMEText As String
    Dim FLAT_FILENode As xmlNode
    Dim DATA_INNode As xmlNode
    Dim DATA_OUTNode As xmlNode
    Dim PATHNode As xmlNode
    Dim PATHText As String
    Dim FILE_NAMENode As xmlNode
    Dim FILE_NAMEText As String
    Dim DOCTYPENode As xmlNode
    Dim DOCTYPEText As String
    Dim DELIMITERNode As xmlNode
    Dim DELIMITERText As String
    Dim POSITIONDELIMITERNode As xmlNode
    Dim POSITIONDELIMITERText As String
    Dim POSITIONFLAGNode As xmlNode
    Dim POSITIONFLAGText As String
    Dim GROUPSNode As xmlNodeList ' Node
    Dim GROUPNode As xmlNode
    Dim GROUPText As String
    Dim STRUCTURENode As xmlNode
    Dim LAYERNode As xmlNodeList
    Dim CONTENTNode As xmlNode
    Dim CONTENTText As String
    Dim FIXWIDTHNode As xmlNode
    Dim SEPARATORNode As xmlNode
    Dim UNIX_FILE_NAMENode As xmlNode
    Dim FLAGNode As xmlNode
    Dim FLAGText As String
    Dim SUBFLAGText As String
    Dim LOOPADDRESSNode As xmlNode
    Dim LOOPADDRESSText As String
    Dim COLUMNNode As xmlNodeList
    Dim VALUENode As xmlNode
    Dim VALUEText As String
    Dim WIDTHNode As xmlNode
    Dim WIDTHText As String
    Dim XSL_FILENode As xmlNode
    Dim DOC_IN_MEMORYNode As xmlNode
    Dim NEW_DOCNode As xmlNode
    Dim NEW_DOC_NUMBERNode As xmlNode
    Dim NEW_DOC_NUMBERText As String
    Dim DOC_NUMBERNode As xmlNode
    Dim DOC_NUMBERText As String
    Dim APPEND_TO_MAIN_DOCNode As xmlNode
    Dim XML_FILENode As xmlNode
    Dim SQL_QUERYNode As xmlNode
    Dim SQL_CMDNode As xmlNode
    Dim SQL_CMDText As String
    Dim INSERT_TO_TABLENode As xmlNode
    Dim TABLE_NAMENode As xmlNode
    Dim TABLE_NAMEText As String
    Dim DATABASENode As xmlNode
    Dim ALIAS_NAMENode As xmlNode
    Dim ALIAS_NAMEText As String
    Dim DB_NAMENode As xmlNode
    Dim DB_NAMEText As String
    Dim USER_NAMENode As xmlNode
    Dim USER_NAMEText As String
    Dim PASSWORDNode As xmlNode
    Dim PASSWORDText As String
    Dim TAG_RECORD_DATANode As xmlNode
    Dim TAG_RECORD_DATAText As String
    Dim Format_DateTimeNode As xmlNode
    Dim Format_DateTimeText As String
    Dim DATE_MACHINE_SYSTEMNode As xmlNode
    Dim TIME_MACHINE_SYSTEMNode As xmlNode
    Dim DATETIME_MACHINE_SYSTEMNode As xmlNode
    Dim HISTORYNode As xmlNode
    Dim AUTOMATICNode As xmlNode
    ''' <summary>
    ''' The default stays "YES" unless some PART carries HISTORY with an AUTOMATIC child. The
    ''' replaced value then persists for the rest of the run.
    ''' </summary>
    Dim AUTOMATICText As String = "YES"
    Dim HOME_EXE_DIRNode As xmlNode
    Dim SETNode As xmlNode
    Dim SETText As String
    Dim PROCESSNode As xmlNode
    Dim PARTNode As XmlNodeList
    ''' <summary>
    ''' Set again for every PART: from HOME_EXE_DIR's SET text when present, otherwise the
    ''' application's startup folder. A PART without HOME_EXE_DIR therefore resets it.
    ''' </summary>
    Dim Global_path_EXE As String
    'Untuk konfirmasi EDIFACT
    Dim EDIFACTsegment As String = ""
    Dim EDIFACTelement As String = ""
    Dim EDIFACTfield As String = ""
    Dim LoopEDIFACTsegment, LoopEDIFACTelement, LoopEDIFACTfield As XmlNodeList

    Dim docnodetmp As XmlNode
    Dim SPLITNode As XmlNode
    Dim LoopAddrSPLITDoc As XmlNodeList
    Dim SPLITdoc As XmlDocument
    Dim SPLITDocNode As XmlNode
    Dim copy As XmlNode
    ''' <summary>
    ''' One OleDbConnection is created with the form and shared by every database step rather than
    ''' opened per call.
    ''' </summary>
    Dim ConDb As New OleDbConnection
    Dim DbReader As OleDbDataReader

    ''' <summary>
    ''' Loads the rule file and walks every PART under the first PROCESS element in document order.
    ''' Inside one PART, step tags are tested in a fixed order: home directory, root element, flat
    ''' file, XML file, XSL, XML, SQL query, table insert, database, date, time, date-time, history.
    ''' So a PART holding both DOC_ROOT_ELEMENT and DATE_MACHINE_SYSTEM builds the root before
    ''' stamping into it.
    ''' </summary>
    Sub XMLXSL(ByVal Filextr As String)
        ' A single Try covers the whole loop. An unreadable file, a missing PROCESS element
        ' (PROCESSNode Nothing, so SelectNodes throws), or any failing step jumps to the catch and
        ' skips every remaining PART.
        Try
            docXTR = New XmlDocument()
            docXTR.Load(Filextr)
            ' The leading // makes the search document-wide, and SelectSingleNode keeps only the
            ' first PROCESS found.
            PROCESSNode = docXTR.SelectSingleNode("//PROCESS")
            PARTNode = PROCESSNode.SelectNodes("PART")

            ' PARTNode.Count may be zero, in which case the loop body never runs and no document
            ' is built.
            For cnt As Integer = 0 To PARTNode.Count - 1
                If get_HOME_EXE_DIR(PARTNode.Item(cnt)) = True Then
                    ' SETNode is read right after the HOME_EXE_DIR check, so the path comes from
                    ' whatever that lookup last stored.
                    SETText = SETNode.InnerText
                    Global_path_EXE = SETText
                Else
                    Global_path_EXE = Application.StartupPath ''kondisi default
                End If
                If get_DOC_ROOT_ELEMENT(PARTNode.Item(cnt)) = True Then
                    ' A DOC_ROOT_ELEMENT without ELEMENT_NAME leaves the current docXML untouched.
                    If get_ELEMENT_NAME(DOC_ROOT_ELEMENTNode) = True Then
                        ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
                        ' This replaces any in-memory document from an earlier PART, so later
                        ' steps write into a fresh root. Wrappers built earlier stay attached only
                        ' to the discarded document.
                        docXML = New XmlDocument()
                        ' Concatenating empty strings leaves the name unchanged. An empty or
                        ' invalid XML name makes CreateElement throw, and the outer catch ends the
                        ' run.
                        rootDocXML = docXML.CreateElement("" & ELEMENT_NAMEText & "")
                        docXML.AppendChild(rootDocXML)
                    End If
                End If
                If get_FLAT_FILE(PARTNode.Item(cnt)) = True Then
                    ' DATA_IN takes priority. If a FLAT_FILE holds both DATA_IN and DATA_OUT, only
                    ' the flat-to-XML direction runs.
                    If get_DATA_IN(FLAT_FILENode) = True Then
                        FLAT_TO_XML(DATA_INNode)
                    ElseIf get_DATA_OUT(FLAT_FILENode) = True Then
                        XML_TO_FLAT(DATA_OUTNode)
                    End If
                End If
                If get_XML_FILE(PARTNode.Item(cnt)) = True Then
                    ' The same priority applies here. writerorr receives a direction marker string
                    ' before either conversion is called.
                    If get_DATA_IN(XML_FILENode) = True Then
                        writerorr("XMemori")
                        XML_TO_MEMORY(DATA_INNode)
                    ElseIf get_DATA_OUT(XML_FILENode) = True Then
                        'baru
                        writerorr("MemoriX")
                        MEMORY_TO_XML(DATA_OUTNode)
                    End If
                End If
                If get_XSL_FILE(PARTNode.Item(cnt)) = True Then
                    XSL_TRANSFORM(XSL_FILENode)
                End If
                If get_XML(PARTNode.Item(cnt)) = True Then
                    MEMORY_TO_MEMORY(XML_FILENode)
                End If
                ' Query, insert and database steps are independent checks, so one PART can trigger
                ' several of them in this order.
                If get_SQL_QUERY(PARTNode.Item(cnt)) = True Then
                    QUERY_TO_XML(SQL_QUERYNode)
                End If
                If get_INSERT_TO_TABLE(PARTNode.Item(cnt)) = True Then
                    writerorr("XML_TO_TBL")
                    XML_TO_TBL(INSERT_TO_TABLENode)
                End If
                ' Each database setting is optional. A missing child keeps the value from an
                ' earlier PART, since the text fields are only overwritten when found. No
                ' connection is opened here; the values are simply stored.
                If get_DATABASE(PARTNode.Item(cnt)) = True Then
                    If get_ALIAS_NAME(DATABASENode) = True Then
                        ALIAS_NAMEText = ALIAS_NAMENode.InnerText
                    End If
                    If get_DB_NAME(DATABASENode) = True Then
                        DB_NAMEText = DB_NAMENode.InnerText
                    End If
                    If get_USER_NAME(DATABASENode) = True Then
                        USER_NAMEText = USER_NAMENode.InnerText
                    End If
                    If get_PASSWORD(DATABASENode) = True Then
                        PASSWORDText = PASSWORDNode.InnerText
                    End If
                End If
                ' When this tag has no ELEMENT_NAME, ELEMENT_NAMEText keeps the name from the
                ' previous lookup, for example the root element name. The stamp is then wrapped in
                ' an element of that name.
                If get_DATE_MACHINE_SYSTEM(PARTNode.Item(cnt)) = True Then
                    If get_ELEMENT_NAME(DATE_MACHINE_SYSTEMNode) = True Then
                        ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
                    End If
                    ' The append below uses docXML and rootDocXML, so an earlier DOC_ROOT_ELEMENT
                    ' must have created them. Otherwise they are Nothing and the outer catch stops
                    ' the run.
                    If Not (ELEMENT_NAMEText = "") Then
                        tmpDocFromXSL = New XmlDocument()
                        ' yyMMdd yields six digits: two for the year, two for the month, two for
                        ' the day.
                        tmpDocFromXSL.LoadXml("<Date>" & Now.ToString("yyMMdd") & "</Date>")
                        nmrSubRootDocXML += 1
                        subRootDocXML(nmrSubRootDocXML) = docXML.CreateElement("" & ELEMENT_NAMEText & "")
                        ' ImportNode makes a deep copy owned by docXML. A node taken directly from
                        ' tmpDocFromXSL belongs to another document and could not be appended.
                        Dim importedNode As XmlNode = rootDocXML.OwnerDocument.ImportNode(tmpDocFromXSL.DocumentElement, True)
                        subRootDocXML(nmrSubRootDocXML).AppendChild(importedNode)
                        ' Each stamp becomes a new child at the end of the root. Repeating the tag
                        ' in several PARTs adds several wrappers and never replaces one.
                        rootDocXML.AppendChild(subRootDocXML(nmrSubRootDocXML))
                    End If
                End If
                If get_TIME_MACHINE_SYSTEM(PARTNode.Item(cnt)) = True Then
                    If get_ELEMENT_NAME(TIME_MACHINE_SYSTEMNode) = True Then
                        ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
                    End If
                    If Not (ELEMENT_NAMEText = "") Then
                        tmpDocFromXSL = New XmlDocument()
                        ' HHmm is a 24-hour clock with minutes, so twenty-five past two in the
                        ' afternoon becomes 1425.
                        tmpDocFromXSL.LoadXml("<Time>" & Now.ToString("HHmm") & "</Time>")
                        nmrSubRootDocXML += 1
                        subRootDocXML(nmrSubRootDocXML) = docXML.CreateElement("" & ELEMENT_NAMEText & "")
                        Dim importedNode As XmlNode = rootDocXML.OwnerDocument.ImportNode(tmpDocFromXSL.DocumentElement, True)
                        subRootDocXML(nmrSubRootDocXML).AppendChild(importedNode)
                        rootDocXML.AppendChild(subRootDocXML(nmrSubRootDocXML))
                    End If
                End If
                If get_DATETIME_MACHINE_SYSTEM(PARTNode.Item(cnt)) = True Then
                    If get_ELEMENT_NAME(DATETIME_MACHINE_SYSTEMNode) = True Then
                        ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
                    End If
                    ' A missing Format_DateTime keeps the format from an earlier PART rather than
                    ' falling back to the default.
                    If get_Format_DateTime(DATETIME_MACHINE_SYSTEMNode) = True Then
                        Format_DateTimeText = Format_DateTimeNode.InnerText
                    End If
                    If Not (ELEMENT_NAMEText = "") Then
                        tmpDocFromXSL = New XmlDocument()
                        If Not Format_DateTimeText = "" Then
                            ' A custom format can make ToString throw FormatException. Literal
                            ' characters copied from the format, such as '<', can also make
                            ' LoadXml reject the text. Either failure leaves an empty DateTime
                            ' element instead of stopping the run.
                            Try
                                tmpDocFromXSL.LoadXml("<DateTime>" & Now.ToString("" & Format_DateTimeText & "") & "</DateTime>")
                            Catch ex As Exception
                                tmpDocFromXSL.LoadXml("<DateTime></DateTime>")
                            End Try
                        Else
                            ' With no format given, yyMMddHHmm yields ten digits. For example,
                            ' 14:25 on the fifth of March of a year ending in 24 gives 2403051425.
                            tmpDocFromXSL.LoadXml("<DateTime>" & Now.ToString("yyMMddHHmm") & "</DateTime>")
                        End If
                        nmrSubRootDocXML += 1
                        subRootDocXML(nmrSubRootDocXML) = docXML.CreateElement("" & ELEMENT_NAMEText & "")
                        Dim importedNode As XmlNode = rootDocXML.OwnerDocument.ImportNode(tmpDocFromXSL.DocumentElement, True)
                        subRootDocXML(nmrSubRootDocXML).AppendChild(importedNode)
                        rootDocXML.AppendChild(subRootDocXML(nmrSubRootDocXML))
                    End If
                End If
                ' AUTOMATICText changes only when both HISTORY and its AUTOMATIC child are
                ' present.
                If get_HISTORY(PARTNode.Item(cnt)) = True Then
                    If get_AUTOMATIC(HISTORYNode) = True Then
                        AUTOMATICText = AUTOMATICNode.InnerText
                    End If
                End If

            Next

        Catch errx As Exception
            ' The exception text with an "XMLXSL" suffix goes to writerorr. The loop is not
            ' resumed, so later PARTs never run.
            writerorr(errx.ToString & "XMLXSL")
        End Try
    End Sub
#Region "GET NODE FROM LORBETO_RULE"
    ''' <summary>
    ''' Every get_ helper follows this pattern: a relative XPath finds the first direct child with
    ''' the tag name, stores it in a shared field, and returns whether it exists. The caller must
    ''' read the field before another lookup of the same tag replaces it. A Nothing argument throws
    ''' inside the Try, so the helper returns False.
    ''' </summary>
    Public Function get_PATH(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            PATHNode = global_element.SelectSingleNode("PATH")
            If PATHNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Looks for TAG_RECORD_DATA only among immediate children. Deeper descendants are ignored
    ''' because the path has no // prefix.
    ''' </summary>
    Public Function get_TAG_RECORD_DATA(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            TAG_RECORD_DATANode = global_element.SelectSingleNode("TAG_RECORD_DATA")
            If TAG_RECORD_DATANode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Shared by the FLAT_FILE and XML_FILE branches. XMLXSL tests this only after DATA_IN is
    ''' absent.
    ''' </summary>
    Public Function get_DATA_OUT(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            DATA_OUTNode = global_element.SelectSingleNode("DATA_OUT")
            If DATA_OUTNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' DATA_INNode serves both flat-file and XML-file input. The value passed on is the one found
    ''' under the parent just checked.
    ''' </summary>
    Public Function get_DATA_IN(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            DATA_INNode = global_element.SelectSingleNode("DATA_IN")
            If DATA_INNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' A False result leaves FLAT_FILENode as Nothing, so get_DATA_IN and get_DATA_OUT are only
    ''' called after this returns True.
    ''' </summary>
    Public Function get_FLAT_FILE(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            FLAT_FILENode = global_element.SelectSingleNode("FLAT_FILE")
            If FLAT_FILENode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' When not found, ELEMENT_NAMENode becomes Nothing but ELEMENT_NAMEText keeps its old text.
    ''' That is why callers check the result before reading InnerText.
    ''' </summary>
    Public Function get_ELEMENT_NAME(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            ELEMENT_NAMENode = global_element.SelectSingleNode("ELEMENT_NAME")
            If ELEMENT_NAMENode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' XMLXSL uses this node as the parent for the root element's ELEMENT_NAME lookup.
    ''' </summary>
    Public Function get_DOC_ROOT_ELEMENT(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            DOC_ROOT_ELEMENTNode = global_element.SelectSingleNode("DOC_ROOT_ELEMENT")
            If DOC_ROOT_ELEMENTNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Used the same way as the others. Only the first FILE_NAME child is kept if several exist.
    ''' </summary>
    Public Function get_FILE_NAME(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            FILE_NAMENode = global_element.SelectSingleNode("FILE_NAME")
            If FILE_NAMENode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function get_DOCTYPE(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            DOCTYPENode = global_element.SelectSingleNode("DOCTYPE")
            If DOCTYPENode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' As with the other helpers, the Boolean only reports presence. An empty FIXWIDTH tag still
    ''' returns True.
    ''' </summary>
    Public Function get_FIXWIDTH(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            FIXWIDTHNode = global_element.SelectSingleNode("FIXWIDTH")
            If FIXWIDTHNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function get_SEPARATOR(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            SEPARATORNode = global_element.SelectSingleNode("SEPARATOR")
            If SEPARATORNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' An empty STRUCTURE element still counts as present. Only a missing tag gives False.
    ''' </summary>
    Public Function get_STRUCTURE(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            STRUCTURENode = global_element.SelectSingleNode("STRUCTURE")
            If STRUCTURENode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Unlike the other helpers, this keeps every LAYER child. A missing tag yields an empty list
    ''' rather than Nothing, so callers rely on the list's Count, not on the Boolean.
    ''' </summary>
    Public Function get_LAYER(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            LAYERNode = global_element.SelectNodes("LAYER")
            If LAYERNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' CONTENTNode holds only the first CONTENT child under the given parent.
    ''' </summary>
    Public Function get_CONTENT(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            CONTENTNode = global_element.SelectSingleNode("CONTENT")
            If CONTENTNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Presence alone decides the result; the delimiter text itself is not checked here.
    ''' </summary>
    Public Function get_DELIMITER(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            DELIMITERNode = global_element.SelectSingleNode("DELIMITER")
            If DELIMITERNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The rule file must spell the tag POSITION_DELIMITER with an underscore, unlike the field
    ''' name. A tag written without it is reported as missing.
    ''' </summary>
    Public Function get_POSITIONDELIMITER(ByVal global_element As XmlNode) As Boolean
        Try 'Meriksa apakah tag table sudah ada atau belum
            POSITIONDELIMITERNode = global_element.SelectSingleNode("POSITION_DELIMITER")
            If POSITIONDELIMITERNode Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
End Class
