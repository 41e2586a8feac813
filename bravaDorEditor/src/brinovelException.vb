Option Strict On
Option Explicit On

''' <summary>
''' brinovelException class
''' </summary>
''' <remarks>
''' The brinovelException class is used to throw exceptions caused by the applications.
'''  The class adds a message parameter array  and a methods for passing a this array to 
'''  logException(). Use this class to throw brinovelExceptions within the
'''  class libraries. The brinovelExceptions thrown by the class libraries
'''  should be caught by or passsed back to the particular application, and handled by that
'''  application's exception event handler. The event
'''  handler must log the exception using errorHandler.logException().
''' </remarks>
Public Class brinovelException
    Inherits Exception

    'Declarations
    Private msMessage As String
    Private msParameterArray() As String
    Private miSeverity As errorHandler.enumErrorSeverity

    ''' <summary>
    ''' This leaves msMessage unset, so Message returns Nothing rather than the base text.
    ''' MessageParameters is Nothing and Severity is the enum's default value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Contains message to be assigned to the exceptnion.
    ''' </summary>
    Public Sub New(ByVal message As String)
        'call parent constructor and finish
        MyBase.New(message)
        msMessage = message
    End Sub

    ''' <summary>
    ''' contains message to be assigned to the exception.
    ''' </summary>
    Public Sub New(ByVal message As String, ByVal inner As Exception, ByVal iSeverity As errorHandler.enumErrorSeverity)
        'call parent constructor and finish
        MyBase.New(message, inner)
        'save publicly exposed properties
        msMessage = message
        ' No message parameters are stored here, so MessageParameters stays Nothing.
        miSeverity = iSeverity
    End Sub

    ''' <summary>
    ''' Contains the codes sent to the error log by the applications.
    ''' </summary>
    ''' <param name="sMessage">Universal text message to be used in place of the regular exception text.</param>
    ''' <param name="iSeverity">One of the enumerated constants from errorHandler.enumErrorSeverity defining the severity of the exception.</param>
    ''' <param name="sParameterArray">Error code string array.</param>
    ''' <remarks>
    ''' Use this contructor to create and throw an exception from within a class or component library.
    ''' This exception can then be passed as a thrown exception, to be caught and logged
    ''' by an application's event hander.
    ''' </remarks>
    Public Sub New(ByVal sMessage As String, ByVal iSeverity As errorHandler.enumErrorSeverity, ByVal sParameterArray() As String)
        'call parent constructor and finish
        MyBase.New(sMessage)
        'save publicly exposed properties
        msMessage = sMessage
        ' The caller's array is kept, not copied, so later changes to it show in the log.
        msParameterArray = sParameterArray
        miSeverity = iSeverity

    End Sub

    ''' <summary>
    ''' This returns the text given to the constructor, so logs show it unchanged.
    ''' </summary>
    Public Overrides ReadOnly Property Message() As String
        Get
            Message = msMessage
        End Get
    End Property

#Region " Public Properties "

    ''' <summary>
    ''' This is Nothing unless the three-argument constructor is used; logException receives it as
    ''' is.
    ''' </summary>
    Public ReadOnly Property MessageParameters() As String()
        Get
            MessageParameters = msParameterArray
        End Get
    End Property

    Public ReadOnly Property Severity() As errorHandler.enumErrorSeverity
        Get
            Severity = miSeverity
        End Get
    End Property
#End Region

End Class
