Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Xml.Xsl
Imports System.Xml.XPath
Imports System.Reflection

''' <summary>
''' Reads and writes node text and attributes by XPath, and runs embedded XSLT stylesheets. Every
''' method catches its own exceptions, logs them through errorHandler and returns False. This
''' includes the brinovelException raised when throwException is passed.
''' </summary>
Public Class xmlHelper
#Region "Enumerations"
    Public Enum enumMessageType As Integer
        information = 0
        warning = 1
        critical = 2
    End Enum
    Public Enum enumThrowException As Integer
        throwException = 1
        doNotThrowException = 2
    End Enum

#End Region

#Region "Namespace: Manipulate XML nodes and attributes."

    ''' <summary>
    ''' SelectSingleNode takes the first match in document order. Setting InnerText replaces all
    ''' children of that node with one text node. A missing node returns True with nothing changed,
    ''' unless throwException is passed.
    ''' </summary>
    Public Function bSetNodeValue(ByRef oXmlDom As XmlDocument, ByVal sXPath As String, ByVal sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException) As Boolean
        Dim oXmlNode As XmlNode
        Try
            oXmlNode = oXmlDom.SelectSingleNode(sXPath)
            If (oXmlNode IsNot Nothing) Then
                oXmlNode.InnerText = sValue
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Set the value of a node to the specified value.
    ''' </summary>
    ''' <param name="oXmlNode">(Required) The XmlNode</param>
    ''' <param name="sXPath">(Required) The XPath of the node to look for.  Can also be a simple node name (e.g. "root/node[1]" or "node").</param>
    ''' <param name="sValue">(Required) The value to set the node to.</param>
    ''' <returns>True if it succeeds, false otherwise.</returns>
    Public Function bSetNodeValue(ByRef oXmlNode As XmlNode, ByVal sXPath As String, ByVal sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException) As Boolean
        Dim oXmlTargetNode As XmlNode
        Try
            ' In Visual Basic, Nothing = "" is True, so a Nothing XPath also targets oXmlNode
            ' itself.
            If (sXPath = "") Then
                oXmlTargetNode = oXmlNode
            Else
                ' A relative XPath is evaluated from oXmlNode, not from the document root.
                oXmlTargetNode = oXmlNode.SelectSingleNode(sXPath)
            End If

            If (oXmlTargetNode IsNot Nothing) Then
                oXmlTargetNode.InnerText = sValue
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlTargetNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' sValue is cleared first, so it is "" after a missing node or any failure. InnerText joins
    ''' the text of all descendants.
    ''' </summary>
    Public Function bGetNodeValue(ByVal oXmlDom As XmlDocument, ByVal sXPath As String, ByRef sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException) As Boolean
        Dim oXmlNode As XmlNode
        Try
            sValue = ""

            oXmlNode = oXmlDom.SelectSingleNode(sXPath)
            If (oXmlNode IsNot Nothing) Then
                sValue = oXmlNode.InnerText
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Retrieve value of a node.
    ''' </summary>
    ''' <param name="oXmlNode">(Required) The XmlNode</param>
    ''' <param name="sXPath">(Required) XPath of the node we are looking for.  Can also be a simple node name (e.g. "root/node[1]" or "node").</param>
    ''' <param name="sValue">(Required) The passed in or returned value.  It is set to empty string ("") before anything is done, thereby overwriting anything that may have been placed in it by reference. The idea is that code should alway check the return value of the function instead of relying on the value of the parameter after function execution.</param>
    ''' <returns>True if value of element is set, false otherwise.</returns>
    Public Function bGetNodeValue(ByVal oXmlNode As XmlNode, ByVal sXPath As String, ByRef sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException) As Boolean
        Dim oXmlTargetNode As XmlNode
        Try
            sValue = ""
            If (sXPath = "") Then
                oXmlTargetNode = oXmlNode
            Else
                oXmlTargetNode = oXmlNode.SelectSingleNode(sXPath)
            End If
            If (oXmlTargetNode IsNot Nothing) Then
                sValue = oXmlTargetNode.InnerText
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlTargetNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only this overload can create a missing attribute; the XmlNode overload treats it as not
    ''' found. Attributes is Nothing for nodes that are not elements, so an XPath ending at a text
    ''' node fails with a logged critical error.
    ''' </summary>
    Public Function bSetAttributeValue(ByRef oXmlDom As XmlDocument, ByVal sXPath As String, ByVal sAttributeName As String, ByVal sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException, Optional ByVal bCreateAttribute As Boolean = False) As Boolean
        Dim oXmlNode As XmlNode
        Try
            oXmlNode = oXmlDom.SelectSingleNode(sXPath)
            If (oXmlNode IsNot Nothing) Then
                ' The lookup matches the attribute's qualified name, including any prefix.
                If (oXmlNode.Attributes(sAttributeName) IsNot Nothing) Then
                    oXmlNode.Attributes(sAttributeName).InnerText = sValue
                Else
                    If (bCreateAttribute = True) Then
                        ' The attribute must belong to the node's own document, because appending
                        ' one created by another document throws. It is created with no namespace.
                        Dim oNewAttribute As XmlAttribute = oXmlDom.CreateAttribute(sAttributeName)
                        oNewAttribute.Value = sValue
                        oXmlNode.Attributes.Append(oNewAttribute)
                    Else
                        If (iThrowException = enumThrowException.throwException) Then
                            ' The attribute message takes two parameters, XPath then attribute
                            ' name. The node message takes only the XPath.
                            Dim osActionParameters(1) As String
                            osActionParameters(0) = sXPath
                            osActionParameters(1) = sAttributeName
                            Throw New brinovelException(My.Resources.msgUnableToFindAttribute, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                        End If
                    End If
                End If
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same as the XmlDocument overload, except that a missing attribute is never created. An empty
    ''' or Nothing XPath targets oXmlNode itself.
    ''' </summary>
    Public Function bSetAttributeValue(ByRef oXmlNode As XmlNode, ByVal sXPath As String, ByVal sAttributeName As String, ByVal sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException) As Boolean
        Dim oXmlTargetNode As XmlNode
        Try
            If (sXPath = "") Then
                oXmlTargetNode = oXmlNode
            Else
                oXmlTargetNode = oXmlNode.SelectSingleNode(sXPath)
            End If

            If (oXmlTargetNode IsNot Nothing) Then
                If (oXmlTargetNode.Attributes(sAttributeName) IsNot Nothing) Then
                    oXmlTargetNode.Attributes(sAttributeName).InnerText = sValue
                Else
                    If (iThrowException = enumThrowException.throwException) Then
                        Dim osActionParameters(1) As String
                        osActionParameters(0) = sXPath
                        osActionParameters(1) = sAttributeName
                        Throw New brinovelException(My.Resources.msgUnableToFindAttribute, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                    End If
                End If
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlTargetNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' sValue is "" after a missing node, a missing attribute or any failure.
    ''' </summary>
    Public Function bGetAttributeValue(ByVal oXmlDom As XmlDocument, ByVal sXPath As String, ByVal sAttributeName As String, ByRef sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException) As Boolean
        Dim oXmlNode As XmlNode
        Try
            sValue = ""
            oXmlNode = oXmlDom.SelectSingleNode(sXPath)
            If (oXmlNode IsNot Nothing) Then
                If (oXmlNode.Attributes(sAttributeName) IsNot Nothing) Then
                    sValue = oXmlNode.Attributes(sAttributeName).InnerText
                Else
                    If (iThrowException = enumThrowException.throwException) Then
                        Dim osActionParameters(1) As String
                        osActionParameters(0) = sXPath
                        osActionParameters(1) = sAttributeName
                        Throw New brinovelException(My.Resources.msgUnableToFindAttribute, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                    End If
                End If
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' An empty or Nothing XPath reads the attribute from oXmlNode itself.
    ''' </summary>
    Public Function bGetAttributeValue(ByVal oXmlNode As XmlNode, ByVal sXPath As String, ByVal sAttributeName As String, ByRef sValue As String, Optional ByVal iThrowException As xmlHelper.enumThrowException = enumThrowException.doNotThrowException) As Boolean
        Dim oXmlTargetNode As XmlNode
        Try
            sValue = ""
            If (sXPath = "") Then
                oXmlTargetNode = oXmlNode
            Else
                oXmlTargetNode = oXmlNode.SelectSingleNode(sXPath)
            End If

            If (oXmlTargetNode IsNot Nothing) Then
                If (oXmlTargetNode.Attributes(sAttributeName) IsNot Nothing) Then
                    sValue = oXmlTargetNode.Attributes(sAttributeName).InnerText
                Else
                    If (iThrowException = enumThrowException.throwException) Then
                        Dim osActionParameters(1) As String
                        osActionParameters(0) = sXPath
                        osActionParameters(1) = sAttributeName
                        Throw New brinovelException(My.Resources.msgUnableToFindAttribute, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                    End If
                End If
            Else
                If (iThrowException = enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sXPath
                    Throw New brinovelException(My.Resources.msgUnableToFindNode, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
            oXmlTargetNode = Nothing
        End Try
    End Function

#End Region

#Region "Namespace: Transform XML into different format (xml, html, etc)."
    ''' <summary>
    ''' Transform a XmlDocument using a specific XSL.  If the XSL needs parameters, use the nameValueHelper to pass the parameters.
    ''' </summary>
    ''' <param name="oXmlTransform">(Required) The XmlDocument containing the data we wish to transform.  The <em>sFileName</em> link to the XSL file contains the 
    ''' desired format of the output.</param>
    ''' <param name="oNameValueHelper">*(Optional) The nameValueHelper contains a selection of name-value pairs of parameters required by the XSLT script.  These parameters, if they are recognized parameters, are "injected" into the
    ''' XSL script and can be evaluated using the standard XSL script parameter evaluators (e.g. $paramname).</param>
    ''' <param name="sFileName">(Required) The name of the embedded XSLT stylesheet we are to use to produce the output, given XML input.</param>
    ''' <param name="sOutText">(Required) The results of the transformation are returned in this OutText variable.</param>
    ''' <returns>True if the transform worked, false otherwise.</returns>
    Public Function bXSLTransform(ByVal oXmlTransform As System.Xml.XmlDocument, _
                                 ByVal oNameValueHelper As nameValueHelper, _
                                 ByVal sFileName As String, ByRef sOutText As String) As Boolean
        ' Passing a local leaves sOutText untouched until the internal call returns.
        Dim sUseOutText As String = ""
        Try
            ' bXSLTransformInternal catches its own errors, so a failure normally arrives here as
            ' False rather than as an exception.
            bXSLTransform = bXSLTransformInternal(oXmlTransform, oNameValueHelper, sFileName, sUseOutText)
            sOutText = sUseOutText
            Return bXSLTransform
        Catch oException As brinovelException
            Dim oExceptionHandler As New errorHandler
            oExceptionHandler.logException(oException, oException.Message, oException.MessageParameters, oException.Severity)
            oExceptionHandler = Nothing
            Return False
        Catch oException As Exception
            Dim oExceptionHandler As New errorHandler
            oExceptionHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oExceptionHandler = Nothing
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' XSLT transform function for internal use by XSLTransform function.
    ''' </summary>
    ''' <param name="oXmlTransform">(Required) The XmlDocument containing the data we wish to transform.  The <em>sFileName</em> link to the XSL file contains the 
    ''' desired format of the output.</param>
    ''' <param name="oNameValueHelper">*(Optional) The nameValueHelper contains a selection of name-value pairs of parameters required by the XSLT script.  These parameters, if they are recognized parameters, are "injected" into the
    ''' XSL script and can be evaluated using the standard XSL script parameter evaluators (e.g. $paramname).</param>
    ''' <param name="sFilePath">(Required) The name of the embedded XSLT stylesheet we are to use to produce the output, given XML input.</param>
    ''' <param name="sOutText">(Required) The results of the transformation are returned in this OutText variable.</param>
    ''' <returns>True if the transform worked, false otherwise.</returns>
    Private Function bXSLTransformInternal(ByVal oXmlTransform As System.Xml.XmlDocument, _
                                           ByVal oNameValueHelper As nameValueHelper, _
                                           ByVal sFilePath As String, _
                                           ByRef sOutText As String) As Boolean
        Dim oXsl As XslCompiledTransform = Nothing
        Dim oXslArgumentList As XsltArgumentList = Nothing
        Dim oMemoryStream As System.IO.MemoryStream = Nothing
        Dim oStreamReader As System.IO.StreamReader = Nothing
        Dim oXsltFile As Assembly = Nothing
        Dim oNameValueDictionaryEntry As DictionaryEntry
        Dim oStream As System.IO.Stream = Nothing
        Dim oReader As System.IO.StreamReader = Nothing
        Try
            ' The stylesheet is loaded and compiled again on every call; nothing is cached between
            ' transforms.
            oXsl = New XslCompiledTransform
            oXslArgumentList = New XsltArgumentList
            oMemoryStream = New System.IO.MemoryStream
            ' Cleared first, so sOutText is "" after any failure.
            sOutText = ""

            oXsltFile = System.Reflection.Assembly.GetExecutingAssembly()
            ' The resource name is the assembly's simple name, a dot, then sFilePath. For example,
            ' an assembly named App with "report.xslt" looks up "App.report.xslt". An unknown name
            ' gives Nothing, and the StreamReader then throws, which is logged as critical.
            oStream = oXsltFile.GetManifestResourceStream(oXsltFile.GetName.Name & "." & sFilePath)
            oReader = New System.IO.StreamReader(oStream)

            ' Load style sheet into XslCompiledTransform object
            Dim oXslNavigator As New XPathDocument(New XmlTextReader(oReader.ReadToEnd, XmlNodeType.Document, Nothing))
            ' Loading from an XPathDocument uses default XsltSettings, so document() and embedded
            ' script are unavailable to these stylesheets.
            oXsl.Load(oXslNavigator)

            ' If nameValueHelper is not nothing, cycle through name value pairs and add XSLT params to oXslArgumentList
            If (oNameValueHelper IsNot Nothing) Then
                For Each oNameValueDictionaryEntry In oNameValueHelper.NameValueList
                    ' Parameters are added with no namespace and always as strings. The stylesheet
                    ' must declare matching top-level xsl:param elements and convert values to
                    ' numbers itself. Undeclared names are ignored. SortedList keys are unique, so
                    ' AddParam never receives a duplicate name.
                    oXslArgumentList.AddParam(oNameValueDictionaryEntry.Key.ToString, "", oNameValueDictionaryEntry.Value.ToString)
                Next
            End If

            'Transform
            oXsl.Transform(oXmlTransform, oXslArgumentList, oMemoryStream)
            ' The transform leaves the stream at its end; without rewinding, ReadToEnd returns "".
            oMemoryStream.Position = 0
            oStreamReader = New System.IO.StreamReader(oMemoryStream)
            ' StreamReader reads UTF-8 unless a byte-order mark says otherwise. UTF-8 is also the
            ' default xsl:output encoding.
            sOutText = oStreamReader.ReadToEnd

            Return True
        Catch oException As brinovelException
            Dim oExceptionHandler As New errorHandler
            oExceptionHandler.logException(oException, oException.Message, oException.MessageParameters, oException.Severity)
            oExceptionHandler = Nothing
            Return False
        Catch oException As Exception
            Dim oExceptionHandler As New errorHandler
            oExceptionHandler.logException(oException, oException.Message, errorHandler.enumErrorSeverity.critical)
            oExceptionHandler = Nothing
            Return False
        Finally
            If (oStreamReader IsNot Nothing) Then oStreamReader.Dispose()
            If (oMemoryStream IsNot Nothing) Then oMemoryStream.Dispose()
            If (oReader IsNot Nothing) Then oReader.Dispose()
            If (oStream IsNot Nothing) Then oStream.Dispose()
            oXsl = Nothing
            oXslArgumentList = Nothing
            oMemoryStream = Nothing
            oStreamReader = Nothing
            oXsltFile = Nothing
            oStream = Nothing
            oReader = Nothing
        End Try
    End Function

#End Region

End Class
