' Starts the program: Main shows the main window on the UI thread, and once it closes, or Run
' throws, deletes the KnihaPath directory with all it holds. Exceptions left unhandled on the UI
' thread go to globalException, which tells the user, appends a record to exception.txt beside the
' executable and asks the application to exit.
Option Strict On
Option Explicit On 

Imports System.IO
Imports WindowsApplication4.Base

Module Spust

    Private Fs As FileStream

    Public Sub Main(ByVal CmdArgs() As String)

        ' Registered before Application.Run so that it covers exceptions from the first form
        ' onward.
        AddHandler Application.ThreadException, AddressOf globalException

        Dim hlavniOkno As New FormUvod
        'tato aplikace bezi v UI threadu a je blokovana

        Try
            Application.Run(hlavniOkno)

            'Kdyz se hlavni okno zavre, vrati se sem


            If IO.Directory.Exists(KnihaPath) Then
                IO.Directory.Delete(KnihaPath, True)
            End If

        Catch ex As Exception
            If IO.Directory.Exists(KnihaPath) Then IO.Directory.Delete(KnihaPath, True)



        End Try


    End Sub


    Private Sub globalException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)

        MsgBox("Omlouváme se, ale vyskytla se neočekáváná chyba. Program bude ukončen, pro správné pokračování doporučujeme restartovat počítač", MsgBoxStyle.Critical)

        ' CreateNew for a missing file, Append otherwise; each record is framed by lines of x and
        ' holds the time, the message, the calling convention as a number and the full exception
        ' text.
        If Not (File.Exists(Application.StartupPath + "\exception.txt")) Then
            Fs = New FileStream((Application.StartupPath + "\exception.txt"), FileMode.CreateNew, FileAccess.ReadWrite)
        Else
            Fs = New FileStream((Application.StartupPath + "\exception.txt"), FileMode.Append, FileAccess.Write)
        End If

        Dim swToFile As New StreamWriter(Fs, System.Text.Encoding.Unicode)
        Dim t As Date
        t = Date.Now


        'zapisovat chyby ze zakladnich skupin

        swToFile.WriteLine()
        swToFile.WriteLine("xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx")
        swToFile.WriteLine(t.Date & "  -  " & t.Hour & ":" & t.Minute & ":" & t.Second)
        swToFile.WriteLine(e.Exception.Message)
        swToFile.WriteLine(CType(e.Exception.TargetSite.CallingConvention, Integer))
        swToFile.WriteLine(e.Exception.ToString)
        swToFile.WriteLine("xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx")
        swToFile.WriteLine()


        swToFile.Flush()

        swToFile.Close()
        Fs.Close()
        ' A failure while exiting is caught and ignored.
        Try

            Application.Exit()
        Catch ex As Exception
        End Try
    End Sub

End Module
