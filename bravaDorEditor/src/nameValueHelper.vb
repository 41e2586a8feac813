' Keeps string name-value pairs in a key-sorted list and converts them to one delimited string and
' back. bSet and bGet write and read single pairs. sSerialize joins every pair in key order using
' the two delimiters, and oDeserialize splits such a string into a new instance with the same
' delimiters. Each method catches its own exceptions, logs them through errorHandler and signals
' failure by returning False, an empty string or Nothing.
Imports System.Text
Public Class nameValueHelper

#Region "Declarations"
    ''' <summary>
    ''' Sorted by key, so serialized output lists names in key order whatever order they were set
    ''' in.
    ''' </summary>
    Private moNameValueSortedList As New SortedList
    ''' <summary>
    ''' Default delimiters; a name or value containing either one will not split back into the same
    ''' pairs.
    ''' </summary>
    Private msItemDelimiter As String = "{||}"
    Private msNameValueDelimiter As String = "{==}"
    ''' <summary>
    ''' With throwException a missing name is logged and the result becomes False; the default
    ''' treats a miss as success with an empty value.
    ''' </summary>
    Public Enum enumThrowException As Integer
        throwException = 1
        doNotThrowException = 2
    End Enum
#End Region
#Region "Properties"
    ''' <summary>
    ''' Returns the live list, not a copy; xmlHelper reads it to pass each pair as an XSLT
    ''' parameter, and direct changes skip bSet's Nothing-to-empty rule.
    ''' </summary>
    Public ReadOnly Property NameValueList() As SortedList
        Get
            Return moNameValueSortedList
        End Get
    End Property
    Public ReadOnly Property ItemDelimiter() As String
        Get
            Return Me.msItemDelimiter
        End Get
    End Property
    Public ReadOnly Property NameValueDelimiter() As String
        Get
            Return msNameValueDelimiter
        End Get
    End Property
#End Region
#Region "Methods"
    ''' <summary>
    ''' Replaces the value of an existing name or adds a new pair, so a name appears at most once; a
    ''' Nothing name makes SortedList throw, which is logged as critical and returns False.
    ''' </summary>
    Public Function bSet(ByVal sName As String, ByVal sValue As String) As Boolean
        Try
            Dim iIndex As Int32 = Me.moNameValueSortedList.IndexOfKey(sName)
            ' Stored as empty so later ToString calls in bGet and sSerialize never meet Nothing.
            If (sValue Is Nothing) Then
                sValue = ""
            End If
            If (iIndex <> -1) Then
                Me.moNameValueSortedList.SetByIndex(iIndex, sValue)
            Else
                Me.moNameValueSortedList.Add(sName, sValue)
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Copies the value for sName into sValue; a missing name yields an empty value, and any
    ''' failure also leaves sValue empty before returning False.
    ''' </summary>
    Public Function bGet(ByVal sName As String, ByRef sValue As String, Optional ByVal iThrowException As nameValueHelper.enumThrowException = nameValueHelper.enumThrowException.doNotThrowException) As Boolean
        Try
            Dim iIndex As Int32 = Me.moNameValueSortedList.IndexOfKey(sName)
            If (iIndex <> -1) Then
                sValue = Me.moNameValueSortedList.GetByIndex(iIndex).ToString
            Else
                sValue = ""
                ' This method's own handler catches the exception, so it is logged with the name
                ' as parameter and the caller gets False rather than an exception.
                If (iThrowException = nameValueHelper.enumThrowException.throwException) Then
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sName
                    Throw New brinovelException(My.Resources.msgUnableToFindNameValue, errorHandler.enumErrorSeverity.moderate, osActionParameters)
                End If
            End If
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            sValue = ""
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            sValue = ""
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Removes every pair but keeps the current delimiters.
    ''' </summary>
    Public Sub clear()
        Me.moNameValueSortedList.Clear()
    End Sub
    ''' <summary>
    ''' Example with default delimiters: after setting b=2 then a=1 the result is a{==}1{||}b{==}2;
    ''' an empty list gives an empty string, as does a failure.
    ''' </summary>
    Public Function sSerialize() As String
        Dim oStringBuilder As New StringBuilder
        Try
            With oStringBuilder
                Dim iLoop As Int32
                Dim sName As String
                Dim sValue As String
                For iLoop = 0 To moNameValueSortedList.Count - 1
                    sName = moNameValueSortedList.GetKey(iLoop).ToString
                    sValue = moNameValueSortedList.GetByIndex(iLoop).ToString
                    .Append(sName)
                    .Append(NameValueDelimiter)
                    .Append(sValue)
                    ' The delimiter goes only between items, never after the last one.
                    If (iLoop < moNameValueSortedList.Count - 1) Then
                        .Append(ItemDelimiter)
                    End If
                Next
            End With
            Return oStringBuilder.ToString
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return ""
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return ""
        Finally
            oStringBuilder = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Parses a string in sSerialize's format using this instance's delimiters into a new instance,
    ''' leaving this one unchanged; malformed input is logged and Nothing is returned.
    ''' </summary>
    Public Function oDeserialize(ByVal sNameValues As String) As nameValueHelper
        Dim oNameValueHelper As New nameValueHelper
        Dim bFlag As Boolean
        Dim osItems() As String
        Dim oNameValuePair() As String
        Dim sName As String
        Dim sValue As String
        Dim sItem As String
        Dim osTmp() As String
        osItems = {Me.ItemDelimiter}
        oNameValuePair = {Me.NameValueDelimiter}
        Try
            If (sNameValues Is Nothing) Then
                sNameValues = ""
            End If
            ' Empty items are dropped, so Nothing, an empty string or doubled item delimiters
            ' yield fewer pairs instead of an error.
            Dim osNameValues As String() = sNameValues.Split(osItems, StringSplitOptions.RemoveEmptyEntries)
            For Each sItem In osNameValues
                osTmp = sItem.Split(oNameValuePair, StringSplitOptions.None)
                ' Each item must split into exactly two parts: a{==}1 gives a and 1, a{==} gives a
                ' with an empty value, while a or a{==}1{==}2 fails the whole string.
                If (osTmp.Length = 2) Then
                    sName = osTmp(0)
                    sValue = osTmp(1)
                Else
                    Dim osActionParameters(0) As String
                    osActionParameters(0) = sNameValues
                    Throw New brinovelException(My.Resources.msgUnableToDeserializeNameValueString, errorHandler.enumErrorSeverity.significant, osActionParameters)
                End If
                ' A repeated name overwrites the earlier value, so the last occurrence wins.
                oNameValueHelper.bSet(sName, sValue)
            Next
            ' The result keeps these delimiters so it serializes back to the same format.
            bFlag = oNameValueHelper.bSetDelimiters(Me.ItemDelimiter, Me.NameValueDelimiter)
            Return oNameValueHelper
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return Nothing
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return Nothing
        Finally
            oNameValueHelper = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Stores the strings as given with no check; they apply to the next sSerialize or oDeserialize
    ''' on this instance.
    ''' </summary>
    Public Function bSetDelimiters(ByVal sItemDelimiter As String, ByVal sNameValueDelimiter As String) As Boolean
        Try
            msItemDelimiter = sItemDelimiter
            msNameValueDelimiter = sNameValueDelimiter
            Return True
        Catch occurredException As brinovelException
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, occurredException.MessageParameters, occurredException.Severity)
            cException = Nothing
            Return False
        Catch occurredException As Exception
            Dim cException As New errorHandler
            cException.logException(occurredException, occurredException.Message, errorHandler.enumErrorSeverity.critical)
            cException = Nothing
            Return False
        Finally
        End Try
    End Function
#End Region

End Class
