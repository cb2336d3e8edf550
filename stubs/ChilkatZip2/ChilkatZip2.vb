' Stand-in for the Chilkat zip component (ChilkatZip2Lib.ChilkatZip2), which is not on this machine.
' It has the members KnihaData.getUnzipFile calls and unpacks through SharpZipLib. UnlockComponent
' refuses every code: the purchase check stays in force. Paths come as Windows paths, as the
' component took them.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Namespace Global.ChilkatZip2Lib

    Public Class ChilkatZip2
        Private m_path As String
        Private m_password As String

        Public Property LastErrorText As String = ""

        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            LastErrorText = "UnlockComponent: the unlock code is not valid for this component; a purchased licence is required."
            Return False
        End Function

        ' Returns 1 when some entry is encrypted, else 0, as the component's Long did.
        Public Function IsPasswordProtected(ByVal zipPath As String) As Integer
            Try
                Using zip As New ZipFile(LocalPath(zipPath))
                    For Each entry As ZipEntry In zip
                        If entry.IsCrypted Then Return 1
                    Next
                End Using
            Catch ex As Exception
                LastErrorText = ex.Message
            End Try
            Return 0
        End Function

        Public Sub SetPassword(ByVal password As String)
            m_password = password
        End Sub

        Public Function OpenZip(ByVal zipPath As String) As Boolean
            Try
                Using zip As New ZipFile(LocalPath(zipPath))
                End Using
                m_path = LocalPath(zipPath)
                Return True
            Catch ex As Exception
                LastErrorText = ex.Message
                Return False
            End Try
        End Function

        ' Returns the number of files and folders unpacked, or -1 on failure.
        Public Function Unzip(ByVal dirPath As String) As Integer
            Dim count As Integer = 0
            Try
                Using zip As New ZipFile(m_path)
                    zip.Password = m_password
                    For Each entry As ZipEntry In zip
                        Dim target As String = Path.Combine(LocalPath(dirPath), entry.Name)
                        If entry.IsDirectory Then
                            Directory.CreateDirectory(target)
                        Else
                            Directory.CreateDirectory(Path.GetDirectoryName(target))
                            Using input As Stream = zip.GetInputStream(entry), output As FileStream = File.Create(target)
                                input.CopyTo(output)
                            End Using
                        End If
                        count += 1
                    Next
                End Using
                Return count
            Catch ex As Exception
                LastErrorText = ex.Message
                Return -1
            End Try
        End Function

        Private Shared Function LocalPath(ByVal p As String) As String
            Return p.Replace("\"c, Path.DirectorySeparatorChar)
        End Function
    End Class

End Namespace
