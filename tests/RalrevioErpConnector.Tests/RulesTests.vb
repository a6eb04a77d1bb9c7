''' <summary>The connector's in-process rules.</summary>
Public Class RulesTests

    ''' <summary>
    ''' Checks that the loading options, field tracking on a document, a document number and a
    ''' result fit together: the DocItems option expands to the document items table name, and a
    ''' plain string error with success False gives an Error result.
    ''' </summary>
    <Fact>
    Public Sub OptionsTrackedFieldsResultAndNumberWorkTogether()
        Dim options As New WebApiLoadingOptions({DocumentLoadingOptions.DocItems})
        Dim loading As New DocumentLoadingOptions
        Assert.True(options.CanLoadTable(DocumentLoadingOptions.DocItems))
        Assert.Equal({D_DOCUMENT_ITEMS.DataTableName}, options.Tables.SelectMany(Function(t) loading.GetModulTableNames(t)))

        Dim doc As I_DOCUMENTS = New D_DOCUMENTS()
        doc.Subject = "Order"
        doc.RecordExternalIdentificator = "EXT-1"
        ' Setting a property marks its field as set, and field lookups ignore case, so "subject"
        ' and "SUBJECT" both find the Subject property.
        Assert.True(doc.IsFieldSet("subject"))
        Assert.Equal("Order", doc.GetFieldValue("SUBJECT"))

        ' The text parts print in reverse order after the number: ("7", "B", "A") becomes "A-B-7",
        ' which gives "5 A-B-7".
        Dim number As New DocumentNumber(5, "7", "B", "A")
        Dim result As New Result(doc.RecordExternalIdentificator, $"Document {number} exists.", False)
        Assert.Equal(eResultType.Error, result.MessageType)
        Assert.Equal("Document 5 A-B-7 exists.", result.Errors.Single().Message)
    End Sub

    <Fact>
    Public Sub CanLoadTable_MatchesAllAndIgnoresCase_AndNothingLoadsNothing()
        ' "all" in any letter case lets every table load, while a named option matches only its
        ' own table; with no filter items nothing loads, not even "ALL".
        Assert.True(New WebApiLoadingOptions({"all"}).CanLoadTable("PARTNERS"))
        Assert.True(New WebApiLoadingOptions({"Contacts"}).CanLoadTable(PartnerLoadingOptions.Contacts))
        Assert.False(New WebApiLoadingOptions({"ADDRESSES"}).CanLoadTable(PartnerLoadingOptions.Contacts))
        Assert.False(New WebApiLoadingOptions(New FilterItem() {}).CanLoadTable("ALL"))
    End Sub

    <Fact>
    Public Sub GetModulTableNames_MapsEachOption()
        Dim partners As New PartnerLoadingOptions
        ' Option names match without regard to case; "ALL" returns the union of every partner
        ' table in a fixed order, and an unknown option returns an empty list rather than
        ' throwing.
        Assert.Equal({"PARTNERS_CONTACTS", "PARTNERS_CONTACTS_DATA"}, partners.GetModulTableNames("contacts"))
        Assert.Equal({"PARTNERS_ADDRESSES", "PARTNERS_BANKACCOUNTS", "PARTNERS_CONTACTS", "PARTNERS_CONTACTS_DATA"}, partners.GetModulTableNames("ALL"))
        Assert.Equal({"PARTNERS_BANKACCOUNTS"}, partners.GetModulTableNames("BankAccounts"))
        Assert.Empty(partners.GetModulTableNames("UNKNOWN"))
        Assert.Equal({"DOCUMENT_ITEMS"}, New DocumentLoadingOptions().GetModulTableNames("All"))
        ' Enclosures is a valid document option that maps to no table names.
        Assert.Empty(New DocumentLoadingOptions().GetModulTableNames(DocumentLoadingOptions.Enclosures))
        Assert.Equal({"GROUPS"}, New StockItemLoadingOptions().GetModulTableNames(StockItemLoadingOptions.Groups))
    End Sub

    <Fact>
    Public Sub OrmD_TracksSetAndUnsetFields_AndCustomFields()
        Dim item As I_DOCUMENT_ITEMS = New D_DOCUMENT_ITEMS()
        ' A new item has no preset fields; PresetFieldList reports upper-case names of the fields
        ' still set.
        Assert.Empty(item.PresetFieldList())
        item.User_Amount = 3D
        item.Unit_Price = 2.5D
        Assert.True(item.IsFieldSet("User_Amount"))
        Assert.Equal(3D, item.GetFieldValue("user_amount"))

        ' Unsetting a field clears its set flag, so only UNIT_PRICE remains listed.
        item.UnsetField("user_amount")
        Assert.False(item.IsFieldSet("USER_AMOUNT"))
        Assert.Equal({"UNIT_PRICE"}, item.PresetFieldList())

        item.SetCustomFieldValue("Color", "red")
        ' Setting the same custom field twice keeps one name, and the last value wins; lookup by
        ' "COLOR" still finds it.
        item.SetCustomFieldValue("Color", "blue")
        Assert.Equal({"Color"}, item.CustomFields)
        Assert.Equal("blue", item.GetFieldValue("COLOR"))
        ' Unsetting a custom field leaves its name in CustomFields.
        item.UnsetField("Color")
        Assert.Equal({"Color"}, item.CustomFields)
    End Sub

    <Fact>
    Public Sub OrmD_IdRecordPrefersTheMaster()
        ' IdRecord uses the second constructor argument when it is non-zero: (15, 7) gives 7, and
        ' (15, 0) falls back to 15.
        Assert.Equal(7L, CType(New D_DOCUMENT_ITEMS(15, 7), IOrmD).IdRecord)
        Assert.Equal(15L, CType(New D_DOCUMENT_ITEMS(15, 0), IOrmD).IdRecord)
    End Sub

    <Fact>
    Public Sub Result_MessageTypeFollowsResultErrorsAndWarnings()
        Dim warning = {New Message("w")}
        Assert.Equal(eResultType.OK, New Result("1", New Message() {}, New Message() {}, True).MessageType)
        Assert.Equal(eResultType.OKWithWarnings, New Result("1", New Message() {}, warning, True).MessageType)
        ' With success True, errors outrank warnings and give OKWithErrors; success False gives
        ' Error even when both lists are empty.
        Assert.Equal(eResultType.OKWithErrors, New Result("1", "failed", warning, True).MessageType)
        Assert.Equal(eResultType.Error, New Result("1", New Message() {}, New Message() {}, False).MessageType)

        ' The new line becomes a space and the bracket markers are dropped, leaving "a b"; when no
        ' identifier is passed it defaults to "0".
        Dim message As New Message("a" & Environment.NewLine & "[b]b[]")
        Assert.Equal("a b", message.Message)
        Assert.Equal("0", message.RecordExternalIdentificator)
    End Sub

    <Fact>
    Public Sub RecordNumbers_SkipEmptyPartsAndRejectMissingValues()
        ' Empty parts are skipped, so ("7", "B", "") prints "B-7"; an empty number or a zero
        ' document number throws ArgumentException.
        Assert.Equal("B-7", New RecordNumber("7", "B", "").ToString())
        Assert.Equal("7", New RecordNumber("7").ToString())
        Assert.Equal("3 7", New DocumentNumber(3, "7").ToString())
        Assert.Throws(Of ArgumentException)(Function() New RecordNumber(""))
        Assert.Throws(Of ArgumentException)(Function() New DocumentNumber(0, "7"))
    End Sub
End Class
