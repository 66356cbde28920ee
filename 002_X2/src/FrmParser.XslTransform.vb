Imports X2.modul_XSLT
Imports X2.mdlXmlFileMan
Imports System.Runtime.Remoting
Imports System.IO
Imports System.Xml

Partial Public Class FrmParser
    Inherits Form


    '-----------------------------------------------------
    Sub XSL_TRANSFORM(global_element As XmlNode)
        ' If anything fails, the exception is logged and the assignment to docXml2Temp at the end
        ' is skipped, so it keeps its previous value.
        Try

            Dim Node0 As XmlNode
            Dim Node1 As XmlNode

            ' The get_ helpers act as found tests that also set the matching Node field, which is
            ' read only after a True result; a setting that is not found leaves its Text field
            ' with the value from the previous call.
            If get_PATH(global_element) Then

                PATHText = PATHNode.InnerText
                ' An empty PATH falls back to the application path.
                If PATHText = "" Then
                    PATHText = Global_path_EXE
                End If
            End If

            If get_FILE_NAME(global_element) Then
                FILE_NAMEText = FILE_NAMENode.InnerText
            End If

            ' Without DOC_IN_MEMORY nothing is transformed. With it, a NEW_DOC setting sends the
            ' result to a numbered document, and otherwise the result is appended to the main
            ' document.
            If get_DOC_IN_MEMORY(global_element) Then 'DOC_IN_MEMORY tags

                'find current random XSL filename found in global_element
                XSLFileName = getRandomFileName(PATHText, FILE_NAMEText)
                If get_NEW_DOC(DOC_IN_MEMORYNode) Then
                    If get_NEW_DOC_NUMBER(NEW_DOCNode) Then
                        NEW_DOC_NUMBERText = NEW_DOC_NUMBERNode.InnerText

                        ' An empty number gives no target index, so this branch does nothing.
                        If NEW_DOC_NUMBERText <> "" Then
                            If get_DOC_ROOT_ELEMENT(NEW_DOCNode) Then
                                If get_ELEMENT_NAME(DOC_ROOT_ELEMENTNode) Then
                                    ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
                                End If

                                If XSLFileName <> "" Then
                                    If NEW_DOC_NUMBERText <> "" Then
                                        xslStyle = New XmlDocument
                                        ' With no resolver, loading the stylesheet does not fetch
                                        ' external DTDs or entities.
                                        xslStyle.XmlResolver = Nothing
                                        xslStyle.Load(PATHText & XSLFileName)

                                        docXML.LoadXml(docXmlTemp)
                                        tmp1_XML = TransformNode(docXML, xslStyle)
                                        tmp2_XML = tmp1_XML

                                        tmpDocFromXSL = New XmlDocument
                                        tmpDocFromXSL.XmlResolver = Nothing
                                        tmpDocFromXSL.LoadXml(tmp2_XML)

                                        'Insert the new XML in XML Doc:
                                        If ELEMENT_NAMEText <> "" Then
                                            ' CInt converts the number text on each use. For
                                            ' example, "2" stores the result in docFromXSL(2) and
                                            ' replaces any document already there. Non-numeric
                                            ' text throws, and the error is logged.
                                            docFromXSL(CInt(NEW_DOC_NUMBERText)) = New XmlDocument
                                            rootDocFromXSL = docFromXSL(CInt(NEW_DOC_NUMBERText)).CreateElement(ELEMENT_NAMEText)
                                            docFromXSL(CInt(NEW_DOC_NUMBERText)).AppendChild(rootDocFromXSL)
                                            ' A deep ImportNode copies the result's root element
                                            ' and its subtree into the new document, because a
                                            ' node can only be appended to the document that owns
                                            ' it.
                                            Node0 = rootDocFromXSL.OwnerDocument.ImportNode(tmpDocFromXSL.DocumentElement, True) 'object to be added from another XML doc
                                            rootDocFromXSL.AppendChild(Node0)
                                        Else 'Insert the new XML without creating new root element in XML DOC
                                            docFromXSL(CInt(NEW_DOC_NUMBERText)) = New XmlDocument
                                            docFromXSL(CInt(NEW_DOC_NUMBERText)).AppendChild(docFromXSL(CInt(NEW_DOC_NUMBERText)).ImportNode(tmpDocFromXSL.DocumentElement, True))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' If no ELEMENT_NAME is found here, ELEMENT_NAMEText keeps its value from the
                    ' earlier step.
                    If get_APPEND_TO_MAIN_DOC(DOC_IN_MEMORYNode) AndAlso get_ELEMENT_NAME(APPEND_TO_MAIN_DOCNode) Then
                        ELEMENT_NAMEText = ELEMENT_NAMENode.InnerText
                    End If

                    If XSLFileName <> "" Then
                        xslStyle = New XmlDocument
                        xslStyle.XmlResolver = Nothing
                        xslStyle.Load(PATHText & XSLFileName)

                        docXML.LoadXml(docXmlTemp)
                        tmp1_XML = TransformNode(docXML, xslStyle)
                        tmp2_XML = tmp1_XML

                        tmpDocFromXSL = New XmlDocument
                        tmpDocFromXSL.XmlResolver = Nothing
                        tmpDocFromXSL.LoadXml(tmp2_XML)

                        ' For example, with ELEMENT_NAME "Orders" and the counter at 0, the
                        ' counter becomes 1. A new Orders element is stored at subRootDocXML(1),
                        ' receives a copy of the result root, and is added under rootDocXML.
                        If ELEMENT_NAMEText <> "" Then
                            nmrSubRootDocXML = nmrSubRootDocXML + 1
                            subRootDocXML(nmrSubRootDocXML) = docXML.CreateElement(ELEMENT_NAMEText)
                            Node1 = rootDocXML.OwnerDocument.ImportNode(tmpDocFromXSL.DocumentElement, True)
                            subRootDocXML(nmrSubRootDocXML).AppendChild(Node1)
                            rootDocXML.AppendChild(subRootDocXML(nmrSubRootDocXML))
                        Else
                            ' With no wrapper name, the result's root element goes directly under
                            ' rootDocXML.
                            rootDocXML.AppendChild(rootDocXML.OwnerDocument.ImportNode(tmpDocFromXSL.DocumentElement, True))
                        End If
                    End If

                End If
            End If

            ' This runs even when no transform took place, so docXml2Temp reflects the main root's
            ' current markup.
            docXml2Temp = rootDocXML.OuterXml

        Catch ex As Exception
            ' Both the stack trace and the full exception text are written to the log.
            writerorr("ERROR =>> " & ex.StackTrace & Environment.NewLine &
                      " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub
End Class
