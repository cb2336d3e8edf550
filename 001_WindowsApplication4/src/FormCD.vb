''' <summary>
''' Dialog for the lesson sound files: the user ticks the pages, the target folder, WAV or MP3,
''' the repetitions and the pauses; FormStavZpracovaniCD then writes one file per page.
''' </summary>
Public Class FormCD
    Private m_uvodniForm As System.Windows.Forms.Form
    Private m_data As KnihaData
    ''' <summary>Page numbers in the order of the list's items.</summary>
    Private m_stranky() As String

    Public Sub New(ByVal uvodniForm As System.Windows.Forms.Form)
        InitializeComponent()
        m_uvodniForm = uvodniForm
        m_data = New KnihaData(Base.conStr)
        Dim seznam As Hashtable = m_data.getCdVypalSeznam()
        ReDim m_stranky(seznam.Count - 1)
        seznam.Keys.CopyTo(m_stranky, 0)
        Array.Sort(m_stranky, Function(a As String, b As String) Val(a).CompareTo(Val(b)))
        For Each stranka As String In m_stranky
            CheckedListBoxLekce.Items.Add(stranka & " - " & seznam(stranka))
        Next
    End Sub

    ''' <summary>Both Zpět and the window's close button lead back to the start screen.</summary>
    Private Sub FormCD_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        m_uvodniForm.Show()
    End Sub

    Private Sub ButtonZpet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonZpet.Click
        Me.Close()
    End Sub

    Private Sub ButtonCesta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCesta.Click
        If FolderBrowserDialogCesta.ShowDialog() = DialogResult.OK Then
            TextBoxCesta.Text = FolderBrowserDialogCesta.SelectedPath
        End If
    End Sub

    Private Sub ButtonVytvorit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonVytvorit.Click
        Dim lekce As New ArrayList
        For Each i As Integer In CheckedListBoxLekce.CheckedIndices
            lekce.Add(m_stranky(i))
        Next
        Dim stav As New FormStavZpracovaniCD(TextBoxCesta.Text, RadioButtonMp3.Checked, lekce, _
            m_data.getDsKniha, m_data.getdsKnihy, DruhVypalovani.AngCes, _
            NumericUpDownAng.Value, NumericUpDownCes.Value, NumericUpDownMeziSlovicky.Value, NumericUpDownMeziDvojici.Value)
        ' The target must be an existing folder. For a file the constructor has already shown
        ' setCilovySoubor's message, and nothing is made.
        If Not IO.Directory.Exists(TextBoxCesta.Text) Then
            stav.Dispose()
            Exit Sub
        End If
        stav.Show()
        stav.vypaluj()
    End Sub
End Class
