Imports WindowsApplication4
Imports ICSharpCode.SharpZipLib.Zip

' The book's data jobs of KnihaData on the sample book (knihy.mdb and knihy.zip beside the tests).
Public Class KnihaDataTests
    Implements IDisposable

    Private Shared ReadOnly Vystup As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly m_slozky As New List(Of String)
    Private ReadOnly m_appPath As String = Base.AppPath

    Private Function NovaSlozka() As String
        Dim slozka As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(slozka)
        m_slozky.Add(slozka)
        Return slozka
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each slozka As String In m_slozky
            Directory.Delete(slozka, True)
        Next
        Base.AppPath = m_appPath
    End Sub

    ' A copy of the database with its texts unpacked in a temporary folder; Base.AppPath points
    ' at it as the program writes it, ending in a backslash.
    Private Sub KopieKnihy()
        Dim slozka As String = NovaSlozka()
        File.Copy(Path.Combine(Vystup, "knihy.mdb"), Path.Combine(slozka, "knihy.mdb"))
        Call New FastZip().ExtractZip(Path.Combine(Vystup, "knihy.zip"), Path.Combine(slozka, "knihy"), Nothing)
        Base.AppPath = slozka & "\"
    End Sub

    ' The ids of the page's sentences in the order the lesson plays them.
    Private Shared Function Vety(ByVal stranka As Stranky) As String
        Dim ids As New List(Of String) From {CType(stranka.getAktualniVety(), Veta).IdVety}
        For i As Integer = 2 To CInt(stranka.PocetVet)
            ids.Add(CType(stranka.getDalsiVetu(), Veta).IdVety)
        Next
        Return String.Join(" ", ids)
    End Function

    <Fact>
    Public Sub GetKnihuOpensEachChapterAtItsFirstPage()
        KopieKnihy()
        For Each kapitola As String() In {New String() {"001", "1", "0001 0002 0003 0004", "Tom has a small dog."},
                                          New String() {"002", "3", "0009 0010", "On Sunday it is raining."}}
            Dim kniha As Kniha = New KnihaData(Base.conStr, kapitola(0)).getKnihu()
            Assert.Equal(4, kniha.PocetStran)
            Assert.Equal(4, kniha.CelkovyPocetStran)
            Dim stranka As Stranky = kniha.vratAktualniStranku()
            Assert.Equal(CInt(kapitola(1)), stranka.CisloStranky)
            Assert.Equal(kapitola(2), Vety(stranka))
            ' Repeating the page goes on from its first sentence.
            stranka.setPrvniVetu()
            Assert.Equal(kapitola(2).Split(" "c)(1), CType(stranka.getDalsiVetu(), Veta).IdVety)
            Assert.Contains(kapitola(3), CStr(stranka.StrankaAng))
        Next
    End Sub

    <Fact>
    Public Sub MovedBookmarkOpensItsPage()
        KopieKnihy()
        Call New KnihaData(Base.conStr).aktualizaceZalozky("0010")
        Call New KnihaData(Base.conStr).aktualizaceZalozky("0006")
        Dim kniha As Kniha = New KnihaData(Base.conStr).vratKapitoluSeZalozkou()
        Assert.Equal(4, kniha.PocetStran)
        Assert.Equal(2, kniha.AktualniStranaCislo)
        Assert.Equal("0006", CType(kniha.vratAktualniStranku(), Stranky).AktualniVetaID)
        ' One KnihaData moving the bookmark twice leaves one bookmark as well.
        Dim data As New KnihaData(Base.conStr)
        data.aktualizaceZalozky("0013")
        data.aktualizaceZalozky("0001")
        Assert.Equal({"0001"}, New KnihaData(Base.conStr).getDsKniha().Tables("kniha").Select("zalozka = true").Select(Function(r) CStr(r("idvety"))))
    End Sub

    <Fact>
    Public Sub GetKnihuWithoutAChapterOrWithoutTheTextsStillGivesTheBook()
        KopieKnihy()
        ' Without a chapter the book opens at its first page.
        Dim kniha As Kniha = New KnihaData(Base.conStr).getKnihu()
        Assert.Equal(4, kniha.PocetStran)
        Assert.Equal(1, kniha.AktualniStranaCislo)
        ' Without the unpacked texts each page is reported missing and none is added.
        Directory.Delete(Base.KnihaPath, True)
        Dim zpravy As List(Of String) = CloseMessageBoxes(Sub() kniha = New KnihaData(Base.conStr, "002").getKnihu())
        Assert.Equal(4, zpravy.Count)
        Assert.Equal(0, kniha.PocetStran)
    End Sub

    <Fact>
    Public Sub NoBookmarkGivesNothing()
        KopieKnihy()
        Assert.Null(New KnihaData(Base.conStr).vratKapitoluSeZalozkou())
    End Sub

    <Fact>
    Public Sub CdListHasEveryPageWithItsChapterTitle()
        KopieKnihy()
        Dim seznam As Hashtable = New KnihaData(Base.conStr).getCdVypalSeznam()
        Assert.Equal(4, seznam.Count)
        Assert.Equal("První kapitola", seznam("2"))
        Assert.Equal("Druhá kapitola", seznam("3"))
        Assert.Equal("Druhá kapitola", seznam("4"))
    End Sub

    <Fact>
    Public Sub UnzipFileUnpacksTheTextsBehindTheRefusedCheck()
        ' The program is taken to start from a temporary folder holding knihy.zip.
        Dim slozka As String = NovaSlozka()
        File.Copy(Path.Combine(Vystup, "knihy.zip"), Path.Combine(slozka, "knihy.zip"))
        Dim zpravy As List(Of String) = Nothing
        Try
            StartedFrom(slozka, Sub() zpravy = CloseMessageBoxes(Sub() KnihaData.getUnzipFile()))
        Finally
            ' Takes the quit message that Application.Exit left, which would end the next modal loop.
            Application.DoEvents()
        End Try
        Assert.Contains("licence", Assert.Single(zpravy))
        Assert.Equal(slozka & "\", Base.AppPath)
        For Each soubor As String In {"0011.rtf", "0011c.rtf", "0012.rtf", "0012c.rtf", "0023.rtf", "0023c.rtf", "0024.rtf", "0024c.rtf"}
            Assert.True(File.Exists(Path.Combine(slozka, "knihy", soubor)), soubor)
        Next
    End Sub

End Class
