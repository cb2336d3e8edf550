''' <summary>
''' A reading window that shows the current page of a Kniha in two rich text boxes, a
''' foreign-language one (RTBAng) and a Czech one (RTBCes), and drives a Ctenar reader over them.
''' The Kniha is given to a constructor and the first page is loaded in FormCist_Load, which also
''' creates the Ctenar and restores the pause slider from config.xml. Ctenar raises CteVetu when
''' reading starts and DocetlVetu or DocetlKnihu when it stops; the CteVetu field follows these
''' events and, while True, blocks paging, play, repeat count, help, menu and exit. Stop and end of
''' book take the Kniha back from the reader and refresh the current page. The pause slider is
''' written back to config.xml when leaving through the menu or exit buttons.
''' </summary>
Public Class FormCist
    Private m_idKnihy As String
    ''' <summary>
    ''' Set only by the two longer constructors; ButtonMenu_Click shows this form again when the
    ''' reading window is hidden.
    ''' </summary>
    Private m_uvodniForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Raises CisloStrankyZmena, handled by Kniha_ZmenaStranky. It is replaced by
    ''' ctenar.NastavKnihu after stop and at the end of the book, so the form follows the reader's
    ''' copy.
    ''' </summary>
    Private WithEvents kniha As Kniha
    ''' <summary>
    ''' Current page; its getVetu resolves the sentence ids found by RTBAng_MouseDown, so it must
    ''' match the text shown in the boxes.
    ''' </summary>
    Private stranka As Stranky
    ''' <summary>
    ''' Created in FormCist_Load. Every handler that uses it runs after Load, and most do not check
    ''' it for Nothing.
    ''' </summary>
    Private WithEvents ctenar As Ctenar
    ''' <summary>
    ''' True from Ctenar's CteVetu event until DocetlVetu or DocetlKnihu. While True, most button
    ''' handlers and the hover images do nothing.
    ''' </summary>
    Private CteVetu As Boolean = False
    ''' <summary>
    ''' When True, the next mouse down in RTBAng sets a bookmark on the clicked sentence instead of
    ''' highlighting it, and then resets this flag.
    ''' </summary>
    Private NastavZalozku As Boolean = False
    ''' <summary>
    ''' Set only by the three-argument constructor; FormCist_Load then marks the page's current
    ''' sentences in red.
    ''' </summary>
    Private zobrazZalozku As Boolean = False
    ''' <summary>
    ''' Cycles 1, 2, 3 in PocetOpakovani_Click and is passed to ctenar.PocetOpakovaniVet. The hover
    ''' handlers choose their image from it.
    ''' </summary>
    Private m_pocetOpakovani As Integer = 1

    ''' <summary>
    ''' The constructors differ only in what they store. No page is loaded here; that waits for
    ''' FormCist_Load, so KnihaC must already point at the page to show.
    ''' </summary>
    Public Sub New(ByVal KnihaC As Kniha)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.m_idKnihy = KnihaC.IdKnihy
        Me.kniha = KnihaC
    End Sub

    Public Sub New(ByVal KnihaC As Kniha, ByVal uvodniForm As System.Windows.Forms.Form)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.m_idKnihy = KnihaC.IdKnihy
        Me.m_uvodniForm = uvodniForm
        Me.kniha = KnihaC
    End Sub


    ''' <summary>
    ''' With nastavZalozkuKnihy True, the form opens with the current sentences highlighted in red.
    ''' </summary>
    Public Sub New(ByVal KnihaC As Kniha, ByVal uvodniForm As System.Windows.Forms.Form, ByVal nastavZalozkuKnihy As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.m_idKnihy = KnihaC.IdKnihy
        Me.m_uvodniForm = uvodniForm
        Me.kniha = KnihaC
        Me.zobrazZalozku = nastavZalozkuKnihy
    End Sub

    ''' <summary>
    ''' Any close of this window ends the whole application. ButtonMenu_Click only hides the form,
    ''' so it does not reach this handler.
    ''' </summary>
    Private Sub FormCist_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Application.Exit()
    End Sub

    ''' <summary>
    ''' The labels get the string from the event as it is. FormCist_Load writes them in
    ''' "current/total" form, so after a page change their form depends on what Kniha sends.
    ''' </summary>
    Private Sub Kniha_ZmenaStranky(ByVal cisloStr As String) Handles kniha.CisloStrankyZmena
        strankaAng.Text = cisloStr & " cizí jazyk"
        strankaCes.Text = cisloStr & " český jazyk"
    End Sub


    ''' <summary>
    ''' The order matters: the page RTF is loaded first, the Ctenar is built on the filled boxes and
    ''' the book, and only then can the red bookmark marking run through it.
    ''' </summary>
    Private Sub FormCist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        stranka = kniha.vratAktualniStranku

        RTBAng.Rtf = stranka.StrankaAng
        RTBCes.Rtf = stranka.StrankaCes

        ctenar = New Ctenar(Me.RTBAng, Me.RTBCes, Me.kniha)
        If Me.zobrazZalozku Then
            ctenar.zvyrazniVetyCervene(stranka.getAktualniVety)
        End If
        ' Example: page 3 of 120 gives "3/120 cizí jazyk" and "3/120 český jazyk".
        Me.strankaAng.Text = kniha.AktualniStranaCislo & "/" & kniha.CelkovyPocetStran & " cizí jazyk"
        Me.strankaCes.Text = kniha.AktualniStranaCislo & "/" & kniha.CelkovyPocetStran & " český jazyk"
        ' cteniZXml may change the slider value, so the pause is handed to ctenar after it, in
        ' seconds as in TrackBarPauza_Scroll.
        cteniZXml()
        ' Each slider step is half a second. For example, value 3 gives 1.5, shown with the
        ' current culture's decimal separator.
        ctenar.MezeraMeziVetami = TrackBarPauza.Value * 0.5
        Me.LabelPauza.Text = TrackBarPauza.Value * 0.5 & " s"
    End Sub


    ''' <summary>
    ''' Only the two boxes are refilled here. The page labels change only through
    ''' Kniha_ZmenaStranky.
    ''' </summary>
    Private Sub ButtonVpred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonVpred.Click
        If Not CteVetu Then
            If Not IsNothing(stranka) Then
                ' The page being left gets setPrvniVetu before the next page is fetched. Past the
                ' last page the call returns Nothing, and stranka stays the current page.
                stranka.setPrvniVetu()
            End If
            stranka = If(kniha.vratDalsiStrankuRtf(), kniha.vratAktualniStranku())
            ' Covers the case where vratAktualniStranku also returns Nothing; the boxes then keep
            ' their old text.
            If Not IsNothing(stranka) Then
                RTBAng.Rtf = stranka.StrankaAng
                RTBCes.Rtf = stranka.StrankaCes
            End If
        End If


    End Sub

    ''' <summary>
    ''' Mirrors ButtonVpred_Click. Before the first page, vratPredchoziStrankuRtf returning Nothing
    ''' leaves the current page shown.
    ''' </summary>
    Private Sub ButtonZpet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonZpet.Click
        If Not CteVetu Then
            If Not IsNothing(stranka) Then
                stranka.setPrvniVetu()
            End If
            stranka = If(kniha.vratPredchoziStrankuRtf(), kniha.vratAktualniStranku())
            If Not IsNothing(stranka) Then
                RTBAng.Rtf = stranka.StrankaAng
                RTBCes.Rtf = stranka.StrankaCes
            End If
        End If
    End Sub

    ''' <summary>
    ''' The current kniha is handed to ctenar before cti, so reading starts from the book's present
    ''' position. Image 0 replaces the pressed image set by ButtonPlay_MouseDown.
    ''' </summary>
    Private Sub ButtonPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPlay.Click
        If Not CteVetu Then
            Me.Focus()
            ctenar.NastavKnihu = kniha
            ctenar.cti()
            Me.ButtonPlay.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonPlay.Image = ImageListCti.Images(0)
        End If
    End Sub

    ''' <summary>
    ''' Not guarded by CteVetu, so it works during reading; DocetlKapitolu also calls it. Taking
    ''' kniha back and refreshing stranka keeps later clicks and paging in step with where the
    ''' reader stopped.
    ''' </summary>
    Private Sub ButtonStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        Me.Focus()
        ctenar.stopCteni()
        kniha = ctenar.NastavKnihu
        stranka = kniha.vratAktualniStranku()
    End Sub

    Private Sub TrackBarPauza_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarPauza.Scroll
        ctenar.MezeraMeziVetami = TrackBarPauza.Value * 0.5
        Me.LabelPauza.Text = TrackBarPauza.Value * 0.5 & " s"
    End Sub

    ''' <summary>
    ''' Underline and background highlight exclude each other. Checking one clears the other both on
    ''' screen and in ctenar. Setting Checked from code does not raise Click, so the two handlers do
    ''' not call each other.
    ''' </summary>
    Private Sub CheckBoxZvyrazneniAng_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxZvyrazneniAng.Click
        If Not IsNothing(ctenar) Then
            ctenar.PodtrhavatVetu = CheckBoxZvyrazneniAng.Checked
        End If
        If Me.CheckBoxPodbarveniAng.Checked Then
            Me.CheckBoxPodbarveniAng.Checked = False
            Me.ctenar.ZvyraznitVetu = False
        End If

    End Sub

    Private Sub CheckBoxPodbarveniAng_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxPodbarveniAng.Click
        If Not IsNothing(ctenar) Then
            ctenar.ZvyraznitVetu = CheckBoxPodbarveniAng.Checked
        End If
        If Me.CheckBoxZvyrazneniAng.Checked Then
            Me.CheckBoxZvyrazneniAng.Checked = False
            Me.ctenar.PodtrhavatVetu = False
        End If


    End Sub


    ''' <summary>
    ''' Cycle example: 1 becomes 2 with image 2, 2 becomes 3 with image 4, 3 becomes 1 with image 0.
    ''' Any other value also goes back to 1.
    ''' </summary>
    Private Sub PocetOpakovani_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PocetOpakovani.Click
        If Not CteVetu Then
            Select Case Me.m_pocetOpakovani
                Case 1
                    Me.m_pocetOpakovani += 1
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(2)
                Case 2
                    Me.m_pocetOpakovani += 1
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(4)
                Case 3
                    Me.m_pocetOpakovani = 1
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(0)
                Case Else
                    Me.m_pocetOpakovani = 1
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(0)
            End Select

            ' The new count is passed on only when the user clicks; the reader keeps its earlier
            ' value until then.
            Me.ctenar.PocetOpakovaniVet = Me.m_pocetOpakovani
        End If
    End Sub

    ''' <summary>
    ''' Toggles bookmark mode. Image 2 and the hand cursor show that it is active; image 0 and the
    ''' I-beam show that it is off.
    ''' </summary>
    Private Sub ButtonNastavZalozku_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNastavZalozku.Click
        If Not CteVetu Then
            If Not Me.NastavZalozku Then
                Me.ButtonNastavZalozku.SizeMode = PictureBoxSizeMode.AutoSize
                Me.ButtonNastavZalozku.Image = Me.ImageListNastavZalozku.Images(2)
                Me.NastavZalozku = True
                Me.RTBAng.Cursor = Cursors.Hand
            Else
                Me.ButtonNastavZalozku.SizeMode = PictureBoxSizeMode.AutoSize
                Me.ButtonNastavZalozku.Image = Me.ImageListNastavZalozku.Images(0)
                Me.NastavZalozku = False
                Me.RTBAng.Cursor = Cursors.IBeam
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moving the focus to RTBCes first keeps RTBAng from holding the focus. The sentence id is
    ''' found by searching back from the click position for "#" and taking the 4 characters after
    ''' it. Example: in "#0012 Hello", a click inside "Hello" finds the "#" at index 0 and selects
    ''' indices 1 to 4, giving "0012".
    ''' </summary>
    Private Sub RTBAng_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBAng.MouseDown
        Me.RTBCes.Focus()

        If Me.NastavZalozku Then
            Dim idVety As String
            Dim pozice As Integer = Me.RTBAng.SelectionStart
            ' Reverse searches the range 0..pozice from its end, so the nearest "#" before the
            ' click is found. If there is none, Find returns -1 and the selection starts at 0.
            pozice = Me.RTBAng.Find("#", 0, pozice, RichTextBoxFinds.Reverse)
            Me.RTBAng.Select(pozice + 1, 4)
            idVety = Me.RTBAng.SelectedText
            Me.RTBAng.Cursor = Cursors.IBeam
            'Nastavení nastav záložku na původní
            Me.ButtonNastavZalozku.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonNastavZalozku.Image = Me.ImageListNastavZalozku.Images(0)
            Me.NastavZalozku = False
            ' Not guarded by CteVetu, so a bookmark can be set during reading. The mode ends after
            ' this one click.
            Me.ctenar.nastavZalozku(stranka.getVetu(idVety))
        Else
            If Not CteVetu Then
                Dim idVety As String
                Dim pozice As Integer = Me.RTBAng.SelectionStart
                pozice = Me.RTBAng.Find("#", 0, pozice, RichTextBoxFinds.Reverse)
                Me.RTBAng.Select(pozice + 1, 4)
                idVety = Me.RTBAng.SelectedText

                ' Outside bookmark mode, a click highlights the clicked sentence, but only when no
                ' reading is in progress.
                Me.ctenar.zvyrazniVetu(stranka.getVetu(idVety))
            End If
        End If
    End Sub

    Private Sub RTBCes_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTBCes.MouseDown

    End Sub

    ''' <summary>
    ''' Hiding only changes visibility; the box keeps its text and ctenar still works with it.
    ''' </summary>
    Private Sub SkrytAng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkrytAng.CheckedChanged
        If Me.SkrytAng.Checked Then
            Me.RTBAng.Visible = False
        Else
            Me.RTBAng.Visible = True
        End If
    End Sub

    Private Sub SkrytCes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkrytCes.CheckedChanged
        If Me.SkrytCes.Checked Then
            Me.RTBCes.Visible = False
        Else
            Me.RTBCes.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' The slider is saved before the CteVetu check, so it is written even while reading, when the
    ''' form stays open. Hide keeps the form alive, so FormClosed and Application.Exit are not
    ''' triggered.
    ''' </summary>
    Private Sub ButtonMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenu.Click
        zapisDoXML()
        If Not CteVetu Then
            Me.m_uvodniForm.Show()
            Me.Hide()
        End If
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        If Not CteVetu Then
            Dim commandLine As String
            Dim kontext As Integer = 200
            ' Example: the command line becomes  -i  200 "<AppPath>\help.hlp". The quotes keep a
            ' path with spaces as one argument, and 200 is the context passed with -i.
            commandLine = " -i  " & kontext & " " & Chr(34) & Base.AppPath & "\help.hlp" & Chr(34)
            System.Diagnostics.Process.Start("winhlp32.exe", commandLine)
        End If
    End Sub

    ''' <summary>
    ''' As in ButtonMenu_Click, the slider is saved even when the exit is then skipped because
    ''' reading is in progress.
    ''' </summary>
    Private Sub ButtonKonec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKonec.Click
        zapisDoXML()

        If Not CteVetu Then
            Application.ExitThread()
        End If
    End Sub

    ''' <summary>
    ''' Marks the reading state: every blocked button gets a "not available" tooltip and the cursor
    ''' over RTBAng shows that clicks are refused.
    ''' </summary>
    Private Sub Ctenar_CteVetu() Handles ctenar.CteVetu
        Me.CteVetu = True
        ToolTipCti.SetToolTip(Me.ButtonZpet, "Funkce není nyní dostupná")
        ToolTipCti.SetToolTip(Me.ButtonVpred, "Funkce není nyní dostupná")
        ToolTipCti.SetToolTip(Me.ButtonPlay, "Funkce není nyní dostupná")
        ToolTipCti.SetToolTip(Me.PocetOpakovani, "Funkce není nyní dostupná")
        ToolTipCti.SetToolTip(Me.ButtonNastavZalozku, "Funkce není nyní dostupná")
        ToolTipCti.SetToolTip(Me.ButtonMenu, "Funkce není nyní dostupná")
        ToolTipCti.SetToolTip(Me.ButtonHelp, "Funkce není nyní dostupná")
        ToolTipCti.SetToolTip(Me.ButtonKonec, "Funkce není nyní dostupná")
        Me.RTBAng.Cursor = Cursors.No
    End Sub

    ''' <summary>
    ''' The end of a chapter is handled exactly like the stop button, including taking the book back
    ''' from ctenar.
    ''' </summary>
    Private Sub Ctenar_DocetlKapitolu() Handles ctenar.DocetlKapitolu
        ButtonStop_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Ends the reading state and restores the normal tooltips and cursor. Unlike DocetlVetu, it
    ''' also takes the book back and refreshes stranka.
    ''' </summary>
    Private Sub Ctenar_DocetlKnihu() Handles ctenar.DocetlKnihu
        Me.CteVetu = False
        ToolTipCti.SetToolTip(Me.ButtonZpet, "O jednu stránku zpět.")
        ToolTipCti.SetToolTip(Me.ButtonVpred, "O jedno stránku vpřed.")
        ToolTipCti.SetToolTip(Me.ButtonPlay, "Spustit čtení.")
        ToolTipCti.SetToolTip(Me.PocetOpakovani, "Počet opakování věty.")
        ToolTipCti.SetToolTip(Me.ButtonNastavZalozku, "Vložit záložku do knihy.")
        ToolTipCti.SetToolTip(Me.ButtonMenu, "Návrat na hlavní menu.")
        ToolTipCti.SetToolTip(Me.ButtonHelp, "Nápověda.")
        ToolTipCti.SetToolTip(Me.ButtonKonec, "Konec.")
        Me.RTBAng.Cursor = Cursors.IBeam
        kniha = ctenar.NastavKnihu
        stranka = kniha.vratAktualniStranku()
    End Sub

    ''' <summary>
    ''' Ends the reading state after one sentence. kniha and stranka are left as they are, because
    ''' the reader is not asked for its book here.
    ''' </summary>
    Private Sub Ctenar_DocetlVetu() Handles ctenar.DocetlVetu
        Me.CteVetu = False
        Me.ToolTipCti.SetToolTip(Me.ButtonZpet, "O jednu stránku zpět.")
        Me.ToolTipCti.SetToolTip(Me.ButtonVpred, "O jedno stránku vpřed.")
        Me.ToolTipCti.SetToolTip(Me.ButtonPlay, "Spustit čtení.")
        Me.ToolTipCti.SetToolTip(Me.PocetOpakovani, "Počet opakování věty.")
        Me.ToolTipCti.SetToolTip(Me.ButtonNastavZalozku, "Vložit záložku do knihy.")
        ToolTipCti.SetToolTip(Me.ButtonMenu, "Návrat na hlavní menu.")
        ToolTipCti.SetToolTip(Me.ButtonHelp, "Nápověda.")
        ToolTipCti.SetToolTip(Me.ButtonKonec, "Konec.")
        Me.RTBAng.Cursor = Cursors.IBeam
    End Sub

    ''' <summary>
    ''' Replaces config.xml with a single element. For example, slider value 4 gives &lt;mezera
    ''' hodnota="4" /&gt;. Any IO or XML error is only shown in a message box. The path is built the
    ''' same way as in cteniZXml, so both use the same file.
    ''' </summary>
    Private Sub zapisDoXML()
        Try
            Dim writerSettings As New System.Xml.XmlWriterSettings()
            writerSettings.Indent = True
            writerSettings.IndentChars = ("    ")
            If System.IO.File.Exists(Base.AppPath & "config.xml") Then
                System.IO.File.Delete(Base.AppPath & "config.xml")
            End If
            Using writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(Base.AppPath & "config.xml", writerSettings)
                writer.WriteStartElement("mezera")
                ' The Integer is converted to a string implicitly, which needs Option Strict Off.
                writer.WriteAttributeString("hodnota", Me.TrackBarPauza.Value)
                writer.WriteEndElement()
                writer.Flush()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first "mezera" element and puts its hodnota attribute into the slider. The
    ''' attribute string is converted implicitly, so a non-number throws into the catch. Closing the
    ''' reader makes the next Read return False, so the loop ends after the first match.
    ''' </summary>
    Private Sub cteniZXml()
        Try
            ' A missing config.xml, or a value outside the slider range 1..10, throws. The catch
            ' only shows the message, and loading of the form continues.
            ' Using closes the file also when the value throws or no "mezera" element is found.
            Using reader As System.Xml.XmlTextReader = New Xml.XmlTextReader(Base.AppPath & "config.xml")
                ' With no resolver, external resources such as a DTD referenced by the file are
                ' not fetched.
                reader.XmlResolver = Nothing
                'Nastavení mezery pří čtení
                While reader.Read()
                    ' On element nodes, Name is the element name. Other node types have other or
                    ' empty names and fall through the Select.
                    Select Case reader.Name
                        Case "mezera"
                            reader.MoveToAttribute("hodnota")
                            Me.TrackBarPauza.Value = reader.Value
                            reader.Close()
                    End Select
                End While
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Each button image list is used as three states: 0 normal, 1 hover, 2 pressed. While reading,
    ''' these handlers leave the image as it is.
    ''' </summary>
    Private Sub ButtonZpet_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonZpet.MouseEnter
        If Not CteVetu Then
            Me.ButtonZpet.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonZpet.Image = Me.ImageListZpet.Images(1)
        End If
    End Sub

    Private Sub ButtonZpet_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonZpet.MouseDown
        If Not CteVetu Then
            Me.ButtonZpet.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonZpet.Image = Me.ImageListZpet.Images(2)
        End If
    End Sub

    Private Sub ButtonZpet_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonZpet.MouseLeave
        If Not CteVetu Then
            Me.ButtonZpet.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonZpet.Image = Me.ImageListZpet.Images(0)
        End If
    End Sub

    Private Sub ButtonVpred_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonVpred.MouseDown
        If Not CteVetu Then
            Me.ButtonVpred.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonVpred.Image = Me.ImageListVpred.Images(2)
        End If
    End Sub

    Private Sub ButtonVpred_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonVpred.MouseEnter
        If Not CteVetu Then
            Me.ButtonVpred.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonVpred.Image = Me.ImageListVpred.Images(1)
        End If
    End Sub

    Private Sub ButtonVpred_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonVpred.MouseLeave
        If Not CteVetu Then
            Me.ButtonVpred.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonVpred.Image = Me.ImageListVpred.Images(0)
        End If
    End Sub

    Private Sub ButtonPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonPlay.MouseDown
        If Not CteVetu Then
            Me.ButtonPlay.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonPlay.Image = Me.ImageListCti.Images(2)
        End If
    End Sub

    Private Sub ButtonPlay_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPlay.MouseEnter
        If Not CteVetu Then
            Me.ButtonPlay.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonPlay.Image = Me.ImageListCti.Images(1)
        End If
    End Sub

    Private Sub ButtonPlay_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPlay.MouseLeave
        If Not CteVetu Then
            Me.ButtonPlay.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonPlay.Image = Me.ImageListCti.Images(0)
        End If
    End Sub

    ''' <summary>
    ''' The Stop handlers have no CteVetu check, so the Stop button stays responsive during reading.
    ''' </summary>
    Private Sub ButtonStop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonStop.MouseDown
        Me.ButtonStop.SizeMode = PictureBoxSizeMode.AutoSize
        Me.ButtonStop.Image = Me.ImageListStop.Images(2)
    End Sub

    Private Sub ButtonStop_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStop.MouseEnter
        Me.ButtonStop.SizeMode = PictureBoxSizeMode.AutoSize
        Me.ButtonStop.Image = Me.ImageListStop.Images(1)
    End Sub

    Private Sub ButtonStop_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStop.MouseLeave
        Me.ButtonStop.SizeMode = PictureBoxSizeMode.AutoSize
        Me.ButtonStop.Image = Me.ImageListStop.Images(0)
    End Sub

    Private Sub ButtonHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonHelp.MouseDown
        If Not CteVetu Then
            Me.ButtonHelp.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonHelp.Image = Me.ImageListHelp.Images(2)
        End If
    End Sub

    Private Sub ButtonHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.MouseEnter
        If Not CteVetu Then
            Me.ButtonHelp.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonHelp.Image = Me.ImageListHelp.Images(1)
        End If
    End Sub

    Private Sub ButtonHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.MouseLeave
        If Not CteVetu Then
            Me.ButtonHelp.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonHelp.Image = Me.ImageListHelp.Images(0)
        End If
    End Sub

    Private Sub ButtonKonec_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonKonec.MouseDown
        If Not CteVetu Then
            Me.ButtonKonec.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonKonec.Image = Me.ImageListKonec.Images(2)
        End If
    End Sub

    Private Sub ButtonKonec_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKonec.MouseEnter
        If Not CteVetu Then
            Me.ButtonKonec.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonKonec.Image = Me.ImageListKonec.Images(1)
        End If
    End Sub

    ''' <summary>
    ''' The Count check avoids an index error if the image list has no images at the time the mouse
    ''' leaves.
    ''' </summary>
    Private Sub ButtonKonec_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKonec.MouseLeave
        If Not CteVetu Then
            If Not (Me.ImageListKonec.Images.Count = 0) Then
                Me.ButtonKonec.SizeMode = PictureBoxSizeMode.AutoSize
                Me.ButtonKonec.Image = Me.ImageListKonec.Images(0)
            End If
        End If
    End Sub

    Private Sub ButtonMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonMenu.MouseDown
        If Not CteVetu Then
            Me.ButtonMenu.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonMenu.Image = Me.ImageListMenu.Images(2)
        End If
    End Sub

    Private Sub ButtonMenu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenu.MouseEnter
        If Not CteVetu Then
            Me.ButtonMenu.SizeMode = PictureBoxSizeMode.AutoSize
            Me.ButtonMenu.Image = Me.ImageListMenu.Images(1)
        End If
    End Sub

    Private Sub ButtonMenu_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenu.MouseLeave
        If Not CteVetu Then
            If Not (Me.ImageListMenu.Images.Count = 0) Then
                Me.ButtonMenu.SizeMode = PictureBoxSizeMode.AutoSize
                Me.ButtonMenu.Image = Me.ImageListMenu.Images(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For counts 1, 2 and 3, the hover image is one past the normal image: 1, 3 and 5. Case Else
    ''' resets the count to 1 here without passing it to ctenar.
    ''' </summary>
    Private Sub PocetOpakovani_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PocetOpakovani.MouseEnter
        If Not CteVetu Then
            Select Case Me.m_pocetOpakovani
                Case 1
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(1)
                Case 2
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(3)
                Case 3
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(5)
                Case Else
                    Me.m_pocetOpakovani = 1
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(1)
            End Select
        End If
    End Sub

    Private Sub PocetOpakovani_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PocetOpakovani.MouseLeave
        If Not CteVetu Then
            Select Case Me.m_pocetOpakovani
                Case 1
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(0)
                Case 2
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(2)
                Case 3
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(4)
                Case Else
                    Me.PocetOpakovani.SizeMode = PictureBoxSizeMode.AutoSize
                    Me.PocetOpakovani.Image = Me.ImageListOpakovat.Images(2)
            End Select

        End If
    End Sub

End Class
