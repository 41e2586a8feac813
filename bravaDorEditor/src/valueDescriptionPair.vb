''' <summary>
''' Pairs a stored value with the text shown for it; ToString returns the description, not the
''' value.
''' </summary>
Public Class valueDescriptionPair
    Public Sub New(ByVal sNewValue As String, ByVal sNewDescription As String)
        Me.sValue = sNewValue
        Me.sDescription = sNewDescription
    End Sub
    Public Overrides Function ToString() As String
        Return sDescription
    End Function
    Public sValue As String
    Public sDescription As String
End Class
