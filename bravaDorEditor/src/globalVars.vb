' Process-wide state for the editor. It holds the security and import flags, the application title
' and font, empty XML fragments and table-row templates, and paths built from the configuration
' file. It also holds the shared XmlDocuments and the project name and directory. Module fields
' are set up in the order they are written when the module is first used. So the configuration
' reader must come before gsLivePath, and gsLivePath before gsEditorAssetsDir.
Imports System.Configuration

Module globalVars

    '====================================================
    ' Global Level Constants + Vars for security access
    Public giSecurityLevel As enumSecurityLevel
    ''' <summary>
    ''' Both fields start at 0 until they are assigned: giSecurityLevel as admin and giProjectImport
    ''' as none.
    ''' </summary>
    Public giProjectImport As enumProjectImport

    Public Enum enumSecurityLevel
        admin = 0
        intel = 1
        retailerHQ = 2
        store = 3
    End Enum

    Public Enum enumProjectImport
        none = 0
        alreadyImported = 1
    End Enum

    ' The application title - used in various places in the software
    Public gsAPPLICATION_TITLE As String = Application.ProductName & " " & "Version " & Application.ProductVersion
    ' The application's font settings
    Public gsFONT_FAMILY As String = "Microsoft Sans Serif"
    Public giFONT_SIZE_MENU As Integer = 10

    ' System-wide XML constants
    Public Const gsXML_CUSTOM_CONTENT As String = "<item name='' filename='' showInWindow='' locked='false' addToMainDisclaimer='' duration=''></item>"
    ''' <summary>
    ''' These fragments carry empty attributes and child elements; where a locked attribute exists
    ''' it is preset to false.
    ''' </summary>
    Public Const gsXML_CUSTOM_CONTENT_LANGUAGE As String = "<item name=''><displayName></displayName><disclaimer></disclaimer></item>"
    Public Const gsXML_FILTER As String = "<filter/>"
    Public Const gsXML_CUSTOM_TEXT As String = "<message id='' startTime='' endTime='' position=''></message>"
    Public Const gsXML_EXTERNAL_MODULE As String = "<module name='' status=''><commandLine></commandLine><arguments></arguments></module>"
    Public Const gsXML_EXTERNAL_MODULE_LANGUAGE As String = "<module name=''><displayLabel></displayLabel></module>"
    Public Const gsXML_QUICK_ACCESS_MENU As String = "<item name='' type='' locked='false' />"
    Public Const gsXML_PLAY_LIST_CUSTOM_CONTENT As String = "<item status='unlocked' type='customContent'/>"
    Public Const gsXML_SECURITY_PASSWORD As String = "<customisationTool></customisationTool>"
    Public Const gsXML_FACT_TAG As String = "<item locked='false'><name></name><type></type></item>"
    Public Const gsXML_FACT_TAG_LANGUAGE As String = "<item><name></name><displayLabel></displayLabel><explanation></explanation></item>"
    Public Const gsXML_MANUAL_ENTRY_FACT_TAG As String = "<item><name></name><data></data></item>"
    Public Const gsXML_PRODUCT_DATA As String = "<productData/>"

    ' Table row constants
    Public Const gsSXML_ROWS As String = "<rows></rows>"
    ''' <summary>
    ''' The row templates use capitalised element names, unlike the item templates. XML names are
    ''' case-sensitive, so any lookup must use the same casing.
    ''' </summary>
    Public Const gsSXML_ROW_LANGUAGE As String = "<row><Language></Language><Text></Text></row>"
    Public Const gsSXML_ROW_CUSTOM_TEXT As String = "<row><id></id><StartTime></StartTime><EndTime></EndTime><Position></Position><Text></Text></row>"

    ' Get path strings from Config file.
    Private oConfig As New configuration()
    ''' <summary>
    ''' This setting is read once, when the module is first used. If the configuration read fails
    ''' here, it shows up as a type initialisation failure on the first access to any member of the
    ''' module.
    ''' </summary>
    Public gsLivePath As String = oConfig.sGetSettingValue("liveFilePath", enumConfigurationSection.paths)

    ' Global Constants
    Public Const gsHASH_KEY As String = "YOUR_HASH_KEY"
    ''' <summary>
    ''' These tokens use the same #NAME# style as the keywords replaced in the welcome text.
    ''' </summary>
    Public Const gsLIVE_PROJECT_IDENTIFIER = "#LIVE_PROJECT#"
    Public Const gsLIVE_PROJECT_DIRECTORY_IDENTIFIER = "#LIVE_PATH#"

    ' Globally required directory variables
    '===================================================
    Public gsEditorAssetsDir As String = gsLivePath + "assets\editorAssets\"
    ''' <summary>
    ''' gsEditorAssetsDir simply joins gsLivePath to a relative folder, so gsLivePath must end with
    ''' a separator: "C:\live\" gives "C:\live\assets\editorAssets\". The two directories here start
    ''' empty until they are set.
    ''' </summary>
    Public gsCustomContentDir As String = ""
    Public gsExternalModuleDir As String = ""

    ' Global data variables
    '===================================================
    Public goSettingsXML As New Xml.XmlDocument
    ''' <summary>
    ''' Each document starts empty with no root element, so its DocumentElement is Nothing until XML
    ''' is loaded into it.
    ''' </summary>
    Public goPlayListXML As New Xml.XmlDocument
    Public goProductDataXML As New Xml.XmlDocument
    Public goProfileXML As New Xml.XmlDocument
    Public goLanguagesXML As New Xml.XmlDocument
    Public goProjectXML As New Xml.XmlDocument
    Public goParametersXML As New Xml.XmlDocument
    Public goProjectParametersXML As New Xml.XmlDocument
    ''' <summary>
    ''' The project name and directory stay empty until a project is opened.
    ''' </summary>
    Public gsProjectName As String = ""
    Public gsProjectDir As String = ""

    ' Global enums
    '===================================================
    Public Enum enumINIFileWriteMode
        oneLanguage
        moreThanOneLanguage
    End Enum

    ''' <summary>
    ''' Both this enum and enumLanguageFileLoadType have a member named import. They are separate
    ''' types, so each use needs its own enum qualifier.
    ''' </summary>
    Public Enum enumCloseDependantForms
        import
        other
    End Enum

    Public Enum enumLanguageFileLoadType
        import
        project
    End Enum

End Module
