Imports System.Collections.Generic

''' <summary>
''' Document header. IOrmD supplies the id pair and field tracking, and IExternalIdentifier supplies
''' the import key.
''' </summary>
Public Interface I_DOCUMENTS
    Inherits IOrmD
    Inherits IExternalIdentifier

#Region "Date_Document"
    ''' <summary>
    ''' Every date on the header is plain Date, not nullable. An unset date reads as the default
    ''' Date value.
    ''' </summary>
    Property Date_Document As Date
#End Region

#Region "Date_Changed"

    ''' <summary>
    ''' Change time of the header.
    ''' </summary>
    Property Date_Changed As Date
#End Region

    ''' <summary>
    ''' Popis (dáva sa vytlačiť pod položkovú časť - možno nastaviť pre daný interval znakov).
    ''' </summary>
    ''' <returns>String</returns>
    Property Doc_Description As String

#Region "Introduction_Text"

    Property Introduction_Text As String

#End Region

#Region "Final_Text"

    ''' <summary>
    ''' Záverečný text dokladu (dáva sa vytlačiť pod položkovú časť - možno nastaviť pre daný interval znakov).
    ''' </summary>
    ''' <returns>String</returns>
    Property Final_Text As String

#End Region
#Region "Delivery_Text"

    ''' <summary>
    ''' Dodávateľsky text uložený v hlavičke tlačového výstupu pre skladový pohyb.
    ''' </summary>
    ''' <returns>String</returns>
    Property Delivery_Text As String


#End Region

#Region "Subject"
    ''' <summary>
    ''' Predmet.
    ''' </summary>
    ''' <returns>String</returns>
    Property Subject As String


#End Region

#Region "Date_Admission"

    ''' <summary>
    ''' Dátum prijatia.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    Property Date_Admission As Date

#End Region

#Region "Date_Due"

    ''' <summary>
    ''' Kept apart from Date_Chargebility_Date. The two are separate values, and neither is derived
    ''' from the other here.
    ''' </summary>
    Property Date_Due As Date

#End Region

#Region "Date_Chargebility_Date"
    ''' <summary>
    ''' Dátum splatnosti.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    Property Date_Chargebility_Date As Date
#End Region

#Region "Date_Release"

    ''' <summary>
    ''' One of several separate date fields. Each stage has its own property, and none of them is
    ''' computed from another here.
    ''' </summary>
    Property Date_Release As Date

#End Region

#Region "Date_Exp_Realization"
    ''' <summary>
    ''' Dátum expedície.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    Property Date_Exp_Realization As Date

#End Region

    Property Date_Realization As Date

#Region "Date_Delivery_Date"

    Property Date_Delivery_Date As Date

#End Region

#Region "Date_Receive"
    Property Date_Receive As Date
#End Region

    ''' <summary>
    ''' Spôsob prepravy.
    ''' </summary>
    ''' <returns>String</returns>
    Property Transport_Type As String

    ''' <summary>
    ''' Platobný spôsob dokladu.
    ''' </summary>
    ''' <returns>String</returns>
    Property Payment_Type As String

    ''' <summary>
    ''' Kurz meny.
    ''' </summary>
    ''' <returns>Decimal</returns>
    Property Exchange_Rate As Decimal

    ''' <summary>
    ''' Skratka meny dokladu.
    ''' </summary>
    ''' <returns>String</returns>
    Property Curr As String

#Region "Sum"
    ''' <summary>
    ''' Sum and Sum_Lc are held separately, as are Sum_Vat and Sum_Vat_Lc. Nothing in this contract
    ''' derives one from another, so an import has to fill all of them consistently.
    ''' </summary>
    Property Sum As Decimal
#End Region

    ''' <summary>
    ''' The Lc counterpart of Sum.
    ''' </summary>
    Property Sum_Lc As Decimal

#Region "Sum_Vat"
    Property Sum_Vat As Decimal
