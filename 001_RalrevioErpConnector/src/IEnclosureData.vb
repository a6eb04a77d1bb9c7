''' <summary>
''' Raw file bytes plus a packed preview, both as plain byte arrays.
''' </summary>
Public Interface IEnclosureData

    ''' <summary>
    ''' Súbor prílohy.
    ''' </summary>
    Property Enclosure As Byte()

    ''' <summary>
    ''' Zbalený Náhľad súboru, resp. obrázku (len ak ide o obrázok).
    ''' </summary>
    Property EnclosureView As Byte()

End Interface
