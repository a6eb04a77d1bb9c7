''' <summary>
''' Partner pricing rule for one stock item group. The partner appears by id, code and registration
''' number. The price is calculated from another pricing list, named by id and code, together with
''' CalculationType_Percentage.
''' </summary>
Public Interface IPartnerSIGroupPricingList
    ''' <summary>
    ''' ID skupiny položiek.
    ''' </summary>
    Property StockItemGroup_IdRecord As Int64

    ''' <summary>
    ''' Kód skupiny položiek a Sys kód.
    ''' </summary>
    Property StockItemGroup_Ns_Number As String

    ''' <summary>
    ''' Úroveň v strome.
    ''' </summary>
    Property StockItemGroup_TreeLevel As Integer

    ''' <summary>
    ''' ID partnera.
    ''' </summary>
    Property Partner_IdRecord As Int64

    ''' <summary>
    ''' Kód partnera a Sys kód.
    ''' </summary>
    Property Partner_Ns_Number As String

    ''' <summary>
    ''' IČO partnera.
    ''' </summary>
    Property Partner_Reg As String

    ''' <summary>
    ''' Typ kalkulácie.
    ''' </summary>
    Property CalculationType As Integer

    ''' <summary>
    ''' ID cenovej skupiny, z ktorej sa vychádza pri kalkulácii.
    ''' </summary>
    Property CalculationType_PricingList_IdRecord As Int64

    ''' <summary>
    ''' Kód cenovej skupiny, z ktorej sa vychádza pri kalkulácii.
    ''' </summary>
    Property CalculationType_PricingList_Code As String

    ''' <summary>
    ''' Hodnota percenta z cenovej skupiny, z ktorej sa vychádza pri kalkulácii.
    ''' </summary>
    Property CalculationType_Percentage As Decimal
End Interface
