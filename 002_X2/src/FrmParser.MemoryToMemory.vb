Imports Microsoft.VisualBasic
Imports System
Imports System.Data.DataTable
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Xml
Imports Chilkat

Partial Public Class FrmParser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the source records held in docXML as a new solvimexXML tree and appends its
    ''' finished root to rootDocXML, using either a purchase-order layout or a goods-receipt layout
    ''' chosen by the text of global_element. Source records are grouped by an order key. Each group
    ''' becomes one Document whose header comes from the group's first record and whose detail lines
    ''' come from rescanning the whole record list for that key. Totals of quantities and amounts
    ''' are built up while the details are written, then folded into Summary elements. Both layouts
    ''' fill the same node fields declared outside this method and append elements strictly in
    ''' order, so output order follows code order. Any exception stops the conversion before the
    ''' root is attached and is handed to writerorr.
    ''' </summary>
    Public Sub MEMORY_TO_MEMORY(ByVal global_element As System.Xml.XmlNode)

        Try
            ' Only the two exact tag texts tested here build anything; any other text skips both
            ' branches, creates no tree and leaves rootDocXML unchanged.
            If global_element.InnerText = "PO-SOLVIMEX" Then

                '========= Convert Memory XML (POXML-PO.XML) to Memory XML ============
                '======================================================================

                '////////// ROOT MEMORY DOC XML //////////////
                ' docXML (POXML-PO.XML)
                rootMemoryDocXML = docXML.DocumentElement
                '////////// ROOT MEMORY DOC XML //////////////

                '////////// SOLVIMEX XML //////////////
                solvimexXML = New XmlDocument()
                ' The root is created detached and stays that way until the final AppendChild onto
                ' rootDocXML, so a failure partway through attaches nothing there.
                OrdersNode = solvimexXML.CreateElement("ORDERS")
                ' DocumentsNode is the single parent for every Document built below, in the order
                ' orders are first met in the record list.
                DocumentsNode = OrdersNode.AppendChild(solvimexXML.CreateElement("Documents"))
                '////////// SOLVIMEX XML //////////////

                '////////// LOOP //////////////
                LoopAddrInDocSolvimexXML = rootMemoryDocXML.SelectNodes("//PO/Rec") ' docXML (POXML-PO.XML)
                '////////// LOOP //////////////

                '////////// DECLARATIONS //////////////
                Dim strPurchaseOrderNumber As String = ""
                ' strPurchaseOrderNumber holds the key of the order currently being written and
                ' strPurchaseOrderNumberLocal the key of the record under test. The key is fields
                ' 6 to 10 joined as text, so two records share an order only when all five parts
                ' match exactly.
                Dim strPurchaseOrderNumberLocal As String = ""
                ' These are the document-level totals. They are zeroed when each new order starts
                ' and then fed from every job's subtotals, so they hold final values only once
                ' that order's job pass has finished.
                Dim fooReceipt As Double = 0
                Dim fooAmount As Double = 0
                '////////// DECLARATIONS //////////////

                For deckL = 0 To LoopAddrInDocSolvimexXML.Count - 1

                    '////////// FIELD FOR RELATIONAL //////////////
                    strPurchaseOrderNumberLocal = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field6").InnerText & _
                                                  LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field7").InnerText & _
                                                  LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field8").InnerText & _
                                                  LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field9").InnerText & _
                                                  LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field10").InnerText
                    '////////// FIELD FOR RELATIONAL //////////////

                    If strPurchaseOrderNumberLocal <> strPurchaseOrderNumber Then

                        ' Records are grouped only by a key change between neighbours, so one
                        ' order must arrive as a run of adjacent records. If a key reappears after
                        ' a different key, a second Document is built with the same header and the
                        ' same full set of details, because the scans below collect by key from
                        ' the whole list.
                        strPurchaseOrderNumber = strPurchaseOrderNumberLocal

                        ' Every header value read through deckL comes from the first record of the
                        ' run, so header fields that differ in later records of the same order are
                        ' ignored.
                        DocumentNode = DocumentsNode.AppendChild(solvimexXML.CreateElement("Document")) '9500
                        ' ControlNumber is the one-based position of the order's first record, not
                        ' a running count of documents. With one order on records 0 to 2 and the
                        ' next on records 3 to 4, the two Documents get 1 and 4.
                        DocumentNode.AppendChild(solvimexXML.CreateElement("ControlNumber")).InnerText = (deckL + 1) '9510
                        PurchaseOrderNode = DocumentNode.AppendChild(solvimexXML.CreateElement("PurchaseOrder")) '2400
                        PurchaseOrderNode.AppendChild(solvimexXML.CreateElement("TYPE")).InnerText = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field16").InnerText
                        PurchaseOrderNumberNode = PurchaseOrderNode.AppendChild(solvimexXML.CreateElement("Number")) '2410
                        ' In VB, & binds more loosely than +, so "field" & i + 5 names field6
                        ' through field10. The five key parts are written back out as column
                        ' elements numbered 1 to 5.
                        For i = 1 To 5
                            PurchaseOrderNumberColumnNode = solvimexXML.CreateElement("column")
                            PurchaseOrderNumberNode.AppendChild(PurchaseOrderNumberColumnNode)
                            atributPurchaseOrderNumber = solvimexXML.CreateAttribute("number")
                            atributPurchaseOrderNumber.Value = i
                            PurchaseOrderNumberColumnNode.SetAttributeNode(atributPurchaseOrderNumber)
                            PurchaseOrderNumberColumnNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field" & i + 5).InnerText))
                        Next
                        ' field15 is copied as given, with none of the padding the receipt layout
                        ' applies to its dates.
                        PurchaseOrderNode.AppendChild(solvimexXML.CreateElement("Date")).InnerText = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field15").InnerText '2420
                        ' JOB is filled by the scan below with one numbered column per job of this
                        ' order.
                        PurchaseOrderJobNode = PurchaseOrderNode.AppendChild(solvimexXML.CreateElement("JOB")) '2000

                        '----------- LOOP DECLARATIONS ----------------
                        Dim strPurchaseOrderJob As String = ""
                        Dim strPurchaseOrderJobLocal As String = ""
                        ' Because these Dim lines with initialisers sit inside the new-order
                        ' branch, intJob and the last-job tracker return to their start values for
                        ' every Document, so job columns are numbered from 1 within each order.
                        Dim intJob As Integer = 0

                        ' Scans every record in the list, not just the current run, and keeps only
                        ' those whose five-part key equals the current order. It reuses
                        ' strPurchaseOrderNumberLocal. The outer loop is unaffected because it
                        ' recomputes that variable before its next comparison.
                        For deckM = 0 To LoopAddrInDocSolvimexXML.Count - 1

                            strPurchaseOrderNumberLocal = LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field6").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field7").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field8").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field9").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field10").InnerText

                            If strPurchaseOrderNumber = strPurchaseOrderNumberLocal Then
                                strPurchaseOrderJobLocal = LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field30").InnerText
                                ' A column is added whenever field30 differs from the previous
                                ' matching record's job, so duplicates are removed only between
                                ' neighbours. Jobs A, A, B, A give columns A, B, A numbered 1, 2,
                                ' 3.
                                If strPurchaseOrderJobLocal <> strPurchaseOrderJob Then
                                    intJob += 1
                                    strPurchaseOrderJob = strPurchaseOrderJobLocal
                                    PurchaseOrderJobColumnNode = solvimexXML.CreateElement("column")
                                    PurchaseOrderJobNode.AppendChild(PurchaseOrderJobColumnNode)
                                    atributPurchaseOrderJob = solvimexXML.CreateAttribute("number")
                                    atributPurchaseOrderJob.Value = intJob
                                    PurchaseOrderJobColumnNode.SetAttributeNode(atributPurchaseOrderJob)
                                    ' The column text is the job value itself, while the number
                                    ' attribute is the running position from intJob.
                                    PurchaseOrderJobColumnNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field30").InnerText))
                                End If
                            End If

                        Next
                        '----------- LOOP DECLARATIONS ----------------

                        NoteNode = DocumentNode.AppendChild(solvimexXML.CreateElement("Note")) '2500
                        ' Note columns 1 and 2 read field18 and field19, since the name is built
                        ' from i + 17.
                        For i = 1 To 2
                            NoteColumnNode = solvimexXML.CreateElement("column")
                            NoteNode.AppendChild(NoteColumnNode)
                            atributNote = solvimexXML.CreateAttribute("number")
                            atributNote.Value = i
                            NoteColumnNode.SetAttributeNode(atributNote)
                            ' Convert.ToString here gives the same field name the & operator would
                            ' give on its own, as in the other column loops.
                            NoteColumnNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field" & Convert.ToString(i + 17)).InnerText))
                        Next
                        ' The buyer block is constant text, identical in every Document. Only the
                        ' supplier, shipping and payment blocks come from the record.
                        BuyerNode = DocumentNode.AppendChild(solvimexXML.CreateElement("Buyer")) '3000
                        BuyerNameNode = BuyerNode.AppendChild(solvimexXML.CreateElement("Name")) '3010
                        BuyerNameNode.AppendChild(solvimexXML.CreateTextNode("SOLVIMEX EXAMPLE COMPANY"))
                        BuyerAddress1Node = BuyerNode.AppendChild(solvimexXML.CreateElement("Address1")) '3011
                        BuyerAddress1Node.AppendChild(solvimexXML.CreateTextNode("SAMPLE BUSINESS PARK LOT 1A"))
                        BuyerAddress2Node = BuyerNode.AppendChild(solvimexXML.CreateElement("Address2")) '3012
                        BuyerAddress2Node.AppendChild(solvimexXML.CreateTextNode("SAMPLE DISTRICT, SAMPLE CITY 00000"))
                        BuyerAddress3Node = BuyerNode.AppendChild(solvimexXML.CreateElement("Address3")) '3013
                        BuyerAddress3Node.AppendChild(solvimexXML.CreateTextNode("INDONESIA"))
                        BuyerLocationIDNode = BuyerNode.AppendChild(solvimexXML.CreateElement("LocationID")) '3500
                        BuyerLocationIDNode.AppendChild(solvimexXML.CreateTextNode("???"))
                        ' The supplier name and three address lines come from field2 to field5 and
                        ' its LocationID from field1, all taken from the order's first record.
                        SupplierNode = DocumentNode.AppendChild(solvimexXML.CreateElement("Supplier")) '4000
                        SupplierNameNode = SupplierNode.AppendChild(solvimexXML.CreateElement("Name")) '4010
                        SupplierNameNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field2").InnerText))
                        SupplierAddress1Node = SupplierNode.AppendChild(solvimexXML.CreateElement("Address1")) '4011
                        SupplierAddress1Node.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field3").InnerText))
                        SupplierAddress2Node = SupplierNode.AppendChild(solvimexXML.CreateElement("Address2")) '4012
                        SupplierAddress2Node.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field4").InnerText))
                        SupplierAddress3Node = SupplierNode.AppendChild(solvimexXML.CreateElement("Address3")) '4013
                        SupplierAddress3Node.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field5").InnerText))
                        SupplierLocationIDNode = SupplierNode.AppendChild(solvimexXML.CreateElement("LocationID")) '4500
                        SupplierLocationIDNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field1").InnerText))
                        ' ShipTo takes its name from field20, its terms from field11 and its
                        ' delivery time from field17.
                        ShipToNode = DocumentNode.AppendChild(solvimexXML.CreateElement("ShipTo")) '6000
                        ShipToNameNode = ShipToNode.AppendChild(solvimexXML.CreateElement("Name")) '6010
                        ShipToNameNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field20").InnerText))
                        ShipToTermsNode = ShipToNode.AppendChild(solvimexXML.CreateElement("Terms")) '6020
                        ShipToTermsNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field11").InnerText))
                        ShipToDeliveryNode = ShipToNode.AppendChild(solvimexXML.CreateElement("Delivery")) '6030
                        ShipToDeliveryTimeNode = ShipToDeliveryNode.AppendChild(solvimexXML.CreateElement("Time")) '6040
                        ShipToDeliveryTimeNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field17").InnerText))
                        ShipToPackNode = ShipToNode.AppendChild(solvimexXML.CreateElement("Pack")) '6050
                        ' Pack columns 1 to 4 read field21 through field24.
                        For i = 1 To 4
                            ShipToPackColumnNode = solvimexXML.CreateElement("column")
                            ShipToPackNode.AppendChild(ShipToPackColumnNode)
                            atributShipToPack = solvimexXML.CreateAttribute("number")
                            atributShipToPack.Value = i
                            ShipToPackColumnNode.SetAttributeNode(atributShipToPack)
                            ShipToPackColumnNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field" & i + 20).InnerText))
                        Next
                        BillToNode = DocumentNode.AppendChild(solvimexXML.CreateElement("BillTo")) '7000
                        BillTopaymentNode = BillToNode.AppendChild(solvimexXML.CreateElement("payment")) '7010
                        BillTopaymentDESCRIPTIONNode = BillTopaymentNode.AppendChild(solvimexXML.CreateElement("DESCRIPTION")) '7020
                        ' Payment description columns 1 and 2 read field25 and field26.
                        For i = 1 To 2
                            BillTopaymentDESCRIPTIONColumnNode = solvimexXML.CreateElement("column")
                            BillTopaymentDESCRIPTIONNode.AppendChild(BillTopaymentDESCRIPTIONColumnNode)
                            atributBillTopaymentDESCRIPTION = solvimexXML.CreateAttribute("number")
                            atributBillTopaymentDESCRIPTION.Value = i
                            BillTopaymentDESCRIPTIONColumnNode.SetAttributeNode(atributBillTopaymentDESCRIPTION)
                            BillTopaymentDESCRIPTIONColumnNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field" & Convert.ToString(i + 24)).InnerText))
                        Next
                        BillTopaymentNoteNode = BillTopaymentNode.AppendChild(solvimexXML.CreateElement("Note")) '7020
                        ' Payment note columns 1 to 3 read field12 through field14, which lie
                        ' between the key fields and the TYPE field.
                        For i = 1 To 3
                            BillTopaymentNoteColumnNode = solvimexXML.CreateElement("column")
                            BillTopaymentNoteNode.AppendChild(BillTopaymentNoteColumnNode)
                            atributBillTopaymentNote = solvimexXML.CreateAttribute("number")
                            atributBillTopaymentNote.Value = i
                            BillTopaymentNoteColumnNode.SetAttributeNode(atributBillTopaymentNote)
                            BillTopaymentNoteColumnNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field" & Convert.ToString(i + 11)).InnerText))
                        Next
                        ' jobs holds one job element per job of this order. Each job element has
                        ' its own Details list and Summary, and this pass is also where the
                        ' order's totals are built up.
                        DtlJobNode = DocumentNode.AppendChild(solvimexXML.CreateElement("jobs")) '9000

                        '----------- LOOP DECLARATIONS ----------------
                        Dim strDtlJob As String = ""
                        ' strDtlJob tracks the last job seen in this pass. It restarts for each
                        ' order so the first job of a new order is compared against nothing from
                        ' the previous one.
                        Dim strDtlJobLocal As String = ""
                        ' Zeroing here stops the previous order's totals from carrying into this
                        ' Document's Summary.
                        fooAmount = 0
                        fooReceipt = 0


                        ' Uses the same neighbour-change rule as the JOB scan above, so the job
                        ' elements line up one to one with the JOB columns. The number attribute,
                        ' however, carries the field30 text rather than a counter.
                        For deckM = 0 To LoopAddrInDocSolvimexXML.Count - 1

                            strPurchaseOrderNumberLocal = LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field6").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field7").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field8").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field9").InnerText & _
                                                      LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field10").InnerText

                            If strPurchaseOrderNumber = strPurchaseOrderNumberLocal Then
                                strDtlJobLocal = LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field30").InnerText
                                If strDtlJobLocal <> strDtlJob Then
                                    strDtlJob = strDtlJobLocal
                                    DtlJobColumnNode = solvimexXML.CreateElement("job")
                                    DtlJobNode.AppendChild(DtlJobColumnNode)
                                    atributDtlJob = solvimexXML.CreateAttribute("number")
                                    ' The attribute holds the raw job text, so two job elements
                                    ' for the same job carry the same number attribute.
                                    atributDtlJob.Value = LoopAddrInDocSolvimexXML.Item(deckM).SelectSingleNode("field30").InnerText
                                    DtlJobColumnNode.SetAttributeNode(atributDtlJob)
                                    ' Details is created before the line scan so that every Detail
                                    ' for this job hangs under it, and the job's Summary is
                                    ' appended after it.
                                    DetailsNode = DtlJobColumnNode.AppendChild(solvimexXML.CreateElement("Details")) ' 9010

                                    ' These are the per-job subtotals: subDetailCounter numbers
                                    ' the Detail lines, subDoReceipt adds up ordered quantities
                                    ' and subTlAmount adds up line totals. Declaring them here
                                    ' resets them for every job element.
                                    Dim subDetailCounter As Integer = 0
                                    Dim subDoReceipt As Double = 0
                                    Dim subTlAmount As Double = 0
                                    ' subDetailCounterLocal2 is updated after each written line,
                                    ' so after the scan it equals the job's line count for the
                                    ' Summary.
                                    Dim subDetailCounterLocal2 As Integer = 0
                                    '----------- LOOP DECLARATIONS ----------------
                                    For subDeckM = 0 To LoopAddrInDocSolvimexXML.Count - 1

                                        ' Third full pass over all records for this one job. It
                                        ' keeps records whose order key and field30 both match, so
                                        ' unlike the change-detected passes it gathers a job's
                                        ' lines even when they are not adjacent. Jobs A, B, A give
                                        ' three job elements, and both A elements list every A
                                        ' line. Each job element costs one more walk over the
                                        ' whole list.
                                        strPurchaseOrderNumberLocal = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field6").InnerText & _
                                                                  LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field7").InnerText & _
                                                                  LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field8").InnerText & _
                                                                  LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field9").InnerText & _
                                                                  LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field10").InnerText

                                        If strPurchaseOrderNumber = strPurchaseOrderNumberLocal Then
                                            strPurchaseOrderJobLocal = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field30").InnerText
                                            If strPurchaseOrderJobLocal = strDtlJob Then

                                                ' The line counter restarts at 1 in each job
                                                ' element, so Number is the position within the job,
                                                ' not within the order.
                                                subDetailCounter += 1

                                                ' Each matching record becomes exactly one Detail,
                                                ' with PBBY, Number, LineItem, Quantity, Price and
                                                ' Delivery in that order.
                                                DetailNode = DetailsNode.AppendChild(solvimexXML.CreateElement("Detail")) ' 9011
                                                DetailNode.AppendChild(solvimexXML.CreateElement("PBBY")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field43").InnerText '9031
                                                DetailNode.AppendChild(solvimexXML.CreateElement("Number")).InnerText = subDetailCounter ' 9100 
                                                LineItemNode = DetailNode.AppendChild(solvimexXML.CreateElement("LineItem")) ' 9200
                                                LineItemNode.AppendChild(solvimexXML.CreateElement("LocalCode")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field32").InnerText ' 9230
                                                LineItemNode.AppendChild(solvimexXML.CreateElement("Name")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field33").InnerText ' 9240
                                                QuantityNode = DetailNode.AppendChild(solvimexXML.CreateElement("Quantity")) ' 9300
                                                ' field35 is read as fixed-width text. Character 0
                                                ' is skipped, characters 1 to 7 are the whole part
                                                ' and character 8 is one decimal digit, so the text
                                                ' needs at least 9 characters or Substring throws
                                                ' and the whole conversion stops. "000012345" gives
                                                ' "0001234" and "5", which parse to 1234.5.
                                                Dim strLeftQuantity As String
                                                strLeftQuantity = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field35").InnerText
                                                strLeftQuantity = strLeftQuantity.Substring(1, 7)
                                                Dim strRightQuantity As String
                                                strRightQuantity = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field35").InnerText
                                                strRightQuantity = strRightQuantity.Substring(8, 1)
                                                ' This parse is not wrapped in its own Try, so
                                                ' non-numeric text in field35 ends the conversion
                                                ' through the outer handler. StringToFloatFormat
                                                ' receives 1 here, against 5 for unit price and 2
                                                ' for line total.
                                                QuantityNode.AppendChild(solvimexXML.CreateElement("Ordered")).InnerText = StringToFloatFormat((Convert.ToString(Convert.ToDouble(strLeftQuantity & "." & strRightQuantity))), 1) ' 9310 ORDERED 
                                                QuantityNode.AppendChild(solvimexXML.CreateElement("MeasureofUnit")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field34").InnerText ' 9400 MEASURE OF UNIT
                                                PriceNode = DetailNode.AppendChild(solvimexXML.CreateElement("Price")) ' 9500 PRICE NODE
                                                PriceNode.AppendChild(solvimexXML.CreateElement("Currency")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field36").InnerText '9510
                                                Dim strLeftBuyingPrice As String
                                                strLeftBuyingPrice = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field37").InnerText
                                                ' field37 is the unit price. Character 0 is skipped,
                                                ' characters 1 to 5 are the whole part and
                                                ' characters 6 to 15 are ten decimal digits, so at
                                                ' least 16 characters are needed. "0001234500000000"
                                                ' gives "00123" and "4500000000", which parse to
                                                ' 123.45.
                                                strLeftBuyingPrice = strLeftBuyingPrice.Substring(1, 5)
                                                Dim strRightBuyingPrice As String
                                                strRightBuyingPrice = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field37").InnerText
                                                strRightBuyingPrice = strRightBuyingPrice.Substring(6, 10)
                                                PriceNode.AppendChild(solvimexXML.CreateElement("BuyingPrice")).InnerText = StringToFloatFormat(Convert.ToString(Convert.ToDouble(strLeftBuyingPrice & "." & strRightBuyingPrice)), 5) '9511
                                                Dim strLeftTotalBuyingPrice As String
                                                strLeftTotalBuyingPrice = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field38").InnerText
                                                ' field38 is the line total. Characters 1 to 7 are
                                                ' the whole part and characters 8 and 9 the two
                                                ' decimals, so at least 10 characters are needed.
                                                ' "0001234567" gives "0012345" and "67", which parse
                                                ' to 12345.67.
                                                strLeftTotalBuyingPrice = strLeftTotalBuyingPrice.Substring(1, 7)
                                                Dim strRightTotalBuyingPrice As String
                                                strRightTotalBuyingPrice = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field38").InnerText
                                                strRightTotalBuyingPrice = strRightTotalBuyingPrice.Substring(8, 2)
                                                ' TotalBuyingPrice is the supplied field38 value,
                                                ' not price times quantity, so it can differ from
                                                ' the product of the two values above.
                                                PriceNode.AppendChild(solvimexXML.CreateElement("TotalBuyingPrice")).InnerText = StringToFloatFormat(Convert.ToString(Convert.ToDouble(strLeftTotalBuyingPrice & "." & strRightTotalBuyingPrice)), 2) '9512
                                                DeliveryNode = DetailNode.AppendChild(solvimexXML.CreateElement("Delivery")) '9600
                                                DeliveryDateNode = DeliveryNode.AppendChild(solvimexXML.CreateElement("Date")) '9610
                                                ' The delivery date is written day first from fields
                                                ' 46, 45 and 44 and copied without the padding used
                                                ' in the receipt layout.
                                                DeliveryDateNode.AppendChild(solvimexXML.CreateElement("DAY")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field46").InnerText '9611
                                                DeliveryDateNode.AppendChild(solvimexXML.CreateElement("MONTH")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field45").InnerText '9612
                                                DeliveryDateNode.AppendChild(solvimexXML.CreateElement("YEAR")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM).SelectSingleNode("field44").InnerText '9613

                                                ' Copying after each line keeps the count the
                                                ' Summary reads in line with the last Detail
                                                ' actually written.
                                                subDetailCounterLocal2 = subDetailCounter

                                                ' The same strings already parsed above, so these
                                                ' additions take the unrounded double values rather
                                                ' than the formatted text. A failing parse would add
                                                ' zero instead of aborting.
                                                Try
                                                    subDoReceipt += Convert.ToDouble(strLeftQuantity & "." & strRightQuantity)
                                                Catch ex As Exception
                                                    subDoReceipt += 0
                                                End Try

                                                Try
                                                    subTlAmount += Convert.ToDouble(strLeftTotalBuyingPrice & "." & strRightTotalBuyingPrice)
                                                Catch ex As Exception
                                                    subTlAmount += 0
                                                End Try

                                            End If
                                        End If
                                    Next
                                    '----------- LOOP DECLARATIONS ----------------

                                    DtlSummaryNode = DtlJobColumnNode.AppendChild(solvimexXML.CreateElement("Summary")) ' 9020
                                    ' The per-job Summary is appended after Details, so inside
                                    ' each job element the lines come first and their totals last.
                                    DtlSummaryLineItemNode = DtlSummaryNode.AppendChild(solvimexXML.CreateElement("LineItem")) ' 9021
                                    DtlSummaryLineItemTotalsNode = DtlSummaryLineItemNode.AppendChild(solvimexXML.CreateElement("Totals")) ' 9022
                                    ' Three lines each with quantity 2.5 and line total 10.00 give
                                    ' Number 3, Quantity 7.5 and Amount 30, before
                                    ' StringToFloatFormat is applied with 4.
                                    DtlSummaryLineItemTotalsNode.AppendChild(solvimexXML.CreateElement("Number")).InnerText = subDetailCounterLocal2 ' 9110
                                    DtlSummaryLineItemTotalsNode.AppendChild(solvimexXML.CreateElement("Quantity")).InnerText = StringToFloatFormat(Convert.ToString(subDoReceipt), 4)
                                    DtlSummaryLineItemTotalsNode.AppendChild(solvimexXML.CreateElement("Amount")).InnerText = StringToFloatFormat(Convert.ToString(subTlAmount), 4)


                                    ' The order's amount total grows by each job's line-total sum.
                                    Try
                                        fooAmount += subTlAmount
                                    Catch ex As Exception
                                        fooAmount += 0
                                    End Try

                                    ' fooReceipt adds the job's line count, not its quantity, so
                                    ' the order-level Item is the number of Detail lines across
                                    ' all job elements.
                                    Try
                                        fooReceipt += subDetailCounterLocal2
                                    Catch ex As Exception
                                        fooReceipt += 0
                                    End Try

                                End If
                            End If

                        Next
                        '----------- LOOP DECLARATIONS ----------------

                    End If

                    ' These lines sit outside the new-order branch, so they run once per record
                    ' and not once per order. An order spread over three adjacent records gets
                    ' three Summary elements. Each copy carries the same totals, because the
                    ' totals are already complete when the order's first record is handled.
                    FooSummaryNode = DocumentNode.AppendChild(solvimexXML.CreateElement("Summary")) ' 9700
                    FooSummaryAmountNode = FooSummaryNode.AppendChild(solvimexXML.CreateElement("Amount")) ' 9710
                    FooSummaryAmountNode.AppendChild(solvimexXML.CreateElement("Total")).InnerText = StringToFloatFormat(Convert.ToString(fooAmount), 4) ' 9711
                    ' Item is formatted with 0, while the amount total uses 4.
                    FooSummaryAmountNode.AppendChild(solvimexXML.CreateElement("Item")).InnerText = StringToFloatFormat(Convert.ToString(fooReceipt), 0) ' 9712

                Next

                ' The root is attached only after every record has been handled, so rootDocXML
                ' never sees a partly built purchase-order tree.
                rootDocXML.AppendChild(rootDocXML.OwnerDocument.ImportNode(OrdersNode, True))

                '========= Convert Memory XML (POXML-PO.XML) to Memory XML ============
                '======================================================================

            ElseIf global_element.InnerText = "GRA-SOLVIMEX" Then

                '====== Convert Memory XML (POXML-GRA.XML) to Memory SOLVIMEXXML =======

                '////////// ROOT MEMORY DOC XML //////////////
                ' docXML (POXML-GRA.XML)
                rootMemoryDocXML = docXML.DocumentElement
                '////////// ROOT MEMORY DOC XML //////////////

                '////////// SOLVIMEX XML //////////////
                solvimexXML = New XmlDocument()
                ' The receipt layout uses its own root name but the same Documents and Document
                ' structure, built through the same shared node fields.
                OrdersNode = solvimexXML.CreateElement("GRA")
                DocumentsNode = OrdersNode.AppendChild(solvimexXML.CreateElement("Documents"))
                '////////// SOLVIMEX XML //////////////

                '////////// LOOP //////////////
                LoopAddrInDocSolvimexXML = rootMemoryDocXML.SelectNodes("//GRA/Rec") ' docXML (POXML-GRA.XML)
                '////////// LOOP //////////////

                '----------- LOOP DECLARATIONS ----------------
                Dim strPurchaseOrderNumber As String = ""
                ' In this layout the grouping key is field7 alone. The same neighbour rule
                ' applies: a key that reappears after another key starts a duplicate Document.
                Dim strPurchaseOrderNumberLocal As String = ""
                ' Declared outside the record loop, so these keep the values from whichever line
                ' last went through the fixed-width quantity path below.
                Dim strLeftQuantity As String = Nothing
                Dim strRightQuantity As String = Nothing

                ' intDocCounter counts Documents created so far and is read at the end of each one
                ' as DORef, so the nth Document gets DORef n. It only ever holds whole numbers.
                Dim intDocCounter As Double = 0
                For deckL = 0 To LoopAddrInDocSolvimexXML.Count - 1

                    strPurchaseOrderNumberLocal = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field7").InnerText

                    If strPurchaseOrderNumberLocal <> strPurchaseOrderNumber Then
                        intDocCounter += 1
                        strPurchaseOrderNumber = strPurchaseOrderNumberLocal
                        DocumentNode = DocumentsNode.AppendChild(solvimexXML.CreateElement("Document")) '9500
                        ' As in the order layout, ControlNumber is the one-based position of the
                        ' receipt's first record.
                        DocumentNode.AppendChild(solvimexXML.CreateElement("ControlNumber")).InnerText = Convert.ToString(deckL + 1) '9510
                        PurchaseOrderNode = DocumentNode.AppendChild(solvimexXML.CreateElement("GRA")) '1000
                        PurchaseOrderNode.AppendChild(solvimexXML.CreateElement("Number")).InnerText = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field7").InnerText '1010

                        ' The header Date joins field1 (year), field2 (month) and field3 (day)
                        ' into one string.
                        Dim str1 As String = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field1").InnerText
                        Dim str2 As String = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field2").InnerText
                        Dim str3 As String = LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field3").InnerText

                        ' A year shorter than 4 characters is replaced entirely by "0000". A
                        ' one-character month or day gets a leading zero, and longer values are
                        ' kept as given. So month "7" becomes "07", while year "98" becomes
                        ' "0000".
                        If str1.Length < 4 Then
                            str1 = "0000"
                        End If
                        If str2.Length = 1 Then
                            str2 = "0" & str2
                        End If
                        If str3.Length = 1 Then
                            str3 = "0" & str3
                        End If
                        PurchaseOrderNode.AppendChild(solvimexXML.CreateElement("Date")).InnerText = str1 & str2 & str3 '1020

                        BuyerNode = DocumentNode.AppendChild(solvimexXML.CreateElement("Buyer")) '3000
                        BuyerNameNode = BuyerNode.AppendChild(solvimexXML.CreateElement("Name")) '3010
                        BuyerNameNode.AppendChild(solvimexXML.CreateTextNode("SOLVIMEX EXAMPLE COMPANY"))
                        BuyerAddress1Node = BuyerNode.AppendChild(solvimexXML.CreateElement("Address1")) '3011
                        BuyerAddress1Node.AppendChild(solvimexXML.CreateTextNode("SAMPLE BUSINESS PARK LOT 1A"))
                        BuyerAddress2Node = BuyerNode.AppendChild(solvimexXML.CreateElement("Address2")) '3012
                        BuyerAddress2Node.AppendChild(solvimexXML.CreateTextNode("SAMPLE DISTRICT, SAMPLE CITY 00000"))
                        BuyerAddress3Node = BuyerNode.AppendChild(solvimexXML.CreateElement("Address3")) '3013
                        BuyerAddress3Node.AppendChild(solvimexXML.CreateTextNode("INDONESIA"))
                        BuyerLocationIDNode = BuyerNode.AppendChild(solvimexXML.CreateElement("LocationID")) '3500
                        BuyerLocationIDNode.AppendChild(solvimexXML.CreateTextNode(""))
                        ' The supplier name and addresses are written as empty elements. Only
                        ' LocationID carries data, taken from field5 of the first record.
                        SupplierNode = DocumentNode.AppendChild(solvimexXML.CreateElement("Supplier")) '4000
                        SupplierNameNode = SupplierNode.AppendChild(solvimexXML.CreateElement("Name")) '4010
                        SupplierNameNode.AppendChild(solvimexXML.CreateTextNode(""))

                        SupplierAddress1Node = SupplierNode.AppendChild(solvimexXML.CreateElement("Address1")) '4011
                        SupplierAddress1Node.AppendChild(solvimexXML.CreateTextNode(""))

                        SupplierAddress2Node = SupplierNode.AppendChild(solvimexXML.CreateElement("Address2")) '4012
                        SupplierAddress2Node.AppendChild(solvimexXML.CreateTextNode(""))

                        SupplierAddress3Node = SupplierNode.AppendChild(solvimexXML.CreateElement("Address3")) '4013
                        SupplierAddress3Node.AppendChild(solvimexXML.CreateTextNode(""))
                        SupplierLocationIDNode = SupplierNode.AppendChild(solvimexXML.CreateElement("LocationID")) '4500
                        SupplierLocationIDNode.AppendChild(solvimexXML.CreateTextNode(LoopAddrInDocSolvimexXML.Item(deckL).SelectSingleNode("field5").InnerText))

                        ' Declared inside the new-document branch, so every receipt's totals start
                        ' from zero, unlike the order layout, which resets its shared totals
                        ' explicitly.
                        Dim fooReceipt As Double = 0
                        Dim fooAmount As Double = 0

                        ' strDoReceipt and strTlAmount hold the current line's quantity and amount
                        ' as text, and are parsed back into the running totals at the end of each
                        ' line.
                        Dim strDetailsNumberTotal As Double = 0
                        Dim strDoReceipt As String
                        Dim strTlAmount As String

                        Dim strDoReceiptTotal As Double = 0

                        Dim strTLAmountTotal As Double = 0

                        Dim strDetailsNumberCnt As Integer = 0

                        ' details gets one detail element for each record carrying this receipt's
                        ' field7.
                        DetailsNode = DocumentNode.AppendChild(solvimexXML.CreateElement("details")) '5500

                        Dim strReceipt As String
                        '----------- LOOP DECLARATIONS ----------------

                        For subDeckM_b = 0 To LoopAddrInDocSolvimexXML.Count - 1

                            ' A single pass over all records collects every record with this
                            ' field7, adjacent or not. There is no job grouping in this layout.
                            strReceipt = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field7").InnerText
                            If strPurchaseOrderNumber = strReceipt Then
                                strDetailsNumberCnt += 1
                                ' Each detail holds Receive, Entry, Account, QCChecking, Number,
                                ' VenCode, DeliveryOrder, JobNumber, LineItem, Quantity, Price,
                                ' CHKCode and ServicePart, in that order.
                                DetailNode = DetailsNode.AppendChild(solvimexXML.CreateElement("detail")) '5510

                                ' AppendChild returns the node it appended, so ReceiveNode is the
                                ' inner Date and the YEAR, MONTH and DAY below go under
                                ' Receive/Date.
                                ReceiveNode = DetailNode.AppendChild(solvimexXML.CreateElement("Receive")).AppendChild(solvimexXML.CreateElement("Date")) '5010
                                ' Receive date parts come from fields 1 to 3 and use the same
                                ' padding rule as the header Date. Here they are kept as three
                                ' separate elements.
                                Dim str1_r As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field1").InnerText
                                Dim str2_r As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field2").InnerText
                                Dim str3_r As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field3").InnerText

                                If str1_r.Length < 4 Then
                                    str1_r = "0000"
                                End If
                                If str2_r.Length = 1 Then
                                    str2_r = "0" & str2_r
                                End If
                                If str3_r.Length = 1 Then
                                    str3_r = "0" & str3_r
                                End If

                                ReceiveNode.AppendChild(solvimexXML.CreateElement("YEAR")).InnerText = str1_r '5020
                                ReceiveNode.AppendChild(solvimexXML.CreateElement("MONTH")).InnerText = str2_r '5030
                                ReceiveNode.AppendChild(solvimexXML.CreateElement("DAY")).InnerText = str3_r '5040

                                ' Entry date parts come from fields 9 to 11, with the same year
                                ' replacement and one-digit padding.
                                EntryNode = DetailNode.AppendChild(solvimexXML.CreateElement("Entry")).AppendChild(solvimexXML.CreateElement("Date")) '5100
                                Dim str1_e As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field9").InnerText
                                Dim str2_e As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field10").InnerText
                                Dim str3_e As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field11").InnerText

                                If str1_e.Length < 4 Then
                                    str1_e = "0000"
                                End If
                                If str2_e.Length = 1 Then
                                    str2_e = "0" & str2_e
                                End If
                                If str3_e.Length = 1 Then
                                    str3_e = "0" & str3_e
                                End If
                                EntryNode.AppendChild(solvimexXML.CreateElement("YEAR")).InnerText = str1_e '5120
                                EntryNode.AppendChild(solvimexXML.CreateElement("MONTH")).InnerText = str2_e '5130
                                EntryNode.AppendChild(solvimexXML.CreateElement("DAY")).InnerText = str3_e '5140

                                ' Account date parts come from fields 12 to 14, padded the same
                                ' way.
                                AccountNode = DetailNode.AppendChild(solvimexXML.CreateElement("Account")).AppendChild(solvimexXML.CreateElement("Date")) '5200
                                Dim str1_a As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field12").InnerText
                                Dim str2_a As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field13").InnerText
                                Dim str3_a As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field14").InnerText

                                If str1_a.Length < 4 Then
                                    str1_a = "0000"
                                End If
                                If str2_a.Length = 1 Then
                                    str2_a = "0" & str2_a
                                End If
                                If str3_a.Length = 1 Then
                                    str3_a = "0" & str3_a
                                End If
                                AccountNode.AppendChild(solvimexXML.CreateElement("YEAR")).InnerText = str1_a '5220
                                AccountNode.AppendChild(solvimexXML.CreateElement("MONTH")).InnerText = str2_a '5230
                                AccountNode.AppendChild(solvimexXML.CreateElement("DAY")).InnerText = str3_a '5240

                                QCCheckingNode = DetailNode.AppendChild(solvimexXML.CreateElement("QCChecking")) '5300

                                ' The QC quantity is copied raw from field15 with no fixed-width
                                ' split. The QC date comes from fields 16 to 18.
                                QCCheckingNode.AppendChild(solvimexXML.CreateElement("Quantity")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field15").InnerText '5011
                                QCCheckingDateNode = QCCheckingNode.AppendChild(solvimexXML.CreateElement("Date")) '5312

                                Dim str1_Q As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field16").InnerText
                                Dim str2_Q As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field17").InnerText
                                Dim str3_Q As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field18").InnerText

                                If str1_Q.Length < 4 Then
                                    str1_Q = "0000"
                                End If
                                If str2_Q.Length = 1 Then
                                    str2_Q = "0" & str2_Q
                                End If
                                If str3_Q.Length = 1 Then
                                    str3_Q = "0" & str3_Q
                                End If
                                QCCheckingDateNode.AppendChild(solvimexXML.CreateElement("YEAR")).InnerText = str1_Q '5222
                                QCCheckingDateNode.AppendChild(solvimexXML.CreateElement("MONTH")).InnerText = str2_Q '5223
                                QCCheckingDateNode.AppendChild(solvimexXML.CreateElement("DAY")).InnerText = str3_Q '5224

                                ' Number restarts at 1 in every receipt and counts only the lines
                                ' written for it.
                                DetailNode.AppendChild(solvimexXML.CreateElement("Number")).InnerText = Convert.ToString(strDetailsNumberCnt) '5010
                                ' VenCode is read from each line's own field5, while the supplier
                                ' LocationID above comes from the first record only.
                                DetailNode.AppendChild(solvimexXML.CreateElement("VenCode")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field5").InnerText '5010

                                DeliveryNode = DetailNode.AppendChild(solvimexXML.CreateElement("DeliveryOrder")) '5400

                                DeliveryNode.AppendChild(solvimexXML.CreateElement("Number")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field7").InnerText '5411

                                ' The DeliveryOrder date is rebuilt from the same fields 1 to 3 as
                                ' the Receive date, but joined into one string like the header
                                ' Date.
                                Dim str1_d As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field1").InnerText
                                Dim str2_d As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field2").InnerText
                                Dim str3_d As String = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field3").InnerText

                                If str1_d.Length < 4 Then
                                    str1_d = "0000"
                                End If
                                If str2_d.Length = 1 Then
                                    str2_d = "0" & str2_d
                                End If
                                If str3_d.Length = 1 Then
                                    str3_d = "0" & str3_d
                                End If

                                DeliveryNode.AppendChild(solvimexXML.CreateElement("Date")).InnerText = str1_d & str2_d & str3_d '5412

                                ' JobNumber is the line's field4, copied as given.
                                DetailNode.AppendChild(solvimexXML.CreateElement("JobNumber")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field4").InnerText '5080

                                LineItemNode = DetailNode.AppendChild(solvimexXML.CreateElement("LineItem")) '5620
                                LineItemNode.AppendChild(solvimexXML.CreateElement("LocalCode")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field22").InnerText '5512

                                QuantityNode = DetailNode.AppendChild(solvimexXML.CreateElement("Quantity")) '5700
                                ' InStr returns the one-based position of the dot, or 0 when there
                                ' is none. A dotted field8 is copied as given, while undotted text
                                ' is read with the same fixed-width layout as the order quantity.
                                If InStr(LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field8").InnerText, ".") > 0 Then
                                    QuantityNode.AppendChild(solvimexXML.CreateElement("Receive")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field8").InnerText '5701
                                    strDoReceipt = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field8").InnerText
                                Else
                                    ' Characters 1 to 7 become the whole part and character 8 the
                                    ' single decimal, so at least 9 characters are needed.
                                    ' "000012345" gives 1234.5.
                                    strLeftQuantity = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field8").InnerText
                                    strLeftQuantity = strLeftQuantity.Substring(1, 7)
                                    strRightQuantity = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field8").InnerText
                                    strRightQuantity = strRightQuantity.Substring(8, 1)
                                    QuantityNode.AppendChild(solvimexXML.CreateElement("Receive")).InnerText = StringToFloatFormat(Convert.ToString(Convert.ToDouble(strLeftQuantity & "." & strRightQuantity)), 1) '5701
                                    ' strDoReceipt takes the formatted text here and the raw text
                                    ' in the dotted branch. Either way it is parsed again when
                                    ' added to the receipt total.
                                    strDoReceipt = StringToFloatFormat(Convert.ToString(Convert.ToDouble(strLeftQuantity & "." & strRightQuantity)), 1)
                                End If
                                ' MeasureofUnit is always written empty in this layout.
                                QuantityNode.AppendChild(solvimexXML.CreateElement("MeasureofUnit")).InnerText = "" '5702

                                PriceNode = DetailNode.AppendChild(solvimexXML.CreateElement("Price")) '5750
                                ' A dotted field19 is copied as given. Otherwise characters 1 to 4
                                ' are the whole part and characters 5 to 8 four decimals, which
                                ' needs at least 9 characters. "000150000" gives "0015" and
                                ' "0000", which parse to 15.
                                If InStr(LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field19").InnerText, ".") > 0 Then
                                    PriceNode.AppendChild(solvimexXML.CreateElement("CurRate")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field19").InnerText '5751
                                Else
                                    Dim strLeftCurRate As String
                                    strLeftCurRate = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field19").InnerText
                                    strLeftCurRate = strLeftCurRate.Substring(1, 4)
                                    Dim strRightCurRate As String
                                    strRightCurRate = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field19").InnerText
                                    strRightCurRate = strRightCurRate.Substring(5, 4)
                                    PriceNode.AppendChild(solvimexXML.CreateElement("CurRate")).InnerText = StringToFloatFormat(Convert.ToString(Convert.ToDouble(strLeftCurRate & "." & strRightCurRate)), 4) '5751
                                End If
                                ' When field20 contains a dot, the line total is field20 times
                                ' field8, both parsed directly as written. "12.5" and "4" give 50.
                                If InStr(LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field20").InnerText, ".") > 0 Then
                                    PriceNode.AppendChild(solvimexXML.CreateElement("BuyingPrice")).InnerText = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field20").InnerText '5751
                                    PriceNode.AppendChild(solvimexXML.CreateElement("TotalBuyingPrice")).InnerText = StringToFloatFormat(Convert.ToString(Convert.ToDouble(LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field20").InnerText) * Convert.ToDouble(LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field8").InnerText)), 5) '5751
                                    strTlAmount = Convert.ToString(Convert.ToDouble(LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field20").InnerText) * Convert.ToDouble(LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field8").InnerText))
                                Else
                                    ' Without a dot, price characters 1 to 5 and 6 to 15 are split
                                    ' as in the order layout. The total multiplies by the quantity
                                    ' split in the undotted quantity branch, so this path expects
                                    ' field8 in fixed-width form as well. Price 123.45 with
                                    ' quantity 1234.5 gives 152399.025.
                                    Dim strLeftBuyingPrice As String
                                    strLeftBuyingPrice = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field20").InnerText
                                    strLeftBuyingPrice = strLeftBuyingPrice.Substring(1, 5)
                                    Dim strRightBuyingPrice As String
                                    strRightBuyingPrice = LoopAddrInDocSolvimexXML.Item(subDeckM_b).SelectSingleNode("field20").InnerText
                                    strRightBuyingPrice = strRightBuyingPrice.Substring(6, 10)
                                    PriceNode.AppendChild(solvimexXML.CreateElement("BuyingPrice")).InnerText = StringToFloatFormat(Convert.ToString(Convert.ToDouble(strLeftBuyingPrice & "." & strRightBuyingPrice)), 5)
                                    PriceNode.AppendChild(solvimexXML.CreateElement("TotalBuyingPrice")).InnerText = StringToFloatFormat(Convert.ToString(Convert.ToDouble(strLeftBuyingPrice & "." & strRightBuyingPrice) * Convert.ToDouble(strLeftQuantity & "." & strRightQuantity)), 5)
                                    strTlAmount = Convert.ToString(Convert.ToDouble(strLeftBuyingPrice & "." & strRightBuyingPrice) * Convert.ToDouble(strLeftQuantity & "." & strRightQuantity))
                                End If

                                ' CHKCode and ServicePart are always written empty.
                                DetailNode.AppendChild(solvimexXML.CreateElement("CHKCode")).InnerText = "" '5771 CODE AKUN DARIMANA
                                DetailNode.AppendChild(solvimexXML.CreateElement("ServicePart")).InnerText = "" '5771 CODE SERVICE/PART
                                ' Overwritten on every line, so after the pass it equals the
                                ' number of detail elements in this receipt.
                                strDetailsNumberTotal = strDetailsNumberCnt
                                ' Parsing the text back means a non-numeric value adds zero to the
                                ' receipt totals instead of ending the conversion.
                                Try
                                    strDoReceiptTotal += Convert.ToDouble(strDoReceipt)
                                Catch ex As Exception
                                    strDoReceiptTotal += 0
                                End Try
                                Try
                                    strTLAmountTotal += Convert.ToDouble(strTlAmount)
                                Catch ex As Exception
                                    strTLAmountTotal += 0
                                End Try

                            End If

                        Next
                        '----------- LOOP DECLARATIONS ----------------

                        Try
                            ' fooAmount and fooReceipt are fresh for each receipt, so after these
                            ' additions they equal that receipt's amount total and line count.
                            fooAmount += strTLAmountTotal
                        Catch ex As Exception
                            fooAmount += 0
                        End Try

                        Try
                            fooReceipt += strDetailsNumberTotal
                        Catch ex As Exception
                            fooReceipt += 0
                        End Try

                        ' In this layout Summary sits inside the new-document branch, so each
                        ' receipt gets exactly one.
                        FooSummaryNode = DocumentNode.AppendChild(solvimexXML.CreateElement("Summary")) ' 9700
                        FooSummaryAmountNode = FooSummaryNode.AppendChild(solvimexXML.CreateElement("Amount")) ' 9710
                        ' The receipt total is formatted with 5, while the order layout uses 4 for
                        ' its total.
                        FooSummaryAmountNode.AppendChild(solvimexXML.CreateElement("Total")).InnerText = StringToFloatFormat(Convert.ToString(fooAmount), 5) ' 9711
                        FooSummaryAmountNode.AppendChild(solvimexXML.CreateElement("Item")).InnerText = StringToFloatFormat(Convert.ToString(fooReceipt), 0) ' 9712
                        ' DORef is the running Document count, so it shows this receipt's position
                        ' among the Documents built in this call.
                        FooSummaryAmountNode.AppendChild(solvimexXML.CreateElement("DORef")).InnerText = StringToFloatFormat(Convert.ToString(intDocCounter), 0) ' 9712

                    End If


                Next

                ' Attached only after the last record, so a failure earlier in the receipt pass
                ' leaves rootDocXML without a receipt tree.
                rootDocXML.AppendChild(rootDocXML.OwnerDocument.ImportNode(OrdersNode, True))

                '====== Convert Memory XML (POXML-GRA.XML) to Memory SOLVIMEXXML =======
                '======================================================================

            End If


        Catch ex As Exception

            ' The handler swallows the exception after logging it, so the caller returns normally.
            ' solvimexXML keeps whatever partial tree was built until the next call replaces it.
            writerorr("ERROR =>> " & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString())

        End Try

    End Sub

End Class
