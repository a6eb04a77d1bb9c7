' Stand-in part: the ERP program's own firm database, kept here in SQLite through Mono's
' Mono.Data.Sqlite provider (registered in Mono's machine.config). Records are stored as they
' come: every field a D_* record has set becomes a column of its table, added on first use.
Imports System.Data.Common
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Friend NotInheritable Class ErpDatabase
    Implements IDisposable

    Friend Const ProviderName As String = "Mono.Data.Sqlite"

    ''' <summary>Base tables with the keys the stand-in's own SQL uses; other columns come with the records.</summary>
    Private Shared ReadOnly Schema As String() = {
        "CREATE TABLE USERS(NAME TEXT PRIMARY KEY, PASSWORD_HASH TEXT)",
        "CREATE TABLE DOCUMENT_TYPES(ID INTEGER PRIMARY KEY, CODE TEXT, NAME TEXT, BUSSINES_CYCLE_NAME TEXT, STOCK_DIRECTION INT)",
        "CREATE TABLE DOCUMENTS(ID INTEGER PRIMARY KEY, ID_DOCUMENT_TYPES INTEGER, NS_NUMBER TEXT, NS_CODE TEXT, NS_EVID_CODE TEXT, PARTNER_REG TEXT)",
        "CREATE TABLE DOCUMENT_ITEMS(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE SHARED_ENCLOSURES(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER, MODULE_ID INT)",
        "CREATE TABLE PARTNERS(ID INTEGER PRIMARY KEY, NS_NUMBER TEXT, REG TEXT)",
        "CREATE TABLE PARTNERS_ADDRESSES(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE PARTNERS_BANKACCOUNTS(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE PARTNERS_CONTACTS(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE PARTNERS_CONTACTS_DATA(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE STOCKS(ID INTEGER PRIMARY KEY, CODE TEXT, NAME TEXT, STOCK_TYPE INT, VALUATION_TYPE INT, INACTIVE INT)",
        "CREATE TABLE STOCK_ITEMS(ID INTEGER PRIMARY KEY, NS_NUMBER TEXT)",
        "CREATE TABLE STOCK_ITEMS_GROUPS(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE STOCK_ITEMS_PARAMS(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE STOCK_ITEMS_ACCESSORIES(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE STOCK_ITEMS_ALTERNATIVES(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE STOCK_ITEMS_CODES(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE STOCK_ITEMS_PARTNERS(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE STOCK_ITEMS_MU(ID INTEGER PRIMARY KEY, ID_MASTER INTEGER)",
        "CREATE TABLE BATCH_PROPERTY_VALUES(ID INTEGER PRIMARY KEY, PROPERTY_NUMBER INT, TEXT TEXT, UNIQUE(PROPERTY_NUMBER, TEXT))",
        "CREATE TABLE STOCK_ITEM_GROUPS(ID INTEGER PRIMARY KEY, NS_NUMBER TEXT, NS_CODE TEXT, NAME TEXT, ID_PARENT INTEGER)",
        "CREATE TABLE STOCK_BALANCES(ID INTEGER PRIMARY KEY, ID_STOCKS INTEGER, ID_STOCK_ITEMS INTEGER, BALANCE DECIMAL, RESERVATED DECIMAL, PRICE DECIMAL, UNIQUE(ID_STOCKS, ID_STOCK_ITEMS))",
        "CREATE TABLE STOCK_PROP_BALANCES(ID INTEGER PRIMARY KEY, ID_STOCKS INTEGER, ID_STOCK_ITEMS INTEGER, PROPERTY_NUMBER INT, PROPERTY_ID INTEGER, BALANCE DECIMAL, UNIQUE(ID_STOCKS, ID_STOCK_ITEMS, PROPERTY_NUMBER, PROPERTY_ID))",
        "CREATE TABLE IA_TREE(ID INTEGER PRIMARY KEY, VARIANT INT, ID_PARENT INTEGER, TREE_LEVEL INT, CODE TEXT, NAME TEXT, IS_BREAKDOWN INT)",
        "CREATE TABLE PRICING_LIST(ID INTEGER PRIMARY KEY, ID_PARTNERS INTEGER, ID_STOCK_ITEMS INTEGER, PRICE DECIMAL, UNIQUE(ID_PARTNERS, ID_STOCK_ITEMS))",
        "CREATE TABLE PRICING_LIST_OTHER(ID INTEGER PRIMARY KEY, ID_PARTNERS INTEGER, ID_STOCK_ITEM_GROUPS INTEGER, CALCULATION_TYPE INT, PERCENTAGE DECIMAL)",
        "CREATE TABLE PRICING_LIST_FIXED(ID INTEGER PRIMARY KEY, CATALOG_CODE TEXT, ID_STOCK_ITEMS INTEGER, ID_STOCKS INTEGER, PRICE DECIMAL, PRICE_VAT DECIMAL, UNIQUE(CATALOG_CODE, ID_STOCK_ITEMS))"}

    ''' <summary>The firm's catalogues that a new database starts with (table, columns, rows).</summary>
    Private Shared ReadOnly Seed As (Table As String, Columns As String(), Rows As Object()())() = {
        ("DOCUMENT_TYPES", {"ID", "CODE", "NAME", "BUSSINES_CYCLE_NAME", "STOCK_DIRECTION"},
            {New Object() {1L, "PRI", "Stock receipt", "Stock", 1}, New Object() {2L, "VYD", "Stock issue", "Stock", -1},
             New Object() {3L, "FAV", "Issued invoice", "Sales", -1}, New Object() {4L, "OBJ", "Received order", "Sales", 0}}),
        ("STOCKS", {"ID", "CODE", "NAME", "STOCK_TYPE", "VALUATION_TYPE", "INACTIVE"},
            {New Object() {1L, "MAIN", "Main stock", CInt(eStocksStockType.Goods), CInt(eStocksValuationType.ByAverage), 0},
             New Object() {2L, "MAT", "Material stock", CInt(eStocksStockType.Material), CInt(eStocksValuationType.ByFIFO), 0}}),
        ("IA_TREE", {"ID", "VARIANT", "ID_PARENT", "TREE_LEVEL", "CODE", "NAME", "IS_BREAKDOWN"},
            {New Object() {1L, 1, 0L, 1, "C1", "Head office", 1}, New Object() {2L, 1, 1L, 2, "C11", "Sales", 0},
             New Object() {3L, 2, 0L, 1, "P1", "Projects", 0}}),
        ("STOCK_ITEM_GROUPS", {"ID", "NS_NUMBER", "NS_CODE", "NAME", "ID_PARENT"},
            {New Object() {1L, "1", "GOODS", "Goods", 0L}, New Object() {2L, "1.1", "TOOLS", "Tools", 1L}})}

    Private ReadOnly paConnection As DbConnection
    Private ReadOnly paColumns As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)

    Public ReadOnly Property ConnectionString As String

    Private Sub New(path As String)
        ConnectionString = "Data Source=" & path & ";Version=3"
        paConnection = DbProviderFactories.GetFactory(ProviderName).CreateConnection()
        paConnection.ConnectionString = ConnectionString
        paConnection.Open()
    End Sub

    ''' <summary>Opens the firm database and checks the user; a missing file is a new firm owned by this user.</summary>
    Public Shared Function Open(path As String, userName As String, password As String, ByRef result As eConnectResult) As ErpDatabase
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(path)) Then
            result = eConnectResult.OpenFirm_CantConnect
            Return Nothing
        End If
        Dim isNew = Not IO.File.Exists(path)
        Dim db As New ErpDatabase(path)
        If isNew Then db.Create(userName, password)
        Dim stored = db.Scalar("SELECT PASSWORD_HASH FROM USERS WHERE NAME = @name", "@name", userName)
        If stored Is Nothing OrElse Not stored.Equals(Hash(password)) Then
            db.Dispose()
            result = eConnectResult.OpenFirm_CantLogOn
            Return Nothing
        End If
        result = eConnectResult.OK
        Return db
    End Function

    Private Shared Function Hash(password As String) As String
        Using sha = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(If(password, String.Empty))))
        End Using
    End Function

    Private Sub Create(userName As String, password As String)
        For Each ddl In Schema
            Execute(ddl)
        Next
        Execute("INSERT INTO USERS(NAME, PASSWORD_HASH) VALUES(@name, @hash)", "@name", userName, "@hash", Hash(password))
        For Each s In Seed
            For Each row In s.Rows
                Insert(s.Table, s.Columns.Select(Function(c, i) New KeyValuePair(Of String, Object)(c, row(i))))
            Next
        Next
    End Sub

    Public Function BeginTransaction() As DbTransaction
        Return paConnection.BeginTransaction()
    End Function

    Private Function Command(sql As String, args As Object()) As DbCommand
        Dim cmd = paConnection.CreateCommand()
        cmd.CommandText = sql
        For i = 0 To args.Length - 1 Step 2
            Dim p = cmd.CreateParameter()
            p.ParameterName = CStr(args(i))
            p.Value = ToDb(args(i + 1))
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    ''' <summary>Runs SQL whose values come as name, value pairs.</summary>
    Public Function Execute(sql As String, ParamArray args As Object()) As Integer
        Using cmd = Command(sql, args)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function Scalar(sql As String, ParamArray args As Object()) As Object
        Using cmd = Command(sql, args)
            Dim value = cmd.ExecuteScalar()
            Return If(value Is DBNull.Value, Nothing, value)
        End Using
    End Function

    Public Function Query(sql As String, ParamArray args As Object()) As DataTable
        Using cmd = Command(sql, args), reader = cmd.ExecuteReader()
            Dim table As New DataTable
            table.Load(reader)
            Return table
        End Using
    End Function

    ''' <summary>Inserts one row, adding the columns the table lacks, and returns its ID.</summary>
    Public Function Insert(table As String, fields As IEnumerable(Of KeyValuePair(Of String, Object))) As Long
        Dim list = fields.Where(Function(f) f.Value IsNot Nothing).ToList()
        Dim known = ColumnsOf(table)
        For Each f In list
            If Not Regex.IsMatch(f.Key, "^[A-Za-z_][A-Za-z0-9_]*$") Then Throw New ArgumentException($"Field name '{f.Key}' is not valid.")
            If known.Add(f.Key) Then Execute($"ALTER TABLE {table} ADD COLUMN ""{f.Key}"" {SqlType(f.Value)}")
        Next
        Dim args = list.SelectMany(Function(f, i) New Object() {"@p" & i, f.Value}).ToArray()
        Execute($"INSERT INTO {table}({String.Join(", ", list.Select(Function(f) """" & f.Key & """"))}) VALUES({String.Join(", ", list.Select(Function(f, i) "@p" & i))})", args)
        Return CLng(Scalar("SELECT last_insert_rowid()"))
    End Function

    Private Function ColumnsOf(table As String) As HashSet(Of String)
        Dim columns As HashSet(Of String) = Nothing
        If Not paColumns.TryGetValue(table, columns) Then
            columns = New HashSet(Of String)(Query($"PRAGMA table_info({table})").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name"))), StringComparer.OrdinalIgnoreCase)
            paColumns(table) = columns
        End If
        Return columns
    End Function

    ''' <summary>Declared types that Mono.Data.Sqlite reads back as the CLR type that was stored.</summary>
    Private Shared Function SqlType(value As Object) As String
        Select Case True
            Case TypeOf value Is Long : Return "INTEGER"
            Case TypeOf value Is Integer, TypeOf value Is Short, TypeOf value Is [Enum] : Return "INT"
            Case TypeOf value Is Decimal, TypeOf value Is Double, TypeOf value Is Single : Return "DECIMAL"
            Case TypeOf value Is Date : Return "DATETIME"
            Case TypeOf value Is Boolean : Return "BIT"
            Case TypeOf value Is Byte() : Return "BLOB"
            Case Else : Return "TEXT"
        End Select
    End Function

    Private Shared Function ToDb(value As Object) As Object
        If value Is Nothing Then Return DBNull.Value
        If TypeOf value Is [Enum] Then Return Convert.ToInt32(value)
        Return value
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        paConnection.Dispose()
    End Sub
End Class
