''' <summary>
''' Reads a bilingual page aloud one sentence at a time. The English text sits in one RichTextBoxHS
''' and the Czech in another, and each sentence's sound is played through Prehravac. najdiVety finds
''' the current sentence by its id and stores its English character range in indexVet. The painting
''' helpers colour that range and copy it into indexVetStara, so the next step knows what to
''' restore. Three WinForms timers drive the pacing: the main timer repeats or advances the
''' sentence, the underline timer animates a colour band, and the page-turn timer loads the next
''' page. The stopCteniVety flag lets a stop reach a main-timer tick that is already pending.
''' </summary>
Public Class Ctenar
#Region "Class private declaration"
    ''' <summary>
    ''' Plays each sentence's sound; its DelkaAktualnihoZvuku sets every timer interval, and a value
    ''' of -1 is treated as a missing sound.
    ''' </summary>
    Private Prehravac As Prehravac
    Private m_platnoAng As RichTextBoxHS
    Private m_platnoCes As RichTextBoxHS
    ''' <summary>
    ''' Drives podtrhnout once per character; its interval comes from prepocetDelkySouboru.
    ''' </summary>
    Private m_timerPodtrzeni As New Timer()
    ''' <summary>
    ''' Fires after the current sound plus the gap between sentences, then either replays the
    ''' sentence or moves to the next one.
    ''' </summary>
    Private m_timerMain As New Timer()
    ''' <summary>
    ''' Fires once after the page's last sentence has finished and loads the next page.
    ''' </summary>
    Private m_timerOtocStranu As New Timer()
    ''' <summary>
    ''' Declared WithEvents so that OtocilStranu can handle the book's CisloStrankyZmena event.
    ''' </summary>
    Private WithEvents m_kniha As Kniha
    Private m_stranka As Stranky
    Private m_veta As Veta
    ''' <summary>
    ''' How many times each sentence is played; the property accepts only 1 to 3.
    ''' </summary>
    Private m_pocetOpakovaniVety As Integer = 1
    ''' <summary>
    ''' Held in milliseconds, although MezeraMeziVetami takes whole seconds.
    ''' </summary>
    Private m_mezeraMeziVetami As Integer = 1500
    Private m_idAktualniVety As String
    Private m_zvyraznit As Boolean = True
    Private m_podtrhavej As Boolean = False
    ''' <summary>
    ''' Character range of the current sentence in the English box, filled by najdiVety.
    ''' </summary>
    Private indexVet As indexyVet
    ''' <summary>
    ''' Range painted last, so it can be restored; a zacatekAng of -1 means there is nothing to
    ''' restore.
    ''' </summary>
    Private indexVetStara As indexyVet
    Private m_cisloStranky As String
    Public Structure indexyVet
        Public zacatekAng As Int32
        Public konecAng As Int32
    End Structure
    Private m_IdCeskehoPozise As Int32
    ''' <summary>
    ''' Tick counter of the colour band, starting at 1; it selects the phase in podtrhnout.
    ''' </summary>
    Private oznacPismeno As Int32
    ''' <summary>
    ''' Cursor of the colour band; only zacatekAng is used, and it moves one character per tick.
    ''' </summary>
    Private oznacVeta As indexyVet
    ''' <summary>
    ''' Per-phase counters that grow or shrink one three-character group of the band by one
    ''' character per tick.
    ''' </summary>
    Private pom3 As Integer = 0, pom2 As Integer = 0, pom1 As Integer = 0
    ''' <summary>
    ''' Number of plays already done for the current sentence, counted from 1.
    ''' </summary>
    Private aktualneZopakovanyPocetVety As Integer = 1
    Private stopCteniVety As Boolean = False
#End Region
  
