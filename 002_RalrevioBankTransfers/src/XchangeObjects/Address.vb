' Holds a postal address whose parts all start as empty strings, so the getters return "" rather
' than Nothing until they are set. StreetAndNr and PostCodeAndCity are computed on every read by
' passing the stored parts to MergeNotEmptyStrings with a single-space separator. As a result they
' always reflect the latest setters and cannot be assigned directly. State is stored but is not
' part of either combined value.
Imports Ralrevio.BankTransfers.Extensions

Namespace XchangeObjects
Public Class Address
#Region " Constructors "
    Public Sub New()
        MyBase.New()
        _Street = String.Empty
        _StreetNr = String.Empty
        _PostCode = String.Empty
        _City = String.Empty
        _State = String.Empty
    End Sub
#End Region

#Region " Properties "

#Region " StreetAndNr "
    Public ReadOnly Property StreetAndNr() As String
        Get
            ' In the merged value the street comes before the number.
            Return MergeNotEmptyStrings(" ", _Street, _StreetNr)
        End Get
    End Property
#End Region

#Region " Street "
    Private _Street As String
    Public Property Street() As String
        Get
            Return _Street
        End Get
        Set(ByVal value As String)
            _Street = value
        End Set
    End Property
#End Region

#Region " StreetNr "
    Private _StreetNr As String
    Public Property StreetNr() As String
        Get
            Return _StreetNr
        End Get
        Set(ByVal value As String)
            _StreetNr = value
        End Set
    End Property
#End Region

#Region " PostCodeAndCity "
    Public ReadOnly Property PostCodeAndCity() As String
        Get
            ' In the merged value the post code comes before the city.
            Return MergeNotEmptyStrings(" ", _PostCode, _City)
        End Get
    End Property
#End Region

#Region " PostCode "
    Private _PostCode As String
    Public Property PostCode() As String
        Get
            Return _PostCode
        End Get
        Set(ByVal value As String)
            _PostCode = value
        End Set
    End Property
#End Region

#Region " City "
    Private _City As String
    Public Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            _City = value
        End Set
    End Property
#End Region

#Region " State "
    Private _State As String
    Public Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            _State = value
        End Set
    End Property
#End Region

#End Region

End Class
End Namespace
