Imports System.Reflection

''' <summary>
''' Shared by the test files: closes the modal message boxes that the program opens and keeps
''' their texts, so a test can run a handler that shows one.
''' </summary>
Public Module TestSupport

    ''' <summary>Runs action on this thread while every message box it opens is closed.</summary>
    Public Function CloseMessageBoxes(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If form.GetType().Name = "MessageBoxForm" Then
                        texts.Add(CStr(form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)))
                        form.Close()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>Pumps the message loop until done is true or the time runs out.</summary>
    Public Function WaitFor(ByVal done As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not done() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    <Runtime.InteropServices.DllImport("__Internal")>
    Private Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    ''' <summary>Runs action as if the program had been started from folder: Mono's
    ''' Application.StartupPath is the folder of the process's first argument.</summary>
    Public Sub StartedFrom(ByVal folder As String, ByVal action As Action)
        Dim args As String() = Environment.GetCommandLineArgs()
        mono_runtime_set_main_args(1, {Path.Combine(folder, "WindowsApplication4.exe")})
        Try
            action()
        Finally
            mono_runtime_set_main_args(args.Length, args)
        End Try
    End Sub

End Module
