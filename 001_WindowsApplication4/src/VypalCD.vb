Option Explicit On 

Imports WindowsApplication4.Base

Public Class VypalCD

    ''' <summary>
    ''' When True, the batches are merged into "&lt;disk&gt;:\" plus the first three characters of
    ''' the name. Otherwise they are merged straight into m_cilovySoubor.
    ''' </summary>
    Private formatSouboruMP3 As Boolean = False
    Private m_cilovySoubor As String

    Private m_opakovatAng As Integer = 1
    Private m_opakovatCes As Integer = 1
    ''' <summary>
    ''' Both pause lengths are in seconds and select a pause file by value.
    ''' </summary>
    Private m_mezeraMeziSlovicky As Double = 1
    Private m_mezeraMeziDvojiciSlovicek As Double = 2

    Private disk As String
    Private prerusitTvorbuCD As Boolean = False

    ''' <summary>
    ''' A Declare without Unicode or Auto passes the paths as ANSI strings. The integer results are
    ''' not checked anywhere in this class.
    ''' </summary>
    Private Declare Function ConvertMP3ToWAV Lib "mp3player.dll" (ByVal src As String, ByVal dsc As String) As Integer

    ''' <summary>
    ''' Callers pass the same destination again and again, so the output is built up by appending
    ''' src to dsc.
    ''' </summary>
    Private Declare Function concatenate Lib "mp3player.dll" Alias "ConcatenateWAVFiles" (ByVal src As String, ByVal dsc As String) As Integer


    ''' <summary>
    ''' prenos rozsirenych vet z knihovny,aktualni cislo,pocet vet v databazi
    ''' </summary>
    ''' <param name="aktualniCislo">jaky je zvuk s ordinalem zde posle aktualni cislo a</param>
    ''' <param name="celkovyPocet"></param>
    Public Event eventAktualniZvuk(ByVal aktualniCislo As Integer, ByVal celkovyPocet As Integer)

    Public ReadOnly Property CilovySoubor() As String
        Get
            Return m_cilovySoubor
        End Get
    End Property
    Public Property OpakovatAng() As Integer
        Get
            Return m_opakovatAng
        End Get
        Set(ByVal value As Integer)
            m_opakovatAng = value
        End Set
    End Property
    Public Property OpakovatCes() As Integer
        Get
            Return m_opakovatCes
        End Get
        Set(ByVal value As Integer)
            m_opakovatCes = value
        End Set
    End Property
    Public Property MezeraMeziSlovicky() As Double
        Get
            Return m_mezeraMeziSlovicky
        End Get
        Set(ByVal value As Double)
            m_mezeraMeziSlovicky = value
        End Set
    End Property
    Public Property MezeraMeziDvojiciSlovicek() As Double
        Get
            Return m_mezeraMeziDvojiciSlovicek
        End Get
        Set(ByVal value As Double)
            m_mezeraMeziDvojiciSlovicek = value
        End Set
    End Property
    Public Sub New()
        ' Drive letter of the application path, used for the scratch folder "<disk>:\smazfdsl". It
        ' is only right when AppPath starts with a drive letter.
        disk = AppPath.Substring(0, 1)
    End Sub
    ''' <summary>
    ''' Konstruktor slouzici na nastaveni vlastnosti,else default
    ''' </summary>
    ''' <param name="formatSouboru"></param>
    ''' <param name="OpakAng">Kolikrat bude anglicke slovicko zopakovano.Default je 1</param>
    ''' <param name="OpakCes">Kolikrat bude cesky ekvivalent ke slovicku zopakovan.Default je 1</param>
    ''' <param name="MezeraMeziSlov">Jak velka bude mezera mezi slovickem ang-ces a vice Anglickymi slovicky. Default je 1 vterina</param>
    ''' <param name="MezeraMeziDvojiciSlov">Jak velka bude mezera mezi slovicky Ang-ces x 2  a slovickama Ang-ces x 2 . Default je 2 vteriny</param>
    Public Sub New(ByVal formatSouboru As Boolean, ByVal OpakAng As Integer, ByVal OpakCes As Integer, ByVal MezeraMeziSlov As Double, ByVal MezeraMeziDvojiciSlov As Double)

        m_opakovatAng = OpakAng
        m_opakovatCes = OpakCes
        m_mezeraMeziSlovicky = MezeraMeziSlov
        m_mezeraMeziDvojiciSlovicek = MezeraMeziDvojiciSlov
        Me.formatSouboruMP3 = formatSouboru
        disk = AppPath.Substring(0, 1)
    End Sub

    ''' <param name="soubor">Je cesta k souboru na disku pres ktery se smaze nebo vytvori na cesta k disku,adresar a soubor</param>
    ''' <remarks>Metoda slouzi jen pro zmenu nazvu cilove adresare v budoucnu.</remarks>
    Public Function setCilovySoubor(ByVal soubor As String) As Boolean

        If IO.File.Exists(soubor) Then

            ' When the file exists, m_cilovySoubor keeps its previous value and the result is
            ' False.
            MsgBox("V tomto adresáři se již nachízí soubor: " + soubor + ". To neni přípustné. Proto soubor nebude vytvořen.", MsgBoxStyle.Critical, "www.rennelor.cz")

        Else

            m_cilovySoubor = soubor
            Return True

        End If

    End Function

    ''' <summary>
    ''' Metoda,ktera vytvaří WAV soubor z vet tabulky
    ''' </summary>
    ''' <param name="table">Tabulka s vetami</param>
    ''' <param name="adr">Nazev adresare lekce</param>
    ''' <returns>Vraci cestu k WAV souboru na disku a cestu k WAV souboru na cilovem disku</returns>
    Public Function VytvorSoubor(ByVal table As DataTable, ByVal adr As String, ByVal stranka As String, ByVal aktualniCisloLekce As Integer, ByVal celkovyPocetLekci As Integer, ByVal TypWav As TypWav) As String()
        ' Only AnglickoCesko is handled. For any other type the array comes back with its three
        ' entries (indices 0 to 2) all Nothing.
        Dim pole(2) As String
        Select Case TypWav
            ''Anglicky jazyk
            Case WindowsApplication4.TypWav.AnglickoCesko
                pole = AnglickoCesky(table, adr, stranka)

        End Select
        Return pole
    End Function

    ''' <summary>
    ''' Metodou AnglickoCesky spajime vyucovací zvuky pro pomoc pri ukladani.
    ''' </summary>
    ''' <param name="table">Kniha,co se ma ulozit</param>
    ''' <param name="adr">Jmeno adresare,kam se to ulozi</param>
    ''' <returns>Vraci pole retezcu,kde v 1.je cesta a nazev wav fileu na disku.Kde v 2.retezcu je cesta k adresari na cilovem disku,kam se to nahraje umisti</returns>
    Private Function AnglickoCesky(ByVal table As DataTable, ByVal adr As String, ByVal stranka As String) As String()

        Dim pole(2) As String

        Dim nazevSouboru As String
        Dim a As Integer
        Dim b As Integer
        ' Rows are split into about ten batch files, and koeficient is the batch size. For
        ' example, 25 rows gives 25 \ 10 = 2, so batches start at rows 0, 2, 4 … 24, which makes
        ' 13 files. Fewer than 10 rows gives 0, which the line below raises to 1, so each row gets
        ' its own file.
        Dim koeficient As Integer = table.Rows.Count \ 10
        Dim davka As Integer = 0

        ' Recreates the scratch folder, so any batch files left from an earlier run are removed
        ' before the new ones are appended.
        overeniExistenceAdresare(adr)

        If koeficient = 0 Then koeficient = 1


        'zde se slouci citaci zvuk ktery ridi oddelovani zvuku

        zretezitSoubory(AppPath + "str/" + adr + "_L.wav", disk + ":\smazfdsl\1.wav")
        ' These intro sounds are appended to 1.wav before any row. The loop makes davka 1 on row 0,
        ' so its first rows are appended to the same file after them.
        zretezitSoubory(AppPath + "str/mez/pauza1.wav", disk + ":\smazfdsl\1.wav")
        zretezitSoubory(AppPath + "str/str_" + stranka + ".wav", disk + ":\smazfdsl\1.wav")
        zretezitSoubory(AppPath + "str/mez/pauza1.wav", disk + ":\smazfdsl\1.wav")

        For a = 0 To table.Rows.Count - 1

            If (a Mod koeficient = 0) Then davka += 1
            ' Column 0 of the row names the sound. Its .tbr file is converted into a WAV of the
            ' same name in the scratch subfolder.
            transformace(AppPath + "lekce/" + adr + "\" & table.Rows(a).Item(0) & ".tbr", disk + ":\smazfdsl\" + adr + "\" & table.Rows(a).Item(0) & ".wav")

            For b = 1 To m_opakovatAng
                zretezitSoubory(disk + ":\smazfdsl\" + adr + "\" & table.Rows(a).Item(0) & ".wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
                VlozMezeraMeziSlovicky(davka)
            Next
            ' The pause between pairs follows the row's last repetition.
            VlozMezeraMeziDvojiciSlovicek(davka)
            ' Progress runs to twice the row count. The first half covers this loop and the second
            ' half covers the merge below.
            RaiseEvent eventAktualniZvuk(a + 1, (table.Rows.Count * 2))

        Next


        ' Characters that a file name cannot hold are replaced, and the page number is appended
        ' after them.
        nazevSouboru = table.TableName
        ' Nazev nesmi obsahovat otaznik, lomitka ani :*"<>|, kazde takove misto se nahradi mezerou.

        nazevSouboru = nazevSouboru.Replace("?", " ")
        nazevSouboru = nazevSouboru.Replace("/", " ")
        nazevSouboru = nazevSouboru.Replace("\", " ")
        For Each znak As Char In ":*""<>|"
            nazevSouboru = nazevSouboru.Replace(znak, " ")
        Next
        nazevSouboru = nazevSouboru + "_" + stranka

        If formatSouboruMP3 Then


            ' The concatenation appends, so an existing file is deleted first. Substring(0, 3)
            ' needs a name of at least three characters; the page is added so that each page of one
            ' table has its own file.
            If IO.File.Exists(disk + ":\" & nazevSouboru.Substring(0, 3) & "_" & stranka & ".wav") Then IO.File.Delete(disk + ":\" & nazevSouboru.Substring(0, 3) & "_" & stranka & ".wav")

            For a = 1 To davka
                zretezitSoubory(disk + ":\smazfdsl\" + CStr(a) + ".wav", disk + ":\" & nazevSouboru.Substring(0, 3) & "_" & stranka & ".wav")
                ' a / davka is a Double division that is narrowed to Integer for the event. For
                ' example, 10 rows in 4 batches, after batch 2, gives 10 + 10 * 0.5 = 15 of 20.
                RaiseEvent eventAktualniZvuk(table.Rows.Count + (table.Rows.Count * (a / davka)), (table.Rows.Count * 2))
            Next

            pole(0) = disk + ":\" & nazevSouboru.Substring(0, 3) & "_" & stranka
            pole(1) = m_cilovySoubor + "\" + nazevSouboru

        Else

            ' Deleted first because concatenation appends to whatever file is already there.
            If IO.File.Exists(m_cilovySoubor + "\" + nazevSouboru + ".wav") Then IO.File.Delete(m_cilovySoubor + "\" + nazevSouboru + ".wav")

            For a = 1 To davka
                zretezitSoubory(disk + ":\smazfdsl\" + CStr(a) + ".wav", m_cilovySoubor + "\" + nazevSouboru + ".wav")
                RaiseEvent eventAktualniZvuk(table.Rows.Count + (table.Rows.Count * (a / davka)), (table.Rows.Count * 2))
            Next

            ' Both branches return paths without an extension. In this branch the file actually
            ' written is pole(1) plus ".wav".
            pole(0) = disk + ":\" & nazevSouboru.Substring(0, 3)
            pole(1) = m_cilovySoubor + "\" + nazevSouboru

        End If

        Return pole
    End Function


    Private Sub overeniExistenceAdresare(ByVal adr As String)
        ' udela s cystym adresarem, pokud obas existuje,pak se smaze a znovu udela,jina veci ne
        If IO.Directory.Exists(disk + ":\smazfdsl\") Then IO.Directory.Delete(disk + ":\smazfdsl\", True) : IO.Directory.CreateDirectory(disk + ":\smazfdsl\" + adr) Else IO.Directory.CreateDirectory(disk + ":\smazfdsl\" + adr)

    End Sub


    Private Function zretezitSoubory(ByVal srcFile As String, ByVal dscFile As String) As Integer
        Return concatenate(srcFile, dscFile)
    End Function


    Private Function transformace(ByVal srcFile As String, ByVal dscFile As String) As Integer
        Return ConvertMP3ToWAV(srcFile, dscFile)
    End Function

    ''' <summary>
    ''' Only the listed values, or anything from 0 to 0.5, pick their own pause. Any other value,
    ''' such as 0.7, 6 or a negative number, uses the 2 second file. These pauses come from AppPath
    ''' + "mez\", while the intro pause comes from "str/mez/".
    ''' </summary>
    Private Function VlozMezeraMeziSlovicky(ByVal davka As Integer)

        Select Case m_mezeraMeziSlovicky

            Case 0 To 0.5
                Return concatenate(AppPath + "mez\pauza05.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 1
                Return concatenate(AppPath + "mez\pauza1.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 1.5
                Return concatenate(AppPath + "mez\pauza15.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 2
                Return concatenate(AppPath + "mez\pauza2.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 2.5
                Return concatenate(AppPath + "mez\pauza25.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 3
                Return concatenate(AppPath + "mez\pauza3.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 3.5
                Return concatenate(AppPath + "mez\pauza35.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 4
                Return concatenate(AppPath + "mez\pauza4.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 4.5
                Return concatenate(AppPath + "mez\pauza45.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 5
                Return concatenate(AppPath + "mez\pauza5.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case Else
                Return concatenate(AppPath + "mez\pauza2.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
        End Select

    End Function


    ''' <summary>
    ''' Same mapping as VlozMezeraMeziSlovicky, applied to m_mezeraMeziDvojiciSlovicek.
    ''' </summary>
    Private Function VlozMezeraMeziDvojiciSlovicek(ByVal davka As Integer) As Integer

        Select Case m_mezeraMeziDvojiciSlovicek

            Case 0 To 0.5
                Return concatenate(AppPath + "mez\pauza05.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 1
                Return concatenate(AppPath + "mez\pauza1.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 1.5
                Return concatenate(AppPath + "mez\pauza15.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 2
                Return concatenate(AppPath + "mez\pauza2.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 2.5
                Return concatenate(AppPath + "mez\pauza25.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 3
                Return concatenate(AppPath + "mez\pauza3.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 3.5
                Return concatenate(AppPath + "mez\pauza35.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 4
                Return concatenate(AppPath + "mez\pauza4.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 4.5
                Return concatenate(AppPath + "mez\pauza45.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case 5
                Return concatenate(AppPath + "mez\pauza5.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
            Case Else
                Return concatenate(AppPath + "mez\pauza2.wav", disk + ":\smazfdsl\" + CStr(davka) + ".wav")
        End Select
    End Function


End Class
