' Stand-in part: the eight sub-connectors of the ERP program's provider (see Provider.vb). Saves
' store what they receive in the firm database; exports answer SQL that reads it back.
Imports System.Reflection

''' <summary>Base of the sub-connectors: marshalled by reference with an unlimited lease.</summary>
Friend MustInherit Class SubConnector
    Inherits MarshalByRefObject

    Protected Const ModuleDocuments As Integer = 1
    Protected Const ModuleStockItems As Integer = 2
    Protected Const ModuleStockItemGroups As Integer = 3

    Private ReadOnly paProvider As Provider

    Protected Sub New(provider As Provider)
        paProvider = provider
    End Sub

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Protected ReadOnly Property Db As ErpDatabase
        Get
            Return paProvider.Database
        End Get
    End Property

    ''' <summary>The fields a record has set (IOrmD), or the simple public properties of a plain record.</summary>
    Protected Shared Function FieldsOf(record As Object) As Dictionary(Of String, Object)
        Dim fields As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim orm = TryCast(record, IOrmD)
        If orm IsNot Nothing Then
            For Each name In orm.PresetFieldList().ToList()
                fields(name) = orm.GetFieldValue(name)
            Next
        Else
            For Each p In record.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                Dim t = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                If p.GetIndexParameters().Length = 0 AndAlso (t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date)) Then
                    fields(p.Name.ToUpperInvariant()) = p.GetValue(record)
                End If
            Next
        End If
        Return fields
    End Function

    Protected Function SaveChild(table As String, record As Object, masterId As Long, Optional moduleId As Integer = 0) As Long
        Dim fields = FieldsOf(record)
        fields("ID_MASTER") = masterId
        If moduleId <> 0 Then fields("MODULE_ID") = moduleId
        Return Db.Insert(table, fields)
    End Function

    Protected Sub SaveChildren(table As String, records As IEnumerable, masterId As Long, Optional moduleId As Integer = 0)
        For Each record In records
            SaveChild(table, record, masterId, moduleId)
        Next
    End Sub

    ''' <summary>Runs one record's save in a transaction; a failure rolls it back and becomes its Result.</summary>
    Protected Function InTransaction(externalId As String, save As Func(Of Result)) As Result
        Try
            Using tr = Db.BeginTransaction()
                Dim result = save()
                If result.MessageType <> eResultType.Error Then tr.Commit()
                Return result
            End Using
        Catch ex As Exception
            Return New Result(externalId, ex.Message, False)
        End Try
    End Function

    ''' <summary>The number given, or the next free one of its series (reported as a warning).</summary>
    Protected Function NumberFor(given As String, nextSql As String, externalId As String, warnings As List(Of Message), ParamArray args As Object()) As String
        If Not String.IsNullOrEmpty(given) Then Return given
        Dim assigned = CStr(Db.Scalar(nextSql, args))
        warnings.Add(New Message(externalId, $"Number {assigned} assigned."))
        Return assigned
    End Function

    Protected Function Table(name As String, sql As String, Optional masterKey As String = Nothing, Optional foreignKey As String = Nothing) As TableSql
        Return New TableSql(name, sql) With {.ConnectionString = Db.ConnectionString, .PrimaryKey = "ID", .MasterKey = masterKey, .ForeignKey = foreignKey}
    End Function

    Protected Function Enclosures(moduleId As Integer, masterTable As String) As TableSql
        Return Table(EnclosureSqlIdentifiers.Enclosures, $"SELECT e.* FROM SHARED_ENCLOSURES e JOIN {masterTable} m ON m.ID = e.ID_MASTER WHERE e.MODULE_ID = {moduleId}", "ID", "ID_MASTER")
    End Function
End Class

