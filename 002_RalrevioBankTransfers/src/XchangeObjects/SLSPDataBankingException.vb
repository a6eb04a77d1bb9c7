' An exception that carries an eException type and, in the Friend constructors, an attached
' internet result. When no usable message is given, the message falls back to what GetDescription
' returns for the type. The two read-only properties expose the attached result's ErrorID and
' Text.
Imports Ralrevio.BankTransfers.Extensions

Namespace XchangeObjects
'''<summary>
''' SLSPDataBankingException class
''' </summary>
Public Class SLSPDataBankingException
    Inherits Exception


#Region "Properties"

    ''' <summary>
    ''' extype
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Property ExType As eException


    ''' <summary>
    ''' slspinternetresult
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Property SLSPInternetResult As SLSPDatabanking.SLSPInternetResult


#End Region

#Region "Other Properties"

    ''' <summary>
    ''' databankingerrorid
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public ReadOnly Property DatabankingErrorID As String
        Get
            ' Returns an empty string when the exception was built without a result, so callers
            ' need no null check; the same holds for DatabankingErrorText.
            Return If(SLSPInternetResult Is Nothing, String.Empty, SLSPInternetResult.ErrorID)
        End Get
    End Property


    ''' <summary>
    ''' databankingerrortext
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public ReadOnly Property DatabankingErrorText As String
        Get
            Return If(SLSPInternetResult Is Nothing, String.Empty, SLSPInternetResult.Text)
        End Get
    End Property


#End Region

#Region "New"

    Public Sub New(exType As eException)
        MyBase.New(exType.GetDescription)

        Me.ExType = exType
    End Sub

    Public Sub New(exType As eException, msg As String)
        ' An empty or Nothing msg falls back to the type's description, so New(t, "") gives the
        ' same message as New(t).
        MyBase.New(If(String.IsNullOrEmpty(msg), exType.GetDescription, msg))

        Me.ExType = exType
    End Sub

    Friend Sub New(exType As eException, result As SLSPDatabanking.SLSPInternetResult)
        ' result.Text is read here, so result must not be Nothing.
        MyBase.New(If(String.IsNullOrEmpty(result.Text), exType.GetDescription, result.Text))

        Me.ExType = exType
        Me.SLSPInternetResult = result
    End Sub

    Friend Sub New(exType As eException, msg As String, result As SLSPDatabanking.SLSPInternetResult)
        ' msg is used as given, with no fallback to the type's description.
        MyBase.New(msg)

        Me.ExType = exType
        Me.SLSPInternetResult = result
    End Sub


#End Region

End Class
End Namespace
