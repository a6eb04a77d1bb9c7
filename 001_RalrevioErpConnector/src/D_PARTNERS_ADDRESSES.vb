' Maps one row of the PARTNERS_ADDRESSES table onto a typed object built on the OrmD base. Each
' typed property reads and writes its column through the inherited GetFieldValue and
' SetFieldValue, keyed by DataTableName and a name from the nested ColumnNames class, so the
' values live in whatever store the base class keeps. A private twin of each property implements
' I_PARTNERS_ADDRESSES by forwarding to the public one, and its OrmRealDBName attribute carries
' the column name. ColumnNames also serves callers that need column references, either bare or
' prefixed with the table. ParentId is the only member kept in a plain field outside that store.
Option Explicit On
Option Strict On

''' <summary>
''' Serializable lets the runtime formatters serialize instances, and those formatters work on
''' fields, so _ParentId travels with an instance together with the state held by OrmD.
''' </summary>
<Serializable()> Public Class D_PARTNERS_ADDRESSES
    Inherits OrmD
    Implements I_PARTNERS_ADDRESSES

    ''' <summary>
    ''' Shadows hides a base member of the same name instead of overriding it, so the result depends
    ''' on the type named. D_PARTNERS_ADDRESSES.UnitName gives "Partners_Addresses", while the same
    ''' name called through OrmD reaches the base class's own member.
    ''' </summary>
    Public Shared Shadows ReadOnly Property UnitName As String
        Get
            Return "Partners_Addresses"
        End Get
    End Property
    ''' <summary>
    ''' This table key is passed to every GetFieldValue and SetFieldValue call in this class. It is
    ''' shadowed rather than overridden, so code holding only an OrmD reference must use
    ''' GetDataTableName to get this table's name.
    ''' </summary>
    Public Shared Shadows ReadOnly Property DataTableName As String
        Get
            Return "PARTNERS_ADDRESSES"
        End Get
    End Property

    ''' <summary>
    ''' This instance-level override lets base-class code that sees only OrmD get this class's
    ''' shared table name. It returns the same "PARTNERS_ADDRESSES" string as DataTableName.
    ''' </summary>
    Public Overrides ReadOnly Property GetDataTableName As String
        Get
            Return DataTableName
        End Get
    End Property

