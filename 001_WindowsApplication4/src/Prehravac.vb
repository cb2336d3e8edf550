' Plays MP3 files through three functions of a native DLL and keeps the last file's path together
' with a length value derived from its size. PrehrejZvuk stores that value before starting
' playback, so DelkaAktualnihoZvuku reads it afterwards; -1 marks a file that did not exist.
Imports System
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices

Public Class Prehravac
    ' Import the required Win32 dll.
    Private m_zvuk As String
    Private m_delkaZvuku As Double
    ''' <summary>
    ''' VBByRefStr passes the path by reference as an ANSI buffer.
    ''' </summary>
    <DllImport("mp3player.dll", EntryPoint:="PlayMP3", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
       Private Shared Function Play(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef src As String) As Integer
    End Function

    <DllImport("mp3player.dll", EntryPoint:="StopMP3", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
      Private Shared Function StopMP() As Integer
    End Function
    <DllImport("mp3player.dll", EntryPoint:="IsPlaying", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
     Private Shared Function IsPlayingMP() As Integer
    End Function

    Public ReadOnly Property DelkaAktualnihoZvuku
        Get
            Return m_delkaZvuku
        End Get
    End Property
    Public Sub PrehrejZvuk(ByVal zvuk As String)
        If System.IO.File.Exists(zvuk) Then
            m_zvuk = zvuk
            ' The length is the file size divided by 16; for example, 32000 bytes gives 2000.
            ' DelkaZvuku uses the same formula.
            m_delkaZvuku = FileLen(zvuk) / 16
            Play(zvuk)
        Else
            ' Playback is not started, and the earlier m_zvuk is kept.
            m_delkaZvuku = -1
        End If
    End Sub

    Public Function isPlaying()
        Return IsPlayingMP()
    End Function
    Public Sub StopPrehravani()
        StopMP()
    End Sub

    Public Function DelkaZvuku(ByVal zvuk As String) As Double
        ' There is no existence check here, so FileLen throws for a missing file.
        DelkaZvuku = FileLen(zvuk) / 16
    End Function
End Class
