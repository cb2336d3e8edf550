''' <summary>
''' Main menu form: on load it reads the install folder from the registry into Base.AppPath, runs
''' the licence check once per process through the shared Base flags, and ends the application if
''' licence.dll is missing from that folder. The licence result decides whether the CD and bookmark
''' buttons are enabled and whether the registration button is shown. Chapter links, the CD button
''' and the bookmark button each open another form, pass Me to it and hide this form instead of
''' closing it. The picture buttons swap images from their ImageLists on mouse events, and closing
''' this form exits the whole application.
''' </summary>
Public Class FormUvod
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the licence object; licenceRun and Registrace_Click each replace it with a new
    ''' instance.
    ''' </summary>
    Dim licence As licence.Licence

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FormUvod_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Application.Exit closes every open form of the application, not only this one, so this
        ' form must be hidden rather than closed while other forms are in use.
        Application.Exit()

    End Sub

    Private Sub FormUvod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The licence settings, which fill Base.AppPath, run before KnihaData.getUnzipFile is
        ' called.
        Call Me.NastaveniLicence()
        Call KnihaData.getUnzipFile()

    End Sub


    ''' <summary>
    ''' Nastavení cesty pro práci s programem a testování zda již je program zaregistrován nebo ne
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NastaveniLicence()

        Dim regKey As Microsoft.Win32.RegistryKey

        ' If the key does not exist, OpenSubKey returns Nothing and the GetValue call throws,
        ' which sends control to the Catch block.
        Try
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\RENNELOR\Kniha Angličtina Holmes_1")
            ' TargetDir is joined directly to file names such as "licence.dll" and "tutorial.htm",
            ' so it is expected to end with a path separator.
            Base.AppPath = CType(regKey.GetValue("TargetDir"), String)

        Catch ex As Exception
            MessageBox.Show("Chyba v registrech!", "www.publisher.example", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End Try

        ' LICENCE *************************************************
        '   Nastavení omezení  **************************************
        If Base.StartUp = False Then
            ' Base.StartUp is shared state, so the licence check runs only once per process even
            ' if this form loads again; the flag is set after licenceRun returns.
            Call licenceRun()
            Base.StartUp = True
        End If
        ' Base.Registration may just have been set by licenceRun, or by an earlier run in the same
        ' process.
        If Base.Registration = True Then
            Registrace.Visible = False
        End If
        ' ********************************************************
        'hot fix - test licence.dll
        If Not System.IO.File.Exists(Base.AppPath & "licence.dll") Then
            MessageBox.Show("Program je poškozen." & _
              " Prosím přeinstalujte ho.", "www.publisher.example", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The Exit Sub after Application.Exit stops the remaining steps of this method.
            Application.Exit()
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Licenční ochrana
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub licenceRun()

        ' Both buttons stay disabled unless the user is registered or verificationRun passes.
        VypalCD.Enabled = False
        ButtonZalozka.Enabled = False

        licence = New licence.Licence("http://www.publisher.example/licence/internet.php", "SOFTWARE\\RENNELOR\\Kniha Angličtina Holmes_1") 'vše je v adrese

        ' A registered user gets Base.Registration set, the registration button hidden, and the
        ' UserName value from the product's registry key shown in the window title.
        If licence.registeringUser() Then
            VypalCD.Enabled = True
            ButtonZalozka.Enabled = True

            Base.Registration = True
            Registrace.Visible = False
            Dim pom1 As String

            Dim regKey As Microsoft.Win32.RegistryKey

            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\RENNELOR\Kniha Angličtina Holmes_1")
            pom1 = CType(regKey.GetValue("UserName"), String)
            Text = "Kniha Angličtina Holmes_1" & " - Oprávněný uživatel: " & pom1

        Else
            ' When verificationRun returns False, only the message is shown and both buttons stay
            ' disabled.
            If licence.verificationRun("PC1HAKC") = False Then
                MessageBox.Show("Produkt musí být zaregistrován, pro další jeho užívání.", "www.publisher.example", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                VypalCD.Enabled = True
                ButtonZalozka.Enabled = True
                Dim pom1 As String
                Dim regKey As Microsoft.Win32.RegistryKey

                regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Bramezo")
                pom1 = CType(regKey.GetValue("PC1HAKC"), String)
                ' The & operator has lower precedence than subtraction, so 15 - CDbl(pom1) is
                ' computed first; a stored value of "3" shows 12 remaining launches.
                MessageBox.Show("Zbývá Vám počet spuštění " & 15 - CDbl(pom1) & ". Prosím zaregistrujte si produkt", "www.publisher.example", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zobrazí seznam kapitol knihy
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub zobrazKapitoly()

        ' Builds a LinkLabel and Label pair for each Kniha returned by getKapitolyKnihy, styles
        ' them, adds them to Controls and wires each link's Click to LinkLabel_Click.
        Dim i As Integer
        'načtení dat o knihách do objektů Kniha
        Dim datakniha As KnihaData = New KnihaData(Base.conStr, _
                "SELECT DISTINCT  cisloknihy FROM Kniha", _
                "SELECT * FROM knihy ORDER BY cisloknihy")
        Dim kapitola As Kniha
        Dim kapitoly As ArrayList = datakniha.getKapitolyKnihy

        For i = 0 To kapitoly.Count - 1
            Dim odkaz As New LinkLabel
            Dim popisek As New Label
            kapitola = CType(kapitoly(i), Kniha)

            odkaz.Size = New Size(45, 16)
            popisek.Size = New Size(180, 16)
            odkaz.AutoSize = True
            popisek.AutoSize = True
            odkaz.DisabledLinkColor = Color.Silver
            odkaz.VisitedLinkColor = Color.Black
            odkaz.LinkBehavior = LinkBehavior.HoverUnderline
            odkaz.LinkColor = Color.Navy
            odkaz.Font = New Font("Tahoma", 9, FontStyle.Bold)
            popisek.Font = New Font("Tahoma", 9, FontStyle.Bold)
            ' TabIndex holds the chapter's position in the list, and LinkLabel_Click turns it into
            ' the id it loads.
            odkaz.TabIndex = i
            odkaz.TabStop = True

            ' Marking the link as visited makes it draw in VisitedLinkColor (black) from the start
            ' rather than LinkColor.
            odkaz.Links(0).Visited = True
            odkaz.Text = kapitola.NazevKnihyAng
            popisek.Text = kapitola.NazevKnihyCes
            odkaz.BackColor = Color.FromArgb(227, 220, 210)
            popisek.BackColor = Color.FromArgb(227, 220, 210)
            odkaz.Links(0).LinkData = kapitola.IdKnihy
            Me.Controls.Add(odkaz)
            Me.Controls.Add(popisek)

            AddHandler odkaz.Click, AddressOf LinkLabel_Click
        Next
    End Sub

    ''' <summary>
    ''' Zvolení kapitoly, kterou chce uživatel číst
    ''' Nahrání dat do objektu Kniha. Načtení objektu kniha do FormCist
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click, LinkLabel2.Click

        ' The sender's TabIndex is prefixed with "00", so 3 becomes "003" and 12 becomes "0012",
        ' and that string is passed to KnihaData to load one Kniha. FormCist receives Me so it can
        ' return to this form, which is hidden and not closed.
        Dim odkaz As LinkLabel = CType(sender, LinkLabel)
        Dim datakniha As KnihaData = New KnihaData(Base.conStr, _
                   "00" & odkaz.TabIndex.ToString)
        Dim kapitola As Kniha = datakniha.getKnihu
        Dim form As New FormCist(kapitola, Me)
        form.Show()
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Otevře CD form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub VypalCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VypalCD.Click
        ' This form is hidden, not closed, so FormClosed and its Application.Exit do not run.
        Dim formCD As New FormCD(Me)
        formCD.Show()
        Me.Hide()
    End Sub

    Private Sub ButtonZalozka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonZalozka.Click
        Dim dataKniha As New KnihaData(Base.conStr)
        ' vratKapitoluSeZalozkou returns Nothing when no bookmark exists, which shows the message
        ' and opens no form.
        Dim kapitola As Kniha = CType(dataKniha.vratKapitoluSeZalozkou, Kniha)
        If IsNothing(kapitola) Then
            MessageBox.Show("Záložka není nastavena.", "www.publisher.example", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' This is the only call shown that passes True as the third argument to FormCist; chapter
        ' links use the two-argument form.
        Dim form As New FormCist(kapitola, Me, True)
        form.Show()
        Me.Hide()

    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click

        Dim path As String
        Dim id As Integer = 10
        ' Quoted as in FormCist, so that an application path with spaces stays one argument.
        path = " -i  " & id & " " & Chr(34) & Base.AppPath & "\help.hlp" & Chr(34)
        Call Process.Start("winhlp32.exe", path)
    End Sub

    Private Sub ButtonKonec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKonec.Click
        ' ExitThread ends the message loop of the current thread and closes the windows on that
        ' thread.
        Application.ExitThread()
    End Sub

    Private Sub Registrace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Registrace.Click
        ' A new Licence replaces the field, and the registration form opens modeless, so this form
        ' stays visible behind it.
        licence = New licence.Licence("http://www.publisher.example/licence/internet.php", "SOFTWARE\\RENNELOR\\Kniha Angličtina Holmes_1") 'vše je v adrese
        Dim register As licence.FormUvodni = New licence.FormUvodni(licence)
        register.Show()
    End Sub

    Private Sub PictureBoxTutorial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxTutorial.Click
        Dim path As String

        path = Chr(34) & Base.AppPath & "tutorial.htm" & Chr(34)
        ' explorer.exe opens the file with the shell's default handler for .htm. The path is quoted
        ' so that it stays one argument, with its backslashes and spaces.
        Call Process.Start("explorer.exe", path)
    End Sub

    Private Sub VypalCD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VypalCD.MouseDown
        ' The image buttons share one index convention: image 0 is normal, 1 is hover and 2 is
        ' pressed.
        VypalCD.SizeMode = PictureBoxSizeMode.StretchImage
        VypalCD.Image = ImageListCD.Images(2)
    End Sub

    Private Sub VypalCD_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles VypalCD.MouseEnter
        VypalCD.SizeMode = PictureBoxSizeMode.StretchImage
        VypalCD.Image = ImageListCD.Images(1)
    End Sub

    Private Sub VypalCD_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles VypalCD.MouseLeave
        VypalCD.SizeMode = PictureBoxSizeMode.StretchImage
        VypalCD.Image = ImageListCD.Images(0)
    End Sub

    Private Sub ButtonZalozka_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonZalozka.MouseDown
        ButtonZalozka.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonZalozka.Image = ImageListZalozka.Images(2)
    End Sub

    Private Sub ButtonZalozka_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonZalozka.MouseEnter
        ButtonZalozka.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonZalozka.Image = ImageListZalozka.Images(1)
    End Sub

    Private Sub ButtonZalozka_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonZalozka.MouseLeave
        ButtonZalozka.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonZalozka.Image = ImageListZalozka.Images(0)
    End Sub

    Private Sub ButtonHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonHelp.MouseDown
        ButtonHelp.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonHelp.Image = ImageListHelp.Images(2)
    End Sub

    Private Sub ButtonHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.MouseEnter
        ButtonHelp.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonHelp.Image = ImageListHelp.Images(1)
    End Sub

    Private Sub ButtonHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.MouseLeave
        ButtonHelp.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonHelp.Image = ImageListHelp.Images(0)
    End Sub

    Private Sub ButtonKonec_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonKonec.MouseDown
        ButtonKonec.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonKonec.Image = ImageListKonec.Images(2)
    End Sub

    Private Sub ButtonKonec_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKonec.MouseEnter
        ButtonKonec.SizeMode = PictureBoxSizeMode.StretchImage
        ButtonKonec.Image = ImageListKonec.Images(1)
    End Sub

    Private Sub ButtonKonec_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonKonec.MouseLeave
        ' When the list is empty the image is left unchanged, because indexing 0 would throw.
        If Not ImageListKonec.Images.Count = 0 Then
            ButtonKonec.SizeMode = PictureBoxSizeMode.StretchImage
            ButtonKonec.Image = ImageListKonec.Images(0)
        End If
    End Sub

    Private Sub PictureBoxTutorial_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTutorial.MouseDown
        PictureBoxTutorial.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxTutorial.Image = ImageListTutorial.Images(2)
    End Sub

    Private Sub PictureBoxTutorial_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxTutorial.MouseEnter
        PictureBoxTutorial.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxTutorial.Image = ImageListTutorial.Images(1)
    End Sub

    Private Sub PictureBoxTutorial_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxTutorial.MouseLeave
        If Not ImageListTutorial.Images.Count = 0 Then
            PictureBoxTutorial.SizeMode = PictureBoxSizeMode.StretchImage
            PictureBoxTutorial.Image = ImageListTutorial.Images(0)
        End If

    End Sub

    Private Sub Registrace_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Registrace.MouseEnter
        ' Registrace swaps only between two images, with no pressed image, and its SizeMode is not
        ' changed.
        Registrace.Image = ImageListRegistrace.Images(1)
    End Sub

    Private Sub Registrace_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Registrace.MouseLeave
        Registrace.Image = ImageListRegistrace.Images(0)
    End Sub

End Class