#End Region

    ''' <summary>
    ''' The Lc counterpart of Sum_Vat.
    ''' </summary>
    Property Sum_Vat_Lc As Decimal

#Region "Stock_Transfer_Name"
    ''' <summary>
    ''' Meno skladu, pre ktorý je vytvorený požiadavok alebo meno cieľového skladu pri prevodoch.
    ''' </summary>
    ''' <returns>String</returns>
    Property Stock_Transfer_Name As String
#End Region

#Region "Ns_Code"

    ''' <summary>
    ''' Ns_Code, Ns_Evid_Code and Ns_Number are three separate text fields.
    ''' </summary>
    Property Ns_Code As String
#End Region

#Region "Ns_Evid_Code"

    Property Ns_Evid_Code As String
#End Region

#Region "Ns_Number"
    Property Ns_Number As String
#End Region


#Region "Account_Number"

    ''' <summary>
    ''' Číslo účtu.
    ''' </summary>
    ''' <returns>String</returns>
    Property Account_Number As String

#End Region

#Region "Variable_Symbol"
    ''' <summary>
    ''' Variable_Symbol, Specific_Symbol and Constant_Symbol are kept as strings, so leading zeros
    ''' survive.
    ''' </summary>
    Property Variable_Symbol As String
#End Region

    Property Specific_Symbol As String

#Region "Bank_Code"
    ''' <summary>
    ''' Pp.Kód banky.
    ''' </summary>
    ''' <returns>String</returns>
    Property Bank_Code As String
#End Region

    Property Constant_Symbol As String

#Region "External_Number"
    Property External_Number As String
#End Region

#Region "Payment_Status"

    ''' <summary>
    ''' Zaplatené.
    ''' </summary>
    ''' <returns>Decimal</returns>
    Property Payment_Status As Decimal
#End Region

#Region "Payment_Remaining"

    ''' <summary>
    ''' Zostáva zaplatiť.
    ''' </summary>
    ''' <returns>Decimal</returns>
    Property Payment_Remaining As Decimal

#End Region

#Region "Payment_Status_Lc"
    Property Payment_Status_Lc As Decimal
#End Region

#Region "Commission"

    ''' <summary>
    ''' Provízia.
    ''' </summary>
    ''' <returns>String</returns>
    Property Commission As String

#End Region

#Region "Iban"
    ''' <summary>
    ''' Iban and Swift sit alongside Account_Number and Bank_Code. Both forms of the bank account
    ''' can be carried at the same time.
    ''' </summary>
    Property Iban As String
#End Region

    Property Swift As String

#Region "Total_Price_Calculation"
    ''' <summary>
    ''' Pri výpočte ceny z položiek:
    ''' Vypočítať zľavy a celkovú cenu.
    ''' Dopočítať chýbajúce zľavy a celkovú cenu.
    ''' </summary>
    Property Total_Price_Calculation As eDocumentTotalPriceCalculation

#End Region

    ''' <summary>
    ''' Ns_Number of the partner. The partner is referenced by text here, not by id.
    ''' </summary>
    Property Ns_Number_Partner As String
    ''' <summary>
    ''' An Int32 flag. It is separate from the string property Lock.
    ''' </summary>
    Property Is_Locked As Int32

#Region "Document_State"

    ''' <summary>
    ''' Stav dokumentu
    ''' </summary>
    ''' <returns>String</returns>
    Property Document_State As String

#End Region

#Region "Parter_Reg"
    ''' <summary>
    ''' The partner's details are copied onto the document. The header then holds its own partner
    ''' data instead of only a reference to a partner record.
    ''' </summary>
    Property Partner_Reg As String

#End Region

#Region "Parter_Tax"

    Property Partner_Tax As String

#End Region

#Region "Parter_Center"

    Property Partner_Center As String


#End Region

    Property Partner_Department As String

#Region "Partner_Street"

    ''' <summary>
    ''' Ulica.
    ''' </summary>
    ''' <returns>String</returns>
    Property Partner_Street As String

#End Region

    Property Partner_Street_No As String

#Region "Partner_Postcode"
    Property Partner_Postcode As String

#End Region

#Region "Partner_City"
    Property Partner_City As String


#End Region

#Region "Partner_State"
    Property Partner_State As String

#End Region

#Region "Partner_Pa_Street"
    ''' <summary>
    ''' Pa fields form their own address set, distinct from the plain and Da sets.
    ''' </summary>
    Property Partner_Pa_Street As String


