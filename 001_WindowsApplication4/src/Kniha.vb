' Holds a book's pages in an in-memory list and tracks which page is current, so callers can step
' through them one at a time. Pages are appended with pridejStrankuRTF, replaced in place with
' aktualizujStranku and read back by number. The navigation functions move the current page
' through the AktualniStranaCislo property. Each move raises CisloStrankyZmena with a "page/total"
' label, offset by CisloPrvniStrany so that a book holding part of a longer sequence reports its
' position in the whole.
Option Explicit On 

Public Class Kniha
    Public Event CisloStrankyZmena(ByVal CisloStranky As String)
    Private m_idKnihy As String = "001"
    Private m_nazevKnihyCes As String = "Defauld"
    Private m_nazevKnihyAng As String = "Defauld"

    Private m_pocetStran As Integer = 0
    Private m_celkovyPocetStran As Integer = 0
    Private m_cisloPrvniStrany As Integer = 0
    Private m_aktualniStrana As Integer = 1
    Private m_aktualniZalozka As String = "#0001"
    'samotne pole se strankami pro  simulaci velkeho vlakna
    Private m_stranky As New ArrayList
    'indexace se zahajuje od jedne
    'pocatecni arraylist ma element NULL
    Private m_strankyDB As DataSet
    'konstuktor
    Public Sub New()
        ' Because every constructor puts the placeholder at index 0, page n sits at index n and
        ' m_pocetStran stays one less than the list's Count.
        m_stranky.Add("NULL")
    End Sub
    'konstruktor s id knihy
    Public Sub New(ByVal idKnihy As String)
        m_idKnihy = idKnihy
        m_stranky.Add("NULL")
    End Sub

    Public Property IdKnihy() As String
        Get
            Return m_idKnihy
        End Get
        Set(ByVal Value As String)
            m_idKnihy = Value
        End Set
    End Property
    Public Property NazevKnihyAng() As String
        Get
            Return m_nazevKnihyAng
        End Get
        Set(ByVal Value As String)
            m_nazevKnihyAng = Value
        End Set
    End Property
    Public Property NazevKnihyCes() As String
        Get
            Return m_nazevKnihyCes
        End Get
        Set(ByVal Value As String)
            m_nazevKnihyCes = Value
        End Set
    End Property
    Public ReadOnly Property PocetStran() As Integer
        Get
            Return m_pocetStran
        End Get
    End Property
    Public Property AktualniStranaCislo() As Integer
        Get
            Return Me.m_aktualniStrana
        End Get
        Set(ByVal Value As Integer)
            ' The label reduces to CisloPrvniStrany - 1 + current page; with first page 11,
            ' current page 3 and total 50 it reads "13/50". It is raised on every set, even when
            ' the value does not change.
            m_aktualniStrana = Value
            'event volani events
            RaiseEvent CisloStrankyZmena(CStr(CelkovyPocetStran - (CelkovyPocetStran - m_cisloPrvniStrany + 1) + m_aktualniStrana) + "/" + CStr(CelkovyPocetStran))
        End Set
    End Property
    Public Property IdZalozky() As String
        Get
            Return m_aktualniZalozka
        End Get
        Set(ByVal Value As String)
            m_aktualniZalozka = Value
        End Set
    End Property
    'bude se vyuzivat kvuli aktualni 
    'strana v prubehu
    Public Property CelkovyPocetStran() As Integer
        Get
            Return m_celkovyPocetStran
        End Get
        Set(ByVal Value As Integer)
            m_celkovyPocetStran = Value
        End Set
    End Property
    Public Property CisloPrvniStrany() As Integer
        Get
            Return m_cisloPrvniStrany
        End Get
        Set(ByVal Value As Integer)
            m_cisloPrvniStrany = Value
        End Set
    End Property
    ''' <summary>
    ''' Appends after the placeholder and any earlier pages, so the new page's number equals the
    ''' count after the increment.
    ''' </summary>
    Public Sub pridejStrankuRTF(ByVal stranka As Stranky)
        'simulace vlajnka za pomoci adraylistu
        Me.m_stranky.Add(stranka)
        'zmena poctu stran v knize
        Me.m_pocetStran = Me.m_pocetStran + 1
    End Sub
    Public Function vratAktualniStranku()
        Return Me.m_stranky.Item(Me.m_aktualniStrana)
    End Function
    Public Function vratStranku(ByVal cisloStranky As String)
        ' Reads by number without moving the current page or raising the event; "0" returns the
        ' placeholder.
        Return Me.m_stranky.Item(CInt(cisloStranky))
    End Function
    Public Sub aktualizujStranku(ByVal stranka As Stranky, ByVal poradi As Integer)
        'muze se vymenit element ArrayListu
        Me.m_stranky.RemoveAt(poradi)
        ' Inserting at the index just vacated keeps every other page at its number; poradi must
        ' already exist in the list.
        Me.m_stranky.Insert(poradi, stranka)
    End Sub
    'vraci stranku a zmeni aktualni stranky
    'zmena cisla se pak posle jinam
    Public Function vratStrankuRtf(ByVal cislo As Integer)
        ' Outside 1..PocetStran the function returns Nothing and the current page stays where it
        ' was.
        If cislo >= 1 And cislo <= m_pocetStran Then
            Me.AktualniStranaCislo = cislo
            Return Me.m_stranky.Item(cislo)
        End If
    End Function
    Public Function vratDalsiStrankuRtf()
        If Me.m_aktualniStrana < m_pocetStran Then
            ' The index is advanced before the read, so the returned page is the new current one;
            ' on the last page the function returns Nothing and no event fires.
            Me.AktualniStranaCislo = 1 + Me.m_aktualniStrana
            Return Me.m_stranky.Item(Me.m_aktualniStrana)
        End If

    End Function
    Public Function vratPredchoziStrankuRtf()
        If Me.m_aktualniStrana > 1 Then
            ' Mirrors the forward step: on page 1 nothing moves and the function returns Nothing.
            Me.AktualniStranaCislo = Me.m_aktualniStrana - 1
            Return Me.m_stranky.Item(Me.m_aktualniStrana)
        End If
    End Function
End Class
