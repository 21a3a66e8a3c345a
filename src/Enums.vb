''' <summary>
''' Stored numbers must match these explicit values.
''' </summary>
Public Enum EnumArt
    Schweissen = 1
    Trennschleifen = 2
    Schneiden = 3
    Flammloeten = 4
    Folienschrumpfen = 5
    Taetigkeit = 6
End Enum

Public Enum EnumArbeitsgruppe
    ''' <summary>
    ''' Zero is an unset field's default.
    ''' </summary>
    Keine = 0
    Reinigen = 1
    Betrieb = 2
    Feuerwehr = 3
End Enum
