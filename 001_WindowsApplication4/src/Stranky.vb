Option Explicit On

''' <summary>
''' One page of the book: its texts, its sentences keyed by ordinal, and the current sentence used
''' during repetition.
''' </summary>
Public Class Stranky

    Private m_strankaAng As String  'slova str.ze ktere se skump.eDC
    Private m_strankaCes As String  'slova str.ze ktere se skump.ecz
    ''' <summary>
    ''' Keys are the ordinals as strings, so the list sorts as text, with "10" before "2".
    ''' getDalsiVetu looks sentences up by the same string form.
    ''' </summary>
    Private m_vety As New SortedList
    Private m_pocetVet As Integer = 0   'pocet vet str.
    Private m_cisloStranky As Integer = 0 'cislo strany v knize
    Private m_novaKapitola As Boolean = False 'kazda kapitola je zacinana novou stranou
    Private m_aktualniVeta As String  'id aktualni vety
    Private m_poradiAktualniVety As Integer 'slouží jen k tomu,aby se správně v rámci vyučování opakovaly věty od prvního čísla do posledního 
    ''' <summary>
    ''' The literal "nothing" marks that no sentence has been added yet, and addVeta tests for it.
    ''' </summary>
    Private m_idPrvniVety As String = "nothing" 'urči od kterého k kterému čísle se věty opakují
    Private m_poradiPrvniVety As Integer
    Private m_idPosledniVety As String
    Private m_poradiPosledniVety As Integer

    Public Property StrankaAng() As Object ' ziskej text stranky
        Get
            Return m_strankaAng
        End Get
        Set(ByVal value As Object)      ' uloz text stranky
            m_strankaAng = CStr(value)
        End Set
    End Property

    Public Property StrankaCes() As Object ' ziskej text stranky
        Get
            Return m_strankaCes
        End Get
        Set(ByVal value As Object)      ' uloz text stranky
            m_strankaCes = CStr(value)
        End Set
    End Property

    ''urči císlo strany knihy
    Public Property CisloStranky() As Integer
        Get
            Return m_cisloStranky
        End Get
        Set(ByVal value As Integer)
            m_cisloStranky = value
        End Set
    End Property

    ''urci vetu,ktera byla naposled prehrana
    Public Property AktualniVetaID() As String
        Get
            Return m_aktualniVeta
        End Get
        Set(ByVal value As String)
            m_aktualniVeta = value
        End Set
    End Property

    ''vrati pocet vet na strance
    Public ReadOnly Property PocetVet As Object
        Get
            Return m_pocetVet
        End Get
    End Property

    '' jestli je aktualni veta posledni
    Public ReadOnly Property jeToPosledniVeta() As Object
        Get
            ' Compares ordinals, not positions in the text-sorted list; an empty page reports True
            ' (0 = 0).
            If m_poradiAktualniVety = m_poradiPosledniVety Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''zda je stranka prvni stranou kapitoli,pokud ano v OpakovatinZvuky se hned presune nazad kurzor databaze 
    Public Property NovaKapitola() As Boolean
        Get
            Return Me.m_novaKapitola
        End Get
        Set(ByVal hodnota As Boolean)
            Me.m_novaKapitola = hodnota
        End Set
    End Property

    ''' <summary>
    ''' Akce addVeta pridava do kolekce vetu.
    ''' </summary>
    ''' <param name="veta"></param>
    ''' <remarks>Prvni pridana veta se nastavi jako aktualni veta a od ni se bude prehravat</remarks>
    Public Sub addVeta(ByVal veta As Veta)
        ' Only the first sentence added sets the first and the current sentence. Every call
        ' overwrites the last sentence, so the range is right only when sentences are added in
        ' ascending order.
        If Me.m_idPrvniVety = "nothing" Then Me.m_idPrvniVety = veta.IdVety : Me.m_aktualniVeta = veta.IdVety : Me.m_poradiPrvniVety = CInt(veta.PoradoveCislo) : Me.m_poradiAktualniVety = CInt(veta.PoradoveCislo)
        Me.m_idPosledniVety = veta.IdVety : Me.m_poradiPosledniVety = CInt(veta.PoradoveCislo)
        ' A duplicate ordinal makes Add throw ArgumentException, and the counter below is then not
        ' incremented.
        m_vety.Add(veta.PoradoveCislo, veta)
        m_pocetVet += 1
    End Sub


    ''' <summary>
    ''' Vrati vetu podle jeji iddatabaze a zaroven nastavi idecko aktualni vety.
    ''' </summary>
    ''' <param name="idvety"></param>
    ''' <remarks>Pokud veta s timto id neni, nevraci se nic</remarks>
    Private Function returnVetu(ByVal idvety As String)
        ' The padded id is stored even when no sentence matches. The loop compares the unpadded
        ' argument, and on no match the function returns Nothing.
        Me.m_aktualniVeta = prevodDoFormatu(idvety)

        For Each veta As Veta In m_vety.Values()
            If veta.IdVety = idvety Then
                Me.m_poradiAktualniVety = CInt(veta.PoradoveCislo)
                Return veta
            End If
        Next
    End Function
    ''' <summary>
    ''' vraci vetu podle jeji ID z databaze 
    ''' </summary>
    ''' <param name="IdVety"></param>
    Public Function getVetu(ByVal IdVety As String)
        Try
            Return returnVetu(IdVety)
        Catch ex As Exception
            ' Any error from returnVetu is shown to the user, and Nothing is returned.
            MessageBox.Show(ex.Message, "www.rennelor.cz", MessageBoxButtons.OK)
        End Try
    End Function
    ''' <summary>
    ''' Vrati vetu,ktera se prave rika.
    ''' </summary>
    ''' <returns>Vraci vetu</returns>
    Public Function getAktualniVety()
        Try
            Return returnVetu(Me.m_aktualniVeta)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "www.rennelor.cz", MessageBoxButtons.OK)
        End Try

    End Function

    ''' <summary>Vrati vetu,ktera ma byt opakovana jako dalsi</summary>
    ''' <returns>Vraci dalsi vetu; pokud je aktualni veta posledni, vraci ji znovu</returns>
    ''' <remarks>Tato metoda je volana pouze v OpakovatinZvuky</remarks>
    Public Function getDalsiVetu()
        ' Advances only while the current ordinal is below the last one, so the last sentence is
        ' returned again. If the ordinals have a gap, Item returns Nothing and the next line
        ' throws.
        If Me.m_poradiPosledniVety > Me.m_poradiAktualniVety Then
            Me.m_poradiAktualniVety += 1
        End If
        Dim dalsiVeta As Veta = CType(Me.m_vety.Item(Me.m_poradiAktualniVety.ToString()), Veta)
        Me.m_aktualniVeta = prevodDoFormatu(dalsiVeta.IdVety)
        Return dalsiVeta
    End Function

    ''' <summary>
    ''' Nastavi první větu v pořadí jako aktualni,tato stránka již byla opakovaná.Tato metoda pracuje uzajemne s metodou getDalsiVetu
    ''' </summary>
    ''' <remarks>V pripade že vety zacinaji vetou == 0 tak pak se pouzije metoda setPrvniVety(),jinak se pouzije getDalsiVety()</remarks>
    Public Sub setPrvniVetu()
        ' Resets the id and the ordinal, so getDalsiVetu goes on from the first sentence.
        Me.m_aktualniVeta = prevodDoFormatu(m_idPrvniVety)
        Me.m_poradiAktualniVety = m_poradiPrvniVety
    End Sub

    ''' <summary>
    ''' Left-pads an id to four digits, for example "7" becomes "0007" and "42" becomes "0042". An
    ''' empty id, or one longer than four characters, matches no case and returns Nothing.
    ''' </summary>
    Private Function prevodDoFormatu(ByVal cislo As String) As String

        Select Case cislo.Length

            Case 1
                Return "000" + cislo
            Case 2
                Return "00" + cislo
            Case 3
                Return "0" + cislo
            Case 4
                Return cislo

        End Select

    End Function



End Class
