''' <summary>Pridani upravy v dialogu spusteni vypalovani,kde vlastni UI pripravi instanci tohoto enumeratoru</summary>
Public Enum TypWav As Integer
    CeskoAnglicky = 0
    ''' <summary>
    ''' The only value VytvorSoubor handles. The others return an array of Nothing.
    ''' </summary>
    AnglickoCesko = 1
    CeskoAnglickyCesko = 2
    Test = 3
End Enum
