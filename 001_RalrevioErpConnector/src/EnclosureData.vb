''' <summary>
''' Class which represents enclosure object.
''' </summary>
<Serializable()>
Public Class EnclosureData
    Implements IEnclosureData

    ''' <summary>
    ''' Gets or sets RECORD id.
    ''' </summary>
    ''' <returns>id of RECORD from table ENCLOSURE.</returns>
    Public Property IdRecord As Long
    ''' <summary>
    ''' Gets or sets data of enclosure.
    ''' </summary>
    ''' <returns>Byte array of enclosure.</returns>
    Public Property Enclosure As Byte() Implements IEnclosureData.Enclosure
    ''' <summary>
    ''' Gets or sets data of enclosure view.
    ''' </summary>
    ''' <returns>Byte array of enclosure view.</returns>
    Public Property EnclosureView As Byte() Implements IEnclosureData.EnclosureView
End Class