#End Region

    Property Partner_Pa_Street_No As String

#Region "Partner_Pa_Postcode"
    Property Partner_Pa_Postcode As String
#End Region

#Region "Partner_Pa_City"
    Property Partner_Pa_City As String
#End Region

#Region "Partner_Pa_State"
    Property Partner_Pa_State As String
#End Region

#Region "Partner_Da_Street"

    ''' <summary>
    ''' Ulica dodacej adresy.
    ''' </summary>
    ''' <returns>String</returns>
    Property Partner_Da_Street As String

#End Region

    ''' <summary>
    ''' Da fields form the delivery address set, as the Partner_Da_Street summary says.
    ''' </summary>
    Property Partner_Da_Street_No As String

#Region "Partner_Da_Postcode"
    Property Partner_Da_Postcode As String
#End Region

#Region "Partner_Da_City"
    Property Partner_Da_City As String

#End Region

#Region "Partner_Da_State"
    Property Partner_Da_State As String
#End Region

#Region "Partner_Name"
    Property Partner_Name As String


#End Region

#Region "Partner_Pa_Name"

    Property Partner_Pa_Name As String

#End Region


#Region "Partner_Da_Name"

    Property Partner_Da_Name As String

#End Region

    Property Date_Validity As Date
    ''' <summary>
    ''' Pôvodné Číslo dokladu.
    ''' </summary>
    ''' <returns>String</returns>
    Property Original_Number As String
    ''' <summary>
    ''' Dátum vystavenia rezervačného dokladu.
    ''' </summary>
    ''' <returns>Date</returns>
    Property Date_Reservation_Doc As Date
    ''' <summary>
    ''' Globálne jednoznačný identifikátor z externého systému
    ''' použitý pre napr. synchroizáciu.
    ''' </summary>
    ''' <returns>String</returns>
    Property Guid_Ext As String

#Region "Weight_Stock_Items"

    ''' <summary>
    ''' Hmotnosť.
    ''' </summary>
    ''' <returns>Decimal</returns>
    Property Weight_Stock_Items As Decimal

#End Region
    ''' <summary>
    ''' An Int32 flag, not a Boolean.
    ''' </summary>
    Property Partner_Vat_Payer As Int32

#Region "Date_Vatrate"

    Property Date_Vatrate As Date

#End Region
    ''' <summary>
    ''' The same enum type as I_PARTNERS.Partner_Type.
    ''' </summary>
    Property Partner_Type As eDocPartnerType

#Region "Partner_Email"

    Property Partner_Email As String


#End Region

#Region "Partner_FirstName"

    Property Partner_FirstName As String


#End Region

#Region "Partner_Surname"

    Property Partner_Surname As String

#End Region

#Region "Partner_Telephone_Number"
    Property Partner_Telephone_Number As String

#End Region

#Region "Partner_Vat_No"
    ''' <summary>
    ''' Partner_Vat_No and the split pair Partner_Vat_No_State / Partner_Vat_No_Num are separate
    ''' properties. Nothing here keeps them in step.
    ''' </summary>
    Property Partner_Vat_No As String

#End Region

