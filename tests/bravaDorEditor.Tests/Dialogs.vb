Imports System.Reflection

''' <summary>
''' Answers the modal dialogs (message boxes, folder and file dialogs) that an action opens, so a
''' test can run the editor's own handlers. Returns the message boxes' texts.
''' </summary>
Public Module Dialogs

    Public Function lstAnswer(ByVal vAnswer As DialogResult, ByVal oAction As Action) As List(Of String)
        Dim lstTexts As New List(Of String)
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If oForm.Modal Then
                                            lstTexts.Add(String.Join(" ", oForm.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance) _
                                                .Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(oForm)))))
                                            oForm.DialogResult = vAnswer
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Try
            oAction()
        Finally
            oTimer.Stop()
        End Try
        Return lstTexts
    End Function

End Module
