''' <summary>
''' Keeps application-wide settings in shared fields: the application folder, paths built from it,
''' and two flags. Paths are made by plain concatenation onto AppPath, so AppPath must be set first
''' and should end with a backslash. DbPath stays Nothing until conStr has been read once.
''' </summary>
Public Class Base
    Private Shared m_appPath As String
    Private Shared m_dbPath As String
    Private Shared m_registration As Boolean = False
    Private Shared m_startup As Boolean = False

    Public Shared Property AppPath() As String
        Get
            Return m_appPath
        End Get
        Set(ByVal Value As String)
            m_appPath = Value
        End Set
    End Property

    Public Shared ReadOnly Property DbPath() As String
        Get
            Return m_dbPath
        End Get
    End Property

    Public Shared ReadOnly Property KnihaPath() As String
        Get
            ' No separator is added, so an AppPath of "C:\App\" gives "C:\App\knihy\".
            Return m_appPath & "knihy\"
        End Get
    End Property

    Public Shared ReadOnly Property conStr() As String
        Get
            ' Reading conStr stores the database file path as a side effect, and DbPath returns
            ' that stored value.
            m_dbPath = m_appPath & "knihy.mdb"
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & m_dbPath & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
        End Get
    End Property

    Public Shared Property Registration() As Boolean
        Get
            Return m_registration
        End Get
        Set(ByVal Value As Boolean)
            m_registration = Value
        End Set
    End Property

    Public Shared Property StartUp() As Boolean
        Get
            Return m_startup
        End Get
        Set(ByVal Value As Boolean)
            m_startup = Value
        End Set
    End Property

End Class