#Region "Class Public declaration"
    Public Event DocetlKapitolu()
    Public Event DocetlKnihu()
    Public Event CteVetu()
    Public Event DocetlVetu()
    ''' <summary>
    ''' Untyped, so it holds Object; values outside 1 to 3 are ignored silently and the old count
    ''' stays.
    ''' </summary>
    Public Property PocetOpakovaniVet()
        Get
            Return m_pocetOpakovaniVety
        End Get
        Set(ByVal Value)
            If (Value > 0 And Value < 4) Then
                m_pocetOpakovaniVety = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Takes seconds but returns milliseconds: setting 2 makes the getter return 2000. Values
    ''' outside 1 to 5 are ignored.
    ''' </summary>
    Public Property MezeraMeziVetami()
        Get
            Return m_mezeraMeziVetami
        End Get
        Set(ByVal Value)
            If (Value > 0 And Value < 6) Then
                m_mezeraMeziVetami = Value * 1000
            End If
        End Set
    End Property
    Public Property IdAktualniVety()
        Get
            Return m_idAktualniVety
        End Get
        Set(ByVal Value)
            m_idAktualniVety = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter first writes the current page back into the book through aktualizujStranku and
    ''' then returns the book. The setter re-reads the current page and sentence from the new book
    ''' but does not touch the timers.
    ''' </summary>
    Public Property NastavKnihu()
        Get
            m_stranka = m_kniha.vratAktualniStranku
            m_kniha.aktualizujStranku(m_stranka, m_kniha.AktualniStranaCislo)
            Return m_kniha
        End Get
        Set(ByVal Value)
            m_kniha = Value
            m_stranka = m_kniha.vratAktualniStranku
            m_veta = m_stranka.getAktualniVety
        End Set
    End Property
    Public Property ZvyraznitVetu() As Boolean
        Get
            Return m_zvyraznit
        End Get
        Set(ByVal Value As Boolean)
            m_zvyraznit = Value
        End Set
    End Property
    Public Property PodtrhavatVetu() As Boolean
        Get
            Return m_podtrhavej
        End Get
        Set(ByVal Value As Boolean)
            m_podtrhavej = Value
        End Set
    End Property
    Public Property CisloStranky() As String
        Get
            Return m_cisloStranky
        End Get
        Set(ByVal Value As String)
            m_cisloStranky = Value
        End Set
    End Property
#End Region

#Region "Class constructors"
    ''' <summary>
    ''' Wires each timer handler once and takes the starting page and sentence from the book.
    ''' indexVetStara starts at -1 so that the first odbarviText has nothing to restore.
    ''' </summary>
    Sub New(ByVal platnoAng As RichTextBoxHS, ByVal platnoCes As RichTextBoxHS, ByVal kniha As Kniha)

        ' Set up the event handlers.
        AddHandler m_timerMain.Tick, AddressOf TimerEventProcessorMain
        AddHandler m_timerPodtrzeni.Tick, AddressOf TimerEventProcessorPodtrzeni
        AddHandler m_timerOtocStranu.Tick, AddressOf TimerEventOtocStranu

        Me.m_platnoAng = platnoAng
        Me.m_platnoCes = platnoCes
        Me.m_kniha = kniha
        Me.m_stranka = m_kniha.vratAktualniStranku
        Me.m_veta = m_stranka.getAktualniVety()
        Me.Prehravac = New Prehravac
        indexVetStara.zacatekAng = -1
    End Sub
#End Region
   
    ''' <summary>
    ''' Starts reading at m_veta. It locates the sentence, paints it or clears it, plays the sound,
    ''' starts the band, and schedules either the next main tick or a page turn.
    ''' </summary>
    Public Sub cti()
        ' A new reading is not stopped, even when Stop found no sentence to restore below.
        stopCteniVety = False
        RaiseEvent CteVetu()
        ' Must run before any painting, because the painting code and the band both read indexVet.
        najdiVety(m_veta)
        aktualneZopakovanyPocetVety = 1
        If m_zvyraznit = True Then
            podbarviText()
        Else
            odbarviText()

            ' With highlighting off, only the text colour of the previous range is reset to black,
            ' which removes what the band left behind. Any exception from Select is ignored here.
            Try
                m_platnoCes.Focus()
                m_platnoAng.Select(indexVetStara.zacatekAng, indexVetStara.konecAng - indexVetStara.zacatekAng)
                m_platnoAng.SelectionColor = Color.Black
                m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                m_platnoCes.Focus()
            Catch e As Exception

            End Try
            

            ' Records the current range so that the next step restores this sentence.
            indexVetStara.zacatekAng = indexVet.zacatekAng
            indexVetStara.konecAng = indexVet.konecAng
        End If

        ' The path has the form AppPath + lekce\ + sound folder + \ + sound number + .tbr.
        Me.Prehravac.PrehrejZvuk(Base.AppPath & "lekce\" & m_veta.AdresarZvuku & "\" & m_veta.CisloZvukuAng & ".tbr")
        If m_podtrhavej = True Then
            m_platnoCes.Focus()
            ' The band runs only when the sound length is known, because its speed comes from that
            ' length.
            If Not Me.Prehravac.DelkaAktualnihoZvuku = -1 Then
                m_timerPodtrzeni.Interval = prepocetDelkySouboru(Prehravac.DelkaAktualnihoZvuku, (indexVet.konecAng - indexVet.zacatekAng))
                oznacVeta.zacatekAng = indexVet.zacatekAng
                m_timerPodtrzeni.Start()
                ' Each band starts at tick 1 from the first character of the sentence.
                oznacPismeno = 1
            End If
        Else
            m_timerPodtrzeni.Stop()
        End If

        ' Here the play counter is always 1. A page's last sentence therefore goes to the page
        ' turn only when the repeat count is 1; with 2 or 3 the main timer keeps running so the
        ' sentence can be repeated.
        If m_stranka.jeToPosledniVeta = False Or aktualneZopakovanyPocetVety < m_pocetOpakovaniVety Then
            If Not Me.Prehravac.DelkaAktualnihoZvuku = -1 Then
                ' Example: a 3200 ms sound with the default 1500 ms gap gives a 4700 ms interval.
                m_timerMain.Interval = Me.Prehravac.DelkaAktualnihoZvuku + m_mezeraMeziVetami
                m_timerMain.Start()
            Else
                ' When the sound is missing, reading still moves on after 2000 ms.
                m_timerMain.Interval = 2000
                MessageBox.Show("Chybi zvuk")
                m_timerMain.Start()
            End If
        Else
            ' After the last repetition of the page's last sentence the main timer stops and the
            ' page-turn timer takes over.
            m_timerMain.Stop()
            ' Waits for the sound, the gap and 2000 ms more. Example: 3200 + 1500 + 2000 = 6700
            ' ms.
            m_timerOtocStranu.Interval = Me.Prehravac.DelkaAktualnihoZvuku + m_mezeraMeziVetami + 2000
            m_timerOtocStranu.Start()
        End If
    End Sub

    ''' <summary>
    ''' Halts the sound and all three timers, clears the colour band from the last painted range,
    ''' and always raises DocetlVetu.
    ''' </summary>
    Public Sub stopCteni()
        ' Any main-timer tick still pending sees this flag and stops instead of playing. The flag
        ' is cleared again inside the restore block below, or by the next cti.
        stopCteniVety = True
        Me.Prehravac.StopPrehravani()
        m_timerPodtrzeni.Stop()
        m_timerMain.Stop()
        m_timerOtocStranu.Stop()
        Try
            ' Restores only when a range was painted; the caret collapses to the start of that
            ' sentence.
            If Not indexVetStara.zacatekAng = -1 Then
                m_platnoCes.Focus()
                m_platnoAng.Select(indexVetStara.zacatekAng, indexVetStara.konecAng - indexVetStara.zacatekAng)
                m_platnoAng.SelectionColor = Color.Black
                m_platnoAng.Select(indexVetStara.zacatekAng, 0)
                m_platnoAng.Focus()
                stopCteniVety = False
            End If
        Catch e As Exception

        End Try

        RaiseEvent DocetlVetu()
    End Sub

    ''' <summary>
    ''' Sets a bookmark: the sentence is located and painted red, and its IdVety is saved through
    ''' KnihaData using Base.conStr.
    ''' </summary>
    Public Sub nastavZalozku(ByVal veta As Veta)
        najdiVety(veta)
        podbarviTextZalozka()
        Dim aktualizaceDat As KnihaData
        aktualizaceDat = New KnihaData(Base.conStr)
        aktualizaceDat.aktualizaceZalozky(veta.IdVety)
    End Sub

#Region "Timery"
    ''' <summary>
    ''' One sentence step. When plays remain, the same sentence is replayed without being located or
    ''' repainted again. Otherwise the page's next sentence is taken and painted.
    ''' </summary>
    Private Sub TimerEventProcessorMain(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        If stopCteniVety = False Then


            ' Example with a repeat count of 3: the counter goes to 2, then to 3, and on the third
            ' tick it goes back to 1 and the next sentence starts.
            If aktualneZopakovanyPocetVety < m_pocetOpakovaniVety Then
                aktualneZopakovanyPocetVety += 1
            Else

                aktualneZopakovanyPocetVety = 1
                m_veta = m_stranka.getDalsiVetu
                najdiVety(m_veta)
                If m_zvyraznit = True Then
                    podbarviText()
                Else

                    odbarviText()

                    Try
                        m_platnoCes.Focus()
                        m_platnoAng.Select(indexVetStara.zacatekAng, indexVetStara.konecAng - indexVetStara.zacatekAng)
                        m_platnoAng.SelectionColor = Color.Black
                        m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                        m_platnoCes.Focus()
                    Catch e As Exception
                    End Try


                    indexVetStara.zacatekAng = indexVet.zacatekAng
                    indexVetStara.konecAng = indexVet.konecAng
                End If
            End If
            Me.Prehravac.PrehrejZvuk(Base.AppPath & "lekce\" & m_veta.AdresarZvuku & "\" & m_veta.CisloZvukuAng & ".tbr")

            If m_podtrhavej = True Then
                m_platnoCes.Focus()
                If Not Me.Prehravac.DelkaAktualnihoZvuku = -1 Then
                    m_timerPodtrzeni.Interval = prepocetDelkySouboru(Prehravac.DelkaAktualnihoZvuku, (indexVet.konecAng - indexVet.zacatekAng))
                    oznacVeta.zacatekAng = indexVet.zacatekAng
                    m_timerPodtrzeni.Start()
                    oznacPismeno = 1
                End If
            Else
                m_timerPodtrzeni.Stop()
            End If

            ' Unlike in cti, the counter can be above 1 here. The last sentence keeps the main
            ' timer until its final play, and then the page-turn timer takes over.
            If m_stranka.jeToPosledniVeta = False Or aktualneZopakovanyPocetVety < m_pocetOpakovaniVety Then
                If Not Me.Prehravac.DelkaAktualnihoZvuku = -1 Then
                    m_timerMain.Interval = Me.Prehravac.DelkaAktualnihoZvuku + m_mezeraMeziVetami
                Else
                    m_timerMain.Interval = 3000
                    ' The timer waits while the message is open, so no tick runs under it.
                    m_timerMain.Stop()
                    MessageBox.Show("Chybi zvuk")
                    m_timerMain.Start()
                End If
            Else

                m_timerMain.Stop()
                m_timerOtocStranu.Interval = Me.Prehravac.DelkaAktualnihoZvuku + m_mezeraMeziVetami + 2000

                m_timerOtocStranu.Start()
            End If
        Else
            ' The tick that arrives after a stop ends the reading: it clears the flag and reports
            ' the sentence as finished.
            m_timerMain.Stop()
            stopCteniVety = False
            RaiseEvent DocetlVetu()
        End If
    End Sub

    ''' <summary>
    ''' One step of the colour band.
    ''' </summary>
    Private Sub TimerEventProcessorPodtrzeni(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        podtrhnout()
    End Sub

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Highlights a sentence without playing it or starting any timer.
    ''' </summary>
    Public Sub zvyrazniVetu(ByVal veta As Veta)
        najdiVety(veta)
        podbarviText()
    End Sub

    ''' <summary>
    ''' Same as zvyrazniVetu but with a red background.
    ''' </summary>
    Public Sub zvyrazniVetyCervene(ByVal veta As Veta)
        najdiVety(veta)
        podbarviTextCervene()
    End Sub

    ''' <summary>
    ''' On a page change the stored range points into the old page's text, so it is forgotten, and
    ''' odbarviText does not repaint characters on the new page.
    ''' </summary>
    Private Sub OtocilStranu(ByVal str As String) Handles m_kniha.CisloStrankyZmena
        indexVetStara.zacatekAng = -1
    End Sub

#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Rewinds the finished page to its first sentence. If more pages remain, it loads the next
    ''' page's RTF into both boxes and continues; otherwise it raises DocetlKnihu.
    ''' </summary>
    Private Sub TimerEventOtocStranu(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        If Not IsNothing(m_stranka) Then
            m_stranka.setPrvniVetu()
        End If
        m_stranka.setPrvniVetu()
        ' Example: with 10 pages and page 10 current, the book is finished.
        If m_kniha.PocetStran > m_kniha.AktualniStranaCislo Then
            m_stranka = m_kniha.vratDalsiStrankuRtf
            m_veta = m_stranka.getAktualniVety()
            ' Replacing the Rtf discards all colouring, which is why the stored range was dropped
            ' in OtocilStranu.
            m_platnoAng.Rtf = m_stranka.StrankaAng
            m_platnoCes.Rtf = m_stranka.StrankaCes
            ' On a new chapter, reading stops after DocetlKapitolu is raised; the caller must call
            ' cti to go on.
            If m_stranka.NovaKapitola = False Then
                cti()
            Else
                RaiseEvent DocetlKapitolu()
                stopCteniVety = False
            End If

            m_timerOtocStranu.Stop()
            ' The page number is converted to a String for CisloStranky.
            CisloStranky = m_kniha.AktualniStranaCislo
        Else
            m_timerOtocStranu.Stop()
            RaiseEvent DocetlKnihu()
        End If
    End Sub
    ''' <summary>
    ''' Restores the previous range, gives the current range a grey background, and records it as
    ''' the range to restore next time. Errors are shown in a message box.
    ''' </summary>
    Private Sub podbarviText()
        Try
            odbarviText()
            m_platnoCes.Focus()
            m_platnoAng.Select(indexVet.zacatekAng, indexVet.konecAng - indexVet.zacatekAng)
            m_platnoAng.SelectionBackColor = Color.FromArgb(206, 201, 195)
          
            m_platnoAng.Focus()

            indexVetStara.zacatekAng = indexVet.zacatekAng
            indexVetStara.konecAng = indexVet.konecAng
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as podbarviText but with a red background.
    ''' </summary>
    Private Sub podbarviTextCervene()
        Try
            odbarviText()
            m_platnoCes.Focus()
            m_platnoAng.Select(indexVet.zacatekAng, indexVet.konecAng - indexVet.zacatekAng)
            m_platnoAng.SelectionBackColor = Color.Red

            m_platnoAng.Focus()

            indexVetStara.zacatekAng = indexVet.zacatekAng
            indexVetStara.konecAng = indexVet.konecAng
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as podbarviTextCervene; nastavZalozku uses it for the bookmark.
    ''' </summary>
    Private Sub podbarviTextZalozka()
        Try
            odbarviText()
            m_platnoCes.Focus()
            m_platnoAng.Select(indexVet.zacatekAng, indexVet.konecAng - indexVet.zacatekAng)
            m_platnoAng.SelectionBackColor = Color.Red

            m_platnoAng.Focus()

            indexVetStara.zacatekAng = indexVet.zacatekAng
            indexVetStara.konecAng = indexVet.konecAng
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the stored range back to a fixed beige background with black text. The stored range is
    ''' not cleared, so repeated calls repaint the same characters.
    ''' </summary>
    Private Sub odbarviText()
        If Not indexVetStara.zacatekAng = -1 Then
            m_platnoCes.Focus()
            m_platnoAng.Select(indexVetStara.zacatekAng, indexVetStara.konecAng - indexVetStara.zacatekAng)
            m_platnoAng.SelectionBackColor = Color.FromArgb(227, 220, 210)
            m_platnoAng.SelectionColor = Color.Black
            m_platnoAng.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Find returns the index of the sentence id in the text and selects the match, which is why
    ''' ScrollToCaret brings the sentence into view. The English sentence starts 4 characters after
    ''' the match. Example: an id found at 120 with a sentence length of 45 gives the range 124 to
    ''' 169.
    ''' </summary>
    Private Sub najdiVety(ByVal veta As Veta)
        Try
            ' If the id is not found, Find returns -1 and the start becomes 3.
            indexVet.zacatekAng = m_platnoAng.Find(veta.IdVety) + 4
            indexVet.konecAng = veta.getDelkaVetyAng + indexVet.zacatekAng

            m_platnoAng.ScrollToCaret()

            ' Only the Czech match position is kept, but the Find call also scrolls the Czech box
            ' to the sentence.
            m_IdCeskehoPozise = m_platnoCes.Find(veta.IdVety)
            m_platnoCes.ScrollToCaret()
        Catch e As Exception
            MessageBox.Show(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Paints a moving colour band through the English sentence, one character per tick.
    ''' oznacPismeno counts ticks from 1 and oznacVeta.zacatekAng is the band's cursor. In the
    ''' steady phase, with cursor c, the character at c-10 goes back to black, c-9..c-1 is a fading
    ''' trail, c..c+10 is red, and c+11..c+16 fades out.
    ''' </summary>
    Private Sub podtrhnout()
        ' Every phase boundary is measured from the sentence length, and Select Case takes the
        ' first range that matches. For short sentences some ranges overlap or are empty, and the
        ' earlier head cases win.
        Dim delkaVety As Int32 = indexVet.konecAng - indexVet.zacatekAng
        Try

            Select Case oznacPismeno
                ' Ticks 1 to 3: the band grows behind the cursor. pom1 red characters trail
                ' behind, 11 red characters lie ahead, and two three-character groups beyond them
                ' fade out.
                Case 1 To 3
                    pom3 = 0
                    pom2 = 0
                    ' A band cut off in its first ticks leaves pom1 behind; a new band starts at 0.
                    If oznacPismeno = 1 Then pom1 = 0
                    pom1 += 1
                    oznacVeta.zacatekAng += 1
                    m_platnoAng.Select(oznacVeta.zacatekAng - pom1, pom1)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 8)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 8, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 11, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)


                    m_platnoAng.Select(oznacVeta.zacatekAng + 14, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                ' Ticks 4 to 6: a second three-character red group builds up behind the first.
                Case 4 To 6
                    pom2 += 1
                    oznacVeta.zacatekAng += 1

                    m_platnoAng.Select(oznacVeta.zacatekAng - pom2 - 3, pom2)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng - 3, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 8)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 8, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 11, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng + 14, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)

                ' Ticks 7 to 9: the trail starts to fade, with the farthest group in the lightest
                ' shade, the next in the middle shade, and the nearest in red.
                Case 7 To 9
                    pom3 += 1
                    oznacVeta.zacatekAng += 1

                    m_platnoAng.Select(oznacVeta.zacatekAng - 6 - pom3, pom3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 6, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 3, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 8)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 8, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 11, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng + 14, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                    ' The head ends here: the counters start from 0 as in the steady phase, which
                    ' sentences under 27 characters skip straight to the tail phases.
                    If oznacPismeno = 9 Then
                        pom1 = 0
                        pom2 = 0
                        pom3 = 0
                    End If

                ' Steady phase, used only while the tick is at most the length minus 17. Example:
                ' a 45-character sentence stays here for ticks 10 to 28.
                Case 10 To (delkaVety - 17)
                    pom1 = 0
                    pom2 = 0
                    pom3 = 0
                    oznacVeta.zacatekAng += 1

                    m_platnoAng.Select(oznacVeta.zacatekAng - 10, 1)
                    m_platnoAng.SelectionColor = Color.Black

                    m_platnoAng.Select(oznacVeta.zacatekAng - 9, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 6, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 3, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 8)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 8, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 11, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng + 14, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                ' Tail, first part: the lightest leading group shrinks from 2 characters to 0 as
                ' pom1 goes from 1 to 3, so the front of the band stops at the sentence end.
                Case (delkaVety - 16) To (delkaVety - 14)
                    oznacVeta.zacatekAng += 1
                    pom1 += 1

                    m_platnoAng.Select(oznacVeta.zacatekAng - 10, 1)
                    m_platnoAng.SelectionColor = Color.Black

                    m_platnoAng.Select(oznacVeta.zacatekAng - 9, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 6, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 3, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 8)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 8, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 11, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select((oznacVeta.zacatekAng + 14 - pom1), 3 - pom1)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                ' Recolours the last pom2 characters of the red block, ending at the cursor plus
                ' 10, in the middle shade, so the red head recedes.
                Case (delkaVety - 13) To (delkaVety - 11)
                    pom1 = 0
                    oznacVeta.zacatekAng += 1
                    pom2 += 1

                    m_platnoAng.Select(oznacVeta.zacatekAng - 10, 1)
                    m_platnoAng.SelectionColor = Color.Black
                    m_platnoAng.Select(oznacVeta.zacatekAng - 9, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 6, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 3, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 8)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 8, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 11 - pom2, pom2)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                ' The cursor does not move in these three ticks; the red group at the cursor plus
                ' 8 shrinks by one character per tick.
                Case (delkaVety - 10) To (delkaVety - 8)
                    pom2 = 0
                    pom3 += 1

                    m_platnoAng.Select(oznacVeta.zacatekAng - 10, 1)
                    m_platnoAng.SelectionColor = Color.Black
                    m_platnoAng.Select(oznacVeta.zacatekAng - 9, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 117, 117)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 6, 3)
                    m_platnoAng.SelectionColor = Color.FromArgb(255, 92, 92)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 3, 3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 8)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng + 8 - pom3, 3 - pom3)
                    m_platnoAng.SelectionColor = Color.Red

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                ' The cursor moves again, and each tick blacks out four characters starting 10
                ' behind it, which erases the trail.
                Case (delkaVety - 7) To (delkaVety - 2)

                    oznacVeta.zacatekAng += 1

                    m_platnoAng.Select(oznacVeta.zacatekAng - 10, 4)
                    m_platnoAng.SelectionColor = Color.Black

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                    pom1 = 0
                    pom2 = 0
                    pom3 = 0
                ' The final two ticks black out 11 characters from 6 behind the cursor and stop
                ' the band.
                Case (delkaVety - 1) To (delkaVety)

                    m_platnoAng.Select(oznacVeta.zacatekAng - 6, 11)
                    m_platnoAng.SelectionColor = Color.Black

                    m_platnoAng.Select(oznacVeta.zacatekAng, 0)
                    m_timerPodtrzeni.Stop()

            End Select
            ' Counted after every phase, so the next tick falls into the next range.
            oznacPismeno += 1
        Catch ex As Exception
            ' Any failure, such as a selection that runs off the text, stops the animation for
            ' this sentence.
            m_timerPodtrzeni.Stop()
            MsgBox(ex.Message + "  podtrzeni", MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Gives the interval per character for the band. The sound length is shortened by 100 to 400
    ''' ms according to its size bracket, divided by the number of characters, and reduced by 6.
    ''' Example: 3200 ms over 45 characters gives (3200 - 300) / 45 - 6, about 58.4.
    ''' </summary>
    Private Function prepocetDelkySouboru(ByVal delkaZvuku As Double, ByVal delkaVety As Int32) As Double
        Dim delkaPodtrzeni As Double
        
        ' The brackets share their edges, so a length of exactly 2000 or 3000 takes the first
        ' matching case.
        Select Case delkaZvuku
            Case 0 To 2000
                delkaZvuku = delkaZvuku - 100
            Case 2000 To 3000
                delkaZvuku = delkaZvuku - 200
            Case 3000 To 10000
                delkaZvuku = delkaZvuku - 300
            Case Else
                delkaZvuku = delkaZvuku - 400
        End Select

        delkaPodtrzeni = delkaZvuku / delkaVety
        Return delkaPodtrzeni - 6
    End Function

#End Region

End Class