Friend Class DocumentsConnector
    Inherits SubConnector
    Implements IDocumentsConnector

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetEmptyDocument() As I_DOCUMENTS Implements IDocumentsConnector.GetEmptyDocument
        Return New D_DOCUMENTS()
    End Function

    Public Function SaveDocuments(documents As IEnumerable(Of I_DOCUMENTS)) As IEnumerable(Of Result) Implements IDocumentsConnector.SaveDocuments
        Return documents.Select(Function(d) InTransaction(d.RecordExternalIdentificator, Function() Save(d))).ToList()
    End Function

    Private Function Save(doc As I_DOCUMENTS) As Result
        Dim extId = doc.RecordExternalIdentificator
        Dim direction = Db.Scalar("SELECT STOCK_DIRECTION FROM DOCUMENT_TYPES WHERE ID = @type", "@type", doc.DocumentTypeId)
        If direction Is Nothing Then Return New Result(extId, $"Document type {doc.DocumentTypeId} does not exist.", False)
        Dim warnings As New List(Of Message)
        Dim number = NumberFor(doc.Ns_Number, "SELECT IFNULL(MAX(CAST(NS_NUMBER AS INTEGER)), 0) + 1 FROM DOCUMENTS WHERE ID_DOCUMENT_TYPES = @type AND IFNULL(NS_CODE, '') = @code",
                               extId, warnings, "@type", doc.DocumentTypeId, "@code", If(doc.Ns_Code, ""))
        If FindDocument(New DocumentNumber(doc.DocumentTypeId, number, doc.Ns_Code, doc.Ns_Evid_Code)) IsNot Nothing Then
            Return New Result(extId, $"Document {New DocumentNumber(doc.DocumentTypeId, number, doc.Ns_Code, doc.Ns_Evid_Code)} already exists.", False)
        End If

        Dim fields = FieldsOf(doc)
        fields("ID_DOCUMENT_TYPES") = doc.DocumentTypeId
        fields("NS_NUMBER") = number
        Dim docId = Db.Insert("DOCUMENTS", fields)
        SaveChildren("DOCUMENT_ITEMS", doc.Items, docId)
        SaveChildren("SHARED_ENCLOSURES", doc.Enclosures, docId, ModuleDocuments)
        MoveStock(docId, CInt(direction), doc.Partner_Reg)
        Return New Result(extId, New Message() {}, warnings.ToArray(), True)
    End Function

    Private Function FindDocument(number As DocumentNumber) As Object
        Return Db.Scalar("SELECT ID FROM DOCUMENTS WHERE ID_DOCUMENT_TYPES = @type AND NS_NUMBER = @number AND IFNULL(NS_CODE, '') = @code AND IFNULL(NS_EVID_CODE, '') = @evid",
                         "@type", number.DocumentTypeId, "@number", number.Ns_Number, "@code", If(number.Ns_Code, ""), "@evid", If(number.Ns_Evid_Code, ""))
    End Function

    ''' <summary>
    ''' Books the document's items on the stock balances (sign +1 saves, -1 takes back), the batch
    ''' property balances, and the last price of each item for the document's partner.
    ''' </summary>
    Private Sub MoveStock(docId As Long, direction As Integer, partnerReg As String, Optional sign As Integer = 1)
        Dim partnerId = If(String.IsNullOrEmpty(partnerReg), Nothing, Db.Scalar("SELECT ID FROM PARTNERS WHERE REG = @reg", "@reg", partnerReg))
        For Each row As DataRow In Db.Query("SELECT * FROM DOCUMENT_ITEMS WHERE ID_MASTER = @id", "@id", docId).Rows
            Dim value = Function(column As String) If(row.Table.Columns.Contains(column) AndAlso Not row.IsNull(column), row(column), Nothing)
            Dim stockId = value("ID_STOCKS"), itemId = value("ID_STOCK_ITEMS")
            If stockId Is Nothing OrElse itemId Is Nothing Then Continue For
            Dim amount = sign * direction * CDec(If(value("USER_AMOUNT"), 0D))
            Dim reserved = sign * CDec(If(value("RESERVATED_AMOUNT"), 0D))
            Dim args = {"@stock", stockId, "@item", itemId, "@amount", amount, "@reserved", reserved, "@price", CDec(If(value("UNIT_PRICE"), 0D))}
            Db.Execute("INSERT OR IGNORE INTO STOCK_BALANCES(ID_STOCKS, ID_STOCK_ITEMS, BALANCE, RESERVATED, PRICE) VALUES(@stock, @item, 0, 0, 0)", args)
            Db.Execute("UPDATE STOCK_BALANCES SET BALANCE = BALANCE + @amount, RESERVATED = RESERVATED + @reserved, PRICE = CASE WHEN CAST(@amount AS REAL) > 0 THEN @price ELSE PRICE END WHERE ID_STOCKS = @stock AND ID_STOCK_ITEMS = @item", args)
            For n = 1 To 6
                Dim text = value("PROPERTY_VALUE_NAME_" & n)
                If text Is Nothing OrElse amount = 0 Then Continue For
                Db.Execute("INSERT OR IGNORE INTO BATCH_PROPERTY_VALUES(PROPERTY_NUMBER, TEXT) VALUES(@n, @text)", "@n", n, "@text", text)
                Dim propArgs = {"@stock", stockId, "@item", itemId, "@n", n, "@text", text, "@amount", amount}
                Db.Execute("INSERT OR IGNORE INTO STOCK_PROP_BALANCES(ID_STOCKS, ID_STOCK_ITEMS, PROPERTY_NUMBER, PROPERTY_ID, BALANCE) SELECT @stock, @item, @n, ID, 0 FROM BATCH_PROPERTY_VALUES WHERE PROPERTY_NUMBER = @n AND TEXT = @text", propArgs)
                Db.Execute("UPDATE STOCK_PROP_BALANCES SET BALANCE = BALANCE + @amount WHERE ID_STOCKS = @stock AND ID_STOCK_ITEMS = @item AND PROPERTY_NUMBER = @n AND PROPERTY_ID = (SELECT ID FROM BATCH_PROPERTY_VALUES WHERE PROPERTY_NUMBER = @n AND TEXT = @text)", propArgs)
            Next
            If partnerId IsNot Nothing AndAlso sign > 0 Then
                Db.Execute("INSERT OR REPLACE INTO PRICING_LIST(ID_PARTNERS, ID_STOCK_ITEMS, PRICE) VALUES(@partner, @item, @price)", "@partner", partnerId, "@item", itemId, "@price", CDec(If(value("UNIT_PRICE"), 0D)))
            End If
        Next
    End Sub

    Public Function Delete(number As DocumentNumber) As Result Implements IDocumentsConnector.Delete
        Return InTransaction(number.ToString(),
            Function()
                Dim docId = FindDocument(number)
                If docId Is Nothing Then Return New Result(number.ToString(), $"Document {number} does not exist.", False)
                Dim direction = CInt(Db.Scalar("SELECT STOCK_DIRECTION FROM DOCUMENT_TYPES WHERE ID = @type", "@type", number.DocumentTypeId))
                MoveStock(CLng(docId), direction, Nothing, -1)
                Db.Execute("DELETE FROM SHARED_ENCLOSURES WHERE MODULE_ID = @module AND ID_MASTER = @id", "@module", ModuleDocuments, "@id", docId)
                Db.Execute("DELETE FROM DOCUMENT_ITEMS WHERE ID_MASTER = @id", "@id", docId)
                Db.Execute("DELETE FROM DOCUMENTS WHERE ID = @id", "@id", docId)
                Return New Result(number.ToString(), New Message() {}, New Message() {}, True)
            End Function)
    End Function

    Public Function GetDocuments(options As WebApiLoadingOptions, documentTypeId As Long) As IEnumerable(Of ITableSql) Implements IDocumentsConnector.GetDocuments
        Dim documents = Table(DocumentSqlIdentifiers.Documents, "SELECT * FROM DOCUMENTS WHERE ID_DOCUMENT_TYPES = @documentTypeId")
        Dim loading As New DocumentLoadingOptions
        If If(options.Tables, {}).Any(Function(t) loading.GetModulTableNames(t).Contains(D_DOCUMENT_ITEMS.DataTableName)) Then
            documents.AddSubTable(Table(DocumentSqlIdentifiers.DocItems, "SELECT i.* FROM DOCUMENT_ITEMS i JOIN DOCUMENTS d ON d.ID = i.ID_MASTER WHERE d.ID_DOCUMENT_TYPES = @documentTypeId", "ID", "ID_MASTER"))
        End If
        If options.CanLoadTable(DocumentLoadingOptions.Enclosures) Then documents.AddSubTable(Enclosures(ModuleDocuments, "DOCUMENTS"))
        Return New List(Of ITableSql) From {documents}
    End Function

    Public Function GetDocumentTypes(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql) Implements IDocumentsConnector.GetDocumentTypes
        Return New List(Of ITableSql) From {Table(DocumentSqlIdentifiers.DocumetTypes, "SELECT ID, CODE, NAME, BUSSINES_CYCLE_NAME FROM DOCUMENT_TYPES")}
    End Function
