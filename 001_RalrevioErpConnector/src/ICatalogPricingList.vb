''' <summary>
''' Catalog price row for one stock item. Stock_IdRecord and Timestamp are nullable, so a row may
''' carry no stock and no change time. Price and Price_Vat are held as separate values.
''' </summary>
Public Interface ICatalogPricingList
    ''' <summary>
    ''' ID skladovej polozky.
    ''' </summary>
    Property StockItem_IdRecord As Int64

    ''' <summary>
    ''' Nazov skladovej polozky a sys kod.
    ''' </summary>
    Property StockItem_Ns_Number As String

    ''' <summary>
    ''' Typ skladovej polozky.
    ''' </summary>
    Property StockItem_Type As Integer

    ''' <summary>
    ''' ID skladu.
    ''' </summary>
    Property Stock_IdRecord As Int64?

    ''' <summary>
    ''' Kod skladu.
    ''' </summary>
    Property Stock_Code As String

    ''' <summary>
    ''' Tu je na vyber ci cena pozadovana s DPH/bez 1/0. Pokial sa cenove kalkulacie buduzadavat cez catalog.
    ''' </summary>
    Property Price As Decimal

    ''' <summary>
    ''' Tu je na vyber ci cena pozadovana s DPH/bez 1/0. Pokial sa cenove kalkulacie bu uzadavat cez catalog.
    ''' </summary>
    Property Price_Vat As Decimal

    ''' <summary>
    ''' Typ kalkulacie.
    ''' </summary>
    Property CalculationType As Integer
    ''' <summary>
    ''' Posledná zmena riadka cennikovej kalkulácie
    ''' </summary>
    Property Timestamp As Date?

End Interface
