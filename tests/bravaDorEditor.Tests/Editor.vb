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
        StartAnswering()
        Dim sFolder As String = sNewProjectFolder()
        bravaDorEditor.goProjectXML.Load(bravaDorEditor.gsLivePath & "projects.xml")
        bravaDorEditor.bLoadParametersXml(bravaDorEditor.goParametersXML, bravaDorEditor.gsLivePath, "bravaDorEditorParameters.txt", False)
        Assert.True(bravaDorEditor.bCreateNewProject(sName, sFolder, bravaDorEditor.frmNewProject.enumMode.newProject))
        Return bravaDorEditor.gsProjectDir
    End Function

    ''' <summary>
    ''' Shows a screen as a child of the editor's main window, as the left-hand menu does. Its
    ''' WebBrowser, which renders nothing under Mono and throws while a dialog disables the forms
    ''' in a test run, is taken off.
    ''' </summary>
    Public Function oOpen(Of T As Form)(ByVal oForm As T) As T
        Dim oMain As bravaDorEditor.frmMain = bravaDorEditor.My.MyProject.Forms.frmMain
        oMain.Show()
        oMain.closeAllChildForms()
        oForm.MdiParent = oMain
        oForm.Show()
        For Each oBrowser As WebBrowser In oForm.Controls.OfType(Of WebBrowser)().ToList()
            oForm.Controls.Remove(oBrowser)
        Next
        Application.DoEvents()
        Return oForm
    End Function

End Module

''' <summary>
''' Base of the editor's test classes: every form a test opened is disposed after it, and closed
''' dialogs are finalized, so that none is left for Mono to finalize when the test domain unloads.
''' </summary>
Public MustInherit Class EditorTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            For Each oOwned As Form In oForm.OwnedForms
                oOwned.Dispose()
            Next
            oForm.Dispose()
        Next
        DisposeDialogs()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

End Class
