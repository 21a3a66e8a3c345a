''' <summary>
''' Declares the integer-backed option lists shared across the program, such as work type,
''' fire-protection measures, status, editing mode and fire risk. Most start at 1, so a variable
''' left at zero matches none of their members. Those that declare a zero member get that member
''' when a variable is left unset.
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
    Keine = 0
    Reinigen = 1
    Betrieb = 2
    Feuerwehr = 3
End Enum

Public Enum EnumBrandschutzmassnahmen
    Arbeitsumgebung = 1
    BrennbareStoffe = 2
    Loeschmittel = 3
    Nasshalten = 4
    Sonstige = 5
End Enum

Public Enum EnumZeitweise
    Nicht = 0
    Staendig = 1
    Zeitweise = 2
End Enum

Public Enum EnumVorlagenArt
    MitarbeiterPool = 1
    Jurist = 2
    Arzt = 3
End Enum

Public Enum EnumVorgesetzterUnterscheidung
    Eigenkontrolle = 1
    Brandschutzbuch = 2
End Enum

Public Enum EnumStatus
    Neu = 1
    Copy = 2
    Weiter = 3
End Enum

Public Enum EnumVonModul
    ucEdit = 1
    ucBrowser = 2
End Enum

Public Enum ModeEnum
    Bsb = 1
    BsbStv = 2
    BsbGesondert = 3
    BsWart = 4
End Enum

''' <summary>
''' für BauSchriftverkehree
''' </summary>
Public Enum EnumBrandrisiko
    ''' <summary>
    ''' Kein is zero, so an unassigned EnumBrandrisiko reads as Kein.
    ''' </summary>
    Kein = 0
    Gering = 1
    Mittel = 2
    Hoch = 3
End Enum
Public Enum ModeEnumRundgang
    BearbeitenRundgang = 0
    NeuRundgang = 1
End Enum

Public Enum EnumMode
    Neu = 1
    Edit = 2
End Enum

''' <summary>
''' für RundgangEingabeUebernahme
''' </summary>
Public Enum EnumRundgangMangelUebernahme
    NormaleEingabe = 0
    UebernahmeDerMangel = 1
End Enum
