Imports WindowsApplication4

' Lesson sound files: FormCD -> FormStavZpracovaniCD -> VypalCD.VytvorSoubor, one file per ticked
' page in the chosen folder (WAV, or MP3 through the lame.exe stand-in).
Public Class LessonFilesTests
    Implements IDisposable

    Private Shared ReadOnly Vystup As String = AppDomain.CurrentDomain.BaseDirectory

    <Runtime.InteropServices.DllImport("mp3player.dll", EntryPoint:="ConvertMP3ToWAV")>
    Private Shared Function Dekoduj(ByVal src As String, ByVal dsc As String) As Integer
    End Function

    Private Shared Function NovaSlozka() As String
        Dim slozka As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(slozka)
        Return slozka
    End Function

    Private Shared Function Prvek(Of T As Control)(ByVal form As Form, ByVal jmeno As String) As T
        Return CType(form.Controls.Find(jmeno, True)(0), T)
    End Function

    ' A stand-in start screen: FormUvod's Load runs the licence check.
    Private ReadOnly uvod As New Form
    Private cd As FormCD

    ' FormCD shown, with the pages (list items, 0 = page 1) ticked and the target folder typed in.
    Private Sub Otevri(ByVal cil As String, ByVal ParamArray polozky() As Integer)
        Base.AppPath = Vystup & "\"
        cd = New FormCD(uvod)
        cd.Show()
        For Each i As Integer In polozky
            Prvek(Of CheckedListBox)(cd, "CheckedListBoxLekce").SetItemChecked(i, True)
        Next
        Prvek(Of TextBox)(cd, "TextBoxCesta").Text = cil
    End Sub

    Private Shared Function Stav() As FormStavZpracovaniCD
        Return Application.OpenForms.OfType(Of FormStavZpracovaniCD)().FirstOrDefault()
    End Function

    ' Clicks Vytvořit and waits until the progress dialog has closed; returns the message boxes.
    Private Function Vytvor() As List(Of String)
        Return CloseMessageBoxes(Sub()
                                     Prvek(Of Button)(cd, "ButtonVytvorit").PerformClick()
                                     Assert.True(WaitFor(Function() Stav() Is Nothing, 120))
                                 End Sub)
    End Function

    ' Size of a WAV file's sound data; a relative path is taken in the program's folder.
    Private Shared Function Data(ByVal wav As String) As Long
        Dim b() As Byte = File.ReadAllBytes(Path.Combine(Vystup, wav))
        Return BitConverter.ToInt32(b, Text.Encoding.ASCII.GetString(b).IndexOf("data") + 4)
    End Function

    <Fact>
    Public Sub TwoTickedPagesGiveTwoWavFilesMadeOfTheirParts()
        Dim cil As String = NovaSlozka()
        Otevri(cil, 0, 2)
        Prvek(Of NumericUpDown)(cd, "NumericUpDownAng").Value = 2
        Prvek(Of NumericUpDown)(cd, "NumericUpDownMeziSlovicky").Value = 1.5D
        Prvek(Of NumericUpDown)(cd, "NumericUpDownMeziDvojici").Value = 3D

        Assert.Empty(Vytvor())

        Dim vety As New Dictionary(Of String, String()) From {{"1", {"0001", "0002", "0003", "0004"}}, {"3", {"0009", "0010"}}}
        For Each soubor As String In {"001-První kapitola_1", "002-Druhá kapitola_3"}
            Dim kniha As String = soubor.Substring(0, 3), stranka As String = soubor.Substring(soubor.Length - 1)
            ' Intro: the chapter's and the page's announcement, each followed by a second of pause.
            Dim delka As Long = Data("str/" & kniha & "_L.wav") + Data("str/str_" & stranka & ".wav") + 2 * Data("str/mez/pauza1.wav")
            For Each id As String In vety(stranka)
                Dim veta As String = Path.Combine(cil, id & ".wav")
                Assert.Equal(1, Dekoduj(Path.Combine(Vystup, "lekce", kniha, id & ".tbr"), veta))
                ' Every sentence twice, each time followed by the 1.5 s pause, then the 3 s pause
                ' between pairs.
                delka += 2 * (Data(veta) + Data("mez/pauza15.wav")) + Data("mez/pauza3.wav")
                File.Delete(veta)
            Next
            Assert.Equal(delka, Data(Path.Combine(cil, soubor & ".wav")))
        Next
        Assert.Equal(2, Directory.GetFiles(cil).Length)
    End Sub

    ' Two pages of one chapter: each must get its own MP3.
    <Fact>
    Public Sub Mp3ChosenWritesMp3Files()
        Dim cil As String = NovaSlozka()
        Otevri(cil, 0, 1)
        Prvek(Of RadioButton)(cd, "RadioButtonMp3").Checked = True

        Assert.Empty(Vytvor())

        Assert.Equal({"001-První kapitola_1.mp3", "001-První kapitola_2.mp3"}, Directory.GetFiles(cil).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub

    ' A lesson that fails (page 9 is not in the book) ends the run with its message; no MP3 follows.
    <Fact>
    Public Sub FailedLessonEndsTheRunWithItsMessageAndNoMp3()
        Dim cil As String = NovaSlozka()
        Otevri(cil)
        Dim data As New KnihaData(Base.conStr)
        Dim stav As New FormStavZpracovaniCD(cil, True, New ArrayList From {"1", "9"}, data.getDsKniha, data.getdsKnihy, DruhVypalovani.AngCes, 1, 1, 1, 2)
        Dim zpravy As List(Of String) = CloseMessageBoxes(Sub()
                                                               stav.Show()
                                                               stav.vypaluj()
                                                               Assert.True(WaitFor(Function() stav.IsDisposed, 60))
                                                               WaitFor(Function() Directory.GetFiles(cil).Length > 0, 5)
                                                           End Sub)
        Assert.Single(zpravy)
        Assert.Empty(Directory.GetFiles(cil))
    End Sub

    <Fact>
    Public Sub TargetThatIsAFileGivesTheMessageAndMakesNothing()
        Dim soubor As String = Path.Combine(NovaSlozka(), "lekce.wav")
        File.WriteAllText(soubor, "")
        Otevri(soubor, 0)

        Dim zpravy As List(Of String) = CloseMessageBoxes(Sub() Prvek(Of Button)(cd, "ButtonVytvorit").PerformClick())

        Assert.Equal({"V tomto adresáři se již nachízí soubor: " & soubor & ". To neni přípustné. Proto soubor nebude vytvořen."}, zpravy)
        Assert.Null(Stav())
        Assert.True(cd.Visible)
    End Sub

    <Fact>
    Public Sub StornoFinishesTheCurrentLessonOnly()
        Dim cil As String = NovaSlozka()
        Otevri(cil, 0, 1)
        Dim ukoncit As Boolean = False, kliknuto As Boolean = False
        Dim zpravy As List(Of String) = CloseMessageBoxes(
            Sub()
                Prvek(Of Button)(cd, "ButtonVytvorit").PerformClick()
                Dim stavForm As FormStavZpracovaniCD = Stav()
                Dim label As Label = Prvek(Of Label)(stavForm, "LabelUkoncit")
                AddHandler label.VisibleChanged, Sub() ukoncit = ukoncit Or label.Visible
                ' Storno is clicked when the first sentence of the first lesson is done; the
                ' worker waits for the click.
                Dim vypal As VypalCD = GetType(FormStavZpracovaniCD).GetField("_vypal", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(stavForm)
                AddHandler vypal.eventAktualniZvuk,
                    Sub(cislo, pocet)
                        If kliknuto Then Return
                        kliknuto = True
                        stavForm.Invoke(Sub() Prvek(Of Button)(stavForm, "ButtonStorno").PerformClick())
                    End Sub
                Assert.True(WaitFor(Function() Stav() Is Nothing, 60))
            End Sub)

        Assert.Empty(zpravy)
        Assert.True(ukoncit)
        Assert.Equal({Path.Combine(cil, "001-První kapitola_1.wav")}, Directory.GetFiles(cil))
    End Sub

    <Fact>
    Public Sub ZpetShowsTheStartScreenAgain()
        Otevri("")

        Prvek(Of Button)(cd, "ButtonZpet").PerformClick()

        Assert.True(uvod.Visible)
        Assert.True(cd.IsDisposed)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        cd.Dispose()
        uvod.Dispose()
    End Sub

End Class
