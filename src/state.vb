#Region "Imports"

#End Region

''' <summary>
''' Explicit numbers pin each state's value, so reordering members keeps serialized values
''' unchanged.
''' </summary>
<Serializable()> Public Enum state
    nichtZugeteilt = 0
    Betriebshof = 1
    Unterwegs = 2
    Pause = 3
    Wartet = 4
    Unfall = 5
End Enum
