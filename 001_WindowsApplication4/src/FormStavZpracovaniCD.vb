' Drives a progress form for producing lesson audio. A first BackgroundWorker walks the chosen
' lessons and builds a table of rows for each one from the two DataSets. It hands that table to
' VypalCD, which writes the file and reports each sound through an event that the form forwards as
' progress. Each created file's source and target names are queued in a PrevedSoubory list. When
' that run completes and MP3 output was requested, a form event starts a second BackgroundWorker
' that runs lame.exe once per queued file, reads a percentage from its error stream and moves the
' result to the target name. One VypalState object carries progress from both workers to the UI
' handlers, and the form closes itself when the last stage ends.
Option Strict Off
Option Explicit On 
Imports System.ComponentModel
Imports System.Data
Imports System.Threading
Imports WindowsApplication4.Base
Public Class FormStavZpracovaniCD
    ''' <summary>
    ''' Progress snapshot shared by both workers and the UI thread; the same instance is passed as
    ''' UserState on every report, so handlers see whatever values it holds when they run.
    ''' </summary>
    Private Class VypalState
        Public aktualniZvuk As Integer
        Public pocetZvuku As Integer
        Public aktualniLekce As Integer
        Public pocetLekci As Integer
        ''' <summary>
        ''' Set by the Storno button and cleared by the next ProgressChanged that sees it, so the
        ''' cancel notice is shown once.
        ''' </summary>
        Public ukoncitLekci As Boolean = False
        ''' <summary>
        ''' Latest raw line read from lame's error stream; it is Nothing after the last line.
        ''' </summary>
        Public stavPrevoduMp3 As String
    End Class
    ''' <summary>
    ''' Queue of files to convert, kept as two parallel lists of base names without extension, since
    ''' ".wav" and ".mp3" are appended by the converter.
    ''' </summary>
    Private Class PrevedSoubory
        Private m_source As New ArrayList
        Private m_target As New ArrayList
        Private m_pocetSouboru As Integer = 0
        ''' <summary>
        ''' Zero-based position set by getSourceFile and read by getTargetFile, so a target can only
        ''' be fetched after its source.
        ''' </summary>
        Private m_aktualniIndex As Integer = 0

        Public ReadOnly Property pocetSouboru() As Integer
            Get
                Return m_pocetSouboru
            End Get
        End Property

        Public Sub pridejSoubor(ByVal sourceFile As String, ByVal targetFile As String)
            m_pocetSouboru += 1
            m_source.Add(sourceFile)
            m_target.Add(targetFile)
        End Sub
        ''' <summary>
        ''' Takes a one-based index: index 1 selects list slot 0. An index of 0 or above the count
        ''' returns the literal "nothing" and leaves the current position unchanged.
        ''' </summary>
        Public Function getSourceFile(ByVal index As Integer) As String
            If index > 0 And index <= m_pocetSouboru Then
                m_aktualniIndex = index - 1
                Return m_source.Item(m_aktualniIndex).ToString
            Else
                Return "nothing"
            End If
        End Function
        Public Function getTargetFile() As String
            Return m_target.Item(m_aktualniIndex).ToString
        End Function
    End Class
    Private Class prevodWavToMp3
        Dim m_fileNameRazor, m_sourceFile, m_targetFile As String
        Property FileNameRazor() As String
            Get
                Return m_fileNameRazor
            End Get
            Set(ByVal Value As String)
                m_fileNameRazor = Value
            End Set
        End Property

        Public Event StavPrevodu(ByVal aktualniZvuk As Integer, ByVal pocetZvuku As Integer, ByVal procent As String)
        ''' <summary>
        ''' The lame path is built from AppPath here; the argument is not used in this constructor.
        ''' </summary>
        Public Sub New(ByVal FileNameRazor As String)
            ' set the file name of the LAME.EXE     
            _startInfo.FileName = AppPath & "razorlame115\lame-3.92\lame.exe"
            ' redirect the standard output and error streams    
            _startInfo.UseShellExecute = False
            _startInfo.RedirectStandardOutput = True
            _startInfo.RedirectStandardError = True
            ' don't show a console window    
            _startInfo.CreateNoWindow = True
            _startInfo.WindowStyle = ProcessWindowStyle.Hidden
            'assign the correct pathname     
            _startInfo.WorkingDirectory = Application.StartupPath
        End Sub
        Private _lameProcess As New Diagnostics.Process

        Private _startInfo As New Diagnostics.ProcessStartInfo
        ' percentage that has been converted (-99 to 100)   
        Private _percentDone As Integer
        ''' <summary>
        ''' Matches a lame progress line made of nine number groups; only group 3 is read, into
        ''' _percentDone.
        ''' </summary>
        Private Shared _regLine As Text.RegularExpressions.Regex = _
             New Text.RegularExpressions.Regex( _
                 "(\d+)/(\d+)\D+(\d+)\D+([\d:]+)\D+([\d:]+)\D+([\d:]+)\D+([\d:]+)\D+([\d\.]+)\D+([\d:]+)", _
                 System.Text.RegularExpressions.RegexOptions.Compiled Or _
                  System.Text.RegularExpressions.RegexOptions.CultureInvariant Or _
                  System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace Or _
                  System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ''' <summary>
        ''' Converts the queued files in order, one lame run each, raising StavPrevodu for every
        ''' error-stream line so the form can show the file number and percentage.
        ''' </summary>
        Public Function prevedSoubory(ByVal soubory As PrevedSoubory)
            For i As Integer = 1 To soubory.pocetSouboru
                Try
                    'Create the parameters for the Mp3 encoding
                    m_sourceFile = soubory.getSourceFile(i)
                    ' Must follow getSourceFile, which moves the shared index this call reads.
                    m_targetFile = soubory.getTargetFile
                    ' Input and output share the source base name; for base "X" lame reads "X.wav"
                    ' and writes "X.mp3", which is later moved to the target name.
                    _startInfo.Arguments = " -b 128 -m m -V 6 -B 96 """ + m_sourceFile + ".wav"" """ + m_sourceFile + ".mp3"""
                    _lameProcess.StartInfo = _startInfo
                Catch e As Exception
                    MessageBox.Show(e.Message)
                End Try
                Try
                    _lameProcess.Start()
                    ' Reading the error stream until it returns Nothing keeps this loop going for
                    ' as long as lame writes to it.
                    Dim line As String = _lameProcess.StandardError.ReadLine
                    While (Not (line) Is Nothing)
                        Dim m As System.Text.RegularExpressions.Match = _regLine.Match(line)
                        If (m.Success) Then
                            _percentDone = CInt(m.Groups(3).Value)
                        End If
                        line = _lameProcess.StandardError.ReadLine
                        ' The line raised is the one just read, so the last event for each file
                        ' carries Nothing; the form's handler checks for it.
                        RaiseEvent StavPrevodu(i, soubory.pocetSouboru, line)
                    End While
                    ' The output is moved only when both the new MP3 and the source WAV exist; an
                    ' existing target MP3 is deleted first, because File.Move fails if the
                    ' destination exists.
                    If IO.File.Exists(m_sourceFile + ".mp3") And IO.File.Exists(m_sourceFile + ".wav") Then
                        If IO.File.Exists(m_targetFile + ".mp3") Then
                            IO.File.Delete(m_targetFile + ".mp3")
                        End If
                        IO.File.Move(m_sourceFile + ".mp3", m_targetFile + ".mp3")
                        ' The WAV is removed only after a successful move, so a failed conversion
                        ' leaves it in place.
                        IO.File.Delete(m_sourceFile + ".wav")
                    Else
                        MessageBox.Show("Nelze nalézt soubor: " + m_sourceFile + ".mp3", "www.vyrobce.example", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Catch ex As Exception
                    ' On any error the process is released and the function exits, so files later
                    ' in the queue are not converted.
                    If Not _lameProcess Is Nothing Then
                        _lameProcess.Close()
                        _lameProcess = Nothing
                    End If
                    MsgBox(ex.Message)
                    Exit Function
                End Try
            Next
            _lameProcess.Close()
            _lameProcess = Nothing
        End Function
        ''' <summary>
        ''' Runs lame once with whatever StartInfo is already set and raises StavPrevodu with file 1
        ''' of 1 for each line read; prevedSoubory does not call it.
        ''' </summary>
        Private Sub LameReader()
            Try
                ' start the LAME.EXE process    
                _lameProcess.Start()

                Dim line As String = _lameProcess.StandardError.ReadLine
                ' read in the text from Lame     
                While (Not (line) Is Nothing)
                    ' extract the percent done and setup the progress bar
                    Dim m As System.Text.RegularExpressions.Match = _regLine.Match(line)
                    If (m.Success) Then
                        _percentDone = CInt(m.Groups(3).Value)
                    End If
                    line = _lameProcess.StandardError.ReadLine
                    RaiseEvent StavPrevodu(1, 1, line.ToString)
                End While
                _lameProcess.Close()
                _lameProcess = Nothing
            Catch ex As Exception
                ' an error occurred, so close Lame 
                If Not _lameProcess Is Nothing Then
                    _lameProcess.Close()
                    _lameProcess = Nothing
                End If

                ' The message points at the working directory, which the constructor sets to the
                ' startup folder.
                MsgBox(ex.Message + vbCrLf + "Are you sure lame.exe is here:" + _
                    vbCrLf + _startInfo.WorkingDirectory)
            End Try
        End Sub
    End Class
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    ''' <summary>
    ''' Keeps the lesson list, the book DataSets and the burn kind for getTable. It builds the
    ''' VypalCD writer from the format, repeat and pause settings and points it at the target path.
    ''' formatSouboru also decides whether the MP3 stage runs.
    ''' </summary>
    Sub New(ByVal cestaVypal As String, ByVal formatSouboru As Boolean, ByVal lekceVypal As ArrayList, ByVal dsKnihaVypal As DataSet, ByVal dsKnihyVypal As DataSet, ByVal typVypalovani As DruhVypalovani, ByVal m_opakovatAnglicky As Integer, ByVal m_opakovatCesky As Integer, ByVal MeziSLovicky As Double, ByVal MeziDvojici As Double)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        cesta = cestaVypal
        lekce = lekceVypal
        dsKniha = dsKnihaVypal
        dsKnihy = dsKnihyVypal
        druhVypal = typVypalovani
        vypal = New VypalCD(formatSouboru, m_opakovatAnglicky, m_opakovatCesky, MeziSLovicky, MeziDvojici)
        vypal.setCilovySoubor(cestaVypal)
        outputMP3 = formatSouboru
    End Sub

    Private cesta As String
    ''' <summary>
    ''' Book number of the current lesson, set as a side effect of getTable and passed to
    ''' VytvorSoubor, so getTable must run first.
    ''' </summary>
    Private adr As String
    Private dsKniha As DataSet
    Private dsKnihy As DataSet
    Private lekce As ArrayList
    Private druhVypal As DruhVypalovani
    Private tableVypal As DataTable
    Private VypalujStav As New VypalState
    Private souboryProPrevod As New PrevedSoubory
    ''' <summary>
    ''' Doubles as the loop variable of the lesson loop, so the sound-progress handler can read
    ''' which lesson is being written.
    ''' </summary>
    Private aktualniLekceCislo As Integer = 0
    Private outputMP3 As Boolean = False
    Private Event prevedDoMp3()
    Private WithEvents vypal As VypalCD
    Private WithEvents prevod As prevodWavToMp3

    ''' <summary>
    ''' Starts the lesson run on BackgroundWorker1. A BackgroundWorker throws if RunWorkerAsync is
    ''' called while it is still busy.
    ''' </summary>
    Function vypaluj() As Boolean
        BackgroundWorker1.RunWorkerAsync(vypal)
    End Function
    ''' <summary>
    ''' Raised by VypalCD while it writes a lesson, on the worker thread, so it only fills the
    ''' shared state and posts it through ReportProgress.
    ''' </summary>
    Private Sub ZmenaAktualnihoZvuku(ByVal cislo As Integer, ByVal celCis As Integer) Handles vypal.eventAktualniZvuk

        VypalujStav.aktualniZvuk = cislo
        VypalujStav.pocetZvuku = celCis
        VypalujStav.aktualniLekce = aktualniLekceCislo + 1
        VypalujStav.pocetLekci = lekce.Count
        BackgroundWorker1.ReportProgress(cislo, VypalujStav)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. For each lesson it builds the table, lets VypalCD write the file
    ''' and queues the returned source and target names for conversion.
    ''' </summary>
    Private Function vypaluj(ByVal n As VypalCD, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Long
        ' The first letter of AppPath is taken as a drive, so "C:\..." gives "C:\smazfdsl\". The
        ' folder is removed recursively before the run and again after it.
        If System.IO.Directory.Exists(AppPath.Substring(0, 1) & ":\smazfdsl\") Then
            System.IO.Directory.Delete(AppPath.Substring(0, 1) & ":\smazfdsl\", True)
        End If
        For Me.aktualniLekceCislo = 0 To lekce.Count - 1

            ' Check for cancellation.
            If worker.CancellationPending Then
                e.Cancel = True
                ' Setting e.Cancel makes RunWorkerCompleted report Cancelled; files queued for
                ' earlier lessons stay in souboryProPrevod.
                Exit Function
            Else

                tableVypal = getTable(lekce.Item(aktualniLekceCislo).ToString)
                Dim cestaNazev() As String
                ' Returns an array whose element 0 is queued as the source base name and element 1
                ' as the target base name.
                cestaNazev = vypal.VytvorSoubor(tableVypal, adr, lekce.Item(aktualniLekceCislo).ToString, _
                                                aktualniLekceCislo + 1, lekce.Count, _
                                                 TypWav.AnglickoCesko)
                souboryProPrevod.pridejSoubor(cestaNazev(0), cestaNazev(1))
            End If
        Next
        If System.IO.Directory.Exists(AppPath.Substring(0, 1) & ":\smazfdsl\") Then
            System.IO.Directory.Delete(AppPath.Substring(0, 1) & ":\smazfdsl\", True)
        End If
        ' This only sets CancellationPending after the loop has ended; e.Cancel stays False, so
        ' the completed handler sees a normal finish.
        BackgroundWorker1.CancelAsync()
    End Function

    Private Sub ButtonStorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStorno.Click
        ' The flag rides along with the next progress report, so the UI thread shows the cancel
        ' notice before the worker reaches its next cancellation check.
        VypalujStav.ukoncitLekci = True
        If Me.BackgroundWorker1.IsBusy = True Then
            '  Notify the worker thread that a cancel has been requested.
            '  The cancel will not actually happen until the thread in the
            '  DoWork checks the cancel.CancellationPending flag. 
            BackgroundWorker1.ReportProgress(0, VypalujStav)
            BackgroundWorker1.CancelAsync()


        End If
    End Sub

    Private Sub FormStavZpracovaniCD_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ToolTipZprac.Dispose()
        If System.IO.Directory.Exists(AppPath.Substring(0, 1) & ":\smazfdsl\") Then
            System.IO.Directory.Delete(AppPath.Substring(0, 1) & ":\smazfdsl\", True)
        End If
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        e.Result = vypaluj(e.Argument, worker, e)

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        ' A cancel report only reveals the notice and clears the flag; it does not touch the
        ' progress bar.
        If CType(e.UserState, VypalState).ukoncitLekci = True Then
            LabelUkoncit.Visible = True
            VypalujStav.ukoncitLekci = False
        Else
            StavZpracovani.Maximum = CType(e.UserState, VypalState).pocetZvuku
            ' ProgressBar throws if Value exceeds Maximum, so the value is clamped. It is read once,
            ' since the worker may change it between the check and the assignment.
            Dim aktualniZvuk As Integer = CType(e.UserState, VypalState).aktualniZvuk
            If StavZpracovani.Maximum >= aktualniZvuk Then
                StavZpracovani.Value = aktualniZvuk
            Else
                StavZpracovani.Value = StavZpracovani.Maximum
            End If
            ' For example, sound 3 of 12 gives Math.Round(25.0), shown as "25%".
            LabelStav.Text = Math.Round(CType(e.UserState, VypalState).aktualniZvuk / CType(e.UserState, VypalState).pocetZvuku * 100) & "%"
            LabelLekce.Text = CType(e.UserState, VypalState).aktualniLekce & "/" & CType(e.UserState, VypalState).pocetLekci
        End If
        Me.Refresh()
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If System.IO.Directory.Exists(AppPath.Substring(0, 1) & ":\smazfdsl\") Then
            System.IO.Directory.Delete(AppPath.Substring(0, 1) & ":\smazfdsl\", True)
        End If
        If Not (e.Error Is Nothing) Then
            ' The form is closed before the error is shown.
            Me.Close()
            MessageBox.Show(e.Error.Message)
            ' The run failed and the form is closed, so no MP3 conversion follows.
            Exit Sub
        ElseIf e.Cancelled Then
        End If
        If outputMP3 = False Then
            Me.Close()
        Else
            ' Raising the form's own event hands the queued files to the MP3 stage on
            ' BackgroundWorker2.
            RaiseEvent prevedDoMp3()
        End If

    End Sub
    Private Sub spustPrevodDoMp3() Handles Me.prevedDoMp3
        BackgroundWorker2.RunWorkerAsync(vypal)
    End Sub

    Private Sub BackgroundWorker2_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        ' The converter is created before the lame.exe check, and the check stops the stage
        ' without converting anything.
        prevod = New prevodWavToMp3(AppPath + "razorlame115\lame-3.92\lame.exe")
        If Not IO.File.Exists(AppPath + "razorlame115\lame-3.92\lame.exe") Then
            MessageBox.Show("Není dostupný program pro převod do MP3 souboru.", "www.vyrobce.example", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' prevedSoubory runs on this worker thread, so its StavPrevodu events also arrive here.
        e.Result = prevod.prevedSoubory(souboryProPrevod)
    End Sub
    ''' <summary>
    ''' Reuses the lesson fields of the shared state to carry the file number and file count of the
    ''' conversion.
    ''' </summary>
    Private Sub prevodMP3(ByVal aktualniZvuk As Integer, ByVal pocetZvuku As Integer, ByVal stavPrevodu As String) Handles prevod.StavPrevodu
        VypalujStav.aktualniLekce = aktualniZvuk
        VypalujStav.pocetLekci = pocetZvuku
        VypalujStav.stavPrevoduMp3 = stavPrevodu
        BackgroundWorker2.ReportProgress(1, VypalujStav)
    End Sub

    Private Sub BackgroundWorker2_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker2.ProgressChanged
        LabelUkoncit.Visible = True
        LabelUkoncit.Text = "Nyní se soubory převádí do formátu MP3"
        StavZpracovani.Maximum = 100
        ' The Storno button is hidden because this stage has no cancellation check.
        ButtonStorno.Visible = False
        Try
            VypalujStav = CType(e.UserState, VypalState)
            LabelLekce.Text = VypalujStav.aktualniLekce & "/" & VypalujStav.pocetLekci
            ' For example, "(42%)" becomes "42%" and "( 5%)" becomes " 5%". CInt accepts the
            ' leading space. A line where "%)" sits under index 3, or text that CInt cannot parse,
            ' throws and is caught below. The line is read once, since the worker may overwrite it.
            Dim stavPrevodu As String = VypalujStav.stavPrevoduMp3
            If Not (IsNothing(stavPrevodu)) AndAlso stavPrevodu.IndexOf("%)") <> -1 Then
                LabelStav.Text = stavPrevodu.Substring(stavPrevodu.IndexOf("%)") - 3, 4).Trim("("c)
                ' Drops the trailing "%" before converting; "(100%)" yields "100%", so the value
                ' 100 equals Maximum and is assigned directly.
                If StavZpracovani.Maximum >= CInt(LabelStav.Text.Substring(0, LabelStav.Text.Length - 1)) Then
                    StavZpracovani.Value = CInt(LabelStav.Text.Substring(0, LabelStav.Text.Length - 1))
                Else
                    StavZpracovani.Value = StavZpracovani.Maximum
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        ' The form closes when conversion ends, including when the lame.exe check stopped the
        ' stage early.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the table for one lesson. It picks the lesson's rows from the "kniha" table by
    ''' "stranka", ordered by id, and names the table after the matching "knihy" row as
    ''' "cisloknihy-nazev_ces".
    ''' </summary>
    Private Function getTable(ByVal cisloStranky As String) As DataTable
        Dim dvKnihy As DataView = New DataView(dsKnihy.Tables("knihy"))
        Dim dvKniha As DataView = New DataView(dsKniha.Tables("kniha"))

        ' Single quotes are doubled so a lesson value containing "'" stays a valid RowFilter
        ' literal.
        dvKniha.RowFilter = "stranka ='" & cisloStranky.Replace("'", "''") & "'"
        dvKniha.Sort = "id asc"
        ' If no row matches, Item(0) throws. In the worker that ends the run with an error, which
        ' RunWorkerCompleted shows before closing the form.
        Dim rwvKniha As DataRowView = dvKniha.Item(0)
        dvKnihy.RowFilter = "cisloknihy ='" & rwvKniha("cisloknihy").ToString.Replace("'", "''") & "'"
        adr = rwvKniha("cisloknihy")
        Dim rwvKnihy As DataRowView = dvKnihy.Item(0)
        Dim tableVypal As DataTable = New DataTable(rwvKnihy("cisloknihy") & "-" & rwvKnihy("nazev_ces"))

        tableVypal.Columns.Add("sloupec1", System.Type.GetType("System.String"))
        tableVypal.Columns.Add("sloupec2", System.Type.GetType("System.String"))
        Dim i As Integer
        For i = 0 To dvKniha.Count - 1
            rwvKniha = dvKniha(i)
            Dim myDataRow As DataRow
            myDataRow = tableVypal.NewRow()

            ' Only DruhVypalovani.AngCes fills a column; for any other kind each row is still
            ' added with no values set.
            Select Case druhVypal
                Case DruhVypalovani.AngCes
                    myDataRow("sloupec1") = rwvKniha("zvuk_ang")
            End Select
            tableVypal.Rows.Add(myDataRow)
        Next
        Return tableVypal
    End Function
End Class
