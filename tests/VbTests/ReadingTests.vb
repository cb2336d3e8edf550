Imports System.Reflection
Imports WindowsApplication4
Imports ICSharpCode.SharpZipLib.Zip

' Reading aloud in FormCist on the sample book: ButtonPlay, the Ctenar timers, ButtonStop.
Public Class ReadingTests

    ''' <summary>
    ''' Test output folder, used here as the program folder itself.
    ''' </summary>
    Private Shared ReadOnly Vystup As String = AppDomain.CurrentDomain.BaseDirectory

    ' Runs telo on FormCist for the chapter, shown as the program shows it, with AppPath at the
    ' test folder (knihy.mdb, config.xml, lekce\) and the texts unpacked into knihy\. No message
    ' box may come up; reading is stopped and the form disposed at the end.
    Private Shared Sub NaFormulari(ByVal kapitola As String, ByVal telo As Action(Of FormCist))
        Call New FastZip().ExtractZip(Path.Combine(Vystup, "knihy.zip"), Path.Combine(Vystup, "knihy"), Nothing)
        ' AppPath ends in "\" as the program sets it.
        Base.AppPath = Vystup & "\"
        ' The one-argument constructor opens the reader without a start screen.
        Dim form As New FormCist(New KnihaData(Base.conStr, kapitola).getKnihu())
        Try
            ' Any message box during the body fails the test.
            Assert.Empty(CloseMessageBoxes(Sub()
                                               form.Show()
                                               telo(form)
                                           End Sub))
        Finally
            ' Stopped in Finally so the reading timers cannot run on into the next test, even when
            ' an assert has failed.
            Klikni(form, "ButtonStop")
            form.Dispose()
        End Try
    End Sub

    Private Shared Function Prvek(ByVal form As Form, ByVal jmeno As String) As Control
        Return form.Controls.Find(jmeno, True)(0)
    End Function

    ' A user's click on one of the form's picture buttons or check boxes.
    Private Shared Sub Klikni(ByVal form As Form, ByVal jmeno As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Prvek(form, jmeno), {EventArgs.Empty})
    End Sub

    Private Shared Function Pole(ByVal o As Object, ByVal jmeno As String) As Object
        ' Reads a private instance field by name from the object's runtime type.
        Return o.GetType().GetField(jmeno, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Private Shared Function Cte(ByVal form As Form) As Boolean
        ' CteVetu read as a Boolean; the tests take False to mean that reading has stopped.
        Return CBool(Pole(form, "CteVetu"))
    End Function

    ' Id of the sentence selected and highlighted in the English pane, Nothing when none is.
    Private Shared Function Zvyraznena(ByVal form As Form) As String
        Dim rtb As RichTextBox = Prvek(form, "RTBAng")
        ' Only a non-empty selection painted in exactly this back colour counts as highlighted.
        If rtb.SelectionLength = 0 OrElse rtb.SelectionBackColor.ToArgb() <> Color.FromArgb(206, 201, 195).ToArgb() Then Return Nothing
        ' The last "#" before the selection starts the sentence's marker; e.g. a selection
        ' starting at the space after "#0005" gives "0005".
        Return rtb.Text.Substring(rtb.Text.LastIndexOf("#"c, rtb.SelectionStart) + 1, 4)
    End Function

    ' Pumps the message loop until done or the seconds run out, keeping each new value of stav.
    Private Shared Function Sleduj(ByVal stav As Func(Of String), ByVal done As Func(Of List(Of String), Boolean), ByVal seconds As Integer) As List(Of String)
        Dim hodnoty As New List(Of String)
        WaitFor(Function()
                    Dim s As String = stav()
                    ' Nothing is skipped and only changes are kept, so a sentence highlighted for
                    ' many polls appears once.
                    If s IsNot Nothing AndAlso (hodnoty.Count = 0 OrElse hodnoty.Last() <> s) Then hodnoty.Add(s)
                    Return done(hodnoty)
                End Function, seconds)
        Return hodnoty
    End Function

    <Fact>
    Public Sub PlayReadsChapterOneInOrderAndStopsWhereChapterTwoBegins()
        NaFormulari("001", Sub(form)
                               Assert.Equal("1/4 cizí jazyk", Prvek(form, "strankaAng").Text)
                               Klikni(form, "ButtonPlay")
                               ' Polls until reading stops, with at most 60 seconds allowed.
                               Dim vety As List(Of String) = Sleduj(Function() Zvyraznena(form), Function(h) Not Cte(form), 60)
                               Assert.Equal("0001 0002 0003 0004 0005 0006 0007 0008", String.Join(" ", vety))
                               Assert.Equal("3/4 cizí jazyk", Prvek(form, "strankaAng").Text)
                               ' Chapter 2's first sentence is on the page shown, but its reading
                               ' never starts.
                               Assert.Contains("#0009", Prvek(form, "RTBAng").Text)
                               ' A fresh list stays empty for 3 seconds: nothing is highlighted
                               ' after the stop.
                               Assert.Empty(Sleduj(Function() Zvyraznena(form), Function(h) False, 3))
                           End Sub)
    End Sub

    <Fact>
    Public Sub PlayReadsChapterTwoToTheBooksEnd()
        NaFormulari("002", Sub(form)
                               Klikni(form, "ButtonPlay")
                               Dim vety As List(Of String) = Sleduj(Function() Zvyraznena(form), Function(h) Not Cte(form), 40)
                               Assert.Equal("0009 0010 0011 0012 0013", String.Join(" ", vety))
                               Assert.Equal("4/4 cizí jazyk", Prvek(form, "strankaAng").Text)
                           End Sub)
    End Sub

    <Fact>
    Public Sub TwoRepetitionsPlayEachSentenceTwice()
        NaFormulari("002", Sub(form)
                               ' One click on PocetOpakovani gives two plays of each sentence, as
                               ' the counter below shows.
                               Klikni(form, "PocetOpakovani")
                               Klikni(form, "ButtonPlay")
                               Dim ctenar As Object = Pole(form, "_ctenar")
                               ' Pairs each highlighted id with the private repeat counter, e.g.
                               ' "0009x2" for the second play of 0009.
                               Dim prehrani As List(Of String) = Sleduj(Function() Zvyraznena(form) & "x" & CStr(Pole(ctenar, "aktualneZopakovanyPocetVety")),
                                                                        Function(h) h.Last().StartsWith("0011"), 40)
                               Assert.Equal("0009x1 0009x2 0010x1 0010x2 0011x1", String.Join(" ", prehrani))
                           End Sub)
    End Sub

    ' The red band: its first and last reddish character in the sentence, as seen now.
    Private Shared Function Pas(ByVal rtb As RichTextBox, ByVal zacatek As Integer, ByVal delka As Integer) As String
        Dim vybrano As Integer = rtb.SelectionStart
        Dim cervene As New List(Of Integer)
        ' Each character is selected in turn, because SelectionColor reports the colour of the
        ' selection only.
        For i As Integer = 0 To delka - 1
            rtb.Select(zacatek + i, 1)
            ' Reddish means red above 200 and green below 200.
            If rtb.SelectionColor.R > 200 AndAlso rtb.SelectionColor.G < 200 Then cervene.Add(i)
        Next
        ' Puts the caret back where it was, with nothing selected.
        rtb.Select(vybrano, 0)
        ' Offsets within the sentence, e.g. "0-5" for a band over its first six characters;
        ' Nothing when no character is reddish.
        Return If(cervene.Count = 0, Nothing, cervene.First() & "-" & cervene.Last())
    End Function

    <Fact>
    Public Sub UnderliningRunsTheColourBandThroughTheSentence()
        NaFormulari("001", Sub(form)
                               Klikni(form, "CheckBoxZvyrazneniAng")
                               Klikni(form, "ButtonVpred")
                               Klikni(form, "ButtonPlay")
                               Dim rtb As RichTextBox = Prvek(form, "RTBAng")
                               Dim veta As String = "Every morning Tom goes to school."
                               ' True once the band's first character is past the middle; the
                               ' first sentence has 33 characters, so 33 \ 2 = 16 and the start
                               ' must be 17 or more.
                               Dim stred As Func(Of String, Boolean) = Function(p) CInt(p.Split("-"c)(0)) > veta.Length \ 2
                               Dim pasy As List(Of String) = Sleduj(Function() Pas(rtb, rtb.Text.IndexOf(veta), veta.Length),
                                                                    Function(h) h.Count > 0 AndAlso stred(h.Last()), 5)
                               ' The first band seen starts at the sentence's first character.
                               Assert.StartsWith("0-", pasy.First())
                               Assert.True(stred(pasy.Last()), String.Join(" ", pasy))
                               ' The next sentence is under 27 characters: no steady phase, the tail
                               ' phases follow the head's, and the band's start runs to the end.
                               veta = "The dog waits at the door."
                               ' This sentence has 26 characters, so the band's start must pass 26
                               ' \ 2 = 13 within 10 seconds.
                               pasy = Sleduj(Function() Pas(rtb, rtb.Text.IndexOf(veta), veta.Length),
                                             Function(h) h.Count > 0 AndAlso CInt(h.Last().Split("-"c)(0)) > veta.Length \ 2, 10)
                               Assert.True(CInt(pasy.Last().Split("-"c)(0)) > veta.Length \ 2, String.Join(" ", pasy))
                           End Sub)
    End Sub

    <Fact>
    Public Sub StopStopsAtOnceAndPlayGoesOnFromThePageShown()
        NaFormulari("001", Sub(form)
                               ' A Stop before any reading must not stop the reading that follows.
                               Klikni(form, "ButtonStop")
                               Klikni(form, "ButtonPlay")
                               Assert.Contains("0005", Sleduj(Function() Zvyraznena(form), Function(h) h.Contains("0005"), 30))
                               Klikni(form, "ButtonStop")
                               ' The flag is already False right after the click, with no wait.
                               Assert.False(Cte(form))
                               ' No highlight appears for 4 seconds after the stop.
                               Assert.Empty(Sleduj(Function() Zvyraznena(form), Function(h) False, 4))
                               Klikni(form, "ButtonPlay")
                               ' Play resumes on the page still shown: 0005, the first sentence of
                               ' page 2, then 0006.
                               Dim vety As List(Of String) = Sleduj(Function() Zvyraznena(form), Function(h) h.Count = 2, 10)
                               Assert.Equal("0005 0006", String.Join(" ", vety))
                               Assert.Equal("2/4 cizí jazyk", Prvek(form, "strankaAng").Text)
                           End Sub)
    End Sub

End Class
