Imports System.Xml
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Configuration
Imports System.Reflection
Imports System.Collections.Specialized

''' <summary>
''' Builds one XML record per call from an embedded template and appends it to a daily XML log file
''' inside a monthly folder.
''' </summary>
Public Class errorHandler

#Region "Constants"

    ' Configuration sections to read from config file
    Private Const msCONFIG_SECTION_COMMUNICATION As String = "brinovelSoftware.communication"
    ''' <summary>
    ''' This section must be readable as a NameValueCollection holding the installDetails key.
    ''' </summary>
    Private Const msCONFIG_SECTION_APPLICATION As String = "brinovelSoftware.application"

#End Region

#Region "Public methods"
    ''' <summary>
    ''' Log an exception, along with additional information
    ''' </summary>
    ''' <param name="oException">An exception class representing the exception to be logged</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the error that occured</param>
    ''' <param name="sMessageParameterArray">An array of strings containing substitution parameters that can be inserted in the message</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the error</param>
    ''' <remarks>No value is returned from this method</remarks>
    Public Sub logException(ByVal oException As Exception, ByVal sMessage As String, ByVal sMessageParameterArray() As String, ByVal iSeverity As enumErrorSeverity)
        ' There is no Catch, so any failure while building or saving the entry reaches the caller
        ' of this method.
        Try
            ' Fill in any parameters the message may have
            bReplaceMessageParameters(sMessage, sMessageParameterArray)

            ' Perform the logging
            bLogException(oException, sMessage, iSeverity)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Log an exception
    ''' </summary>
    ''' <param name="oException">An exception class representing the exception to be logged</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the error that occured</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the error</param>
    ''' <remarks>No value is returned from this method</remarks>
    Public Sub logException(ByVal oException As Exception, ByVal sMessage As String, ByVal iSeverity As enumErrorSeverity)
        Try
            ' Perform the logging
            bLogException(oException, sMessage, iSeverity)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Log a exception, along with additional information
    ''' </summary>
    ''' <param name="oType">A type representing the object that generated the message</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the error that occured</param>
    ''' <param name="sMessageParameterArray">An array of strings containing substitution parameters that can be inserted in the message</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the error</param>
    ''' <remarks>No value is returned from this method</remarks>
    Public Sub logMessage(ByVal oType As Type, ByVal sMessage As String, ByVal sMessageParameterArray() As String, ByVal iSeverity As enumErrorSeverity)
        ' Always logs as the exception type, so the record uses the exception template and file.
        Try
            ' Fill in any parameters the message may have
            bReplaceMessageParameters(sMessage, sMessageParameterArray)

            ' Perform the logging
            bLogMessage(oType, sMessage, iSeverity, enumMessageType.exception)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Overloaded method
    ''' Log a message, along with additional information
    ''' </summary>
    ''' <param name="oType">A type representing the object that generated the message</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the message to be logged</param>
    ''' <param name="sMessageParameterArray">An array of strings containing substitution parameters that can be inserted in the message</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the message being logged</param>
    ''' <param name="iMessageType">A value from the enumMessageType Enum representing the type of message being logged 
    ''' (will be ignored if value passed = exception</param>
    ''' <remarks>No value is returned from this method</remarks>
    Public Sub logMessage(ByVal oType As Type, ByVal sMessage As String, ByVal sMessageParameterArray() As String, ByVal iSeverity As enumErrorSeverity, ByVal iMessageType As enumMessageType)
        Try
            ' Fill in any parameters the message may have
            bReplaceMessageParameters(sMessage, sMessageParameterArray)

            ' Perform the logging
            bLogMessage(oType, sMessage, iSeverity, iMessageType)
        Finally
        End Try
    End Sub
#End Region

#Region "Private methods"

    ''' <summary>
    ''' Log an exception
    ''' </summary>
    ''' <param name="oException">An exception class representing the exception to be logged</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the error that occured</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the error</param>
    ''' <remarks>Returns True/False to indicate whether the logging operation was successful</remarks>
    Private Function bLogException(ByVal oException As Exception, ByVal sMessage As String, ByVal iSeverity As enumErrorSeverity) As Boolean

        ' The write step receives this document ByRef and replaces it with one loaded from the
        ' embedded template. This instance is used only if loading fails before that replacement.
        Dim oExceptionXml As New XmlDocument

        Try

            ' First try to dump it to an exception file
            If bWriteExceptionToXML(oExceptionXml, oException, sMessage, iSeverity) Then

            Else

                ' if above fails, dump it to an XML file as a last resort 
                bSaveExceptionToLogFile(oExceptionXml)

                ' Also log inner exception nested in exception
                If oException IsNot Nothing AndAlso oException.InnerException IsNot Nothing Then
                    ' Each nested exception becomes its own entry, using its own message and the
                    ' outer severity. Recursion ends at the first exception whose InnerException
                    ' is Nothing.
                    bLogException(oException.InnerException, oException.InnerException.Message, iSeverity)
                End If
            End If

        Finally
            oExceptionXml = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Log a message
    ''' </summary>
    ''' <param name="oType">A type representing the object that generated the message</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the message to be logged</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the message being logged</param>
    ''' <param name="iMessageType">A value from the enumMessageType Enum representing the type of message being logged 
    ''' (will be ignored if value passed = exception)</param>
    ''' <remarks>Returns True/False to indicate whether the logging operation was successful</remarks>
    Private Function bLogMessage(ByVal oType As Type, ByVal sMessage As String, ByVal iSeverity As enumErrorSeverity, ByVal iMessageType As enumMessageType) As Boolean

        Dim oMessageXml As New XmlDocument

        Try

            ' First try to dump it to a message file
            If bWriteMessageToXML(oMessageXml, oType, sMessage, iSeverity, iMessageType) Then

            Else

                ' if above fails, dump it to an XML file as a last resort 
                bSaveMessageToLogFile(oMessageXml, iMessageType)

            End If


        Finally
            oMessageXml = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Write the message details into an xml record
    ''' </summary>
    ''' <param name="oExceptionXml">An XML document containing metadata to describe the exception that occurred</param>
    ''' <param name="oException">An exception class representing the exception to be logged</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the error that occured</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the error</param>
    ''' <remarks>Returns True/False to indicate whether the logging operation was successful</remarks>
    Private Function bWriteExceptionToXML(ByRef oExceptionXml As XmlDocument, ByVal oException As Exception, ByVal sMessage As String, ByVal iSeverity As enumErrorSeverity) As Boolean

        Dim oAssembly As [Assembly]
        Dim xmlStream As Stream
        Dim xmlStreamReader As StreamReader
        Dim sInstallDetails As String = ""

        Try
            ' Point to the current executing assembly
            oAssembly = [Assembly].GetExecutingAssembly()

            ' Grab an embedded resource
            xmlStream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & ".exceptionRecordTemplate.xml")

            ' Create a reader
            xmlStreamReader = New StreamReader(xmlStream)

            ' instantiate a messageXml object for this object
            oExceptionXml = New XmlDocument

            ' fill in the xml template into this object
            oExceptionXml.LoadXml(xmlStreamReader.ReadToEnd())

            ' fill in the xml object with the error data
            If oExceptionXml IsNot Nothing Then
                ' add the unique id attribute to the record root element
                bSetAttributeValue(oExceptionXml, "/exception", "id", Date.Now.ToString("yyyyMMddHHmmssfff"))

                ' add the timestamp of the message
                bSetNodeValue(oExceptionXml, "/exception/dateTimeLogged", sFormatDateTime(Date.Now))

                ' add the sMessage_id
                bSetNodeValue(oExceptionXml, "/exception/messageId", "0")

                ' add the severity
                bSetNodeValue(oExceptionXml, "/exception/severity", iSeverity.ToString)

                ' add the sMessage
                bSetNodeValue(oExceptionXml, "/exception/message", sMessage)

                ' When oException is Nothing, the object, source, method and error elements keep
                ' the template values.
                If Not (oException Is Nothing) Then

                    ' add the assembly where the exception was generated
                    If oException.TargetSite IsNot Nothing AndAlso Not (oException.TargetSite.Module Is Nothing) Then
                        bSetNodeValue(oExceptionXml, "/exception/object", oException.TargetSite.Module.ToString)
                    End If

                    ' add the source where the exception was generated
                    If oException.TargetSite IsNot Nothing AndAlso Not (oException.TargetSite.ReflectedType Is Nothing) Then
                        bSetNodeValue(oExceptionXml, "/exception/source", oException.TargetSite.ReflectedType.ToString)
                    Else
                        bSetNodeValue(oExceptionXml, "/exception/source", oException.Source)
                    End If

                    ' add the method name that genned the error
                    If oException.TargetSite IsNot Nothing Then bSetNodeValue(oExceptionXml, "/exception/method", oException.TargetSite.Name)

                    'add the exception stacktrace
                    bSetNodeValue(oExceptionXml, "/exception/error", oException.StackTrace)

                End If

                ' add the environment stacktrace
                bSetNodeValue(oExceptionXml, "/exception/environmentStackTrace", Environment.StackTrace)

                ' add the domain name
                bSetNodeValue(oExceptionXml, "/exception/domainName", Environment.UserDomainName)

                ' add the machine name
                bSetNodeValue(oExceptionXml, "/exception/machineName", Environment.MachineName)

                ' add the operating system
                If Not (Environment.OSVersion Is Nothing) Then
                    bSetNodeValue(oExceptionXml, "/exception/operatingSystem", Environment.OSVersion.ToString)
                End If

                ' add the user
                bSetNodeValue(oExceptionXml, "/exception/machineUserId", Environment.UserName)

                ' add the framework version
                If Not (Environment.Version Is Nothing) Then
                    bSetNodeValue(oExceptionXml, "/exception/dotNetFramework", Environment.Version.ToString)
                End If


                ' grab the install details, if they exist
                If ConfigurationManager.GetSection(msCONFIG_SECTION_APPLICATION) IsNot Nothing AndAlso _
                CType(ConfigurationManager.GetSection(msCONFIG_SECTION_APPLICATION), NameValueCollection).Item("installDetails") IsNot Nothing Then
                    sInstallDetails = CType(ConfigurationManager.GetSection(msCONFIG_SECTION_APPLICATION), NameValueCollection).Item("installDetails")
                End If

                ' write the install details into the log
                If sInstallDetails <> "" Then
                    bSetNodeValue(oExceptionXml, "/exception/installDetails", sInstallDetails)
                End If

            End If


        Finally
            If xmlStreamReader IsNot Nothing Then xmlStreamReader.Dispose()
            If xmlStream IsNot Nothing Then xmlStream.Dispose()
            oAssembly = Nothing
            xmlStream = Nothing
            xmlStreamReader = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Write the message details into an xml record
    ''' </summary>
    ''' <param name="oMessageXml">An XML document containing metadata to describe the message to be logged</param>
    ''' <param name="oType">A type representing the object that generated the message</param>
    ''' <param name="sMessage">A string containing user-friendly text to represent the message to be logged</param>
    ''' <param name="iSeverity">A value from the enumErrorSeverity Enum representing the severity of the message being logged</param>
    ''' <param name="iMessageType">A value from the enumMessageType Enum representing the type of message being logged 
    ''' (will be ignored if value passed = exception)</param>
    ''' <remarks>Returns True/False to indicate whether the logging operation was successful</remarks>
    Private Function bWriteMessageToXML(ByRef oMessageXml As XmlDocument, ByVal oType As Type, ByVal sMessage As String, ByVal iSeverity As enumErrorSeverity, ByVal iMessageType As enumMessageType) As Boolean

        Dim oAssembly As [Assembly]
        Dim oStackFrame As StackFrame
        Dim oStackTrace As StackTrace
        Dim xmlStream As Stream
        Dim xmlStreamReader As StreamReader
        Dim sMessageType As String
        Dim sInstallDetails As String = ""

        Try
            ' Point to the current executing assembly
            oAssembly = [Assembly].GetExecutingAssembly()


            ' Only the exception type uses the exception template and its /exception root. Every
            ' other type uses the message template and /message, and all XPaths below are built
            ' from this prefix.
            If iMessageType = enumMessageType.exception Then
                ' Grab an embedded resource
                xmlStream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & ".exceptionRecordTemplate.xml")
                sMessageType = "/exception"
            Else
                ' Grab an embedded resource
                xmlStream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & ".messageRecordTemplate.xml")
                sMessageType = "/message"
            End If

            ' Create a reader
            xmlStreamReader = New StreamReader(xmlStream)

            ' instantiate a messageXml object for this object
            oMessageXml = New XmlDocument

            ' fill in the xml template into this object
            oMessageXml.LoadXml(xmlStreamReader.ReadToEnd())


            ' fill in the xml object with the massage data
            If oMessageXml IsNot Nothing Then
                ' add the unique id attribute to the record root element
                bSetAttributeValue(oMessageXml, sMessageType, "id", Date.Now.ToString("yyyyMMddHHmmssfff"))

                ' add the timestamp of the message
                bSetNodeValue(oMessageXml, sMessageType & "/dateTimeLogged", sFormatDateTime(Date.Now))

                ' add the sMessage_id
                bSetNodeValue(oMessageXml, sMessageType & "/messageId", "0")

                ' add the severity
                bSetNodeValue(oMessageXml, sMessageType & "/severity", iSeverity.ToString)

                ' add the sMessage
                bSetNodeValue(oMessageXml, sMessageType & "/message", sMessage)

                If Not (oType Is Nothing) Then

                    ' add the name of the dll
                    If Not (oType.Assembly Is Nothing) AndAlso _
                     Not (oType.Assembly.ManifestModule Is Nothing) Then
                        bSetNodeValue(oMessageXml, sMessageType & "/object", oType.Assembly.ManifestModule.Name)
                    End If

                    ' add the name of the class (including full namespace path)
                    bSetNodeValue(oMessageXml, sMessageType & "/source", oType.FullName)

                End If

                ' add the method name
                oStackTrace = New StackTrace()
                ' Frame 0 is this method, 1 is bLogMessage, 2 is the public logMessage overload
                ' and 3 is its caller, so the method recorded is the code that asked for the log
                ' entry. Adding or removing a call layer in this chain changes which method is
                ' named. If the stack is shallower, GetFrame returns Nothing and the method
                ' element keeps its template value.
                oStackFrame = oStackTrace.GetFrame(3)
                If Not (oStackFrame Is Nothing) AndAlso Not (oStackFrame.GetMethod Is Nothing) Then
                    bSetNodeValue(oMessageXml, sMessageType & "/method", oStackFrame.GetMethod.Name)
                End If

                ' if message is of exception type add all of the tags related to an exception
                If iMessageType = enumMessageType.exception Then
                    ' add the environment stacktrace
                    bSetNodeValue(oMessageXml, "/exception/environmentStackTrace", Environment.StackTrace)

                    ' add the domain name
                    bSetNodeValue(oMessageXml, "/exception/domainName", Environment.UserDomainName)

                    ' add the machine name
                    bSetNodeValue(oMessageXml, "/exception/machineName", Environment.MachineName)

                    ' add the operating system
                    If Not (Environment.OSVersion Is Nothing) Then
                        bSetNodeValue(oMessageXml, "/exception/operatingSystem", Environment.OSVersion.ToString)
                    End If

                    ' add the user
                    bSetNodeValue(oMessageXml, "/exception/machineUserId", Environment.UserName)

                    ' add the framework version
                    If Not (Environment.Version Is Nothing) Then
                        bSetNodeValue(oMessageXml, "/exception/dotNetFramework", Environment.Version.ToString)
                    End If

                    ' grab the install details, if they exist
                    If ConfigurationManager.GetSection(msCONFIG_SECTION_APPLICATION) IsNot Nothing AndAlso _
                    CType(ConfigurationManager.GetSection(msCONFIG_SECTION_APPLICATION), NameValueCollection).Item("installDetails") IsNot Nothing Then
                        sInstallDetails = CType(ConfigurationManager.GetSection(msCONFIG_SECTION_APPLICATION), NameValueCollection).Item("installDetails")
                    End If

                    ' write the install details into the log
                    If sInstallDetails <> "" Then
                        bSetNodeValue(oMessageXml, "/exception/installDetails", sInstallDetails)
                    End If

                End If


            End If


        Finally
            If xmlStreamReader IsNot Nothing Then xmlStreamReader.Dispose()
            If xmlStream IsNot Nothing Then xmlStream.Dispose()
            oAssembly = Nothing
            xmlStream = Nothing
            xmlStreamReader = Nothing
            oStackTrace = Nothing
            oStackFrame = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Determine if this XML document is writeable, if not create a brand new one
    ''' </summary>
    ''' <param name="sDirectory">Directory of the file to be written</param>
    ''' <param name="sFileName">Name of the file to be written</param>
    ''' <param name="sNewFileName">The name of the newly created filename</param>
    ''' <param name="oLogFileXML">The xmlDocument describing the file to be written</param>
    ''' <param name="bNeedToCreateFile">A boolean parameter indicating whether we need to create a new file</param>
    ''' <param name="iRecurseLevel">The amount of recursive loops throught his method</param>
    ''' <returns>True/False to indicate whether the logging operation was successful</returns>
    ''' <remarks>While Loops are flagged as security risks</remarks>
    Private Function bDetermineValidLogFile(ByVal sDirectory As String, ByVal sFileName As String, ByRef sNewFileName As String, ByRef oLogFileXML As XmlDocument, ByRef bNeedToCreateFile As Boolean, ByVal iRecurseLevel As Integer) As Boolean
        Dim sFileContents As String = ""
        Dim bEmptyFile As Boolean

        bEmptyFile = False

        ' if the file exists, then validate it
        If File.Exists(sDirectory & sNewFileName) Then

            Try

                ' Find out if this is a valid XMLDocument
                oLogFileXML.XmlResolver = Nothing
                oLogFileXML.Load(sDirectory & sNewFileName)

            Catch oIOException As IOException

                ' File must be in use, so we'll have to create a log file with an incremental name
                sNewFileName = sFileName.Replace(".xml", "_" & Right("000000" & iRecurseLevel.ToString, 6) & ".xml")

                ' Recurse this function to go check the file, and so on, and so on
                Return bDetermineValidLogFile(sDirectory, sFileName, sNewFileName, oLogFileXML, bNeedToCreateFile, iRecurseLevel + 1)

            Catch oXmlException As XmlException

                ' if the logfile is invalid because it is empty, blow away the file and make a new one
                Try
                    ' Read in the contents from the file
                    sFileContents = File.ReadAllText(sDirectory & sNewFileName)

                    ' Take out any spaces so we don't flag a file filled with spaces as "empty"
                    sFileContents = sFileContents.Replace(" ", "")

                    ' Take out any carriage returns or line feeds
                    sFileContents = sFileContents.Replace(vbCrLf, "")

                    ' Strip the white space, if the file is empty then flag it as such
                    If sFileContents = "" Then bEmptyFile = True

                Catch ex As Exception

                    ' an exception here implies the file could be in use somewhere else
                    bEmptyFile = False

                End Try

                ' Flag that the empty file must be created anew
                If bEmptyFile Then
                    ' The name is kept, and the caller replaces the contents with a fresh
                    ' template, since an empty file cannot be loaded as a document.
                    bNeedToCreateFile = True
                Else
                    ' We must have a filename conflict...so create a new file with a different name
                    sNewFileName = sFileName.Replace(".xml", "_" & Right("000000" & iRecurseLevel.ToString, 6) & ".xml")

                    ' Recurse this function to see if the file is valid
                    Return bDetermineValidLogFile(sDirectory, sFileName, sNewFileName, oLogFileXML, bNeedToCreateFile, iRecurseLevel + 1)
                End If

            End Try

        Else

            ' File doesn't exist, so let's make a new one
            bNeedToCreateFile = True

        End If

        ' The result is True whenever the method returns normally. Callers act on
        ' bNeedToCreateFile and sNewFileName, not on this value.
        Return True

    End Function

    ''' <summary>
    ''' Save the exception to a log file
    ''' </summary>
    ''' <param name="oExceptionXML">A Xml document representing the log entry for the exception</param>
    ''' <returns>True/False to indicate whether the logging operation was successfu</returns>
    ''' <remarks></remarks>
    Private Function bSaveExceptionToLogFile(ByVal oExceptionXML As XmlDocument) As Boolean
        Dim bLogFileExists = False
        Dim bFileIsWriteable = False
        Dim bValidFile As Boolean
        Dim oAssembly As [Assembly]
        Dim oConfiguration As configuration
        Dim oLogFileXml As XmlDocument
        Dim xmlStream As Stream
        Dim xmlStreamReader As StreamReader
        Dim xExceptionNode As XmlNode
        Dim xExceptionRoot As XmlNode
        Dim sLogFilePath As String
        Dim sCurrentLogFileName As String
        Dim sCurrentFileTypePath As String
        Dim sFileType As String
        Dim sNewFileName As String = ""

        Try

            ' Instantiate the object used to read config values
            oConfiguration = New configuration

            ' Determine whether the new exception log file needs to be created

            sLogFilePath = oConfiguration.sGetSettingValue("liveFilePath", enumConfigurationSection.paths) & "Logs\"

            ' There is one six-digit folder per month, from the local clock, created on first use.
            sCurrentFileTypePath = DateTime.Now.ToString("yyyyMM") & "\"

            sLogFilePath = sLogFilePath & sCurrentFileTypePath

            If Not Directory.Exists(sLogFilePath) Then
                Directory.CreateDirectory(sLogFilePath)
            End If

            sFileType = "BrinovelLog_" & "exception"

            ' The file name is "yyyy-MM-dd" followed by the type, giving one file per day, for
            ' example "yyyy-MM-ddBrinovelLog_exception.xml".
            sCurrentLogFileName = (sFormatDate(DateTime.Now) & sFileType & ".xml")

            oLogFileXml = New XmlDocument

            sNewFileName = sCurrentLogFileName

            ' The ByRef flag named bLogFileExists is the bNeedToCreateFile output, so True means
            ' no usable file exists and a new document must be built from the template. If it
            ' stays False, oLogFileXml already holds the existing file's entries.
            bValidFile = bDetermineValidLogFile(sLogFilePath, sCurrentLogFileName, sNewFileName, oLogFileXml, bLogFileExists, 1)

            If bLogFileExists Then

                ' Point to the current executing assembly
                oAssembly = [Assembly].GetExecutingAssembly()

                ' Grab an embedded resource
                xmlStream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & ".exceptionLogTemplate.xml")

                ' Create a reader
                xmlStreamReader = New StreamReader(xmlStream)

                ' instantiate a messageXml object for this object
                oLogFileXml = New XmlDocument

                ' fill in the xml template into this object
                oLogFileXml.LoadXml(xmlStreamReader.ReadToEnd())

            End If

            ' Get information from the exception file
            xExceptionRoot = oLogFileXml.SelectSingleNode("/exceptions")
            xExceptionNode = oExceptionXML.SelectSingleNode("/exception")

            ' and paste that into the appropriate xml doc
            If Not xExceptionRoot Is Nothing AndAlso Not xExceptionNode Is Nothing Then
                ' The record belongs to another XmlDocument, so it must be deep-copied with
                ' ImportNode before AppendChild will accept it. If the loaded file has no
                ' /exceptions root, nothing is appended, but the file is still saved.
                xExceptionRoot.AppendChild(oLogFileXml.ImportNode(xExceptionNode, True))
            End If

            ' Every entry rewrites the whole file, with all earlier entries plus the new one, so
            ' the cost of each call grows with the day's log size.
            oLogFileXml.Save(sLogFilePath & sNewFileName)

        Finally
            oLogFileXml = Nothing
            xExceptionRoot = Nothing
            xExceptionNode = Nothing
            If xmlStreamReader IsNot Nothing Then xmlStreamReader.Dispose()
            If xmlStream IsNot Nothing Then xmlStream.Dispose()
            oAssembly = Nothing
            xmlStream = Nothing
            xmlStreamReader = Nothing
        End Try

    End Function
    
    ''' <summary>
    ''' Save the message specified by oMessage to the oMessage log file
    ''' </summary>
    ''' <param name="oMessageXML">A message Xml document representing the log entry for the message</param>
    ''' <param name="iMessageType">A value representing the message type defined in the Enumerator</param>
    ''' <returns>True/False to indicate whether the logging operation was successfu</returns>
    ''' <remarks></remarks>
    Private Function bSaveMessageToLogFile(ByVal oMessageXML As XmlDocument, ByVal iMessageType As enumMessageType) As Boolean
        Dim bLogFileExists = False
        Dim bFileIsWriteable = False
        Dim bValidFile As Boolean
        Dim oAssembly As [Assembly]
        Dim oConfiguration As configuration
        Dim oLogFileXml As XmlDocument
        Dim xmlStream As Stream
        Dim xmlStreamReader As StreamReader
        Dim xMessageNode As XmlNode
        Dim xMessageRoot As XmlNode
        Dim sLogFilePath As String
        Dim sCurrentLogFileName As String
        Dim sCurrentFileTypePath As String
        Dim sFileType As String
        Dim sNewFileName As String = ""

        Try

            ' Instantiate the object used to read config values
            oConfiguration = New configuration

            ' Determine whether the new message log file needs to be created

            sLogFilePath = oConfiguration.sGetSettingValue("logFilePath", enumConfigurationSection.paths)

            sCurrentFileTypePath = DateTime.Now.ToString("yyyyMM") & "\"

            sLogFilePath = sLogFilePath & sCurrentFileTypePath

            If Not Directory.Exists(sLogFilePath) Then
                Directory.CreateDirectory(sLogFilePath)
            End If

            ' The file name uses the enum member name, so each message type has its own daily
            ' file. Renaming an enum member changes the file names.
            sFileType = "BrinovelLog_" & iMessageType.ToString()

            sCurrentLogFileName = (sFormatDate(DateTime.Now) & sFileType & ".xml")

            oLogFileXml = New XmlDocument

            sNewFileName = sCurrentLogFileName

            bValidFile = bDetermineValidLogFile(sLogFilePath, sCurrentLogFileName, sNewFileName, oLogFileXml, bLogFileExists, 1)

            If bLogFileExists Then

                ' Point to the current executing assembly
                oAssembly = [Assembly].GetExecutingAssembly()
                If iMessageType = enumMessageType.exception Then
                    ' Grab an embedded resource
                    xmlStream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & ".exceptionLogTemplate.xml")
                Else
                    ' Grab an embedded resource
                    xmlStream = oAssembly.GetManifestResourceStream(oAssembly.GetName.Name & ".messageLogTemplate.xml")
                End If

                ' Create a reader
                xmlStreamReader = New StreamReader(xmlStream)

                ' instantiate a messageXml object for this object
                oLogFileXml = New XmlDocument

                ' fill in the xml template into this object
                oLogFileXml.LoadXml(xmlStreamReader.ReadToEnd())

            End If

            ' Get information from the message file
            If iMessageType = enumMessageType.exception Then
                ' The root and record names must match the template chosen above, or no record is
                ' appended.
                xMessageRoot = oLogFileXml.SelectSingleNode("/exceptions")
                xMessageNode = oMessageXML.SelectSingleNode("/exception")
            Else
                xMessageRoot = oLogFileXml.SelectSingleNode("/messages")
                xMessageNode = oMessageXML.SelectSingleNode("/message")
            End If

            ' and paste that into the appropriate xml doc
            If Not xMessageRoot Is Nothing AndAlso Not xMessageNode Is Nothing Then
                xMessageRoot.AppendChild(oLogFileXml.ImportNode(xMessageNode, True))
            End If

            oLogFileXml.Save(sLogFilePath & sNewFileName)

        Finally
            oLogFileXml = Nothing
            xMessageRoot = Nothing
            xMessageNode = Nothing
            If xmlStreamReader IsNot Nothing Then xmlStreamReader.Dispose()
            If xmlStream IsNot Nothing Then xmlStream.Dispose()
            oAssembly = Nothing
            xmlStream = Nothing
            xmlStreamReader = Nothing
        End Try

    End Function

    ''' <summary>
    ''' update the value of the element at the specified xPath
    ''' </summary>
    ''' <param name="oXmlDom">The XML document to update</param>
    ''' <param name="sXPath">The xPath to the element that needs to be updated</param>
    ''' <param name="sValue">A string indicating the new element value</param>
    ''' <remarks>Returns True if the element value is successfully updated
    ''' False if it isn't</remarks>
    Private Function bSetNodeValue(ByRef oXmlDom As XmlDocument, ByVal sXPath As String, ByVal sValue As String) As Boolean

        Dim oNode As XmlNode

        Try
            ' An XPath that matches nothing leaves the document unchanged and returns False, so
            ' only elements present in the template are ever filled.
            oNode = oXmlDom.SelectSingleNode(sXPath)

            If Not oNode Is Nothing Then
                oNode.InnerText = sValue
                bSetNodeValue = True
            End If

        Finally

            oNode = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Update the value of the specified attribute
    ''' </summary>
    ''' <param name="oXmlDom">An error record object</param>
    ''' <param name="sXPath">A string indicating the xPath of the element to which the attribute belongs</param>
    ''' <param name="sAttributeName">A string indicating the name of the attribute to update</param>
    ''' <param name="sValue">A string indicating the new attribute value</param>
    ''' <remarks>Returns True of the attribute is successfully updated
    '''  False if it isn't</remarks>
    Private Function bSetAttributeValue(ByRef oXmlDom As XmlDocument, ByVal sXPath As String, ByVal sAttributeName As String, ByVal sValue As String) As Boolean

        Dim oNode As XmlNode

        Try
            oNode = oXmlDom.SelectSingleNode(sXPath)

            ' A missing element or missing attribute leaves the document unchanged and returns
            ' False.
            If Not oNode Is Nothing AndAlso _
             Not oNode.Attributes(sAttributeName) Is Nothing Then
                oNode.Attributes(sAttributeName).InnerText = sValue
                bSetAttributeValue = True
            End If

        Finally

            oNode = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Replace any parameters in the message that need to be substituted
    ''' </summary>
    ''' <param name="sMessage">A string containing user-friendly text to represent the error that occured</param>
    ''' <param name="sMessageParameterArray">A string array containing the values to be used as substittunion parameters</param>
    ''' <remarks>Returns True if the parameters are replaced successfully, 
    ''' False if an error occurs</remarks>
    Private Function bReplaceMessageParameters(ByRef sMessage As String, ByVal sMessageParameterArray() As String) As Boolean

        Dim iCounter As Integer
        Dim oMatch As Regex

        Try
            ' Define an object that can be used for Regex searches
            oMatch = New Regex("{param}")

            ' Replace any Regular Expression matches
            If Not sMessageParameterArray Is Nothing Then
                For iCounter = 0 To sMessageParameterArray.Length - 1
                    ' Nothing entries become "" so the replacement does not receive Nothing. The
                    ' change is written into the caller's array.
                    If sMessageParameterArray(iCounter) Is Nothing Then sMessageParameterArray(iCounter) = ""
                    ' A count of 1 replaces only the first remaining "{param}", so placeholders
                    ' are filled in array order. With "File {param} in {param}" and {"a","b"}, the
                    ' result is "File a in b". Extra parameters are ignored and extra placeholders
                    ' are left as they are.
                    sMessage = oMatch.Replace(sMessage, sMessageParameterArray(iCounter), 1)
                Next
            End If

            bReplaceMessageParameters = True

        Finally

            oMatch = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Format date to yyyy-MM-dd (used by logging functions)
    ''' </summary>
    ''' <param name="sDate">A String containing the date to format</param>
    ''' <returns>Formated String yyyy-MM-dd</returns>
    ''' <remarks></remarks>
    Private Function sFormatDate(ByRef sDate As DateTime) As String
        Try
            ' Date.Now is local time, so the day boundary for file names follows the machine's
            ' time zone.
            Return Format(sDate, "yyyy-MM-dd").ToString
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Format date to yyyy-MM-dd HH:mm:ss (used by logging functions)
    ''' </summary>
    ''' <param name="sDateTime">A String containing the datetime to format</param>
    ''' <returns>Formated String yyyy-MM-dd HH:mm:ss</returns>
    ''' <remarks>Used in logging messages dateTimeLogged. Changing the format
    ''' in one place with this routine is a bit more "centralised".. easier to maintain</remarks>
    Private Function sFormatDateTime(ByRef sDateTime As DateTime) As String
        Try
            ' In a custom format ":" is the current culture's time separator, and the time is
            ' local, not UTC.
            Return Format(sDateTime, "yyyy-MM-dd HH:mm:ss").ToString

        Finally

        End Try

    End Function
#End Region
#Region " Enumerators "
    ''' <summary>
    ''' The member name, not its number, is written to the severity element.
    ''' </summary>
    Public Enum enumErrorSeverity As Integer
        critical = 1
        significant = 2
        moderate = 3
    End Enum
    ''' <summary>
    ''' The member names appear in log file names, and exception selects the exception template and
    ''' root.
    ''' </summary>
    Public Enum enumMessageType As Integer
        exception = 0
        general = 1
        communication = 2
    End Enum
#End Region

End Class