#Region "PartnerGuidExt"
    ''' <summary>
    ''' External id of the partner, alongside the document's own Guid_Ext.
    ''' </summary>
    Property Partner_Guid_Ext As String
#End Region

#Region "Partner_Ean"
    Property Partner_Ean As String

#End Region

    Property Partner_Billing_Place_Ean As String
    Property Partner_Da_Delivery_Place_Ean As String
    Property Stock_Predefined_Name As String

#Region "Stock_Predefined_Code"

    ''' <summary>
    ''' Predvolený kód.
    ''' </summary>
    ''' <returns>String</returns>
    Property Stock_Predefined_Code As String

#End Region

#Region "Stock_Transfer_Code"
    Property Stock_Transfer_Code As String
#End Region

    ''' <summary>
    ''' A string. It is distinct from the Int32 flag Is_Locked.
    ''' </summary>
    Property Lock As String

#Region "User"
    Property User As String
#End Region

#Region "Doc_Description_Html"
    Property Doc_Description_Html As String

#End Region

    ''' <summary>
    ''' Six numbered name/code pairs. Name_n belongs with Code_n of the same number.
    ''' </summary>
    Property Doc_Ia_Name_1 As String
    Property Doc_Ia_Code_1 As String
    Property Doc_Ia_Name_2 As String
    Property Doc_Ia_Code_2 As String
    Property Doc_Ia_Name_3 As String
    Property Doc_Ia_Code_3 As String
    Property Doc_Ia_Name_4 As String
    Property Doc_Ia_Code_4 As String
    Property Doc_Ia_Name_5 As String
    Property Doc_Ia_Code_5 As String
    Property Doc_Ia_Name_6 As String
    Property Doc_Ia_Code_6 As String

    ''' <summary>
    ''' Transfer counterpart of the Doc_Ia pairs, numbered the same way.
    ''' </summary>
    Property Doc_Transfer_Ia_Name_1 As String
    Property Doc_Transfer_Ia_Code_1 As String
    Property Doc_Transfer_Ia_Name_2 As String
    Property Doc_Transfer_Ia_Code_2 As String
    Property Doc_Transfer_Ia_Name_3 As String
    Property Doc_Transfer_Ia_Code_3 As String
    Property Doc_Transfer_Ia_Name_4 As String
    Property Doc_Transfer_Ia_Code_4 As String
    Property Doc_Transfer_Ia_Name_5 As String
    Property Doc_Transfer_Ia_Code_5 As String
    Property Doc_Transfer_Ia_Name_6 As String
    Property Doc_Transfer_Ia_Code_6 As String
    ''' <summary>
    ''' Type of this document. GetDocuments is filtered by a documentTypeId of the same Int64 type.
    ''' </summary>
    Property DocumentTypeId As Int64
    ''' <summary>
    ''' Read-only reference, so the list itself cannot be replaced. Items are added through AddItem.
    ''' </summary>
    ReadOnly Property Items As List(Of I_DOCUMENT_ITEMS)
    ''' <summary>
    ''' Read-only reference to the enclosure list of the document.
    ''' </summary>
    ReadOnly Property Enclosures As List(Of I_iD_SHARED_ENCLOSURES)
    ''' <summary>
    ''' Creates and returns a new item.
    ''' </summary>
    Function AddItem() As I_DOCUMENT_ITEMS
    ''' <summary>
    ''' Takes an existing item and returns it.
    ''' </summary>
    Function AddItem(item As I_DOCUMENT_ITEMS) As I_DOCUMENT_ITEMS

    Property Pv_Accept_Composites As String
    ''' <summary>
    ''' Separate from IdRecord, which comes from IOrmD.
    ''' </summary>
    Property DocumentId As Int64

#Region "Partner_Vat_No_State"

    ''' <summary>
    ''' The split form of Partner_Vat_No. It mirrors Vat_No_State and Vat_No_Num on I_PARTNERS.
    ''' </summary>
    Property Partner_Vat_No_State As String

#End Region

#Region "Partner_Vat_No_Num"

    Property Partner_Vat_No_Num As String

#End Region

End Interface
