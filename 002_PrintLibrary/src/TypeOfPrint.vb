''' <summary>
''' Lists three print kinds a caller can pick: A4, Cards and Test.
''' </summary>
Public Enum TypeOfPrint
    A4
    Cards
    Test
End Enum