End Class

Friend Class PartnersConnector
    Inherits SubConnector
    Implements IPartnersConnector

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetEmptyPartner() As I_PARTNERS Implements IPartnersConnector.GetEmptyPartner
        Return New D_PARTNERS()
    End Function

    Public Function SavePartners(partners As IEnumerable(Of I_PARTNERS)) As IEnumerable(Of Result) Implements IPartnersConnector.SavePartners
        Return partners.Select(Function(p) InTransaction(p.RecordExternalIdentificator, Function() Save(p))).ToList()
    End Function

    Private Function Save(partner As I_PARTNERS) As Result
        Dim extId = partner.RecordExternalIdentificator
        If String.IsNullOrWhiteSpace(partner.Name) Then Return New Result(extId, "Partner name is missing.", False)
        Dim warnings As New List(Of Message)
        Dim number = NumberFor(partner.Ns_Number, "SELECT IFNULL(MAX(CAST(NS_NUMBER AS INTEGER)), 0) + 1 FROM PARTNERS", extId, warnings)
        If Db.Scalar("SELECT ID FROM PARTNERS WHERE NS_NUMBER = @number", "@number", number) IsNot Nothing Then
            Return New Result(extId, $"Partner {number} already exists.", False)
        End If
        Dim fields = FieldsOf(partner)
        fields("NS_NUMBER") = number
        ' The ERP takes over only the address groups the partner allows.
        For Each group In {(partner.CanImportFirmAddress(), {"POSTCODE", "STREET", "STREETNO", "CITY", "STATE"}),
                           (partner.CanImportPostcardAddress(), {"PAPOSTCODE", "PASTREET", "PASTREETNO", "PACITY", "PASTATE", "PANAME"}),
                           (partner.CanImportDeliveryAddress(), {"DAPOSTCODE", "DASTREET", "DASTREETNO", "DACITY", "DASTATE", "DANAME"})}
            If Not group.Item1 Then Array.ForEach(group.Item2, Sub(k) fields.Remove(k))
        Next
        Dim partnerId = Db.Insert("PARTNERS", fields)
        SaveChildren(D_PARTNERS_ADDRESSES.DataTableName, partner.Addresses, partnerId)
        SaveChildren(D_PARTNERS_BANKACCOUNTS.DataTableName, partner.BankAccounts, partnerId)
        For Each contact In partner.Contacts
            SaveChildren(D_PARTNERS_CONTACTS_DATA.DataTableName, contact.ContactsData, SaveChild(D_PARTNERS_CONTACTS.DataTableName, contact, partnerId))
        Next
        Return New Result(extId, New Message() {}, warnings.ToArray(), True)
    End Function

    Public Function GetPartners(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql) Implements IPartnersConnector.GetPartners
        Dim partners = Table(PartnerSqlIdentifiers.Partners, "SELECT * FROM PARTNERS")
        Dim loading As New PartnerLoadingOptions
        Dim tables = If(options.Tables, {}).SelectMany(Function(t) loading.GetModulTableNames(t)).Distinct().ToList()
        For Each t In {(D_PARTNERS_ADDRESSES.DataTableName, PartnerSqlIdentifiers.Addresses), (D_PARTNERS_BANKACCOUNTS.DataTableName, PartnerSqlIdentifiers.BankAccounts), (D_PARTNERS_CONTACTS.DataTableName, PartnerSqlIdentifiers.Contacts)}
            If tables.Contains(t.Item1) Then partners.AddSubTable(Table(t.Item2, $"SELECT * FROM {t.Item1}", "ID", "ID_MASTER"))
        Next
        If tables.Contains(D_PARTNERS_CONTACTS_DATA.DataTableName) Then
            partners.SubTables.Last().SubTables.Add(Table(PartnerSqlIdentifiers.ContactsData, $"SELECT * FROM {D_PARTNERS_CONTACTS_DATA.DataTableName}", "ID", "ID_MASTER"))
        End If
        Return New List(Of ITableSql) From {partners}
    End Function
