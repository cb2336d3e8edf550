Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports WindowsApplication4
Imports ICSharpCode.SharpZipLib.Zip

' The reader on the sample book: the start (Spust.Main, FormUvod), FormUvod's links and buttons,
' FormCist's pages, sentences, bookmark, hiding, pause, help, menu and end, and Spust's error handler.
Public Class ReaderTests
    Implements IDisposable

    ''' <summary>
    ''' Test output folder holding the sample files that Slozka copies.
    ''' </summary>
    Private Shared ReadOnly Vystup As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Spust is looked up by name in the reader's assembly; its Main and globalException are then
    ''' reached by reflection.
    ''' </summary>
    Private Shared ReadOnly Spust As Type = GetType(FormUvod).Assembly.GetType("WindowsApplication4.Spust")

    Shared Sub New()
        ' Mono reads MONO_REGISTRY_PATH at the first registry access; the host programs' stand-ins
        ' are found on PATH.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        ' ":" is the Unix PATH separator; prepending the stubs/host folder makes its programs be
        ' found before any others of the same name.
        Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(Vystup, "../../../../../stubs/host")) & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ' A program folder as installed; with the texts unpacked into knihy\, Base.AppPath points at it.
    ' On Linux the folder ends in "/", as the installer's TargetDir does.
    Private Shared Function Slozka(Optional ByVal rozbalit As Boolean = True) As String
        Dim s As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(s)
        ' Copies the six files the program expects in its install folder into a fresh temp folder,
        ' so tests never share settings or a bookmark.
        For Each soubor As String In {"knihy.mdb", "knihy.zip", "config.xml", "help.hlp", "tutorial.htm", "licence.dll"}
            File.Copy(Path.Combine(Vystup, soubor), Path.Combine(s, soubor))
        Next
        ' With rozbalit False, knihy\ is never created, so the start test can check that nothing
        ' was unpacked.
        If rozbalit Then Call New FastZip().ExtractZip(Path.Combine(s, "knihy.zip"), Path.Combine(s, "knihy"), Nothing)
        ' Base.AppPath is shared static state, so each test that needs a folder calls Slozka to
        ' reset it.
        Base.AppPath = s & "/"
        Return s
    End Function

    ' FormUvod shown behind the check: its Load (licence check and unpacking) is taken off.
    Private Shared Function NovyUvod() As FormUvod
        Dim form As New FormUvod
        ' A delegate built for the same target and method compares equal to the one the form
        ' registered, so RemoveHandler drops it; this must happen before Show, which raises Load.
        RemoveHandler form.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), form, "FormUvod_Load"), EventHandler)
        form.Show()
        Return form
    End Function

    Private Shared Function Cist(ByVal kapitola As String) As FormCist
        ' The new FormUvod is the start screen passed to the reader; ButtonMenu makes that screen
        ' visible again.
        Dim form As New FormCist(New KnihaData(Base.conStr, kapitola).getKnihu(), NovyUvod())
        form.Show()
        Return form
    End Function

    Private Shared Function OtevrenyCist() As FormCist
        ' Earlier readers stay in OpenForms, so Last returns the one opened most recently.
        Return Application.OpenForms.OfType(Of FormCist)().Last()
    End Function

    Private Shared Function Prvek(ByVal form As Form, ByVal jmeno As String) As Control
        ' Searches nested containers as well; Find returns an empty array when no control has the
        ' name, and (0) then throws.
        Return form.Controls.Find(jmeno, True)(0)
    End Function

    Private Shared Sub Vyvolej(ByVal prvek As Control, ByVal metoda As String, ByVal e As EventArgs)
        ' Calls the protected On… method, which raises the event as user input would, with no
        ' message loop running.
        GetType(Control).GetMethod(metoda, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(prvek, {e})
    End Sub

    ' A user's click on a picture button, link or check box.
    Private Shared Sub Klikni(ByVal form As Form, ByVal jmeno As String)
        Vyvolej(Prvek(form, jmeno), "OnClick", EventArgs.Empty)
    End Sub

    ' A user's click into the English text, on the given sentence's first word.
    Private Shared Sub KlikniNaVetu(ByVal form As Form, ByVal idVety As String)
        Dim rtb As RichTextBox = CType(Prvek(form, "RTBAng"), RichTextBox)
        ' +8 skips "#", the four-digit id and the space (6 characters) plus 2 more, so in "#0002
        ' The dog" the point lands on the e of The.
        Dim bod As Point = rtb.GetPositionFromCharIndex(rtb.Text.IndexOf("#" & idVety) + 8)
        ' The caret goes to the same character index as the mouse point.
        rtb.Select(rtb.Text.IndexOf("#" & idVety) + 8, 0)
        ' One pixel right of and below the character's corner, so the point falls inside the
        ' character.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, bod.X + 1, bod.Y + 1, 0)
        Vyvolej(rtb, "OnMouseDown", e)
        ' A down followed by an up makes a full click.
        Vyvolej(rtb, "OnMouseUp", e)
    End Sub

    ' The English text that Ctenar has highlighted: Mono paints no back colours (RichTextBoxHS), so
    ' a highlight shows as the selection left on it.
    Private Shared Function Vybrano(ByVal form As Form) As String
        Return CType(Prvek(form, "RTBAng"), RichTextBox).SelectedText
    End Function

    Private Shared Function Strany(ByVal form As Form) As String
        ' Both pages' labels, English first, joined with " | ".
        Return Prvek(form, "strankaAng").Text & " | " & Prvek(form, "strankaCes").Text
    End Function

    ''' <summary>
    ''' Runs after each test; ToList takes a copy first because disposing a form removes it from
    ''' OpenForms during the loop.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub ChapterLinksOpenTheReaderWithBothPages()
        Slozka()
        Dim uvod As FormUvod = NovyUvod()
        ' The first chapter link opens a reader and hides the start screen.
        Klikni(uvod, "LinkLabel1")
        Dim form As FormCist = OtevrenyCist()
        Assert.False(uvod.Visible)
        Assert.StartsWith("#0001 Tom has a small dog. #0002", Prvek(form, "RTBAng").Text)
        Assert.StartsWith("#0001 Tom má malého psa. #0002", Prvek(form, "RTBCes").Text)
        Assert.Equal("1/4 cizí jazyk | 1/4 český jazyk", Strany(form))
        ' The hidden start screen's second link still works and opens chapter 2 on page 3, where
        ' sentence 0009 starts.
        Klikni(uvod, "LinkLabel2")
        form = OtevrenyCist()
        Assert.StartsWith("#0009 On Sunday it is raining.", Prvek(form, "RTBAng").Text)
        Assert.StartsWith("#0009 V neděli prší.", Prvek(form, "RTBCes").Text)
        Assert.Equal("3/4 cizí jazyk | 3/4 český jazyk", Strany(form))
    End Sub

    <Fact>
    Public Sub PageButtonsTurnPagesWithinTheBook()
        Slozka()
        Dim form As FormCist = Cist("001")
        Dim videno As New List(Of String)
        ' Four steps forward from page 1 reach page 4 on the third click, so the fourth stays
        ' there; the four steps back end on page 1 the same way.
        For Each tlacitko As String In {"ButtonVpred", "ButtonVpred", "ButtonVpred", "ButtonVpred", "ButtonZpet", "ButtonZpet", "ButtonZpet", "ButtonZpet"}
            Klikni(form, tlacitko)
            ' Substring(1, 4) reads the id after the "#" at the start of each pane, so every entry
            ' shows that both panes show the same page.
            videno.Add(Prvek(form, "RTBAng").Text.Substring(1, 4) & Prvek(form, "RTBCes").Text.Substring(1, 4) & " " & Prvek(form, "strankaCes").Text.Split(" "c)(0))
        Next
        Assert.Equal("00050005 2/4,00090009 3/4,00110011 4/4,00110011 4/4,00090009 3/4,00050005 2/4,00010001 1/4,00010001 1/4", String.Join(",", videno))
        KlikniNaVetu(form, "0002")
        ' The highlight runs from the space after the id to just before the full stop.
        Assert.Equal(" The dog is brown", Vybrano(form))
    End Sub

    <Fact>
    Public Sub ClickOnASentenceHighlightsIt()
        Slozka()
        Dim form As FormCist = Cist("001")
        Klikni(form, "ButtonVpred")
        KlikniNaVetu(form, "0007")
        Assert.Equal(" In the afternoon they play in the garden", Vybrano(form))
        ' A second click moves the highlight to the new sentence.
        KlikniNaVetu(form, "0005")
        Assert.Equal(" Every morning Tom goes to school", Vybrano(form))
    End Sub

    <Fact>
    Public Sub BookmarkSetOnASentenceOpensTheBookThere()
        Slozka()
        Dim form As FormCist = Cist("001")
        Klikni(form, "ButtonVpred")
        ' The bookmark button followed by a sentence click puts the bookmark on that sentence,
        ' which is highlighted as well.
        Klikni(form, "ButtonNastavZalozku")
        KlikniNaVetu(form, "0006")
        Assert.Equal(" The dog waits at the door", Vybrano(form))
        Klikni(form, "ButtonMenu")
        ' The start screen that Menu made visible opens a new reader at the bookmark: page 2 with
        ' sentence 0006 highlighted.
        Klikni(Application.OpenForms.OfType(Of FormUvod)().Single(Function(f) f.Visible), "ButtonZalozka")
        Dim zalozka As FormCist = OtevrenyCist()
        Assert.NotSame(form, zalozka)
        Assert.Equal("2/4 cizí jazyk | 2/4 český jazyk", Strany(zalozka))
        Assert.Equal(" The dog waits at the door", Vybrano(zalozka))
    End Sub

    <Fact>
    Public Sub BookmarkButtonWithoutABookmarkSaysSo()
        Slozka()
        Dim uvod As FormUvod = NovyUvod()
        ' A freshly copied folder has no bookmark, so exactly one message box appears, the start
        ' screen stays up and no reader opens.
        Dim zpravy As List(Of String) = CloseMessageBoxes(Sub() Klikni(uvod, "ButtonZalozka"))
        Assert.Equal("Záložka není nastavena.", Assert.Single(zpravy))
        Assert.True(uvod.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of FormCist)())
    End Sub

    <Fact>
    Public Sub HideCheckBoxesHideEitherText()
        Slozka()
        Dim form As FormCist = Cist("002")
        Klikni(form, "SkrytAng")
        Assert.False(Prvek(form, "RTBAng").Visible)
        Assert.True(Prvek(form, "RTBCes").Visible)
        Klikni(form, "SkrytCes")
        ' SkrytAng clicked a second time shows English again, while SkrytCes keeps Czech hidden:
        ' each box toggles only its own pane.
        Klikni(form, "SkrytAng")
        Assert.True(Prvek(form, "RTBAng").Visible)
        Assert.False(Prvek(form, "RTBCes").Visible)
    End Sub

    <Fact>
    Public Sub MenuShowsTheStartScreenWhoseKonecEndsTheProgram()
        Slozka()
        Dim form As FormCist = Cist("001")
        Dim uvod As FormUvod = Application.OpenForms.OfType(Of FormUvod)().Single()
        ' Hidden first, so the Visible assert below proves that Menu showed it.
        uvod.Hide()
        Klikni(form, "ButtonMenu")
        Assert.True(uvod.Visible)
        Assert.False(form.Visible)
        Klikni(uvod, "ButtonKonec")
        ' Lets the closing of the forms be processed before OpenForms is checked.
        Application.DoEvents()
        Assert.Empty(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub PauseIsKeptInConfigXmlByKonec()
        Dim s As String = Slozka()
        Dim form As FormCist = Cist("002")
        Dim pauza As TrackBar = CType(Prvek(form, "TrackBarPauza"), TrackBar)
        pauza.Value = 6
        ' Setting Value alone does not raise Scroll, so OnScroll is called to act as a drag of the
        ' slider.
        GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pauza, {EventArgs.Empty})
        ' Six steps show as "3 s", the same as 3000 ms in MezeraMeziVetami below.
        Assert.Equal("3 s", Prvek(form, "LabelPauza").Text)
        Klikni(form, "ButtonKonec")
        Application.DoEvents()
        Assert.Empty(Application.OpenForms)
        ' Konec writes the slider value into the folder's config.xml.
        Assert.Contains("<mezera hodnota=""6"" />", File.ReadAllText(Path.Combine(s, "config.xml")))
        ' A new reader in the same folder reads the value back into the slider, the label and the
        ' reader's pause.
        form = Cist("001")
        Assert.Equal(6, CType(Prvek(form, "TrackBarPauza"), TrackBar).Value)
        Assert.Equal("3 s", Prvek(form, "LabelPauza").Text)
        ' _ctenar is private, so it is read by reflection.
        Dim ctenar As Ctenar = CType(GetType(FormCist).GetField("_ctenar", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Ctenar)
        Assert.Equal(3000, ctenar.MezeraMeziVetami)
    End Sub

    ' The message that a host program's stand-in (stubs/host) shows in its window; the window is closed.
    Private Shared Function Ukazal(ByVal program As String) As String
        Dim zprava As String = Nothing
        WaitFor(Function()
                    ' Each numbered /proc folder's cmdline holds that process's arguments
                    ' separated by NUL characters.
                    For Each proces As String In Directory.GetDirectories("/proc")
                        Dim argumenty As String() = {}
                        Try
                            argumenty = File.ReadAllText(proces & "/cmdline").Split(ChrW(0))
                        Catch ex As IOException
                        End Try
                        ' Matches an xmessage window whose third argument names the program; the
                        ' fourth argument is the message.
                        If argumenty.Length > 3 AndAlso argumenty(0) = "xmessage" AndAlso argumenty(2) = program Then
                            zprava = argumenty(3)
                            ' The folder name is the process id; killing the process closes the
                            ' window before the next check.
                            Process.GetProcessById(CInt(Path.GetFileName(proces))).Kill()
                            Return True
                        End If
                    Next
                    Return False
                End Function, 10)
        Return zprava
    End Function

    <Fact>
    Public Sub HelpAndTutorialOpenTheirFiles()
        Dim s As String = Slozka()
        Dim form As FormCist = Cist("001")
        Dim uvod As FormUvod = Application.OpenForms.OfType(Of FormUvod)().Single()
        ' Installed in a folder whose name has a space; AppPath as the program sets it
        ' (KnihaData.getUnzipFile), ending in "\".
        Directory.Move(s, s & " x")
        s &= " x"
        ' The program's AppPath ends in "\", yet the expected messages below have "/" before the
        ' file name and keep the space in the folder name.
        Base.AppPath = s & "\"
        Klikni(uvod, "ButtonHelp")
        Assert.Equal("winhlp32.exe: help file " & s & "/help.hlp, topic 10", Ukazal("winhlp32.exe"))
        Klikni(uvod, "PictureBoxTutorial")
        Assert.Equal("explorer.exe: open " & s & "/tutorial.htm", Ukazal("explorer.exe"))
        Klikni(form, "ButtonHelp")
        ' The reader's help button opens topic 200, while the start screen's opens topic 10.
        Assert.Equal("winhlp32.exe: help file " & s & "/help.hlp, topic 200", Ukazal("winhlp32.exe"))
    End Sub

    Private Shared Function Obsluha() As ThreadExceptionEventHandler
        ' Wraps the private static globalException; delegates for the same method compare equal,
        ' so RemoveHandler can drop one that Main registered.
        Return CType([Delegate].CreateDelegate(GetType(ThreadExceptionEventHandler), Spust.GetMethod("globalException", BindingFlags.NonPublic Or BindingFlags.Static)), ThreadExceptionEventHandler)
    End Function

    <Fact>
    Public Sub StartShowsTheTrialAndTheRefusalThenEndsWithoutTheTexts()
        Dim s As String = Slozka(False)
        ' The TargetDir value points at the folder, in the registry that MONO_REGISTRY_PATH sent
        ' to a temp file in the shared constructor.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\RENNELOR\Kniha Angličtina Holmes_1").SetValue("TargetDir", s & "/")
        Dim zpravy As List(Of String) = Nothing
        Try
            StartedFrom(s, Sub() zpravy = CloseMessageBoxes(Sub() Spust.GetMethod("Main").Invoke(Nothing, {New String() {}})))
        Finally
            ' Removing a handler that was never added does nothing; removing it keeps it from
            ' catching exceptions in later tests.
            RemoveHandler Application.ThreadException, Obsluha()
            Application.DoEvents()
        End Try
        ' Two message boxes: a remaining-launch count of 14, then one that mentions licence.
        Assert.Equal(2, zpravy.Count)
        Assert.StartsWith("Zbývá Vám počet spuštění 14.", zpravy(0))
        Assert.Contains("licence", zpravy(1))
        ' Main replaced the "/"-ended path with the folder followed by "\".
        Assert.Equal(s & "\", Base.AppPath)
        ' With the licence refused, the texts were never unpacked into knihy\.
        Assert.False(Directory.Exists(Path.Combine(s, "knihy")))
    End Sub

    <Fact>
    Public Sub UnexpectedErrorInAHandlerIsShownLoggedAndEndsTheProgram()
        Dim s As String = Slozka()
        Dim form As FormCist = Cist("001")
        Dim zpravy As List(Of String) = Nothing
        ' Added by hand, because the reader was opened without Main.
        AddHandler Application.ThreadException, Obsluha()
        Try
            ' Thrown and caught so that the exception carries a stack trace into the log.
            Throw New InvalidOperationException("Chyba v obsluze")
        Catch ex As InvalidOperationException
            StartedFrom(s, Sub() zpravy = CloseMessageBoxes(Sub() Application.OnThreadException(ex)))
        Finally
            RemoveHandler Application.ThreadException, Obsluha()
            Application.DoEvents()
        End Try
        Assert.StartsWith("Omlouváme se, ale vyskytla se neočekáváná chyba.", Assert.Single(zpravy))
        ' The handler writes exception.txt in the program folder as UTF-16, hence
        ' Encoding.Unicode.
        Dim zaznam As String = File.ReadAllText(Path.Combine(s, "exception.txt"), Text.Encoding.Unicode)
        Assert.Contains("System.InvalidOperationException: Chyba v obsluze", zaznam)
        ' After the message the handler has closed every form.
        Assert.Empty(Application.OpenForms)
    End Sub

End Class
