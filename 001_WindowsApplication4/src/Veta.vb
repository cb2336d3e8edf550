' Holds one sentence: its id, the directory and number of its sound, its English text and its
' ordinal. The ordinal is kept as an Integer but read and written as text, so callers that key
' sentences by it get its decimal form.
Option Strict On
Option Explicit On 

Public Class Veta


    Private m_idVety As String = ""
    Private m_adresarZvuku As String = ""

    Private m_textAng As String = ""

    Private m_cisloZvukuAng As String = ""

    Private m_poradoveCislo As Integer
    Public Property IdVety() As String
        Get
            Return Me.m_idVety
        End Get
        Set(ByVal Hodnota As String)
            Me.m_idVety = Hodnota
        End Set
    End Property

    Public Property AdresarZvuku() As String
        Get
            Return Me.m_adresarZvuku
        End Get
        Set(ByVal Hodnota As String)
            Me.m_adresarZvuku = Hodnota
        End Set
    End Property

    Public Property TextAng() As String
        Get
            Return m_textAng
        End Get
        Set(ByVal Hodnota As String)
            Me.m_textAng = Hodnota
        End Set
    End Property

    Public Property CisloZvukuAng() As String
        Get
            Return Me.m_cisloZvukuAng
        End Get
        Set(ByVal Hodnota As String)
            Me.m_cisloZvukuAng = Hodnota
        End Set
    End Property


    ''' <summary>
    ''' The setter runs CInt, so text that is not a number throws; the getter gives the plain
    ''' decimal form, e.g. 7 becomes "7", with no leading zeros.
    ''' </summary>
    Public Property PoradoveCislo() As String
        Get
            Return CStr(Me.m_poradoveCislo)
        End Get
        Set(ByVal value As String)
            Me.m_poradoveCislo = CInt(value)
        End Set
    End Property

    Public Sub New(ByVal idVety As String, ByVal PoradoveCislo As Integer)
        Me.m_idVety = idVety
        m_poradoveCislo = PoradoveCislo
    End Sub


    Public Function getDelkaVetyAng() As Integer
        ' The field starts empty, so a new sentence gives 0 until TextAng is set.
        Return m_textAng.Length
    End Function

End Class