End Class

Friend Class StockItemsConnector
    Inherits SubConnector
    Implements IStockItemsConnector

    ''' <summary>Loading option, export name and table of each list of a stock item.</summary>
    Friend Shared ReadOnly Lists As (LoadOption As String, Name As String, Table As String)() = {
        (StockItemLoadingOptions.Groups, StockItemSqlIdentifiers.Groups, "STOCK_ITEMS_GROUPS"),
        (StockItemLoadingOptions.Params, StockItemSqlIdentifiers.Params, "STOCK_ITEMS_PARAMS"),
        (StockItemLoadingOptions.Accessories, StockItemSqlIdentifiers.Accessories, "STOCK_ITEMS_ACCESSORIES"),
        (StockItemLoadingOptions.Alternatives, StockItemSqlIdentifiers.Alternatives, "STOCK_ITEMS_ALTERNATIVES"),
        (StockItemLoadingOptions.Codes, StockItemSqlIdentifiers.Codes, "STOCK_ITEMS_CODES"),
        (StockItemLoadingOptions.Partners, StockItemSqlIdentifiers.Partners, "STOCK_ITEMS_PARTNERS"),
        (StockItemLoadingOptions.MeasureUnits, StockItemSqlIdentifiers.MeasureUnits, "STOCK_ITEMS_MU")}

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetEmptyStockItem() As I_STOCK_ITEMS Implements IStockItemsConnector.GetEmptyStockItem
        Return New D_STOCK_ITEMS()
    End Function

    Public Function SaveStockItem(stockItem As I_STOCK_ITEMS) As Result Implements IStockItemsConnector.SaveStockItem
        Return InTransaction(stockItem.RecordExternalIdentificator, Function() Save(stockItem))
    End Function

    Private Function Save(item As I_STOCK_ITEMS) As Result
        Dim extId = item.RecordExternalIdentificator
        If String.IsNullOrWhiteSpace(item.Name) Then Return New Result(extId, "Stock item name is missing.", False)
        Dim warnings As New List(Of Message)
        Dim number = NumberFor(item.Ns_Number, "SELECT IFNULL(MAX(CAST(NS_NUMBER AS INTEGER)), 0) + 1 FROM STOCK_ITEMS", extId, warnings)
        If Db.Scalar("SELECT ID FROM STOCK_ITEMS WHERE NS_NUMBER = @number", "@number", number) IsNot Nothing Then
            Return New Result(extId, $"Stock item {number} already exists.", False)
        End If
        Dim fields = FieldsOf(item)
        fields("NS_NUMBER") = number
        Dim itemId = Db.Insert("STOCK_ITEMS", fields)
        Dim records As IEnumerable() = {item.StockItemGroups, item.StockItemParams, item.StockItemAccessories, item.StockItemAlternatives, item.StockItemCodes, item.StockItemPartners, item.StockItemMeasureUnits}
        For i = 0 To Lists.Length - 1
            SaveChildren(Lists(i).Table, records(i), itemId)
        Next
        SaveChildren("SHARED_ENCLOSURES", item.Enclosures, itemId, ModuleStockItems)
        If item.Default_Price <> 0 Then
            Db.Execute("INSERT OR REPLACE INTO PRICING_LIST_FIXED(CATALOG_CODE, ID_STOCK_ITEMS, PRICE, PRICE_VAT) VALUES('BASE', @item, @price, @priceVat)",
                       "@item", itemId, "@price", item.Default_Price, "@priceVat", item.Default_Price_Vat)
        End If
        Return New Result(extId, New Message() {}, warnings.ToArray(), True)
    End Function

    Public Function GetStockItems(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql) Implements IStockItemsConnector.GetStockItems
        Dim items = Table(StockItemSqlIdentifiers.StockItems, "SELECT * FROM STOCK_ITEMS")
        For Each l In Lists.Where(Function(x) options.CanLoadTable(x.LoadOption))
            items.AddSubTable(Table(l.Name, $"SELECT * FROM {l.Table}", "ID", "ID_MASTER"))
        Next
        If options.CanLoadTable(StockItemLoadingOptions.Enclosures) Then items.AddSubTable(Enclosures(ModuleStockItems, "STOCK_ITEMS"))
        Return New List(Of ITableSql) From {items}
    End Function

    Public Function GetBalances(options As WebApiLoadingOptions) As ITableSql Implements IStockItemsConnector.GetBalances
        Return Table(StockItemSqlIdentifiers.Balances, "SELECT b.ID_STOCKS, b.ID_STOCK_ITEMS, s.NAME, s.CODE, b.BALANCE, b.RESERVATED, b.PRICE FROM STOCK_BALANCES b JOIN STOCKS s ON s.ID = b.ID_STOCKS")
    End Function

    ''' <summary>Rows carry the property value's id in PROPERTY_ID.</summary>
    Public Function GetBalanceForBatchProperty(options As WebApiLoadingOptions, propertyNumber As Integer) As ITableSql Implements IStockItemsConnector.GetBalanceForBatchProperty
        Return Table(StockItemSqlIdentifiers.Balances, "SELECT b.ID_STOCKS, s.NAME AS STOCK_NAME, b.ID_STOCK_ITEMS, b.PROPERTY_ID, v.TEXT AS PROPERTIES_TEXT, b.BALANCE FROM STOCK_PROP_BALANCES b JOIN STOCKS s ON s.ID = b.ID_STOCKS JOIN BATCH_PROPERTY_VALUES v ON v.ID = b.PROPERTY_ID WHERE b.PROPERTY_NUMBER = @propertyNumber")
    End Function

    Public Function GetBalanceForBatchProperty(options As WebApiLoadingOptions, stockItemId As Long, stockId As Long, propertyNumber As Integer) As ITableSql Implements IStockItemsConnector.GetBalanceForBatchProperty
        Dim table = GetBalanceForBatchProperty(options, propertyNumber)
        table.Sql &= " AND b.ID_STOCK_ITEMS = @stockItemId AND b.ID_STOCKS = @stockId"
        Return table
    End Function
