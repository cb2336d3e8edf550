' Stand-in for System.Data.OleDb: Mono has no OLE DB and the Jet provider is not on this machine.
' Compiled into the VB projects, where it wins over the framework's classes of the same name. It
' hands the work on to SQLite (Mono.Data.Sqlite): the connection string's Data Source is opened as
' a SQLite file, the SQL runs as it is given, and the "?" placeholders are bound in order.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbException
        Inherits Exception
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Friend Class OleDbConnection
        Implements IDisposable
        Private m_connectionString As String = ""
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub
        Public Sub New(ByVal connectionString As String)
            m_connectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return m_connectionString
            End Get
            Set(ByVal value As String)
                m_connectionString = value
            End Set
        End Property

        Public Sub Open()
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = m_connectionString
            ' Jet takes Windows paths; the program writes them with backslashes.
            Dim path As String = CStr(builder("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(path) Then
                Throw New OleDbException("Could not find file '" & path & "'.", Nothing)
            End If
            Sqlite = New SqliteConnection("Data Source=" & path)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Friend Class OleDbParameterCollection
        Friend Values As New List(Of Object)
        ''' <summary>
        ''' Here AddWithValue returns the value itself, while OleDb's returns the new
        ''' OleDbParameter; as in OleDb, the name is ignored and values bind to "?" by position.
        ''' </summary>
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As Object
            Values.Add(value)
            Return value
        End Function
        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Friend Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        ''' <summary>
        ''' In this stub the timeout starts at 0, while OleDbCommand's default is 30 seconds.
        ''' </summary>
        Public Property CommandTimeout As Integer
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub
        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        ' Builds the SQLite command; a refused statement surfaces as an OleDbException.
        Friend Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then
                Throw New InvalidOperationException("The connection is not open.")
            End If
            Dim command As SqliteCommand = Connection.Sqlite.CreateCommand()
            command.CommandText = CommandText
            command.CommandTimeout = CommandTimeout
            For Each value As Object In Parameters.Values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Prepare().ExecuteNonQuery()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Try
                Return Prepare().ExecuteScalar()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Class

    Friend Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub
        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ''' <summary>
        ''' Here Fill needs the connection already open, because Prepare throws otherwise; OleDb's
        ''' adapter opens a closed connection itself and closes it again afterwards.
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Try
                Using adapter As New SqliteDataAdapter(SelectCommand.Prepare())
                    Return adapter.Fill(dataSet, srcTable)
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Class

End Namespace
