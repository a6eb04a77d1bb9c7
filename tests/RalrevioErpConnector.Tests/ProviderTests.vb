Imports System.CodeDom.Compiler
Imports System.Data.Common
Imports System.IO
Imports System.Reflection

''' <summary>
''' The connector's features through the stand-in provider (stubs/ErpProvider), which the build puts beside
''' these tests; the test directory is the program directory. One class, so these run one by one.
''' </summary>
Public Class ProviderTests
    Implements IDisposable

    ''' <summary>
    ''' CodeBase is a file URI of the test assembly's location, and LocalPath turns it into a path.
    ''' The connector loads its provider from this directory.
    ''' </summary>
    Private Shared ReadOnly ProgramDir As String = Path.GetDirectoryName(New Uri(GetType(ProviderTests).Assembly.CodeBase).LocalPath)
    ''' <summary>
    ''' A per-instance folder that holds the test databases and, in the version test, the compiled
    ''' provider.
    ''' </summary>
    Private ReadOnly paTempDir As String = Path.Combine(Path.GetTempPath(), "erp-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' One options object that asks for all tables, shared by every test.
    ''' </summary>
    Private Shared ReadOnly All As New WebApiLoadingOptions({WebApiLoadingOptions.AllTables})

    Public Sub New()
        Directory.CreateDirectory(paTempDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' An IOException, for example from a file still held open, is ignored so that removing the
        ' folder cannot fail a test.
        Try
            Directory.Delete(paTempDir, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>
    ''' Paths to database files in the test's folder; a different name gives a separate firm.
    ''' </summary>
    Private Function Db(Optional name As String = "firm.db") As String
        Return Path.Combine(paTempDir, name)
    End Function

    ''' <summary>
    ''' Returns a connector already connected to firm.db as admin; the caller disposes it.
    ''' </summary>
    Private Function Connected() As IOnixConnector
        Dim erp As IOnixConnector = New OnixConnector(ProgramDir)
        Assert.Equal(eConnectResult.OK, erp.ConnectDB(New ConnectDBParams(Db(), "admin", "secret")).Result)
        Return erp
    End Function

    ''' <summary>Runs an export's SQL on its connection string with the values the Get* call took.</summary>
    Private Shared Function Rows(table As ITableSql, ParamArray args As Object()) As DataTable
        ' Reads the exported SQL through its own connection from the "Mono.Data.Sqlite" provider
        ' factory, apart from the connector.
        Using connection = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection()
            connection.ConnectionString = table.ConnectionString
            connection.Open()
            Using cmd = connection.CreateCommand()
                cmd.CommandText = table.Sql
                ' args are name and value pairs, with names at even indexes. For example
                ' ("@documentTypeId", 1L) adds one parameter; an odd count would read past the end
                ' of the array.
                For i = 0 To args.Length - 1 Step 2
                    Dim p = cmd.CreateParameter()
                    p.ParameterName = CStr(args(i))
                    p.Value = args(i + 1)
                    cmd.Parameters.Add(p)
                Next
                ' DataTable.Load creates the columns even when the query returns no rows, so a row
                ' count of zero can be checked.
                Dim result As New DataTable
                Using reader = cmd.ExecuteReader()
                    result.Load(reader)
                End Using
                Return result
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Saves a stock item with one group and one code, then finds its ID by reading all stock items
    ''' back. Names must therefore be unique within a test.
    ''' </summary>
    Private Shared Function SaveStockItem(erp As IOnixConnector, name As String) As Long
        Dim item = erp.StockItems.GetEmptyStockItem()
        item.RecordExternalIdentificator = name
        item.Name = name
        item.Default_Price = 12.5D
        item.StockItemGroups.Add(New StockItemGroup With {.Ns_Number = "1.1", .Name = "Tools"})
        item.StockItemCodes.Add(New StockItemCode With {.Type_Name = "EAN", .Code = "8580000000017"})
        ' This item is expected to save with warnings, not a plain OK.
        Assert.Equal(eResultType.OKWithWarnings, erp.StockItems.SaveStockItem(item).MessageType)
        Return Rows(erp.StockItems.GetStockItems(All).First()).AsEnumerable().Single(Function(r) r.Field(Of String)("NAME") = name).Field(Of Long)("ID")
    End Function

    ''' <summary>A receipt (type 1) of the stock item with one line per amount, batch property 1 set.</summary>
    Private Shared Function Receipt(erp As IOnixConnector, itemId As Long, ParamArray amounts As Decimal()) As I_DOCUMENTS
        Dim doc = erp.Documents.GetEmptyDocument()
        doc.RecordExternalIdentificator = "D-1"
        ' Document type 1 is a receipt. The partner registration number matches the partner saved
        ' in the export test.
        doc.DocumentTypeId = 1
        doc.Partner_Reg = "12345678"
        For Each amount In amounts
            Dim line = doc.AddItem()
            line.Id_Stocks = 1
            line.Id_Stock_Items = itemId
            line.User_Amount = amount
            line.Unit_Price = 10D
            ' The batch text is built from the amount, so 10D gives "LOT-10" and 5D gives "LOT-5",
            ' as checked when batch balances are read.
            line.Value_Name_1 = "LOT-" & amount
        Next
        Return doc
    End Function

    <Fact>
    Public Sub LoadsTheProviderAndDisposeUnloadsIt()
        Dim erp As IOnixConnector = New OnixConnector(ProgramDir)
        ' A new connector starts disconnected, yet its sub-connectors are already available.
        Assert.Equal(eConnectState.Disconnected, erp.DBConnectionState)
        Assert.NotNull(erp.Documents)
        erp.Dispose()
        ' After Dispose, member access throws NullReferenceException, which shows the provider was
        ' released.
        Assert.Throws(Of NullReferenceException)(Function() erp.Documents)
    End Sub

    <Fact>
    Public Sub ConnectsWithBothParamsAndDisconnects()
        Using erp As IOnixConnector = New OnixConnector(ProgramDir)
            Assert.Equal(eConnectResult.OK, erp.ConnectDB(New ConnectDBParams(Db(), "admin", "secret")).Result)
            Assert.Equal(eConnectState.Connected, erp.DBConnectionState)
            erp.DisconnectDB()
            Assert.Equal(eConnectState.Disconnected, erp.DBConnectionState)
            ' The Web API parameters connect to the same file again after a disconnect.
            Assert.Equal(eConnectResult.OK, erp.ConnectDB(New ConnectDBParamsWebApi(Db(), "admin", "secret", "localhost", 3050)).Result)
            Assert.Equal(eConnectState.Connected, erp.DBConnectionState)
        End Using
    End Sub

    <Fact>
    Public Sub SavesReadsBackAndDeletesADocument()
        Using erp = Connected()
            ' Stock item 1 is used without saving one first.
            Dim doc = Receipt(erp, 1, 10D, 5D)
            doc.Subject = "Delivery"
            Dim enclosure As I_iD_SHARED_ENCLOSURES = New iD_SHARED_ENCLOSURES With {.Name = "note"}
            doc.Enclosures.Add(enclosure)
            ' SaveDocuments returns one result per document, carrying its external identificator.
            Dim result = erp.Documents.SaveDocuments({doc}).Single()
            Assert.Equal("D-1", result.RecordExternalIdentificator)

            Dim types = Rows(erp.Documents.GetDocumentTypes(All).Single())
            Assert.Contains("PRI", types.AsEnumerable().Select(Function(r) r.Field(Of String)("CODE")))
            ' With these options, SubTables(0) holds the lines and SubTables(1) the enclosures.
            Dim exported = erp.Documents.GetDocuments(New WebApiLoadingOptions({"docitems", DocumentLoadingOptions.Enclosures}), 1).Single()
            ' The @documentTypeId parameter must match the type passed to GetDocuments.
            Assert.Equal("Delivery", Rows(exported, "@documentTypeId", 1L).Rows(0)("SUBJECT"))
            Assert.Equal({10D, 5D}, Rows(exported.SubTables(0), "@documentTypeId", 1L).AsEnumerable().Select(Function(r) r.Field(Of Decimal)("USER_AMOUNT")))
            Assert.Equal("note", Rows(exported.SubTables(1)).Rows(0)("NAME"))
            ' Empty options give no subtables.
            Assert.Empty(erp.Documents.GetDocuments(New WebApiLoadingOptions(New String() {}), 1).Single().SubTables)

            ' DocumentNumber(1, "1") names the saved document. Deleting it a second time returns
            ' Error instead of throwing.
            Assert.Equal(eResultType.OK, erp.Documents.Delete(New DocumentNumber(1, "1")).MessageType)
            ' Running the earlier export SQL again finds no rows, because the export is a query
            ' run on demand, not a copy of the data.
            Assert.Equal(0, Rows(exported, "@documentTypeId", 1L).Rows.Count)
            Assert.Equal(eResultType.Error, erp.Documents.Delete(New DocumentNumber(1, "1")).MessageType)
        End Using
    End Sub

    <Fact>
    Public Sub SavesAPartnerWithItsLists()
        Using erp = Connected()
            Dim partner = erp.Partners.GetEmptyPartner()
            partner.RecordExternalIdentificator = "P-1"
            partner.Name = "Acme"
            partner.City = "Bratislava"
            ' With ImportingDeliveryAddress False, the DaCity value is set but no DACITY column
            ' reaches the export.
            partner.ImportingDeliveryAddress = False
            partner.DaCity = "Nitra"
            partner.Addresses.Add(New D_PARTNERS_ADDRESSES)
            partner.BankAccounts.Add(New D_PARTNERS_BANKACCOUNTS With {.Account_No = "SK31"})
            Dim contact As New D_PARTNERS_CONTACTS
            contact.ContactsData.Add(New D_PARTNERS_CONTACTS_DATA)
            partner.Contacts.Add(contact)
            Assert.Equal("P-1", erp.Partners.SavePartners({partner}).Single().RecordExternalIdentificator)

            Dim exported = erp.Partners.GetPartners(All).Single()
            Dim row = Rows(exported).Rows(0)
            Assert.Equal("Bratislava", row("CITY"))
            Assert.False(row.Table.Columns.Contains("DACITY"))
            ' Subtables come in a fixed order, and contact data is nested under CONTACTS, as the
            ' next lines rely on.
            Assert.Equal({"ADDRESSES", "BANKACCOUNTS", "CONTACTS"}, exported.SubTables.Select(Function(t) t.Name))
            Assert.Equal("SK31", Rows(exported.SubTables(1)).Rows(0)("ACCOUNT_NO"))
            Assert.Equal(1, Rows(exported.SubTables(2).SubTables.Single()).Rows.Count)
            ' The option "BankAccounts" selects the BANKACCOUNTS table despite the different case.
            Assert.Equal({"BANKACCOUNTS"}, erp.Partners.GetPartners(New WebApiLoadingOptions({"BankAccounts"})).Single().SubTables.Select(Function(t) t.Name))

            Dim unnamed = erp.Partners.GetEmptyPartner()
            unnamed.RecordExternalIdentificator = "P-2"
            ' A partner without a name gets an Error result rather than an exception.
            Assert.Equal(eResultType.Error, erp.Partners.SavePartners({unnamed}).Single().MessageType)
        End Using
    End Sub

    <Fact>
    Public Sub SavesAStockItemAndReadsItsBalances()
        Using erp = Connected()
            Dim itemId = SaveStockItem(erp, "Hammer")
            ' Only groups and codes are requested, so lists(0) holds groups and lists(1) holds
            ' codes.
            Dim lists = erp.StockItems.GetStockItems(New WebApiLoadingOptions({StockItemLoadingOptions.Groups, StockItemLoadingOptions.Codes})).Single().SubTables
            Assert.Equal("Tools", Rows(lists(0)).Rows(0)("NAME"))
            Assert.Equal("8580000000017", Rows(lists(1)).Rows(0)("CODE"))
            ' A receipt of 10 and 5 and an issue of 3 leave a balance of 15 − 3 = 12.
            erp.Documents.SaveDocuments({Receipt(erp, itemId, 10D, 5D)})
            Dim issue = erp.Documents.GetEmptyDocument()
            issue.RecordExternalIdentificator = "D-2"
            issue.DocumentTypeId = 2
            Dim line = issue.AddItem()
            line.Id_Stocks = 1
            line.Id_Stock_Items = itemId
            line.User_Amount = 3D
            erp.Documents.SaveDocuments({issue})

            Dim balance As New StockItemBalance
            balance.Fill(Rows(erp.StockItems.GetBalances(All)).Rows(0))
            ' StockPrice is 10, the receipt lines' unit price, not the item's 12.5 default price.
            Assert.Equal(("MAIN", itemId, 12D, 10D), (balance.StockCode, balance.StockItemId, balance.Balance, balance.StockPrice))

            ' The call takes the stock item, stock 1 and property 1, and the same values are bound
            ' as SQL parameters.
            Dim batch = Rows(erp.StockItems.GetBalanceForBatchProperty(All, itemId, 1, 1), "@stockItemId", itemId, "@stockId", 1L, "@propertyNumber", 1).AsEnumerable().Select(
                Function(r)
                    Dim b As New StockItemPropBalance
                    b.Fill(r, "PROPERTY_ID")
                    Return (b.PropertyText, b.Balance)
                End Function)
            ' Sorted by descending balance. The issue line had no batch text, and each lot keeps
            ' the amount it received.
            Assert.Equal({("LOT-10", 10D), ("LOT-5", 5D)}, batch.OrderBy(Function(b) b.Balance).Reverse())
        End Using
    End Sub

    <Fact>
    Public Sub ExportsStocksEnclosuresPricingListsIaAndGroups()
        Using erp = Connected()
            Dim itemId = SaveStockItem(erp, "Saw")
            Dim partner = erp.Partners.GetEmptyPartner()
            partner.Name = "Acme"
            partner.Reg = "12345678"
            erp.Partners.SavePartners({partner})
            Dim doc = Receipt(erp, itemId, 1D)
            doc.Enclosures.Add(New iD_SHARED_ENCLOSURES With {.Name = "scan"})
            erp.Documents.SaveDocuments({doc})

            ' The stock export holds two stocks, although only stock 1 is used here.
            Assert.Equal(2, Rows(erp.Stocks.GetStocks(All).Single()).Rows.Count)
            ' The enclosure ID is taken from the document export's second subtable and then used
            ' to fetch that enclosure alone.
            Dim enclosureId = Rows(erp.Documents.GetDocuments(All, 1).Single().SubTables(1)).Rows(0).Field(Of Long)("ID")
            Assert.Equal("scan", Rows(erp.Enclosures.GetEnclosure(All, enclosureId).Single(), "@idRecord", enclosureId).Rows(0)("NAME"))
            ' The BASE catalog price equals the stock item's default price of 12.5.
            Assert.Equal(12.5D, Rows(erp.PricingLists.GetCatalogPricingLists(All, "BASE").Single(), "@pricingCatalogCode", "BASE").Rows(0)("PRICE"))
            Assert.Equal(10D, Rows(erp.PricingLists.GetPartnersPricingLists(All).Single()).Rows(0)("PRICE"))
            Assert.Single(erp.PricingLists.GetPartnersSIGroupPricingLists(All))
            ' Internal accounting variant 1 returns these two names in this order.
            Assert.Equal({"Head office", "Sales"}, Rows(erp.InternalAccounting.GetIA(All, 1).Single(), "@variant", 1).AsEnumerable().Select(Function(r) r.Field(Of String)("NAME")))
            Dim groups = erp.StockItemGroups.GetStockItemGroups(All).Single()
            Assert.Equal(2, Rows(groups).Rows.Count)
            ' The groups export has one subtable, named by the Enclosures option constant.
            Assert.Equal(StockItemGroupsLoadingOptions.Enclosures, groups.SubTables.Single().Name)
        End Using
    End Sub

    <Theory>
    <InlineData(9, 5)>
    <InlineData(10, 0)>
    Public Sub AProviderOfAnotherVersionIsIncompatible(major As Integer, minor As Integer)
        ' A provider that reports only its version, compiled into its own program directory.
        For Each dll In {"Ralrevio.Erp.Connector.dll", "Ralrevio.Erp.Orm.dll"}
            ' The connector and ORM assemblies are copied so the compiled provider can reference
            ' them and load beside them.
            File.Copy(Path.Combine(ProgramDir, dll), Path.Combine(paTempDir, dll))
        Next
        ' Builds one getter returning null for each of the eight sub-connectors, for example
        ' "public IDocumentsConnector Documents { get { return null; } }".
        Dim members = String.Join(" ", {"Documents", "Stocks", "Partners", "StockItems", "Enclosures", "PricingLists", "InternalAccounting", "StockItemGroups"}.Select(
            Function(n) $"public I{n}Connector {n} {{ get {{ return null; }} }}"))
        ' The provider class derives from MarshalByRefObject, implements IOnixConnector and
        ' reports the version from the theory's data.
        Dim source = "using Ralrevio.Erp.Connector; namespace Ralrevio.Erp.Connector.Provider { public class Provider : System.MarshalByRefObject, IOnixConnector { " &
            $"public int VersionMajor {{ get {{ return {major}; }} }} public int VersionMinor {{ get {{ return {minor}; }} }} " &
            "public eConnectState DBConnectionState { get { return eConnectState.Disconnected; } } public void DisconnectDB() { } public void Dispose() { } " &
            "public ConnectionDBResult ConnectDB(ConnectDBParams p) { return null; } public ConnectionDBResult ConnectDB(ConnectDBParamsWebApi p) { return null; } " &
            members & " } }"
        ' The output file is named Ralrevio.Erp.Connector.Provider.dll in the temporary folder,
        ' which is then passed to the connector as its program directory.
        Dim parameters As New CompilerParameters({"System.dll", Path.Combine(paTempDir, "Ralrevio.Erp.Connector.dll")}, Path.Combine(paTempDir, "Ralrevio.Erp.Connector.Provider.dll"))
        Dim compiled = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(parameters, source)
        ' An empty error list makes sure the later failure comes from the version check, not from
        ' compilation.
        Assert.Empty(compiled.Errors)

        ' Loading the compiled provider must throw IncompatibleException carrying both the
        ' provider's and the connector's versions.
        Dim ex = Assert.Throws(Of IncompatibleException)(Function() New OnixConnector(paTempDir))
        Assert.Equal(New Version(major, minor), ex.OnixVersion)
        Assert.Equal(OnixConnector.Version, ex.ConnectorVersion)
    End Sub

    <Fact>
    Public Sub AFailedConnectUnloadsTheProviderOnlyForInitCodes()
        Using erp As IOnixConnector = New OnixConnector(ProgramDir)
            Assert.Equal(eConnectResult.OK, erp.ConnectDB(New ConnectDBParams(Db(), "admin", "secret")).Result)
            erp.DisconnectDB()
            ' A wrong password and a missing file return their codes without unloading the
            ' provider, so the next connect still succeeds.
            Assert.Equal(eConnectResult.OpenFirm_CantLogOn, erp.ConnectDB(New ConnectDBParams(Db(), "admin", "wrong")).Result)
            Assert.Equal(eConnectResult.OpenFirm_CantConnect, erp.ConnectDB(New ConnectDBParams(Path.Combine(paTempDir, "missing", "firm.db"), "admin", "secret")).Result)
            Assert.Equal(eConnectResult.OK, erp.ConnectDB(New ConnectDBParams(Db(), "admin", "secret")).Result)

            ' An empty path gives Init_OtherError, which unloads the provider, so the next member
            ' access throws NullReferenceException.
            Assert.Equal(eConnectResult.Init_OtherError, erp.ConnectDB(New ConnectDBParams("", "admin", "secret")).Result)
            Assert.Throws(Of NullReferenceException)(Function() erp.DBConnectionState)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectDBClosesTheOpenFirmFirst()
        Using erp = Connected()
            ' The provider opens one firm at a time; the connector disconnects the first.
            Assert.Equal(eConnectResult.OK, erp.ConnectDB(New ConnectDBParams(Db("second.db"), "admin", "secret")).Result)
            Assert.Equal(eConnectState.Connected, erp.DBConnectionState)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnhandledFaultLeavesTheConnectorFaulted()
        Using erp = Connected()
            ' Raise the host domain's UnhandledException event for the handler this connector registered.
            Dim field = GetType(AppDomain).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).First(Function(f) f.FieldType Is GetType(UnhandledExceptionEventHandler))
            Dim handlers = CType(field.GetValue(AppDomain.CurrentDomain), UnhandledExceptionEventHandler).GetInvocationList()
            ' Only handlers whose target is this connector are invoked, with IsTerminating False,
            ' so other subscribers never run.
            For Each handler In handlers.Where(Function(h) h.Target Is erp)
                handler.DynamicInvoke(AppDomain.CurrentDomain, New UnhandledExceptionEventArgs(New InvalidOperationException("fault"), False))
            Next
            Assert.Equal(eConnectState.Faulted, erp.DBConnectionState)
            erp.DisconnectDB()
            ' DisconnectDB does not clear the Faulted state.
            Assert.Equal(eConnectState.Faulted, erp.DBConnectionState)
        End Using
    End Sub
End Class
