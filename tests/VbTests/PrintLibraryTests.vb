Imports PrintLibrary

' PrintComponent's jobs: getTable's three forms on the sample book (knihy.mdb beside the tests) and
' Print in each layout, saved by the Word stand-in as text.
Public Class PrintLibraryTests

    ''' <summary>
    ''' Jet OLE DB connection string to the sample database in the test output folder, built once
    ''' and shared by every getTable test.
    ''' </summary>
    Private Shared ReadOnly ConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" &
        Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "knihy.mdb")

    ''' <summary>
    ''' Joins one row's field values with "|" so a whole row is checked by one string comparison;
    ''' for row 0 of the first query this gives "Tom has a small dog.|Tom má malého psa.".
    ''' </summary>
    Private Shared Function Radek(ByVal table As DataTable, ByVal i As Integer) As String
        Return String.Join("|", table.Rows(i).ItemArray)
    End Function

    ''' <summary>
    ''' Column names in table order, space-separated, so the asserts check the order of the columns
    ''' as well as their names.
    ''' </summary>
    Private Shared Function Sloupce(ByVal table As DataTable) As String
        Return String.Join(" ", table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
    End Function

    <Fact>
    Public Sub GetTableReturnsQueryRowsUnderGivenNames()
        ' Joins the two tables on cisloknihy and sorts by id, so row numbers in the asserts always
        ' point at the same sentences.
        Const Sql As String = "SELECT kniha.*, knihy.nazev_ces FROM kniha INNER JOIN knihy ON kniha.cisloknihy = knihy.cisloknihy ORDER BY id"
        Dim pc As New PrintComponent
        Dim slova As DataTable = pc.getTable(ConStr, Sql, "kniha", "angveta", "cesveta", "Ang", "Ces", True)
        Assert.Equal("Ang Ces", Sloupce(slova))
        ' Without CountRecord all 13 rows of the query come back, the same count as the
        ' CountRecord:=20 call below.
        Assert.Equal(13, slova.Rows.Count)
        Assert.Equal("Tom has a small dog.|Tom má malého psa.", Radek(slova, 0))
        ' More records asked for than the query gives: all of them.
        Assert.Equal(13, pc.getTable(ConStr, Sql, "kniha", "angveta", "cesveta", "Ang", "Ces", True, CountRecord:=20).Rows.Count)

        ' idvety lands under AngKom and stranka under CesKom, though TableWords takes the SQL names Czech first.
        slova = pc.getTable(ConStr, Sql, "kniha", "angveta", "cesveta", "idvety", "stranka",
                            "Ang", "Ces", "AngKom", "CesKom", True, True)
        ' The two extra SQL columns follow Ang and Ces in the order their new names were passed.
        Assert.Equal("Ang Ces AngKom CesKom", Sloupce(slova))
        ' Row 1 carries idvety "0002" under AngKom and stranka 1 under CesKom.
        Assert.Equal("The dog is brown.|Pes je hnědý.|0002|1", Radek(slova, 1))

        slova = pc.getTable(ConStr, Sql, "kniha", "angveta", "cesveta", "idvety", "stranka", "id", "nazev_ces",
                            "Ang", "Ces", "AngKom", "CesKom", "IdLekce", "Lekce", True, True, CountRecord:=20)
        ' The id and nazev_ces pair comes before the AngKom and CesKom pair, although it was
        ' passed after it in both name lists.
        Assert.Equal("Ang Ces IdLekce Lekce AngKom CesKom", Sloupce(slova))
        Assert.Equal(13, slova.Rows.Count)
        ' Row 10 traced: id 11 and nazev_ces "Druhá kapitola" sit between the sentences and idvety
        ' "0011" with page 4.
        Assert.Equal("His mother makes a cake.|Jeho matka peče dort.|11|Druhá kapitola|0011|4", Radek(slova, 10))
    End Sub

    <Fact>
    Public Sub RefusedQueryShowsDatabaseMessageAndGetTableFailsWithIt()
        ' If getTable threw nothing, Record.Exception leaves this as Nothing and chyba.Message
        ' below fails the test.
        Dim chyba As Exception = Nothing
        Dim texty As List(Of String) = CloseMessageBoxes(
            Sub() chyba = Record.Exception(Function() New PrintComponent().getTable(ConStr, "SELECT * FROM chybi", "kniha",
                                                                                    "angveta", "cesveta", "Ang", "Ces", True)))
        ' Exactly one message box may appear, and its first line is fixed text followed by the
        ' database's own error text.
        Assert.StartsWith("Chyba pri otevreni databaze:" & vbCrLf, texty.Single())
        Assert.Contains("chybi", texty.Single())
        ' The exception that getTable lets out carries the same database text naming the missing
        ' table.
        Assert.Contains("chybi", chyba.Message)
    End Sub

    ' The table given to Print: English words under "Ang", Czech under "Ces".
    Private Shared Function Slova(ParamArray dvojice As Object()) As DataTable
        ' Arguments come as English/Czech pairs; an odd count would index past the array's end in
        ' the loop.
        Dim table As New DataTable("dt")
        table.Columns.Add("Ang")
        table.Columns.Add("Ces")
        For i As Integer = 0 To dvojice.Length - 1 Step 2
            ' Values are added as Object, so DBNull.Value can stand in a row for a word with no
            ' translation.
            table.Rows.Add(dvojice(i), dvojice(i + 1))
        Next
        Return table
    End Function

    ' Prints the table in the layout and returns the message boxes' texts and the file's lines.
    Private Shared Function Tisk(ByVal table As DataTable, ByVal typ As TypeOfPrint, ByRef soubor As String) As List(Of String)
        ' A random temp name per call keeps runs from reading each other's output.
        Dim cesta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".doc")
        Dim pc As New PrintComponent
        ' Uses the same column names that Slova creates.
        pc.setNamesColumnsTable("Ang", "Ces")
        Dim texty As List(Of String) = CloseMessageBoxes(Sub() pc.Print(table, cesta, typ))
        ' soubor is set only when the file exists, so a caller's Nothing means nothing was saved;
        ' lines are rejoined with vbLf so the expected texts need one line ending only.
        If File.Exists(cesta) Then soubor = String.Join(vbLf, File.ReadAllLines(cesta))
        Return texty
    End Function

    ''' <summary>
    ''' Expected start of the A4 list: a heading, a blank line, one tab-separated English/Czech pair
    ''' per line, and a statistics line.
    ''' </summary>
    Private Const Seznam As String = "Tisk slovíček" & vbLf & vbLf & "one" & vbTab & "jedna" & vbLf & "two" & vbTab & "dva" & vbLf &
        "three" & vbTab & "tři" & vbLf & "four" & vbTab & "čtyři" & vbLf & vbLf & "Document Statistics 2" & vbLf

    <Theory>
    <InlineData(TypeOfPrint.A4, Seznam)>
    <InlineData(TypeOfPrint.Cards, "Kartičky" & vbLf & vbLf & "one" & vbTab & "two" & vbTab & "three" & vbLf & "four" & vbTab & vbTab & vbLf &
        vbLf & vbFormFeed & "Kartičky - zadní strana" & vbLf & vbLf & "tři" & vbTab & "dva" & vbTab & "jedna" & vbLf & vbTab & vbTab & "čtyři" & vbLf)>
    <InlineData(TypeOfPrint.Test, "Test" & vbLf & vbLf & "1." & vbTab & "one" & vbTab & vbLf & "2." & vbTab & "two" & vbTab & vbLf &
        "3." & vbTab & "three" & vbTab & vbLf & "4." & vbTab & "four" & vbTab & vbLf & vbLf & vbFormFeed & "Řešení" & vbLf & vbLf &
        "1." & vbTab & "jedna" & vbLf & "2." & vbTab & "dva" & vbLf & "3." & vbTab & "tři" & vbLf & "4." & vbTab & "čtyři" & vbLf)>
    <InlineData(CType(7, TypeOfPrint), Seznam)>
    Public Sub PrintSavesTheWordsInTheLayout(ByVal typ As TypeOfPrint, ByVal rozvrzeni As String)
        Dim soubor As String = Nothing
        Dim texty As List(Of String) = Tisk(Slova("one", "jedna", "two", "dva", "three", "tři", "four", "čtyři"), typ, soubor)
        ' The only message box shown must be the success message.
        Assert.Equal({"Tisk proběhl v pořádku"}, texty)
        ' StartsWith, because the saved file may hold more text after the expected layout.
        Assert.StartsWith(rozvrzeni, soubor)
    End Sub

    <Theory>
    <InlineData(TypeOfPrint.A4)>
    <InlineData(CType(7, TypeOfPrint))>
    Public Sub WordWithoutTranslationShowsErrorAndSavesNothing(ByVal typ As TypeOfPrint)
        Dim soubor As String = Nothing
        ' The second pair has DBNull.Value in place of a Czech word.
        Dim texty As List(Of String) = Tisk(Slova("one", "jedna", "two", DBNull.Value), typ, soubor)
        ' The single message box names DBNull.
        Assert.Contains("DBNull", texty.Single())
        ' soubor stays Nothing because Print wrote no file.
        Assert.Null(soubor)
    End Sub

End Class
