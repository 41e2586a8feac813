Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("bravaDorEditor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property errorNotificationEmailSubject() As String
            Get
                Return ResourceManager.GetString("errorNotificationEmailSubject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errorNotificationEmailSubject1() As String
            Get
                Return ResourceManager.GetString("errorNotificationEmailSubject1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmAccessRights_title() As String
            Get
                Return ResourceManager.GetString("frmAccessRights_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmColours_title() As String
            Get
                Return ResourceManager.GetString("frmColours_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCustomContent_lblCustomContentItem() As String
            Get
                Return ResourceManager.GetString("frmCustomContent_lblCustomContentItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmCustomContent_title() As String
            Get
                Return ResourceManager.GetString("frmCustomContent_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDataEntry_title() As String
            Get
                Return ResourceManager.GetString("frmDataEntry_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmDataSource_title() As String
            Get
                Return ResourceManager.GetString("frmDataSource_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmEditDataEntry_title() As String
            Get
                Return ResourceManager.GetString("frmEditDataEntry_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmExport_title() As String
            Get
                Return ResourceManager.GetString("frmExport_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmExportData_title() As String
            Get
                Return ResourceManager.GetString("frmExportData_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmExternalModule_title() As String
            Get
                Return ResourceManager.GetString("frmExternalModule_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmFactTag_title() As String
            Get
                Return ResourceManager.GetString("frmFactTag_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLanguage_title() As String
            Get
                Return ResourceManager.GetString("frmLanguage_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLogin_lblMessage() As String
            Get
                Return ResourceManager.GetString("frmLogin_lblMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMain_lblStatusBar() As String
            Get
                Return ResourceManager.GetString("frmMain_lblStatusBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmMaintenance_title() As String
            Get
                Return ResourceManager.GetString("frmMaintenance_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmManageParameters_title() As String
            Get
                Return ResourceManager.GetString("frmManageParameters_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmNewContentItem_title() As String
            Get
                Return ResourceManager.GetString("frmNewContentItem_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmNewCustomText_title() As String
            Get
                Return ResourceManager.GetString("frmNewCustomText_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmNewExternalModule_title() As String
            Get
                Return ResourceManager.GetString("frmNewExternalModule_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmNewFactTag_title() As String
            Get
                Return ResourceManager.GetString("frmNewFactTag_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmNewProject_title() As String
            Get
                Return ResourceManager.GetString("frmNewProject_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmOpenProject_title() As String
            Get
                Return ResourceManager.GetString("frmOpenProject_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPlaylist_title() As String
            Get
                Return ResourceManager.GetString("frmPlaylist_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPreviewSettings_title() As String
            Get
                Return ResourceManager.GetString("frmPreviewSettings_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmPrice_title() As String
            Get
                Return ResourceManager.GetString("frmPrice_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmQuickAccessMenu_title() As String
            Get
                Return ResourceManager.GetString("frmQuickAccessMenu_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmRetailerLogo_title() As String
            Get
                Return ResourceManager.GetString("frmRetailerLogo_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmSecurity_title() As String
            Get
                Return ResourceManager.GetString("frmSecurity_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmWelcome_title() As String
            Get
                Return ResourceManager.GetString("frmWelcome_title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgAllFactTagFieldsMustContainAValue() As String
            Get
                Return ResourceManager.GetString("msgAllFactTagFieldsMustContainAValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmColoursRestore() As String
            Get
                Return ResourceManager.GetString("msgConfirmColoursRestore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmContentDelete() As String
            Get
                Return ResourceManager.GetString("msgConfirmContentDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmCustomTextDelete() As String
            Get
                Return ResourceManager.GetString("msgConfirmCustomTextDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmExternalModuleDelete() As String
            Get
                Return ResourceManager.GetString("msgConfirmExternalModuleDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmFactTagDelete() As String
            Get
                Return ResourceManager.GetString("msgConfirmFactTagDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmFactTagRestore() As String
            Get
                Return ResourceManager.GetString("msgConfirmFactTagRestore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmPlaylistRestore() As String
            Get
                Return ResourceManager.GetString("msgConfirmPlaylistRestore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmQuickAccessMenuRestore() As String
            Get
                Return ResourceManager.GetString("msgConfirmQuickAccessMenuRestore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmSave() As String
            Get
                Return ResourceManager.GetString("msgConfirmSave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCustomContentCreatedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgCustomContentCreatedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCustomContentCreationFailed() As String
            Get
                Return ResourceManager.GetString("msgCustomContentCreationFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCustomContentNameAlreadyExists() As String
            Get
                Return ResourceManager.GetString("msgCustomContentNameAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCustomContentNameCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("msgCustomContentNameCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCustomTextDeletedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgCustomTextDeletedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCustomTextDeleteFailed() As String
            Get
                Return ResourceManager.GetString("msgCustomTextDeleteFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDestinationDirAlreadyExists_Params() As String
            Get
                Return ResourceManager.GetString("msgDestinationDirAlreadyExists_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDetectionEngineCannotBeFound() As String
            Get
                Return ResourceManager.GetString("msgDetectionEngineCannotBeFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgExportProjectFailed() As String
            Get
                Return ResourceManager.GetString("msgExportProjectFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgExportProjectSuccessfull() As String
            Get
                Return ResourceManager.GetString("msgExportProjectSuccessfull", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgExternalModuleCreatedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgExternalModuleCreatedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgExternalModuleNameAlreadyExists() As String
            Get
                Return ResourceManager.GetString("msgExternalModuleNameAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgExternalModuleNameCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("msgExternalModuleNameCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFactTagCannotBeEdited() As String
            Get
                Return ResourceManager.GetString("msgFactTagCannotBeEdited", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFactTagCreatedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgFactTagCreatedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFactTagCreationFailed() As String
            Get
                Return ResourceManager.GetString("msgFactTagCreationFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFactTagDeletedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgFactTagDeletedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFactTagDeleteFailed() As String
            Get
                Return ResourceManager.GetString("msgFactTagDeleteFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFactTagNameAlreadyExists() As String
            Get
                Return ResourceManager.GetString("msgFactTagNameAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFactTagSelectFromAvailableList() As String
            Get
                Return ResourceManager.GetString("msgFactTagSelectFromAvailableList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFileDoesNotExist() As String
            Get
                Return ResourceManager.GetString("msgFileDoesNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgFormFactorCouldNotBeFound() As String
            Get
                Return ResourceManager.GetString("msgFormFactorCouldNotBeFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportPathDoesNotExist() As String
            Get
                Return ResourceManager.GetString("msgImportPathDoesNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportPathSameAsCurrentProject() As String
            Get
                Return ResourceManager.GetString("msgImportPathSameAsCurrentProject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportPlaylistFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgImportPlaylistFileNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportProjectFailed() As String
            Get
                Return ResourceManager.GetString("msgImportProjectFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportProjectSuccessfull() As String
            Get
                Return ResourceManager.GetString("msgImportProjectSuccessfull", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportSettingsFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgImportSettingsFileNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportUSLanguageFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgImportUSLanguageFileNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgImportWrongVersion() As String
            Get
                Return ResourceManager.GetString("msgImportWrongVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgIncorrectFileExtension() As String
            Get
                Return ResourceManager.GetString("msgIncorrectFileExtension", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInsufficientPermissions() As String
            Get
                Return ResourceManager.GetString("msgInsufficientPermissions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidCallingAssemblyForUpdateHashString() As String
            Get
                Return ResourceManager.GetString("msgInvalidCallingAssemblyForUpdateHashString", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidCallingAssemblyForUpdateHashString1() As String
            Get
                Return ResourceManager.GetString("msgInvalidCallingAssemblyForUpdateHashString1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidLogin() As String
            Get
                Return ResourceManager.GetString("msgInvalidLogin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidLoginTooManyAttempts() As String
            Get
                Return ResourceManager.GetString("msgInvalidLoginTooManyAttempts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidMenuSelection() As String
            Get
                Return ResourceManager.GetString("msgInvalidMenuSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidProjectPath() As String
            Get
                Return ResourceManager.GetString("msgInvalidProjectPath", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidSectionOrSetting() As String
            Get
                Return ResourceManager.GetString("msgInvalidSectionOrSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidSectionOrSetting1() As String
            Get
                Return ResourceManager.GetString("msgInvalidSectionOrSetting1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidSectionOrSettingWebConfigByFileRoot() As String
            Get
                Return ResourceManager.GetString("msgInvalidSectionOrSettingWebConfigByFileRoot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInvalidSectionOrSettingWebConfigByFileRoot1() As String
            Get
                Return ResourceManager.GetString("msgInvalidSectionOrSettingWebConfigByFileRoot1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageFileCouldNotBeLoaded() As String
            Get
                Return ResourceManager.GetString("msgLanguageFileCouldNotBeLoaded", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageFileCouldNotBeLoaded_Params() As String
            Get
                Return ResourceManager.GetString("msgLanguageFileCouldNotBeLoaded_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageFileCouldNotBeSaved_Params() As String
            Get
                Return ResourceManager.GetString("msgLanguageFileCouldNotBeSaved_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageFileDoesNotContainLocale_Params() As String
            Get
                Return ResourceManager.GetString("msgLanguageFileDoesNotContainLocale_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgLanguageFileNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageFileNotFound_Params() As String
            Get
                Return ResourceManager.GetString("msgLanguageFileNotFound_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageSavedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgLanguageSavedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgLanguageSaveFailed() As String
            Get
                Return ResourceManager.GetString("msgLanguageSaveFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgManualFactTagCreationFailed() As String
            Get
                Return ResourceManager.GetString("msgManualFactTagCreationFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgManualFactTagSavedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgManualFactTagSavedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgNewCustomTextFailedValidation() As String
            Get
                Return ResourceManager.GetString("msgNewCustomTextFailedValidation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgNewFactTagFailedValidation() As String
            Get
                Return ResourceManager.GetString("msgNewFactTagFailedValidation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgOnlyManualEntryItemsCanBeEdited() As String
            Get
                Return ResourceManager.GetString("msgOnlyManualEntryItemsCanBeEdited", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgOSVersionNotSupported() As String
            Get
                Return ResourceManager.GetString("msgOSVersionNotSupported", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgParametersFileDecrypted() As String
            Get
                Return ResourceManager.GetString("msgParametersFileDecrypted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgParametersFileDecryptedFailed() As String
            Get
                Return ResourceManager.GetString("msgParametersFileDecryptedFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgParametersFileEncrypted() As String
            Get
                Return ResourceManager.GetString("msgParametersFileEncrypted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgParametersFileEncryptedFailed() As String
            Get
                Return ResourceManager.GetString("msgParametersFileEncryptedFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgPasswordInUse() As String
            Get
                Return ResourceManager.GetString("msgPasswordInUse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgPreviewCustomContentItem() As String
            Get
                Return ResourceManager.GetString("msgPreviewCustomContentItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProductDataExportFailed() As String
            Get
                Return ResourceManager.GetString("msgProductDataExportFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProductDataExportSuccessfull() As String
            Get
                Return ResourceManager.GetString("msgProductDataExportSuccessfull", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProductDataFileCouldNotBeCreated() As String
            Get
                Return ResourceManager.GetString("msgProductDataFileCouldNotBeCreated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProductDataFileCreatedSuccessfully() As String
            Get
                Return ResourceManager.GetString("msgProductDataFileCreatedSuccessfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProjectAlreadyImported() As String
            Get
                Return ResourceManager.GetString("msgProjectAlreadyImported", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProjectCreatedSuccesfully() As String
            Get
                Return ResourceManager.GetString("msgProjectCreatedSuccesfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProjectCreationFailed() As String
            Get
                Return ResourceManager.GetString("msgProjectCreationFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProjectNameCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("msgProjectNameCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProjectPathAlreadyExists() As String
            Get
                Return ResourceManager.GetString("msgProjectPathAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProjectSaveSuccessful() As String
            Get
                Return ResourceManager.GetString("msgProjectSaveSuccessful", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgSaveFormWarning() As String
            Get
                Return ResourceManager.GetString("msgSaveFormWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgSaveNewExternalModule() As String
            Get
                Return ResourceManager.GetString("msgSaveNewExternalModule", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgSaveNewProject() As String
            Get
                Return ResourceManager.GetString("msgSaveNewProject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgSaveProjectWarning() As String
            Get
                Return ResourceManager.GetString("msgSaveProjectWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgSKUCodeCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("msgSKUCodeCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgSKUCodeCannotBeFound() As String
            Get
                Return ResourceManager.GetString("msgSKUCodeCannotBeFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToCreateProject() As String
            Get
                Return ResourceManager.GetString("msgUnableToCreateProject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToDeserializeNameValueString() As String
            Get
                Return ResourceManager.GetString("msgUnableToDeserializeNameValueString", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToDeserializeNameValueString1() As String
            Get
                Return ResourceManager.GetString("msgUnableToDeserializeNameValueString1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToDetermineApplicationIds() As String
            Get
                Return ResourceManager.GetString("msgUnableToDetermineApplicationIds", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToDetermineApplicationIds1() As String
            Get
                Return ResourceManager.GetString("msgUnableToDetermineApplicationIds1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToExportProject() As String
            Get
                Return ResourceManager.GetString("msgUnableToExportProject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindAttribute() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindAttribute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindBackupPlaylistXml() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindBackupPlaylistXml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindBackupPlaylistXml_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindBackupPlaylistXml_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindBackupSettingsXml() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindBackupSettingsXml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindBackupSettingsXmlPParams() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindBackupSettingsXmlPParams", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindLanguagesDirectory() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindLanguagesDirectory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindLanguagesDirectory_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindLanguagesDirectory_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindNameValue() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindNameValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindNameValue1() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindNameValue1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindNode() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindNode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindParametersXml() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindParametersXml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindPlaylistXml() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindPlaylistXml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindPlaylistXml_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindPlaylistXml_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindProductDataXml() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindProductDataXml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindProductDataXml_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindProductDataXml_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindProfileXml() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindProfileXml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindProfileXml_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindProfileXml_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindProjectDir() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindProjectDir", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindProjectDir_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindProjectDir_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindSettingsXml() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindSettingsXml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindSettingsXml_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindSettingsXml_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToFindSourceDir_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToFindSourceDir_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToOpenProject() As String
            Get
                Return ResourceManager.GetString("msgUnableToOpenProject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToRetrieveCustomText() As String
            Get
                Return ResourceManager.GetString("msgUnableToRetrieveCustomText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToSaveProject() As String
            Get
                Return ResourceManager.GetString("msgUnableToSaveProject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToSaveProject_Params() As String
            Get
                Return ResourceManager.GetString("msgUnableToSaveProject_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToSetMessageValue() As String
            Get
                Return ResourceManager.GetString("msgUnableToSetMessageValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToSubstituteSystemPaths() As String
            Get
                Return ResourceManager.GetString("msgUnableToSubstituteSystemPaths", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUnableToSubstituteSystemPaths1() As String
            Get
                Return ResourceManager.GetString("msgUnableToSubstituteSystemPaths1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUploadDataFileFailed() As String
            Get
                Return ResourceManager.GetString("msgUploadDataFileFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUploadDataFileSuccessfull() As String
            Get
                Return ResourceManager.GetString("msgUploadDataFileSuccessfull", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUSLanguageFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgUSLanguageFileNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUSLanguageFileNotFound_Params() As String
            Get
                Return ResourceManager.GetString("msgUSLanguageFileNotFound_Params", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgValidateContextSystemSetupFailed() As String
            Get
                Return ResourceManager.GetString("msgValidateContextSystemSetupFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgValidateContextSystemSetupFailed1() As String
            Get
                Return ResourceManager.GetString("msgValidateContextSystemSetupFailed1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
