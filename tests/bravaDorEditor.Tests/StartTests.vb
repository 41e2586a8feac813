Imports System.Collections
Imports bravaDorEditor

Public Class StartTests
    Inherits EditorTest

    <Fact>
    Public Sub MainWindowLoadsTheLiveFolderAndShowsTheWelcomeScreen()
        ' A newly shown main window becomes the MDI container and loads projects.xml and the
        ' parameters, including the cpuFamily values. It shows only the welcome screen and keeps
        ' Save disabled while no project is open.
        Dim oMain As New frmMain
        oMain.Show()
        Application.DoEvents()
        Try
            Assert.True(oMain.IsMdiContainer)
            Assert.Equal("projects", goProjectXML.DocumentElement.Name)
            Assert.NotEmpty(goParametersXML.SelectNodes("parameters/parameter[name='cpuFamily']/values/value"))
            Assert.Single(oMain.MdiChildren)
            Assert.IsType(Of frmWelcome)(oMain.MdiChildren(0))
            Assert.False(oMain.SaveProjectToolStripMenuItem.Enabled)
        Finally
            oMain.Dispose()
        End Try

        Dim sProjects As String = gsLivePath & "projects.xml"
        ' projects.xml is moved aside so the main window starts without it. The asserts then show
        ' it still loads a projects document and writes the file again.
        File.Move(sProjects, sProjects & ".kept")
        oMain = New frmMain
        Try
            oMain.Show()
            Application.DoEvents()
            Assert.IsType(Of frmWelcome)(Assert.Single(oMain.MdiChildren))
            Assert.Equal("projects", goProjectXML.DocumentElement.Name)
            Assert.True(File.Exists(sProjects))
        Finally
            ' The recreated file is deleted and the original moved back, so the live folder is
            ' left as it was for other tests.
            oMain.Dispose()
            File.Delete(sProjects)
            File.Move(sProjects & ".kept", sProjects)
        End Try
    End Sub

    <Fact>
    Public Sub ProjectParametersRoundTripEncrypted()
        sCreateProject("RoundTrip")
        Dim oXmlHelper As New xmlHelper
        ' enumThrowException.throwException makes the set fail loudly if the store password node
        ' is missing from the template parameters.
        oXmlHelper.bSetNodeValue(goProjectParametersXML, "parameters/parameter[name='password']/values/value[name='store']/password", "s3cret", xmlHelper.enumThrowException.throwException)
        Assert.True(bSaveProject())

        Dim sSecurityFile As String = Path.Combine(gsProjectDir, "Xml", "bravaDorEditorSecurity.txt")
        ' The saved security file must not contain the password as plain text.
        Assert.DoesNotContain("s3cret", File.ReadAllText(sSecurityFile))
        Dim oRead As New XmlDocument
        Assert.True(bLoadParametersXml(oRead, Path.Combine(gsProjectDir, "Xml") & "\", "bravaDorEditorSecurity.txt", True))
        ' Reading the file back must reproduce the whole in-memory document, not only the one
        ' password.
        Assert.Equal(goProjectParametersXML.OuterXml, oRead.OuterXml)
        Assert.Equal("s3cret", oRead.SelectSingleNode("parameters/parameter[name='password']/values/value[name='store']/password").InnerText)
    End Sub

    <Fact>
    Public Sub SettingsSubstituteTheFileRootAndFallBackToItsAppConfig()
        Dim oConfig As New configuration
        ' fileRoot comes from the aldeRix.paths section of the test's own configuration. The live
        ' path setting resolves to that root followed by "live\".
        Dim sFileRoot As String = CType(Global.System.Configuration.ConfigurationManager.GetSection("aldeRix.paths"), Specialized.NameValueCollection)("fileRoot")
        Assert.Equal(sFileRoot & "live\", oConfig.sGetSettingValue("liveFilePath", enumConfigurationSection.paths))

        Dim sAppConfig As String = Path.Combine(sFileRoot, "app.config")
        ' An app.config written into fileRoot defines exportPath with the [fileRoot] placeholder.
        ' The placeholder is replaced, giving fileRoot followed by "export\". The file is deleted
        ' in the Finally.
        File.WriteAllText(sAppConfig, "<configuration><aldeRix.paths><add key='exportPath' value='[fileRoot]export\' /></aldeRix.paths></configuration>")
        Try
            Assert.Equal(sFileRoot & "export\", oConfig.sGetSettingValue("exportPath", enumConfigurationSection.paths))
        Finally
            File.Delete(sAppConfig)
        End Try
    End Sub

End Class
