Imports System.Reflection

''' <summary>
''' Answers the modal dialogs (message boxes, folder and file dialogs, the colour picker) that the
''' editor opens, so that no dialog blocks a test: OK, unless a test asks for another answer.
''' </summary>
Public Module Dialogs

    Private moTimer As Timer
    Private mvAnswer As DialogResult = DialogResult.OK
    Private moOnDialog As Func(Of Form, Boolean)
    Private ReadOnly moHandled As New HashSet(Of Form)
    Private ReadOnly moSeen As New HashSet(Of Form)
    Private ReadOnly moOpened As New Dictionary(Of Form, Date)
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
            Dim bFileDialog As Boolean = oForm.GetType().DeclaringType Is GetType(CommonDialog)
            If oForm.Modal AndAlso Not moHandled.Contains(oForm) Then
                ' Mono's file dialogs draw the thumbnails of the pictures they list on a thread of their
                ' own, and closing one while it draws deadlocks: it is given two seconds first.
                If bFileDialog AndAlso Not moOpened.ContainsKey(oForm) Then moOpened(oForm) = Date.Now
                If bFileDialog AndAlso Date.Now < moOpened(oForm).AddSeconds(2) Then Continue For
                moOpened.Remove(oForm)
                moSeen.Add(oForm)
                mlstTexts.Add(String.Join(" ", oForm.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance) _
                    .Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(oForm)))))
                If moOnDialog IsNot Nothing AndAlso moOnDialog(oForm) Then
                    moHandled.Add(oForm)
                ElseIf mvAnswer = DialogResult.OK AndAlso bFileDialog AndAlso TypeOf oForm.AcceptButton Is Button Then
                    ' Mono's file and folder dialogs answer Cancel when closed through DialogResult, so
                    ' their own Open or OK button is pressed.
                    DirectCast(oForm.AcceptButton, Button).PerformClick()
                Else
                    oForm.DialogResult = mvAnswer
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the action, answering its dialogs with vAnswer after oOnDialog has seen each (a dialog
    ''' for which oOnDialog returns True is left to close itself); returns the dialogs' texts.
    ''' </summary>
    Public Function lstAnswer(ByVal vAnswer As DialogResult, ByVal oAction As Action, Optional ByVal oOnDialog As Func(Of Form, Boolean) = Nothing) As List(Of String)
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

    ''' <summary>
    ''' Disposes the dialogs answered so far: closing a dialog does not dispose it.
    ''' </summary>
    Public Sub DisposeDialogs()
        For Each oForm As Form In moSeen
            oForm.Dispose()
        Next
        moSeen.Clear()
        moHandled.Clear()
    End Sub

    ''' <summary>
    ''' A dialog handler that fills a dialog of type T and clicks its save button once the timer
    ''' has returned, so that the dialog's own message boxes are answered too.
    ''' </summary>
    Public Function oFill(Of T As Form)(ByVal oFillIn As Action(Of T), ByVal oSave As Func(Of T, Button)) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim oDialog As T = TryCast(f, T)
                   If oDialog Is Nothing Then Return False
                   oFillIn(oDialog)
                   oDialog.BeginInvoke(Sub() oSave(oDialog).PerformClick())
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' A dialog handler that picks a colour in the colour picker before it is answered.
    ''' </summary>
    Public Function oPick(ByVal cColour As Color) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim oPicker As ColorPicker.cp = TryCast(f, ColorPicker.cp)
                   If oPicker IsNot Nothing Then oPicker.RGB = cColour
                   Return False
               End Function
    End Function

End Module
