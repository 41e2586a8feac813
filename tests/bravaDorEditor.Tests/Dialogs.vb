Imports System.Reflection

''' <summary>
''' Answers the modal dialogs (message boxes, folder and file dialogs, the colour picker) that the
''' editor opens, so that no dialog blocks a test: OK, unless a test asks for another answer.
''' </summary>
Public Module Dialogs

    Private moTimer As Timer
    Private mvAnswer As DialogResult = DialogResult.OK
    Private moOnDialog As Action(Of Form)
    Private mlstTexts As New List(Of String)

    Public Sub StartAnswering()
        If moTimer Is Nothing Then
            moTimer = New Timer With {.Interval = 50}
            AddHandler moTimer.Tick, AddressOf answerDialogs
            moTimer.Start()
        End If
    End Sub

    Private Sub answerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If oForm.Modal Then
                mlstTexts.Add(String.Join(" ", oForm.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance) _
                    .Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(oForm)))))
                If moOnDialog IsNot Nothing Then moOnDialog(oForm)
                oForm.DialogResult = mvAnswer
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the action, answering its dialogs with vAnswer after oOnDialog has seen each; returns
    ''' the dialogs' texts.
    ''' </summary>
    Public Function lstAnswer(ByVal vAnswer As DialogResult, ByVal oAction As Action, Optional ByVal oOnDialog As Action(Of Form) = Nothing) As List(Of String)
        StartAnswering()
        mvAnswer = vAnswer
        moOnDialog = oOnDialog
        mlstTexts = New List(Of String)
        Try
            oAction()
        Finally
            mvAnswer = DialogResult.OK
            moOnDialog = Nothing
        End Try
        Return mlstTexts
    End Function

End Module
