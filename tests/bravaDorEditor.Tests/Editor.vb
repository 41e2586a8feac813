''' <summary>
''' Helpers for the editor's tests: a new project made from the template in a folder of its own.
''' </summary>
Public Module Editor

    Public Function sNewProjectFolder() As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "bravaDor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    ''' <summary>
    ''' Loads the projects list and parameters as the main window does, and creates and opens a
    ''' project named sName from the template.
    ''' </summary>
    Public Function sCreateProject(ByVal sName As String) As String
        Dim sFolder As String = sNewProjectFolder()
        bravaDorEditor.goProjectXML.Load(bravaDorEditor.gsLivePath & "projects.xml")
        bravaDorEditor.bLoadParametersXml(bravaDorEditor.goParametersXML, bravaDorEditor.gsLivePath, "bravaDorEditorParameters.txt", False)
        Assert.True(bravaDorEditor.bCreateNewProject(sName, sFolder, bravaDorEditor.frmNewProject.enumMode.newProject))
        Return bravaDorEditor.gsProjectDir
    End Function

End Module
