' Runs one SQL query through OLE DB when the object is built, keeps its rows in an in-memory
' DataSet, and later copies chosen columns of those rows into new string tables. Each constructor
' opens the connection, fills the table named by DataBaseName and closes the connection again, so
' the get functions work only on the loaded copy. Two sets of column names are kept: the SQL names
' pick values from the loaded rows, and the DB names label the columns of each result table.
' getResultTable and getResultTableA4 each build an empty table with their create function and
' then fill it row by row. The A4 pair also carries the two lesson columns.
Imports System
Imports System.Data
Imports System.Data.OleDb
Public Class TableWords
    Implements IDisposable

    ''' <summary>
    ''' Column names as they appear in the query result; each value read from a loaded row is looked
    ''' up by one of these.
    ''' </summary>
    Private m_nameAngColumnSQL As String
    Private m_nameCesColumnSQL As String
    Private m_nameAngCommentarSQL As String
    Private m_nameCesCommentarSQL As String
    Private m_IdLekceSQL As String
    Private m_nameLekceSQL As String
    ''' <summary>
    ''' Column names given to the result tables; a value read under an SQL name above is written to
    ''' the column with the matching DB name.
    ''' </summary>
    Private m_nameAngColumnDB As String
    Private m_nameCesColumnDB As String
    Private m_nameAngCommentarDB As String
    Private m_nameCesCommentarDB As String
    Private m_IdLekceDB As String
    Private m_nameLekceDB As String

    Private m_connectionString As String
    Private m_connection As OleDbConnection
    Private m_selectCommand As OleDbCommand
    Private m_dataAdapter As OleDbDataAdapter
    ''' <summary>
    ''' Holds the loaded rows after the connection is closed and is the only data source for the get
    ''' functions.
    ''' </summary>
    Private m_dataSet As New DataSet
    Private m_dataBaseName As String
    Private m_countRecord As Integer

    ''' <summary>
    ''' Runs no query and sets no name, so the get functions have no loaded table to read from an
    ''' instance made this way.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads word pairs without commentary or lesson columns; the commentary names stay Nothing, so
    ''' this instance suits getResultTable with Commentary left False.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal SQLString As String, ByVal DataBaseName As String, _
                    ByVal NameAngColumnSQL As String, ByVal NameCesColumnSQL As String, _
                    ByVal NameAngColumnDB As String, ByVal NameCesColumnDB As String)
        '-------------------- SLOVNIK ------------------------------
        m_connection = New OleDbConnection(ConnectionString)
        m_selectCommand = New OleDbCommand(SQLString, m_connection)
        m_dataAdapter = New OleDbDataAdapter(m_selectCommand)

        Try
            ' The connection is opened explicitly so that the Finally block closes it in every
            ' case.
            m_connection.Open()
            ' The query gets 30 seconds before the provider gives up.
            m_selectCommand.CommandTimeout = 30
            m_dataAdapter.Fill(m_dataSet, DataBaseName) 'Otevreni databaze
            ' All names are stored only after Fill succeeds. On any failure the message box is
            ' shown and the exception goes on to the caller, so no object is created.
            m_dataBaseName = DataBaseName
            m_nameAngColumnSQL = NameAngColumnSQL
            m_nameCesColumnSQL = NameCesColumnSQL
            m_nameAngCommentarSQL = Nothing
            m_nameCesCommentarSQL = Nothing
            m_nameAngColumnDB = NameAngColumnDB
            m_nameCesColumnDB = NameCesColumnDB
            m_nameAngCommentarDB = Nothing
            m_nameCesCommentarDB = Nothing
        Catch ex As OleDbException 'Osetreni chyby
            ' OleDbException must stay before the general Exception, because Catch clauses are
            ' tried in order and the general one would match it too; both show a message and
            ' rethrow with Throw, keeping the original stack trace.
            MsgBox("Chyba pri otevreni databaze:" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Throw
        Catch ex As Exception 'Jine chyby
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Throw
        Finally
            ' Runs after success and failure alike, so no connection stays open once the
            ' constructor ends.
            m_connection.Close()
        End Try

        '-------------------- KONEC -------------------------------
    End Sub
    ''' <summary>
    ''' Also keeps the commentary names; NameCesCommentarSQL comes before NameAngCommentarSQL in the
    ''' parameter list while the DB pair comes Ang first, so callers must pass them in exactly this
    ''' order.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal SQLString As String, ByVal DataBaseName As String, _
                    ByVal NameAngColumnSQL As String, ByVal NameCesColumnSQL As String, ByVal NameCesCommentarSQL As String, _
                    ByVal NameAngCommentarSQL As String, ByVal NameAngColumnDB As String, _
                    ByVal NameCesColumnDB As String, ByVal NameAngCommentarDB As String, ByVal NameCesCommentarDB As String)
        '-------------------- SLOVNIK ------------------------------
        m_connection = New OleDbConnection(ConnectionString)
        m_selectCommand = New OleDbCommand(SQLString, m_connection)
        m_dataAdapter = New OleDbDataAdapter(m_selectCommand)

        Try
            m_connection.Open()
            m_selectCommand.CommandTimeout = 30
            m_dataAdapter.Fill(m_dataSet, DataBaseName) 'Otevreni databaze
            m_dataBaseName = DataBaseName
            m_nameAngColumnSQL = NameAngColumnSQL
            m_nameCesColumnSQL = NameCesColumnSQL
            m_nameAngCommentarSQL = NameAngCommentarSQL
            m_nameCesCommentarSQL = NameCesCommentarSQL
            m_nameAngColumnDB = NameAngColumnDB
            m_nameCesColumnDB = NameCesColumnDB
            m_nameAngCommentarDB = NameAngCommentarDB
            m_nameCesCommentarDB = NameCesCommentarDB
        Catch ex As OleDbException 'Osetreni chyby
            MsgBox("Chyba pri otevreni databaze:" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Throw
        Catch ex As Exception 'Jine chyby
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Throw
        Finally
            m_connection.Close()
        End Try

        '-------------------- KONEC -------------------------------
    End Sub
    ''' <summary>
    ''' Fullest form: also stores the two lesson names that getResultTableA4 needs, and keeps the
    ''' same Ces-before-Ang order for the SQL commentary parameters.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal SQLString As String, ByVal DataBaseName As String, _
                    ByVal NameAngColumnSQL As String, ByVal NameCesColumnSQL As String, ByVal NameCesCommentarSQL As String, _
                    ByVal NameAngCommentarSQL As String, ByVal NameIdLekceSQL As String, ByVal NameLekceSQL As String, _
                    ByVal NameAngColumnDB As String, ByVal NameCesColumnDB As String, _
                    ByVal NameAngCommentarDB As String, ByVal NameCesCommentarDB As String, _
                    ByVal NameIdLekceDB As String, ByVal NameLekceDB As String)
        '-------------------- SLOVNIK -----------------------------
        m_connection = New OleDbConnection(ConnectionString)
        m_selectCommand = New OleDbCommand(SQLString, m_connection)
        m_dataAdapter = New OleDbDataAdapter(m_selectCommand)

        Try
            m_connection.Open()
            m_selectCommand.CommandTimeout = 30
            m_dataAdapter.Fill(m_dataSet, DataBaseName) 'Otevreni databaze
            m_dataBaseName = DataBaseName
            m_nameAngColumnSQL = NameAngColumnSQL
            m_nameCesColumnSQL = NameCesColumnSQL
            m_nameAngCommentarSQL = NameAngCommentarSQL
            m_nameCesCommentarSQL = NameCesCommentarSQL
            m_IdLekceSQL = NameIdLekceSQL
            m_nameLekceSQL = NameLekceSQL
            m_nameAngColumnDB = NameAngColumnDB
            m_nameCesColumnDB = NameCesColumnDB
            m_nameAngCommentarDB = NameAngCommentarDB
            m_nameCesCommentarDB = NameCesCommentarDB
            m_IdLekceDB = NameIdLekceDB
            m_nameLekceDB = NameLekceDB

        Catch ex As OleDbException 'Osetreni chyby
            MsgBox("Chyba pri otevreni databaze:" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Throw
        Catch ex As Exception 'Jine chyby
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Throw
        Finally
            m_connection.Close()
        End Try
        '-------------------- KONEC -------------------------------

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A Static local in an instance method has one copy per object, so a second Dispose on the
        ' same object does nothing.
        Static notDisposedYet As Boolean = True
        If notDisposedYet Then
            ' Close on an already closed OleDbConnection does not throw, so this is harmless after
            ' the constructor has closed it.
            If Not IsNothing(m_connection) Then m_connection.Close()
            m_connection = Nothing
            GC.SuppressFinalize(Me)
            notDisposedYet = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the first CountRecord loaded rows, in the order Fill returned them, into a new table
    ''' with two columns, or four when Commentary is True. Example: with 10 loaded rows, CountRecord
    ''' 4 copies rows 0 to 3, and CountRecord 12 copies all 10. Commentary True needs an instance
    ''' built with commentary names.
    ''' </summary>
    Public Function getResultTable(ByVal Languages_A_C As Boolean, Optional ByVal Commentary As Boolean = False, _
                                    Optional ByVal Randomly As Boolean = False, Optional ByVal CountRecord As Integer = 0) As DataTable
        Dim resultTable As DataTable = createTable(Commentary)
        Dim rowNewTable As DataRow
        Dim i As Integer

        ' Zero or a negative count means every loaded row, and so does a count above it.
        If CountRecord <= 0 Or CountRecord > m_dataSet.Tables(m_dataBaseName).Rows.Count Then CountRecord = m_dataSet.Tables(m_dataBaseName).Rows.Count

        For i = 0 To CountRecord - 1
            ' Values are set while the new row is still detached, which the read-only columns
            ' allow; once the row is added its cells reject changes.
            rowNewTable = resultTable.NewRow
            ' Each value is read under its SQL name and written under its DB name; an SQL name the
            ' query did not return raises an error here.
            rowNewTable(m_nameAngColumnDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameAngColumnSQL)
            rowNewTable(m_nameCesColumnDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameCesColumnSQL)
            If Commentary Then
                rowNewTable(m_nameAngCommentarDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameAngCommentarSQL)
                rowNewTable(m_nameCesCommentarDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameCesCommentarSQL)
            End If
            resultTable.Rows.Add(rowNewTable)
        Next
        Return resultTable
    End Function
    ''' <summary>
    ''' Builds the empty result layout: two string columns named by the DB names, then the two
    ''' commentary columns only when Commentary is True, each made read-only.
    ''' </summary>
    Private Function createTable(ByVal Commentary As Boolean) As DataTable
        ' Every result table is named dt, whatever DataBaseName was.
        Dim myTable As New DataTable("dt")
        Dim columnWord As DataColumn
        'vytvori se zde struktura prazdne tabulky
        columnWord = myTable.Columns.Add(m_nameAngColumnDB, Type.GetType("System.String"))
        columnWord.ReadOnly = True
        columnWord = myTable.Columns.Add(m_nameCesColumnDB, Type.GetType("System.String"))
        columnWord.ReadOnly = True
        If Commentary Then
            columnWord = myTable.Columns.Add(m_nameAngCommentarDB, Type.GetType("System.String"))
            columnWord.ReadOnly = True
            columnWord = myTable.Columns.Add(m_nameCesCommentarDB, Type.GetType("System.String"))
            columnWord.ReadOnly = True
        End If

        Return myTable
    End Function

    ''' <summary>
    ''' Same copy as getResultTable but for the A4 layout, adding the lesson id and lesson name
    ''' after the word columns; only the fullest constructor sets the lesson names this needs.
    ''' </summary>
    Public Function getResultTableA4(ByVal Languages_A_C As Boolean, Optional ByVal Commentary As Boolean = False, _
                                Optional ByVal Randomly As Boolean = False, Optional ByVal CountRecord As Integer = 0) As DataTable
        Dim resultTable As DataTable = createTableA4(Commentary)
        Dim rowNewTable As DataRow
        Dim i As Integer

        ' Same clamp as in getResultTable: with 20 loaded rows, both 0 and 50 become 20, while 5
        ' stays 5.
        If CountRecord <= 0 Or CountRecord > m_dataSet.Tables(m_dataBaseName).Rows.Count Then CountRecord = m_dataSet.Tables(m_dataBaseName).Rows.Count

        For i = 0 To CountRecord - 1
            rowNewTable = resultTable.NewRow
            rowNewTable(m_nameAngColumnDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameAngColumnSQL)
            rowNewTable(m_nameCesColumnDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameCesColumnSQL)
            ' The lesson values are copied on every row, unlike the commentary pair, which depends
            ' on Commentary.
            rowNewTable(m_IdLekceDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_IdLekceSQL)
            rowNewTable(m_nameLekceDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameLekceSQL)

            If Commentary Then
                rowNewTable(m_nameAngCommentarDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameAngCommentarSQL)
                rowNewTable(m_nameCesCommentarDB) = m_dataSet.Tables(m_dataBaseName).Rows(i).Item(m_nameCesCommentarSQL)
            End If
            resultTable.Rows.Add(rowNewTable)
        Next
        Return resultTable
    End Function

    ''' <summary>
    ''' Builds the A4 layout with all columns string and read-only: word columns, then lesson id and
    ''' lesson name, then the optional commentary pair; getResultTableA4 fills them by the same DB
    ''' names.
    ''' </summary>
    Private Function createTableA4(ByVal Commentary As Boolean) As DataTable
        Dim myTable As New DataTable("dt")
        Dim columnWord As DataColumn
        'vytvori se zde struktura prazdne tabulky
        columnWord = myTable.Columns.Add(m_nameAngColumnDB, Type.GetType("System.String"))
        columnWord.ReadOnly = True
        columnWord = myTable.Columns.Add(m_nameCesColumnDB, Type.GetType("System.String"))
        columnWord.ReadOnly = True
        columnWord = myTable.Columns.Add(m_IdLekceDB, Type.GetType("System.String"))
        columnWord.ReadOnly = True
        columnWord = myTable.Columns.Add(m_nameLekceDB, Type.GetType("System.String"))
        columnWord.ReadOnly = True

        If Commentary Then
            columnWord = myTable.Columns.Add(m_nameAngCommentarDB, Type.GetType("System.String"))
            columnWord.ReadOnly = True
            columnWord = myTable.Columns.Add(m_nameCesCommentarDB, Type.GetType("System.String"))
            columnWord.ReadOnly = True
        End If

        Return myTable
    End Function

End Class
