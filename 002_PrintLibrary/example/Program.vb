' PrintLibrary's example: loads the sample book's sentences from knihy.mdb with getTable and
' prints them in each layout to a file (A4.txt, Cards.txt, Test.txt) in the output folder.
' Usage: PrintExample.exe <knihy.mdb> <output folder>
Module Program
    Sub Main(ByVal args As String())
        Dim tisk As New PrintComponent
        Dim slova As DataTable = tisk.getTable("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & args(0),
            "SELECT angveta, cesveta FROM kniha ORDER BY id", "kniha", "angveta", "cesveta", "Ang", "Ces", True)
        tisk.setNamesColumnsTable("Ang", "Ces")
        IO.Directory.CreateDirectory(args(1))
        For Each typ As TypeOfPrint In [Enum].GetValues(GetType(TypeOfPrint))
            tisk.Print(slova, IO.Path.Combine(args(1), typ.ToString() & ".txt"), typ)
        Next
    End Sub
End Module
