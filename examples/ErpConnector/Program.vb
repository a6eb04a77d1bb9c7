' Part 001's start: opens an OnixConnector on the program directory that holds the provider
' (here the stand-in from stubs/ErpProvider), saves a stock item, a partner and a document,
' reads them back through the exports by running the SQL they return, and deletes the document.
' Usage: mono ErpConnector.exe [programDirectory] [databasePath]
Imports System.Data.Common

Module Program
    Function Main(args As String()) As Integer
        ' Both arguments are optional. Without the first, the provider is looked for in the
        ' executable's own directory. Without the second, a database file with a random name is
        ' created in the temp directory, so such a run starts on a database of its own.
        Dim programDir = If(args.Length > 0, IO.Path.GetFullPath(args(0)), AppDomain.CurrentDomain.BaseDirectory)
        Dim dbPath = If(args.Length > 1, IO.Path.GetFullPath(args(1)), IO.Path.Combine(IO.Path.GetTempPath(), $"erp-example-{Guid.NewGuid():N}.db"))
        ' The single loading option names AllTables, asking each export for all its sub-tables.
        ' The sub-table loops and the SubTables(0) and SubTables(1) lookups below rely on that.
        Dim all As New WebApiLoadingOptions({WebApiLoadingOptions.AllTables})

        ' Using disposes the connector when the block ends, including on the early Return 1 below.
        Using erp As IOnixConnector = New OnixConnector(programDir)
            Dim connected = erp.ConnectDB(New ConnectDBParams(dbPath, "admin", "secret"))
            Console.WriteLine($"provider loaded from {programDir}; ConnectDB: {connected.Result} {connected.ResultErrorInfo}; state {erp.DBConnectionState}")
            ' Any connect result other than OK ends the run with exit code 1.
            If connected.Result <> eConnectResult.OK Then Return 1

            ' stock item with a group, then its id from the export
            Dim item = erp.StockItems.GetEmptyStockItem()
            ' The external identificator comes back in each Result, which is how Print labels the
            ' outcome of each saved record.
            item.RecordExternalIdentificator = "SI-1"
            item.Name = "Hammer"
            item.Default_Price = 12.5D
            item.Default_Price_Vat = 15D
            item.StockItemGroups.Add(New StockItemGroup With {.Ns_Number = "1.1", .Name = "Tools"})
            item.StockItemCodes.Add(New StockItemCode With {.Type_Name = "EAN", .Code = "8580000000017", .Is_Default = 1})
            item.StockItemMeasureUnits.Add(New StockItemMeasureUnit With {.Name = "box", .Code = "BOX", .Coefficient = 12D})
            Print("SaveStockItem", {erp.StockItems.SaveStockItem(item)})
            ' The export returns SQL, not rows, and Rows runs it. itemId comes from the first row,
            ' which is the item just saved only if the database held no stock items before, as
            ' with the fresh temp database.
            Dim items = Rows(erp.StockItems.GetStockItems(all).First())
            Dim itemId = items.Rows(0).Field(Of Long)("ID")
            Console.WriteLine($"    STOCK_ITEMS: {String.Join(", ", items.Rows.Cast(Of DataRow).Select(Function(r) $"{r("ID")} {r("NS_NUMBER")} {r("NAME")}"))}")
            ' The export is called again just to list each sub-table with its row count; each
            ' sub-table's SQL runs without bound values.
            For Each t In erp.StockItems.GetStockItems(all).First().SubTables
                Console.WriteLine($"    {t.Name}: {Rows(t).Rows.Count} row(s)")
            Next

            ' partner with an address, a bank account and a contact
            Dim partner = erp.Partners.GetEmptyPartner()
            partner.RecordExternalIdentificator = "P-1"
            partner.Name = "Acme Ltd"
            partner.Reg = "12345678"
            partner.City = "Bratislava"
            partner.Addresses.Add(New D_PARTNERS_ADDRESSES With {.City = "Kosice"})
            partner.BankAccounts.Add(New D_PARTNERS_BANKACCOUNTS With {.Account_No = "SK3112000000198742637541"})
            partner.Contacts.Add(New D_PARTNERS_CONTACTS)
            Print("SavePartners", erp.Partners.SavePartners({partner}))
            ' Flatten also reaches sub-tables of sub-tables, so nested tables are printed along
            ' with the top-level ones.
            For Each t In Flatten(erp.Partners.GetPartners(all))
                Console.WriteLine($"    {t.Name}: {Rows(t).Rows.Count} row(s)")
            Next

            ' a receipt with two items (one carrying batch property 1) and an enclosure
            Dim doc = erp.Documents.GetEmptyDocument()
            doc.RecordExternalIdentificator = "D-1"
            doc.DocumentTypeId = 1
            ' The document refers to the partner by registration number, not by id.
            doc.Partner_Reg = partner.Reg
            doc.Subject = "Delivery of hammers"
            ' Two item lines of 10 and 5 units, each with its own text in Value_Name_1.
            For Each line In {(10D, "LOT-A"), (5D, "LOT-B")}
                Dim docItem = doc.AddItem()
                ' Stock id 1 is the same stock later passed to GetBalanceForBatchProperty and to
                ' Rows as @stockId.
                docItem.Id_Stocks = 1
                docItem.Id_Stock_Items = itemId
                docItem.Stock_Items_Name = item.Name
                docItem.User_Amount = line.Item1
                docItem.Unit_Price = 10D
                docItem.Value_Name_1 = line.Item2
            Next
            Dim enclosure As I_iD_SHARED_ENCLOSURES = New iD_SHARED_ENCLOSURES With {.Name = "delivery-note", .Extension = "txt"}
            ' The content is set by column name ENCLOSURE, the same column later read back as a
            ' byte array from GetEnclosure.
            enclosure.SetFieldValue("ENCLOSURE", Text.Encoding.UTF8.GetBytes("2 lines"))
            doc.Enclosures.Add(enclosure)
            ' No Ns_Number is set on the document, so the number used for the delete below is read
            ' from the export row, not from doc.
            Dim saved = erp.Documents.SaveDocuments({doc})
            Print("SaveDocuments", saved)
            Console.WriteLine($"    document types: {String.Join(", ", Rows(erp.Documents.GetDocumentTypes(all).First()).Rows.Cast(Of DataRow).Select(Function(r) r("CODE")))}")
            ' GetDocuments takes the document type id, and its SQL needs the same value bound as
            ' @documentTypeId. That is why 1L is passed to Rows for the table and for its
            ' sub-table.
            Dim documents = erp.Documents.GetDocuments(all, 1).First()
            ' Rows(0) throws if the export returns no document of type 1.
            Dim docRow = Rows(documents, "@documentTypeId", 1L).Rows(0)
            Console.WriteLine($"    DOCUMENTS: {docRow("NS_NUMBER")} {docRow("SUBJECT")}; items {Rows(documents.SubTables(0), "@documentTypeId", 1L).Rows.Count}")

            ' balances
            For Each row As DataRow In Rows(erp.StockItems.GetBalances(all)).Rows
                Dim balance As New StockItemBalance
                balance.Fill(row)
                Console.WriteLine($"balance {balance.StockCode} item {balance.StockItemId}: {balance.Balance} (available {balance.Available}, price {balance.StockPrice})")
            Next
            ' The values given to GetBalanceForBatchProperty are bound again by name: itemId as
            ' @stockItemId, 1L as @stockId and 1 as @propertyNumber.
            For Each row As DataRow In Rows(erp.StockItems.GetBalanceForBatchProperty(all, itemId, 1, 1), "@stockItemId", itemId, "@stockId", 1L, "@propertyNumber", 1).Rows
                Dim balance As New StockItemPropBalance
                balance.Fill(row, "PROPERTY_ID")
                Console.WriteLine($"    batch {balance.PropertyText}: {balance.Balance}")
            Next

            ' other exports
            Dim enclosureId = Rows(documents.SubTables(1)).Rows(0).Field(Of Long)("ID")
            ' Field(Of Byte()) requires the ENCLOSURE column to come back as binary data.
            Dim content = Rows(erp.Enclosures.GetEnclosure(all, enclosureId).First(), "@idRecord", enclosureId).Rows(0).Field(Of Byte())("ENCLOSURE")
            Console.WriteLine($"enclosure {enclosureId}: '{Text.Encoding.UTF8.GetString(content)}'")
            Console.WriteLine($"    stocks: {Rows(erp.Stocks.GetStocks(all).First()).Rows.Count}")
            ' Prints PRICE from the first row of catalog BASE; Rows(0) throws if the catalog has
            ' no rows.
            Console.WriteLine($"    catalog BASE: {Rows(erp.PricingLists.GetCatalogPricingLists(all, "BASE").First(), "@pricingCatalogCode", "BASE").Rows(0)("PRICE")}")
            Console.WriteLine($"    partner prices: {Rows(erp.PricingLists.GetPartnersPricingLists(all).First()).Rows.Count}, group prices: {Rows(erp.PricingLists.GetPartnersSIGroupPricingLists(all).First()).Rows.Count}")
            Console.WriteLine($"    IA variant 1: {String.Join(", ", Rows(erp.InternalAccounting.GetIA(all, 1).First(), "@variant", 1).Rows.Cast(Of DataRow).Select(Function(r) r("NAME")))}")
            Console.WriteLine($"    stock item groups: {String.Join(", ", Rows(erp.StockItemGroups.GetStockItemGroups(all).First()).Rows.Cast(Of DataRow).Select(Function(r) r("NAME")))}")

            ' delete, then disconnect and unload (by Using)
            Print("Delete", {erp.Documents.Delete(New DocumentNumber(1, CStr(docRow("NS_NUMBER"))))})
            Console.WriteLine($"    documents left: {Rows(documents, "@documentTypeId", 1L).Rows.Count}; balance rows: {String.Join(", ", Rows(erp.StockItems.GetBalances(all)).Rows.Cast(Of DataRow).Select(Function(r) r("BALANCE")))}")
            ' Disconnecting explicitly before disposal lets the printed state reflect the
            ' disconnect.
            erp.DisconnectDB()
            Console.WriteLine($"DisconnectDB: state {erp.DBConnectionState}")
        End Using
        Console.WriteLine("disposed: provider domain unloaded")
        Return 0
    End Function

    Private Sub Print(title As String, results As IEnumerable(Of Result))
        For Each r In results
            ' Errors and warnings are printed as one list, errors first.
            Console.WriteLine($"{title} {r.RecordExternalIdentificator}: {r.MessageType} {String.Join("; ", r.Errors.Concat(r.Warnings))}")
        Next
    End Sub

    Private Function Flatten(tables As IEnumerable(Of ITableSql)) As IEnumerable(Of ITableSql)
        ' Each table comes before its sub-tables, depth first. For example, A with sub-table B,
        ' which holds C, gives A, B, C. The recursion stops at tables whose SubTables is empty.
        Return tables.SelectMany(Function(t) {t}.Concat(Flatten(t.SubTables)))
    End Function

    ''' <summary>Runs an export's SQL on its connection string, binding the values the Get* call took.</summary>
    Private Function Rows(table As ITableSql, ParamArray args As Object()) As DataTable
        ' GetFactory throws if Mono.Data.Sqlite is not a registered provider, and the export's
        ' ConnectionString must be one this provider accepts.
        Using connection = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection()
            connection.ConnectionString = table.ConnectionString
            connection.Open()
            Using cmd = connection.CreateCommand()
                cmd.CommandText = table.Sql
                ' args are name/value pairs, with names at even positions and values at odd ones.
                ' For example, ("@stockId", 1L, "@propertyNumber", 1) adds two parameters. The
                ' count of args must be even.
                For i = 0 To args.Length - 1 Step 2
                    Dim p = cmd.CreateParameter()
                    p.ParameterName = CStr(args(i))
                    p.Value = args(i + 1)
                    cmd.Parameters.Add(p)
                Next
                Dim result As New DataTable
                Using reader = cmd.ExecuteReader()
                    ' DataTable.Load reads every row before the reader, command and connection are
                    ' disposed, so the returned table stays usable afterwards.
                    result.Load(reader)
                End Using
                Return result
            End Using
        End Using
    End Function
End Module