End Class

Friend Class StocksConnector
    Inherits SubConnector
    Implements IStocksConnector

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetStocks(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql) Implements IStocksConnector.GetStocks
        Return New List(Of ITableSql) From {Table(StockSqlIdentifiers.Stocks, "SELECT * FROM STOCKS")}
    End Function
End Class

Friend Class EnclosuresConnector
    Inherits SubConnector
    Implements IEnclosuresConnector

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetEnclosure(options As WebApiLoadingOptions, idRecord As Long) As IEnumerable(Of ITableSql) Implements IEnclosuresConnector.GetEnclosure
        Return New List(Of ITableSql) From {Table(EnclosureSqlIdentifiers.SharedEnclosures, "SELECT * FROM SHARED_ENCLOSURES WHERE ID = @idRecord")}
    End Function
End Class

Friend Class PricingListsConnector
    Inherits SubConnector
    Implements IPricingListsConnector

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetPartnersPricingLists(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql) Implements IPricingListsConnector.GetPartnersPricingLists
        Return New List(Of ITableSql) From {Table(PricingListsSqlIdentifiers.PricingList,
            "SELECT l.ID_STOCK_ITEMS AS STOCKITEM_IDRECORD, s.NS_NUMBER AS STOCKITEM_NS_NUMBER, l.ID_PARTNERS AS PARTNER_IDRECORD, p.NS_NUMBER AS PARTNER_NS_NUMBER, p.REG AS PARTNER_REG, l.PRICE FROM PRICING_LIST l JOIN STOCK_ITEMS s ON s.ID = l.ID_STOCK_ITEMS JOIN PARTNERS p ON p.ID = l.ID_PARTNERS")}
    End Function

    Public Function GetPartnersSIGroupPricingLists(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql) Implements IPricingListsConnector.GetPartnersSIGroupPricingLists
        Return New List(Of ITableSql) From {Table(PricingListsSqlIdentifiers.PricingListOther,
            "SELECT l.ID_STOCK_ITEM_GROUPS AS STOCKITEMGROUP_IDRECORD, g.NS_NUMBER AS STOCKITEMGROUP_NS_NUMBER, l.ID_PARTNERS AS PARTNER_IDRECORD, p.NS_NUMBER AS PARTNER_NS_NUMBER, p.REG AS PARTNER_REG, l.CALCULATION_TYPE, l.PERCENTAGE AS CALCULATIONTYPE_PERCENTAGE FROM PRICING_LIST_OTHER l JOIN STOCK_ITEM_GROUPS g ON g.ID = l.ID_STOCK_ITEM_GROUPS JOIN PARTNERS p ON p.ID = l.ID_PARTNERS")}
    End Function

    Public Function GetCatalogPricingLists(options As WebApiLoadingOptions, pricingCatalogCode As String) As IEnumerable(Of ITableSql) Implements IPricingListsConnector.GetCatalogPricingLists
        Return New List(Of ITableSql) From {Table(PricingListsSqlIdentifiers.PricingListFixed,
            "SELECT l.ID_STOCK_ITEMS AS STOCKITEM_IDRECORD, s.NS_NUMBER AS STOCKITEM_NS_NUMBER, l.ID_STOCKS AS STOCK_IDRECORD, l.PRICE, l.PRICE_VAT FROM PRICING_LIST_FIXED l JOIN STOCK_ITEMS s ON s.ID = l.ID_STOCK_ITEMS WHERE l.CATALOG_CODE = @pricingCatalogCode")}
    End Function
End Class

Friend Class InternalAccountingConnector
    Inherits SubConnector
    Implements IInternalAccountingConnector

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetIA(options As WebApiLoadingOptions, [variant] As Integer) As IEnumerable(Of ITableSql) Implements IInternalAccountingConnector.GetIA
        Return New List(Of ITableSql) From {Table(IaSqlIdentifiers.Ia, "SELECT * FROM IA_TREE WHERE VARIANT = @variant")}
    End Function
End Class

Friend Class StockItemGroupsConnector
    Inherits SubConnector
    Implements IStockItemGroupsConnector

    Public Sub New(provider As Provider)
        MyBase.New(provider)
    End Sub

    Public Function GetStockItemGroups(options As WebApiLoadingOptions) As IEnumerable(Of ITableSql) Implements IStockItemGroupsConnector.GetStockItemGroups
        Dim groups = Table(StockItemGroupsSqlIdentifiers.StockItemGroups, "SELECT * FROM STOCK_ITEM_GROUPS")
        If options.CanLoadTable(StockItemGroupsLoadingOptions.Enclosures) Then groups.AddSubTable(Enclosures(ModuleStockItemGroups, "STOCK_ITEM_GROUPS"))
        Return New List(Of ITableSql) From {groups}
    End Function
End Class
