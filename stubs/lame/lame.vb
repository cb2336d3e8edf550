' Stand-in for razorlame115\lame-3.92\lame.exe, the LAME encoder that FormStavZpracovaniCD
' starts to turn the lesson WAV files into MP3. It hands on to Debian's /usr/bin/lame with the
' same arguments, backslashes in them turned into "/". lame inherits this program's standard
' output and error, so its progress lines reach the caller as they are.
Module Lame
    Function Main(ByVal args() As String) As Integer
        Dim argumenty As String = ""
        For Each a As String In args
            argumenty &= " """ & a.Replace("\", "/") & """"
        Next
        Dim info As New System.Diagnostics.ProcessStartInfo("/usr/bin/lame", argumenty)
        info.UseShellExecute = False
        Dim proces As System.Diagnostics.Process = System.Diagnostics.Process.Start(info)
        proces.WaitForExit()
        Return proces.ExitCode
    End Function
End Module
