' Loads the "kniha" sentence table and the "knihy" book table from an OLE DB source into two
' DataSets once, in the constructor, and then builds Kniha objects from these in-memory copies.
' Rows are grouped into pages by "stranka", each page's text comes from two RTF files under
' Base.KnihaPath, and its rows become Veta objects. getUnzipFile is what fills Base.KnihaPath with
' those files; when a page's files are not there, that page is reported in a message box and
' skipped. The connection is opened and closed around each database step. aktualizaceZalozky
' writes the bookmark flag to both the database and the cached table, so the later builders see it
' without a reload.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections
Imports System.IO
Imports ChilkatZip2Lib

Public Class KnihaData
    ''' <summary>
    ''' Replaced by a new connection in every constructor; each method opens and closes it itself,
    ''' so it is closed between calls.
    ''' </summary>
    Private m_connection As New OleDbConnection
    Private m_dsKniha As DataSet
    Private m_dsKnihy As DataSet
    Private m_adapterKniha As OleDbDataAdapter
    Private m_adapterKnihy As OleDbDataAdapter
    Private m_aktualniZalozka As String = "#0001"
    Private m_conStr As String
    ''' <summary>
    ''' Set only by the (conStr, idKnihy) constructor; the other constructors leave it Nothing.
    ''' </summary>
    Private m_idKniha As String

    ''' <summary>
    ''' Loads every row of both tables. A failure is shown in a message box and is not rethrown, so
    ''' a table that was not filled is simply absent from its DataSet.
    ''' </summary>
    Public Sub New(ByVal conStr As String)
        m_conStr = conStr
        m_connection = New OleDbConnection
        m_connection.ConnectionString = conStr
        m_dsKniha = New DataSet
        m_dsKnihy = New DataSet
        m_adapterKniha = New OleDbDataAdapter
        m_adapterKnihy = New OleDbDataAdapter
        Dim sqlSelectKniha As OleDbCommand = New OleDbCommand("SELECT * FROM kniha", m_connection)
        Dim sqlSelectKnihy As OleDbCommand = New OleDbCommand("SELECT * FROM knihy", m_connection)
        ' Timeout in seconds, applied to each fill.
        sqlSelectKniha.CommandTimeout = 30
        sqlSelectKnihy.CommandTimeout = 30
        Try
            m_connection.Open()
            m_adapterKniha.SelectCommand = sqlSelectKniha
            m_adapterKniha.Fill(m_dsKniha, "kniha")

            m_adapterKnihy.SelectCommand = sqlSelectKnihy
            m_adapterKnihy.Fill(m_dsKnihy, "knihy")

            ' Closed on both the success path and in the Catch, so no method starts with the
            ' connection already open.
            m_connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            m_connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The caller's SELECT texts replace the full-table queries. Their results are still stored as
    ''' "kniha" and "knihy", so the other methods read them by the same column names.
    ''' </summary>
    Public Sub New(ByVal conStr As String, ByVal sqlSelectKniha As String, ByVal sqlSelectKnihy As String)
        m_conStr = conStr
        m_connection = New OleDbConnection
        m_connection.ConnectionString = conStr
        m_dsKniha = New DataSet
        m_dsKnihy = New DataSet
        m_adapterKniha = New OleDbDataAdapter
        m_adapterKnihy = New OleDbDataAdapter
        Dim comKniha As OleDbCommand = New OleDbCommand(sqlSelectKniha, m_connection)
        Dim comKnihy As OleDbCommand = New OleDbCommand(sqlSelectKnihy, m_connection)
        comKniha.CommandTimeout = 30
        comKnihy.CommandTimeout = 30

        Try
            m_connection.Open()
            m_adapterKniha.SelectCommand = comKniha
            m_adapterKniha.Fill(m_dsKniha, "kniha")

            m_adapterKnihy.SelectCommand = comKnihy
            m_adapterKnihy.Fill(m_dsKnihy, "knihy")

            m_connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            m_connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The queries are not filtered by idKnihy; it is only kept for getKnihu.
    ''' </summary>
    Public Sub New(ByVal conStr As String, ByVal idKnihy As String)
        m_conStr = conStr
        m_idKniha = idKnihy
        m_connection = New OleDbConnection
        m_connection.ConnectionString = conStr
        m_dsKniha = New DataSet
        m_dsKnihy = New DataSet
        m_adapterKniha = New OleDbDataAdapter
        m_adapterKnihy = New OleDbDataAdapter
        Dim sqlSelectKniha As OleDbCommand = New OleDbCommand("SELECT * FROM kniha", m_connection)
        Dim sqlSelectKnihy As OleDbCommand = New OleDbCommand("SELECT * FROM knihy", m_connection)
        sqlSelectKniha.CommandTimeout = 30
        sqlSelectKnihy.CommandTimeout = 30
        Try
            m_connection.Open()
            m_adapterKniha.SelectCommand = sqlSelectKniha
            m_adapterKniha.Fill(m_dsKniha, "kniha")

            m_adapterKnihy.SelectCommand = sqlSelectKnihy
            m_adapterKnihy.Fill(m_dsKnihy, "knihy")

            m_connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            m_connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Maps each page value to the title of its book. Books are walked in cisloknihy order, and
    ''' within each book the rows are walked in stranka order. A key is added whenever the page
    ''' differs from the previous row's page, even across books. For example, book 1 rows with pages
    ''' 1, 1, 2 and book 2 rows with page 3 give the keys 1, 2, 3. Hashtable.Add throws when a page
    ''' value recurs after another page, such as the same page in two books.
    ''' </summary>
    Public Function getCdVypalSeznam() As Hashtable
        Dim dvKniha As DataView = New DataView(m_dsKniha.Tables("kniha"))
        Dim dvKnihy As DataView
        Dim drKniha As DataRowView
        Dim drKnihy As DataRowView
        Dim cisloKnihy As String
        Dim cislo As String = "0"
        Dim nazevKnihy As String
        Dim seznam As Hashtable = New Hashtable
        dvKnihy = New DataView(m_dsKnihy.Tables("knihy"))
        dvKnihy.Sort = "cisloknihy asc"
        For i As Integer = 0 To dvKnihy.Table.Rows.Count - 1
            drKnihy = dvKnihy(i)
            cisloKnihy = drKnihy.Item("cisloknihy").ToString()
            nazevKnihy = drKnihy.Item("nazev_ces").ToString()
            ' The book number is quoted as a string literal in the filter expression.
            dvKniha.RowFilter = "cisloknihy = '" + cisloKnihy + "'"
            dvKniha.Sort = "stranka asc"
            For j As Integer = 0 To dvKniha.Count - 1
                drKniha = dvKniha(j)
                ' The page is read by position, as column index 7 of the kniha row.
                Dim stranka As String = drKniha(7)
                If cislo <> stranka Then
                    seznam.Add(stranka, nazevKnihy)
                    cislo = stranka
                End If
            Next
        Next
        Return seznam
    End Function

    ''' <summary>
    ''' Builds the whole book. The titles come from the first knihy row. The total page count is the
    ''' first value of a descending stranka query, which is the highest page. The first page is the
    ''' stranka of the lowest id. Pages are then built by walking all kniha rows in id order.
    ''' </summary>
    Public Function getKnihu() As Kniha
        Dim vysledek As New Kniha(m_idKniha)
        vysledek.NazevKnihyAng = m_dsKnihy.Tables("knihy").Rows(0)("nazev_ang")
        vysledek.NazevKnihyCes = m_dsKnihy.Tables("knihy").Rows(0)("nazev_ces")
        Try
            m_connection.Open()
            Dim sqlpocetStranMaxi As OleDbCommand = New OleDbCommand
            sqlpocetStranMaxi.Connection = m_connection
            sqlpocetStranMaxi.CommandText = "SELECT stranka FROM kniha ORDER BY stranka desc"
            vysledek.CelkovyPocetStran = sqlpocetStranMaxi.ExecuteScalar()
            m_connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            m_connection.Close()
        End Try
        Dim defaultView As DataView = New DataView(m_dsKniha.Tables("kniha"))
        defaultView.Sort = "id asc"
        ' Indexing position 0 requires at least one kniha row.
        Dim drv As DataRowView = defaultView(0)
        vysledek.CisloPrvniStrany = drv("stranka")
        ' One RichTextBox is reused to load each RTF file and read back its Rtf text; it is
        ' disposed after the loop.
        Dim helpbox As New System.Windows.Forms.RichTextBox
        ' This sentinel makes the first row start a page, unless that row's stranka equals this
        ' text.
        Dim stara As String = "Default"
        Dim nova As Boolean = False
        Dim starakapitola As Integer = 0
        Dim helpView As DataView = Nothing

        For i As Integer = 0 To defaultView.Count - 1
            drv = defaultView(i)
            Dim cisloknihy As Integer = drv("cisloknihy")
            ' nova is True on the row where cisloknihy differs from the previous row's. With
            ' starakapitola starting at 0, the first row counts as new unless its book number is
            ' 0.
            If starakapitola <> cisloknihy Then
                starakapitola = cisloknihy
                nova = True
            Else
                nova = False
            End If
            ' A page starts only when stranka differs from the previous row in id order. A page
            ' value that reappears later therefore yields a second Stranky.
            If drv("stranka") <> stara Then
                stara = drv("stranka")

                ' The file names are KnihaPath, cisloknihy and stranka joined with no separator.
                ' For example, book 2 page 15 gives "215.rtf" and "215c.rtf". Both files must
                ' exist.
                If System.IO.File.Exists(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & ".rtf") And _
                    (System.IO.File.Exists(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & "c.rtf")) Then
                    helpView = New DataView(m_dsKniha.Tables("kniha"))
                    ' All kniha rows with this stranka value are taken, in id order, whatever
                    ' their cisloknihy.
                    helpView.RowFilter = "stranka='" & drv("stranka") & "'"
                    helpView.Sort = "id asc"
                    Dim str As New Stranky
                    helpbox.LoadFile(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & ".rtf")
                    str.StrankaAng = helpbox.Rtf()
                    helpbox.LoadFile(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & "c.rtf")
                    str.StrankaCes = helpbox.Rtf()
                    str.CisloStranky = drv("stranka")
                    str.NovaKapitola = nova
                    For j As Integer = 0 To helpView.Count - 1
                        Dim drvVeta As DataRowView = helpView(j)
                        Dim novaVeta As New Veta(drvVeta("idvety"), drvVeta("id"))
                        novaVeta.AdresarZvuku = drvVeta("cisloknihy")
                        novaVeta.CisloZvukuAng = drvVeta("zvuk_ang")
                        novaVeta.TextAng = drvVeta("angveta")
                        str.addVeta(novaVeta)
                    Next
                    vysledek.pridejStrankuRTF(str)
                Else
                    ' The page is skipped. The message shows the .rtf path and True or False for
                    ' whether the c.rtf file exists.
                    System.Windows.Forms.MessageBox.Show("Nepodarilos se najit jeden z těchto souboru: " _
                        & Base.KnihaPath & drv("cisloknihy") & drv("stranka") & ".rtf" & "   " & _
                        System.IO.File.Exists(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & "c.rtf"))
                End If
            End If
        Next
        helpbox.Dispose()
        ' Same values as those set before the loop.
        vysledek.NazevKnihyAng = m_dsKnihy.Tables("knihy").Rows(0)("nazev_ang")
        vysledek.NazevKnihyCes = m_dsKnihy.Tables("knihy").Rows(0)("nazev_ces")
        defaultView = New DataView(m_dsKniha.Tables("kniha"))
        ' The flag is compared with the quoted literal 'true'.
        defaultView.RowFilter = "zalozka = 'true'"
        ' IdZalozky is set only when a row carries the bookmark; otherwise it keeps its default.
        If defaultView.Count <> 0 Then
            drv = defaultView(0)
            vysledek.IdZalozky = drv.Item("idvety")
        End If
        ' A view of its own, so that it is there even when no page had both .rtf files. The first
        ' sentence of m_idKniha decides the current page; without m_idKniha the book stays at its
        ' first page.
        helpView = New DataView(m_dsKniha.Tables("kniha"), "cisloknihy = '" + m_idKniha + "'", "id asc", DataViewRowState.CurrentRows)
        If helpView.Count <> 0 Then
            vysledek.AktualniStranaCislo = helpView(0)("stranka")
        End If
        Return vysledek
    End Function

    ''' <summary>
    ''' Returns one Kniha per knihy row, in table order. Each carries only its id and the two
    ''' titles; no pages or sentences are loaded.
    ''' </summary>
    Public Function getKapitolyKnihy() As ArrayList
        Dim seznam As ArrayList = New ArrayList()
        For i As Integer = 0 To m_dsKnihy.Tables("knihy").Rows.Count - 1
            Dim kapitola As Kniha = New Kniha()
            kapitola.IdKnihy = m_dsKnihy.Tables("knihy").Rows(i)("cisloknihy")
            kapitola.NazevKnihyCes = m_dsKnihy.Tables("knihy").Rows(i)("nazev_ces")
            kapitola.NazevKnihyAng = m_dsKnihy.Tables("knihy").Rows(i)("nazev_ang")
            seznam.Add(kapitola)
        Next
        Return seznam
    End Function

    ''' <summary>
    ''' Returns the cached DataSet instance itself, so changes the caller makes are seen by this
    ''' object's later methods.
    ''' </summary>
    Public Function getDsKniha() As DataSet
        Return Me.m_dsKniha
    End Function

    ''' <summary>
    ''' Returns the cached instance, as getDsKniha does.
    ''' </summary>
    Public Function getdsKnihy() As DataSet
        Return Me.m_dsKnihy
    End Function

    ''' <summary>
    ''' Sets Base.AppPath as a side effect. Application.Exit returns to this method, so the steps
    ''' after a failed unlock still run; a missing archive ends the method.
    ''' </summary>
    Public Shared Sub getUnzipFile()
        Dim zip As New ChilkatZip2
        Dim unlocked As Boolean
        ' The trailing backslash lets file names be appended directly.
        Base.AppPath = System.Windows.Forms.Application.StartupPath + "\"

        ' Every later zip call depends on this unlock succeeding.
        unlocked = zip.UnlockComponent("CHILKAT_UNLOCK_CODE")
        If (unlocked = False) Then
            MsgBox(zip.LastErrorText)
            System.Windows.Forms.Application.Exit()
        End If

        ' A result of 1 means the archive is protected; the password must be set before OpenZip.
        If zip.IsPasswordProtected(Base.AppPath + "knihy.zip") = 1 Then
            zip.SetPassword("ZIP_PASSWORD")
        End If

        Dim successi As Boolean
        If System.IO.File.Exists(Base.AppPath + "knihy.zip") Then
            successi = zip.OpenZip(Base.AppPath + "knihy.zip")
        Else
            System.Windows.Forms.MessageBox.Show("Texty pro čtení nejsou dostupné. Je nutné přeinstalovat program", _
            "www.rennelor.cz", System.Windows.Forms.MessageBoxButtons.OK)
            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If

        ' Any existing KnihaPath is deleted with its contents and then recreated, so extraction
        ' always starts from an empty folder.
        If Not System.IO.Directory.Exists(Base.KnihaPath) Then
            System.IO.Directory.CreateDirectory(Base.KnihaPath)
        Else
            System.IO.Directory.Delete(Base.KnihaPath, True)
            System.IO.Directory.CreateDirectory(Base.KnihaPath)
        End If
        Dim Numerus As Integer  'navratova hodnota - pocet danych souboru
        Numerus = zip.Unzip(Base.KnihaPath)
        ' -1 from Unzip is treated as a failure of the archive.
        If Numerus = -1 Then
            MsgBox(zip.LastErrorText)
            MsgBox("Soubor obsahující texty je poškozený.", MsgBoxStyle.Critical, "www.rennelor.cz")
            System.Windows.Forms.Application.Exit()
        End If

    End Sub

    ''' <summary>
    ''' Clears every flagged bookmark, then flags idVety, in the database and in m_dsKniha, so that
    ''' the next call clears this one.
    ''' </summary>
    Public Sub aktualizaceZalozky(ByVal idVety As String)
        Dim strw As String = ""
        Dim stareIdVety As New ArrayList
        Dim command As OleDbCommand
        ' Collects the idvety of every flagged row and builds one "idvety=? or " clause per row.
        For i As Integer = 0 To m_dsKniha.Tables("kniha").Rows.Count - 1
            If m_dsKniha.Tables("kniha").Rows(i)("zalozka") = True Then
                strw = strw & "idvety=? or "
                stareIdVety.Add(m_dsKniha.Tables("kniha").Rows(i)("idvety"))
            End If


        Next
        Try
            m_connection.Open()
            command = New OleDbCommand
            command.Connection = m_connection
            If (strw.Length <> 0) Then
                ' Drops the trailing "or ". For two flagged rows, "idvety=? or idvety=? or "
                ' becomes "idvety=? or idvety=? ".
                strw = strw.Substring(0, strw.Length - 3)
                command.CommandText = "UPDATE kniha SET zalozka=false WHERE " + strw
                For Each hodnota As Object In stareIdVety
                    ' OLE DB binds ? placeholders by position, so values are added in the same
                    ' order as the clauses were built.
                    command.Parameters.AddWithValue("?", hodnota)
                Next
                command.ExecuteNonQuery()
                ' Cleared so that the next statement's single ? binds only idVety.
                command.Parameters.Clear()
            End If
            command.CommandText = "UPDATE kniha SET zalozka=true WHERE idvety=?"
            ' A Nothing id is sent as an empty string.
            command.Parameters.AddWithValue("?", If(idVety, ""))
            command.ExecuteNonQuery()
            For Each radek As DataRow In m_dsKniha.Tables("kniha").Rows
                ' Runs only after both updates succeed. The cached table then matches the
                ' database: the row with idVety becomes True and every other row becomes False.
                radek("zalozka") = (radek("idvety") = idVety)
            Next
            m_connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            m_connection.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Builds the book around the bookmarked sentence and returns Nothing when no row is flagged.
    ''' The Kniha is created with the bookmarked row's cisloknihy, but its pages cover every kniha
    ''' row.
    ''' </summary>
    Public Function vratKapitoluSeZalozkou()
        Dim novaVeta As Veta
        Dim idknihynaza As String
        Dim dvKniha As DataView
        Dim dvStranka As DataView
        Dim drv As DataRowView
        Dim idvety As String = ""
        Dim pocetPridanychStran As Integer = 0
        Dim zalozkastranka As Integer
        dvKniha = New DataView(m_dsKniha.Tables("kniha"))
        dvKniha.RowFilter = "zalozka = true"
        If dvKniha.Count = 0 Then
            Return Nothing
        End If
        drv = dvKniha(0)
        idknihynaza = drv.Item("cisloknihy")
        Dim vysledek As New Kniha(idknihynaza)
        ' IdZalozky receives the bookmarked sentence's id, as in getKnihu.
        vysledek.IdZalozky = drv.Item("idvety")
        dvKniha.RowFilter = ""
        ' With the filter cleared, the first row in descending order gives the highest page of all
        ' books.
        dvKniha.Sort = "stranka desc"
        drv = dvKniha(0)
        vysledek.CelkovyPocetStran = drv.Item("stranka")
        dvKniha.RowFilter = "cisloknihy ='" + idknihynaza + "'"
        dvKniha.Sort = "stranka desc"
        drv = dvKniha(0)
        dvKniha.Sort = "id asc"
        ' Rows sorted by stranka give the first page. This view, unfiltered and sorted by page,
        ' also drives the loop below, so the rows are walked in stranka order rather than id order
        ' as in getKnihu.
        dvKniha.RowFilter = ""
        dvKniha.Sort = "stranka asc"
        drv = dvKniha(0)
        vysledek.CisloPrvniStrany = drv("stranka")
        ' The titles come from the first knihy row, not from the bookmarked book's row.
        Dim dvKnihy As New DataView(m_dsKnihy.Tables("knihy"))
        Dim drvKnihy As DataRowView = dvKnihy(0)
        vysledek.NazevKnihyAng = drvKnihy.Item("nazev_ang")
        vysledek.NazevKnihyCes = drvKnihy.Item("nazev_ces")

        Dim helpbox As New System.Windows.Forms.RichTextBox
        Dim stara As String = "Default"
        Dim nova As Boolean = False
        Dim starakapitola As Integer = 0
        For i As Integer = 0 To dvKniha.Count - 1
            drv = dvKniha(i)
            Dim cisloknihy As Integer = drv("cisloknihy")
            If starakapitola <> cisloknihy Then
                starakapitola = cisloknihy
                nova = True
            Else
                nova = False
            End If
            If drv.Item("zalozka") = True Then
                zalozkastranka = i + 1
            End If
            If drv("stranka") <> stara Then
                stara = drv("stranka")

                If System.IO.File.Exists(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & ".rtf") And _
                    (System.IO.File.Exists(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & "c.rtf")) Then
                    pocetPridanychStran = pocetPridanychStran + 1
                    dvStranka = New DataView(m_dsKniha.Tables("kniha"))
                    ' All rows with this stranka value are taken, whatever their book.
                    dvStranka.RowFilter = "stranka='" & drv("stranka") & "'"
                    dvStranka.Sort = "id asc"
                    Dim str As New Stranky
                    helpbox.LoadFile(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & ".rtf")
                    str.StrankaAng = helpbox.Rtf()
                    helpbox.LoadFile(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & "c.rtf")
                    str.StrankaCes = helpbox.Rtf()
                    str.CisloStranky = drv("stranka")
                    str.NovaKapitola = nova
                    For j As Integer = 0 To dvStranka.Count - 1
                        ' drv is reused here; the outer loop reloads it from dvKniha on its next
                        ' pass.
                        drv = dvStranka(j)
                        If drv.Item("zalozka") = True Then
                            ' Pages skipped for missing files are not counted, so this is the
                            ' bookmarked page's index in the book (the third page added gives 3),
                            ' not its stranka value as in getKnihu.
                            vysledek.AktualniStranaCislo = pocetPridanychStran
                            idvety = drv.Item("idvety")
                        End If
                        novaVeta = New Veta(drv("idvety"), drv("id"))
                        novaVeta.AdresarZvuku = drv("cisloknihy")
                        novaVeta.CisloZvukuAng = drv("zvuk_ang")
                        novaVeta.TextAng = drv("angveta")
                        str.addVeta(novaVeta)
                    Next
                    ' The bookmarked sentence id is handed to this page only and then reset, so no
                    ' other page receives it.
                    If (idvety.Length <> 0) Then
                        str.AktualniVetaID = idvety
                        idvety = ""
                    End If

                    vysledek.pridejStrankuRTF(str)
                Else
                    System.Windows.Forms.MessageBox.Show("Nepodarilos se najit jeden z těchto souboru: " _
                        & Base.KnihaPath & drv("cisloknihy") & drv("stranka") & ".rtf" & "   " & _
                        System.IO.File.Exists(Base.KnihaPath & drv("cisloknihy") & drv("stranka") & "c.rtf"))
                End If
            End If
        Next
        helpbox.Dispose()
        Return vysledek
    End Function

End Class
