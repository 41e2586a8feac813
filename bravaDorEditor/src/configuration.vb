Imports System
Imports System.Configuration
Imports System.Collections.Specialized
Imports System.Xml

''' <summary>
''' Reads named settings from the custom configuration sections. It falls back to reading app.config
''' under the file root. It replaces the file root placeholder in every value it returns.
''' </summary>
Public Class configuration
    'This class is used to access all of the configuration settings of the application.
    'The configuration settings are kept in a custom config section. 

    'Declarations
    ' --> internal constants
    Const msFILEROOT As String = "[fileRoot]"
    ''' <summary>
    ''' The placeholder that stored paths use for the install folder; bSubstituteSystemPaths
    ''' replaces it.
    ''' </summary>
    Public ReadOnly Property fileRootIdentifier() As String
        Get
            Return msFILEROOT
        End Get
    End Property

    'parameters will be the name of the setting and the settings section [type of setting]
    Public Function sGetSettingValue(ByVal sSetting As String, ByVal iSection As enumConfigurationSection) As String

        'DESCRIPTION.
        'This method returns a string value representing a named configuration setting in a
        'named  section of the application configuration file. It is the general mechanism
        'used throughout the application for accessing the application settings file.

        'RETURNS.
        'If the section and the key are valid, and the setting is present in the section, the method returns the setting value.
        'If the setting is not found in the section, it is read directly from the config file under the file root.
        'If the setting still cannot be found, the method logs an error and returns Nothing.

        'Declarations
        Dim sReturn As String  'the function's return value
        Dim sSectionName As String = "" 'the name of this class instance's section in the configuration file
        Dim sValue As String = "" 'the setting value
        Dim sThrowMessage() As String
        Dim objGroup As Object
        Dim sSubstitute() As String
        Try
            'look up the key passed to the method
            sSectionName = sGetSectionName(iSection)
            ' GetSection returns Nothing for a section absent from the configuration, so the cast
            ' below must be guarded.
            objGroup = ConfigurationManager.GetSection(sSectionName)
            If objGroup Is Nothing Then
                sValue = Nothing
            Else
                ' Item returns Nothing only for a missing key; a key with an empty value counts as
                ' found and returns "".
                sValue = CType(objGroup, NameValueCollection).Item(sSetting)
            End If

            'if the setting was not found, read it directly from the config file
            If sValue Is Nothing Then
                ' The fallback logs its own failure, so a setting missing everywhere is logged
                ' twice. Its value has already been substituted, so the second pass below finds no
                ' placeholder unless the file root itself contains one.
                sValue = sGetSettingValueWebConfigByFileRoot(sSetting, iSection)
            End If

            'if sValue is nothing here, we've got a problem
            If sValue Is Nothing Then
                'throw...
                sThrowMessage = {sSectionName, sSetting}
                ' Message parameters are section name then setting name, in that order.
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgInvalidSectionOrSetting"), errorHandler.enumErrorSeverity.critical, sThrowMessage)
            End If

            'the setting was found. now convert any relative paths to absolute system paths
            If bSubstituteSystemPaths(sValue) = False Then
                'throw...
                sSubstitute = {sSectionName, sSetting}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToSubstituteSystemPaths"), errorHandler.enumErrorSeverity.critical, sSubstitute)
            End If

            'function successful
            sReturn = sValue
        Catch Ex As brinovelException
            ' Reached ahead of the general handler below, so the exception's own parameters and
            ' severity are logged rather than a fixed critical level.
            Dim cErr As errorHandler = New errorHandler
            cErr.logException(Ex, Ex.Message, Ex.MessageParameters, Ex.Severity)
            cErr = Nothing
            sReturn = Nothing
        Catch Ex As Exception
            Dim cErr As errorHandler = New errorHandler
            cErr.logException(Ex, Ex.Message, errorHandler.enumErrorSeverity.critical)
            cErr = Nothing
            sReturn = Nothing
        Finally
        End Try
        ' Nothing means the setting could not be found or substituted; callers must test for it.
        Return sReturn

    End Function


    ''' <summary>
    ''' Example: "[fileRoot]logs\" with fileRoot "C:\bravaDor\" becomes "C:\bravaDor\logs\". Every
    ''' occurrence is replaced.
    ''' </summary>
    Public Function bSubstituteSystemPaths(ByRef sString As String) As Boolean
        'A string containing relative paths is passed by reference. This method then substitutes
        'in absolute paths, appropriate to the system the product is running on. If substitution
        'is successful, the method returns True, Otherwise, it returns False.

        'Declarations
        Dim sFileRootValue As String    'absolute path to the product's file system
        Dim sSectionName As String      'name of config file section

        ' A missing paths section makes the cast yield Nothing, so indexing it throws and the
        ' method returns False. A missing fileRoot key leaves sFileRootValue Nothing, and Replace
        ' then removes the placeholder instead.
        Try
            'validate and assign parameter
            If sString Is Nothing Then
                ' A Nothing argument comes back as "" even if substitution then fails.
                sString = ""
            End If

            'get the name of the paths section in the config file
            sSectionName = sGetSectionName(enumConfigurationSection.paths) 'Returns config file section name

            'get the absolute path to the product's install directory
            sFileRootValue = CType(ConfigurationManager.GetSection(sSectionName), NameValueCollection)("fileRoot")

            'replace the fileroot identifier with the app's current fileRoot value
            sString = sString.Replace(msFILEROOT, sFileRootValue)

            'success
            bSubstituteSystemPaths = True
        Catch Ex As brinovelException
            Dim cErr As errorHandler = New errorHandler
            cErr.logException(Ex, Ex.Message, Ex.MessageParameters, errorHandler.enumErrorSeverity.critical)
            bSubstituteSystemPaths = False
        Catch Ex As Exception
            Dim cErr As errorHandler = New errorHandler
            cErr.logException(Ex, Ex.Message, errorHandler.enumErrorSeverity.critical)
            bSubstituteSystemPaths = False
        Finally
        End Try

        Return bSubstituteSystemPaths
    End Function


    Private Function sGetSectionName(ByVal iSection As enumConfigurationSection) As String
        'Returns the name of the configuration section corresponding to this instance.

        'Declarations
        Dim sSectionName As String = ""

        Try
            'run select iSection and assigne the section name based
            Select Case iSection
                Case enumConfigurationSection.application
                    sSectionName = "aldeRix.application"
                Case enumConfigurationSection.paths
                    sSectionName = "aldeRix.paths"
                ' Any other enum value falls back to the application section.
                Case Else
                    sSectionName = "aldeRix.application"
            End Select
            sGetSectionName = sSectionName

        Finally
        End Try

        Return sGetSectionName
    End Function

    ''' <summary>
    ''' Reads the value from the raw XML of app.config, bypassing the runtime configuration. Only
    ''' the fileRoot key of the paths section has to be readable.
    ''' </summary>
    Private Function sGetSettingValueWebConfigByFileRoot(ByVal sSetting As String, ByVal iSection As enumConfigurationSection) As String
        'Purpose and Usage: 
        'Use this private method to read an xml setting from the web config
        'using the fileRoot path. A use might be for bravaDor (point of sale)in the worst
        'of circustances -> no orderception object, or a bad or missing .config file.
        'We might use something like this to ask HQ for the divlogonfeature in such a scenario.

        'Inputs:
        'sSetting = Provide the setting identifier. Example: DivisionLogonFeature
        'iSection = The configuration section in which the setting is looked up. The paths section is always used to find the file root.

        'Outputs:
        'Returns a string.

        'Exceptions:
        'Errors are logged and the method returns Nothing.

        'Declarations
        Dim m_oXmlDoc As XmlDocument = New XmlDocument()
        Dim oNode, oChildNode, oXmlAttribute As XmlNode
        Dim sAppConfig, sFileRoot, sReturn As String
        Dim sSectionName As String = ""
        Dim sSetValue As String = Nothing
        Dim sThrowMessage() As String
        Dim mbFoundSection As Boolean = False
        Dim sSubstitute() As String
        Try
            'validate parameter
            'implicit
            'get the name of the paths section in the config file
            'explicit
            sSectionName = "aldeRix.paths"
            'get the absolute path to the product's install directory
            sFileRoot = CType(ConfigurationManager.GetSection(sSectionName), NameValueCollection)("fileRoot")
            'get the path to the exact .config file
            sAppConfig = sFileRoot & "app.config"
            'One would think this is a straight copout, we don't have the resources to go fetch appropriate grail,
            'This may well be true.
            m_oXmlDoc.XmlResolver = Nothing
            ' sFileRoot is joined without a separator, so it must end in one: "C:\bravaDor\" gives
            ' "C:\bravaDor\app.config". A missing or malformed file throws and the method returns
            ' Nothing. With XmlResolver set to Nothing, the load resolves no external DTDs or
            ' entities.
            m_oXmlDoc.Load(sAppConfig)
            'validate parameter
            'implicit
            'get the name of the current section in the config file
            'explicit
            sSectionName = sGetSectionName(iSection)
            ' Only the first top-level configuration element is searched.
            For Each oNode In m_oXmlDoc.ChildNodes 'there are two parent nodes, the header and the env config, they are siblings
                If oNode.Name = "configuration" Then 'handling siblings
                    For Each oChildNode In oNode.ChildNodes
                        ' Only the first element named like the section is searched, even if the
                        ' key is not in it.
                        If oChildNode.Name = sSectionName Then
                            'so we found the section
                            mbFoundSection = True
                            'now find the setting, 
                            For Each oXmlAttribute In oChildNode.ChildNodes
                                ' Comment and text nodes have Attributes of Nothing, so they are
                                ' skipped.
                                If (Not oXmlAttribute.Attributes Is Nothing) AndAlso (Not (oXmlAttribute.Attributes("key") Is Nothing)) Then
                                    If oXmlAttribute.Attributes("key").Value = sSetting Then
                                        ' A matching key without a value attribute yields "",
                                        ' which counts as found. The first matching key wins.
                                        If Not (oXmlAttribute.Attributes("value") Is Nothing) Then
                                            sSetValue = oXmlAttribute.Attributes("value").Value
                                        Else
                                            sSetValue = ""
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next

            If sSetValue Is Nothing Then
                ' mbFoundSection tells the log whether the section or only the key was missing.
                sThrowMessage = {sAppConfig, sSectionName, sSetting, mbFoundSection.ToString()}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgInvalidSectionOrSettingWebConfigByFileRoot"), errorHandler.enumErrorSeverity.critical, sThrowMessage)
            End If

            'the setting was found. now convert any relative paths to absolute system paths
            If bSubstituteSystemPaths(sSetValue) = False Then
                'throw...
                sSubstitute = {sSectionName, sSetting}
                Throw New brinovelException(My.Resources.ResourceManager.GetString("msgUnableToSubstituteSystemPaths"), errorHandler.enumErrorSeverity.critical, sSubstitute)
            End If
            sReturn = sSetValue
        Catch Ex As brinovelException
            Dim cErr As errorHandler = New errorHandler
            cErr.logException(Ex, Ex.Message, Ex.MessageParameters, Ex.Severity)
            cErr = Nothing
            sReturn = Nothing
        Catch Ex As Exception
            Dim cErr As errorHandler = New errorHandler
            cErr.logException(Ex, Ex.Message, errorHandler.enumErrorSeverity.critical)
            cErr = Nothing
            sReturn = Nothing
        Finally
        End Try
        ' Returns Nothing on any failure; sGetSettingValue then logs again.
        Return sReturn
        'in the rare circustance that we will use this method, for the PoS in the worst of circustances, it is almost insignificant that we
        'afterwards expose our self to a vulnerability with the PoS.
    End Function
End Class