#Region "Column names class"
    ''' <summary>
    ''' Each shared property returns the bare column name, or the table-qualified name when useTable
    ''' is True. For example, ColumnNames.CITY() gives "CITY" and ColumnNames.CITY(True) gives
    ''' "PARTNERS_ADDRESSES.CITY". Each getter repeats the table prefix as a literal instead of
    ''' reading it from DataTableName, so renaming the table means editing every getter.
    ''' NotInheritable keeps other classes from deriving from this one.
    ''' </summary>
    Public NotInheritable Class ColumnNames
#Region "Table name private consts"

        Private Const paTabeName As String = "PARTNERS_ADDRESSES"

#End Region
        Public Shared ReadOnly Property ID(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "ID", "ID")
            End Get
        End Property
        Public Shared ReadOnly Property ID_FOREIGNKEY(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "ID_FOREIGNKEY", "ID_FOREIGNKEY")
            End Get
        End Property
        Public Shared ReadOnly Property ADDRESS_TYPE(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "ADDRESS_TYPE", "ADDRESS_TYPE")
            End Get
        End Property
        ''' <summary>
        ''' Several columns listed here, such as FORNAME_SURNAME, DESCRIPTION, IS_CONTACT_ADDRESS,
        ''' IS_INVOICE_ADDRESS and STREET_COMPLETE, have no typed property in this class. Code that
        ''' needs their values must go through the base class by column name.
        ''' </summary>
        Public Shared ReadOnly Property FORNAME_SURNAME(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "FORNAME_SURNAME", "FORNAME_SURNAME")
            End Get
        End Property
        Public Shared ReadOnly Property NAME(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "NAME", "NAME")
            End Get
        End Property
        Public Shared ReadOnly Property STREET(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "STREET", "STREET")
            End Get
        End Property
        Public Shared ReadOnly Property POSTCODE(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "POSTCODE", "POSTCODE")
            End Get
        End Property
        Public Shared ReadOnly Property ID_CITIES(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "ID_CITIES", "ID_CITIES")
            End Get
        End Property
        Public Shared ReadOnly Property CITY(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "CITY", "CITY")
            End Get
        End Property
        Public Shared ReadOnly Property ID_STATES(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "ID_STATES", "ID_STATES")
            End Get
        End Property
        Public Shared ReadOnly Property DESCRIPTION(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "DESCRIPTION", "DESCRIPTION")
            End Get
        End Property
        Public Shared ReadOnly Property IS_CONTACT_ADDRESS(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "IS_CONTACT_ADDRESS", "IS_CONTACT_ADDRESS")
            End Get
        End Property
        Public Shared ReadOnly Property IS_INVOICE_ADDRESS(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "IS_INVOICE_ADDRESS", "IS_INVOICE_ADDRESS")
            End Get
        End Property
        Public Shared ReadOnly Property IS_POSTCARD_ADDRESS(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "IS_POSTCARD_ADDRESS", "IS_POSTCARD_ADDRESS")
            End Get
        End Property
        Public Shared ReadOnly Property IS_DELIVERY_ADDRESS(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "IS_DELIVERY_ADDRESS", "IS_DELIVERY_ADDRESS")
            End Get
        End Property
        Public Shared ReadOnly Property IS_DEFAULT_FOR_TYPE(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "IS_DEFAULT_FOR_TYPE", "IS_DEFAULT_FOR_TYPE")
            End Get
        End Property
        Public Shared ReadOnly Property FOREIGNKEY_TYPE(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "FOREIGNKEY_TYPE", "FOREIGNKEY_TYPE")
            End Get
        End Property
        Public Shared ReadOnly Property HOME_CONTACT(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "HOME_CONTACT", "HOME_CONTACT")
            End Get
        End Property
        Public Shared ReadOnly Property STREET_NO(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "STREET_NO", "STREET_NO")
            End Get
        End Property
        Public Shared ReadOnly Property STREET_COMPLETE(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "STREET_COMPLETE", "STREET_COMPLETE")
            End Get
        End Property
        ''' <summary>
        ''' The brackets only make STATE an escaped identifier. They never appear in the returned
        ''' string, which is plain "STATE" or "PARTNERS_ADDRESSES.STATE".
        ''' </summary>
        Public Shared ReadOnly Property [STATE](Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "STATE", "STATE")
            End Get
        End Property
        Public Shared ReadOnly Property ADDRESS(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "ADDRESS", "ADDRESS")
            End Get
        End Property
        Public Shared ReadOnly Property ID_MASTER(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "ID_MASTER", "ID_MASTER")
            End Get
        End Property
        Public Shared ReadOnly Property CENTER(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "CENTER", "CENTER")
            End Get
        End Property
        Public Shared ReadOnly Property DEPARTMENT(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "DEPARTMENT", "DEPARTMENT")
            End Get
        End Property
        Public Shared ReadOnly Property FINAL_RECIPIENT(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "FINAL_RECIPIENT", "FINAL_RECIPIENT")
            End Get
        End Property

        Public Shared ReadOnly Property DESTINATION(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "DESTINATION", "DESTINATION")
            End Get
        End Property

        ''' <summary>
        ''' These are the names of the two EAN columns behind Delivery_Place_Ean and
        ''' Billing_Place_Ean. Both columns are handled as strings, not numbers.
        ''' </summary>
        Public Shared ReadOnly Property DELIVERY_PLACE_EAN(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "DELIVERY_PLACE_EAN", "DELIVERY_PLACE_EAN")
            End Get
        End Property

        Public Shared ReadOnly Property BILLING_PLACE_EAN(Optional useTable As Boolean = False) As String
            Get
                Return If(useTable, "PARTNERS_ADDRESSES" & "." & "BILLING_PLACE_EAN", "BILLING_PLACE_EAN")
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Type of address
    ''' </summary>
    Public Overridable Overloads Property Address_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' Every typed getter follows this shape: it asks the base for the value stored under
            ' this table and column. It ignores param, raiseDataChange and isFromUser, which
            ' matter only when writing.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.ADDRESS_TYPE)
        End Get
        Set(ByVal value As Integer)
            ' Every setter passes its optional arguments straight through to SetFieldValue. The
            ' defaults are raiseDataChange = True and isFromUser = False, so a plain assignment
            ' requests a data-change notification and is not marked as coming from the user. For
            ' example, Address_Type = 2 becomes SetFieldValue(2, "PARTNERS_ADDRESSES",
            ' "ADDRESS_TYPE", Nothing, True, False).
            SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.ADDRESS_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property

    ''' <summary>
    ''' This explicit interface implementation is Private so it does not clash with the overloaded
    ''' public property. It forwards with every optional argument at its default, so writes through
    ''' I_PARTNERS_ADDRESSES always request a data-change notification and cannot pass param.
    ''' Because it calls the Overridable property, a subclass override also takes effect through the
    ''' interface. OrmRealDBName carries the mixed-case "Address_Type", not the upper-case
    ''' ColumnNames value.
    ''' </summary>
    <OrmRealDBName("Address_Type")>
    Private Property I_PARTNERS_ADDRESSES_Address_Type As Integer Implements I_PARTNERS_ADDRESSES.Address_Type
        Get
            Return Address_Type
        End Get
        Set(value As Integer)
            Address_Type = value
        End Set
    End Property

    ''' <summary>
    ''' Name of address
    ''' </summary>
    Public Overridable Overloads Property Name(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' ColumnNames must be written out here because VB ignores case, so a bare NAME inside
            ' this class would resolve to this Name property itself.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.NAME)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.NAME, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Name")>
    Private Property I_PARTNERS_ADDRESSES_Name As String Implements I_PARTNERS_ADDRESSES.Name
        Get
            ' This forwards to the public Name with default arguments, so it performs exactly the
            ' same GetFieldValue read.
            Return Name
        End Get
        Set(value As String)
            Name = value
        End Set
    End Property

    ''' <summary>
    ''' Street
    ''' </summary>
    Public Overridable Overloads Property Street(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.STREET)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.STREET, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Street")>
    Private Property I_PARTNERS_ADDRESSES_Street As String Implements I_PARTNERS_ADDRESSES.Street
        Get
            Return Street
        End Get
        Set(value As String)
            Street = value
        End Set
    End Property

    ''' <summary>
    ''' Postcode
    ''' </summary>
    Public Overridable Overloads Property Postcode(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.POSTCODE)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.POSTCODE, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Postcode")>
    Private Property I_PARTNERS_ADDRESSES_Postcode As String Implements I_PARTNERS_ADDRESSES.Postcode
        Get
            Return Postcode
        End Get
        Set(value As String)
            Postcode = value
        End Set
    End Property

    ''' <summary>
    ''' Id of city
    ''' </summary>
    Public Overridable Overloads Property Id_Cities(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' Id_Cities holds a Long reference while City holds text. Nothing in this class keeps
            ' the two in step, so setting one leaves the other unchanged.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_CITIES)
        End Get
        Set(ByVal value As Long)
            SetFieldValue(Of Long)(value, DataTableName, ColumnNames.ID_CITIES, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Id_Cities")>
    Private Property I_PARTNERS_ADDRESSES_Id_Cities As Long Implements I_PARTNERS_ADDRESSES.Id_Cities
        Get
            Return Id_Cities
        End Get
        Set(value As Long)
            Id_Cities = value
        End Set
    End Property

    ''' <summary>
    ''' City
    ''' </summary>
    Public Overridable Overloads Property City(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.CITY)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.CITY, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("City")>
    Private Property I_PARTNERS_ADDRESSES_City As String Implements I_PARTNERS_ADDRESSES.City
        Get
            Return City
        End Get
        Set(value As String)
            City = value
        End Set
    End Property

    ''' <summary>
    ''' Id of state 
    ''' </summary>
    Public Overridable Overloads Property Id_States(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Long
        Get
            ' Id_States and State are written independently in the same way as Id_Cities and City,
            ' so a caller that changes one must set the other itself.
            Return GetFieldValue(Of Long)(DataTableName, ColumnNames.ID_STATES)
        End Get
        Set(ByVal value As Long)
            SetFieldValue(Of Long)(value, DataTableName, ColumnNames.ID_STATES, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Id_States")>
    Private Property I_PARTNERS_ADDRESSES_Id_States As Long Implements I_PARTNERS_ADDRESSES.Id_States
        Get
            Return Id_States
        End Get
        Set(value As Long)
            Id_States = value
        End Set
    End Property

    ''' <summary>
    ''' Is Postcard Address /For letters/
    ''' </summary>
    Public Overridable Overloads Property Is_Postcard_Address(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            ' The Is_ flags are typed Integer rather than Boolean, so GetFieldValue(Of Integer)
            ' returns a number and callers must test it by value. The same holds for
            ' Is_Delivery_Address and Is_Default_For_Type.
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.IS_POSTCARD_ADDRESS)
        End Get
        Set(ByVal value As Integer)
            SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.IS_POSTCARD_ADDRESS, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Is_Postcard_Address")>
    Private Property I_PARTNERS_ADDRESSES_Is_Postcard_Address As Integer Implements I_PARTNERS_ADDRESSES.Is_Postcard_Address
        Get
            Return Is_Postcard_Address
        End Get
        Set(value As Integer)
            Is_Postcard_Address = value
        End Set
    End Property

    ''' <summary>
    ''' Is Delivery Address
    ''' </summary>
    Public Overridable Overloads Property Is_Delivery_Address(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.IS_DELIVERY_ADDRESS)
        End Get
        Set(ByVal value As Integer)
            SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.IS_DELIVERY_ADDRESS, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Is_Delivery_Address")>
    Private Property I_PARTNERS_ADDRESSES_Is_Delivery_Address As Integer Implements I_PARTNERS_ADDRESSES.Is_Delivery_Address
        Get
            Return Is_Delivery_Address
        End Get
        Set(value As Integer)
            Is_Delivery_Address = value
        End Set
    End Property

    ''' <summary>
    ''' Is Default address for selected type
    ''' </summary>
    Public Overridable Overloads Property Is_Default_For_Type(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As Integer
        Get
            Return GetFieldValue(Of Integer)(DataTableName, ColumnNames.IS_DEFAULT_FOR_TYPE)
        End Get
        Set(ByVal value As Integer)
            ' Setting this flag changes only this row. Nothing here clears the flag on other
            ' addresses that share the same Address_Type, so any such rule must be kept by the
            ' caller.
            SetFieldValue(Of Integer)(value, DataTableName, ColumnNames.IS_DEFAULT_FOR_TYPE, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Is_Default_For_Type")>
    Private Property I_PARTNERS_ADDRESSES_Is_Default_For_Type As Integer Implements I_PARTNERS_ADDRESSES.Is_Default_For_Type
        Get
            Return Is_Default_For_Type
        End Get
        Set(value As Integer)
            Is_Default_For_Type = value
        End Set
    End Property

    ''' <summary>
    ''' Street No
    ''' </summary>
    Public Overridable Overloads Property Street_No(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Street_No is a String, so a value such as "12a" is stored and read back as given
            ' rather than parsed as a number.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.STREET_NO)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.STREET_NO, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Street_No")>
    Private Property I_PARTNERS_ADDRESSES_Street_No As String Implements I_PARTNERS_ADDRESSES.Street_No
        Get
            Return Street_No
        End Get
        Set(value As String)
            Street_No = value
        End Set
    End Property

    ''' <summary>
    ''' State
    ''' </summary>
    Public Overridable Overloads Property State(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' ColumnNames.STATE binds to the bracketed [STATE] property, because no brackets are
            ' needed after the dot.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.STATE)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.STATE, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("State")>
    Private Property I_PARTNERS_ADDRESSES_State As String Implements I_PARTNERS_ADDRESSES.State
        Get
            Return State
        End Get
        Set(value As String)
            State = value
        End Set
    End Property

    ''' <summary>
    ''' Delivery Place Ean
    ''' </summary>
    Public Overridable Overloads Property Delivery_Place_Ean(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            ' Because this is kept as a String, leading zeros in the code survive reads and
            ' writes, which a numeric type would drop.
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.DELIVERY_PLACE_EAN)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.DELIVERY_PLACE_EAN, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Delivery_Place_Ean")>
    Private Property I_PARTNERS_ADDRESSES_Delivery_Place_Ean As String Implements I_PARTNERS_ADDRESSES.Delivery_Place_Ean
        Get
            Return Delivery_Place_Ean
        End Get
        Set(value As String)
            Delivery_Place_Ean = value
        End Set
    End Property

    ''' <summary>
    ''' Billing Place Ean
    ''' </summary>
    Public Overridable Overloads Property Billing_Place_Ean(Optional ByVal param As Object = Nothing, Optional ByVal raiseDataChange As Boolean = True, Optional ByVal isFromUser As Boolean = False) As String
        Get
            Return GetFieldValue(Of String)(DataTableName, ColumnNames.BILLING_PLACE_EAN)
        End Get
        Set(ByVal value As String)
            SetFieldValue(Of String)(value, DataTableName, ColumnNames.BILLING_PLACE_EAN, param, raiseDataChange, isFromUser)
        End Set
    End Property

    <OrmRealDBName("Billing_Place_Ean")>
    Private Property I_PARTNERS_ADDRESSES_Billing_Place_Ean As String Implements I_PARTNERS_ADDRESSES.Billing_Place_Ean
        Get
            Return Billing_Place_Ean
        End Get
        Set(value As String)
            Billing_Place_Ean = value
        End Set
    End Property

    ''' <summary>
    ''' Both constructors only delegate to OrmD and set no field of this class, so ParentId starts
    ''' at 0 until it is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' recordId and recordIdMaster are handed to OrmD unchanged. They are separate from ParentId,
    ''' which this constructor leaves at 0.
    ''' </summary>
    Public Sub New(ByVal recordId As Long, ByVal recordIdMaster As Long)
        MyBase.New(recordId, recordIdMaster)
    End Sub

    ''' <summary>
    ''' This is the backing field for ParentId. Unlike the column properties it lives on this object
    ''' rather than in the store reached by GetFieldValue, so it has no ColumnNames entry and no
    ''' OrmRealDBName attribute.
    ''' </summary>
    Private _ParentId As Long
    ''' <summary>
    ''' This property implements its interface member directly, with no private twin. Its setter
    ''' never calls SetFieldValue, so none of the raiseDataChange or isFromUser handling applies to
    ''' it.
    ''' </summary>
    Public Property ParentId As Long Implements I_PARTNERS_ADDRESSES.ParentId
        Get
            Return _ParentId
        End Get
        Set(value As Long)
            _ParentId = value
        End Set
    End Property

End Class
