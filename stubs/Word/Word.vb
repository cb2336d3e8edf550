' Stand-in for Microsoft Word's object model (Word.Application, Document, Range, Table, ...), which
' PrintLibrary drives through COM interop; Word is a host program and is not here. Compiled into
' PrintLibrary, it has only the members PrintComponent calls. A document keeps its paragraphs and
' tables in order, and SaveAs writes them to the file as plain UTF-8 text: a line per paragraph, a
' line per table row with its cells split by tabs. Fonts, borders, widths and paddings do not
' show in plain text, nor do pages, so the footer's page-number field is not kept.
Namespace Global.Word

    Public Enum WdLineStyle
        wdLineStyleSingle = 1
    End Enum

    Public Enum WdLineWidth
        wdLineWidth050pt = 4
    End Enum

    Public Enum WdColorIndex
        wdBlack = 1
    End Enum

    Public Enum WdColor
        wdColorBlack = 0
    End Enum

    Public Enum WdRulerStyle
        wdAdjustProportional = 1
    End Enum

    Public Enum WdFieldType
        wdFieldPage = 33
    End Enum

    Public Enum WdSeekView
        wdSeekCurrentPageFooter = 10
    End Enum

    Public Class Application
        Public Property Caption As String
        Public Property UserName As String
        Public ReadOnly Property ActiveWindow As New Window
        Public ReadOnly Property Selection As New Selection

        Public Function CentimetersToPoints(ByVal Centimeters As Single) As Single
            Return Centimeters * 72 / 2.54F
        End Function

        Private m_quit As Boolean

        ' Word is gone once it has quit: a second call through its proxy fails, as COM's does.
        Public Sub Quit()
            If m_quit Then Throw New System.Runtime.InteropServices.COMException("The object invoked has disconnected from its clients.", &H80010108)
            m_quit = True
        End Sub
    End Class

    Public Class Window
        Public ReadOnly Property ActivePane As New Pane
    End Class

    Public Class Pane
        Public ReadOnly Property View As New View
    End Class

    Public Class View
        Public Property SeekView As WdSeekView
    End Class

    Public Class Selection
        Public ReadOnly Property Range As New Range
        Public ReadOnly Property Fields As New Fields
    End Class

    Public Class Fields
        Public Sub Add(ByVal Range As Range, ByRef Type As Object)
        End Sub
    End Class

    Public Class Font
        Public Property Name As String
        Public Property Size As Single
        Public Property Color As WdColor
    End Class

    Public Class Document
        ' Paragraph and Table items in document order; a new document is one empty paragraph.
        Friend Body As New List(Of Object)

        Public Sub New()
            Body.Add(New Paragraph(Me))
        End Sub

        ' Start and End count the characters of the paragraphs, one more for each paragraph mark.
        Public Function Range(ByRef Start As Object, ByRef [End] As Object) As Range
            Dim startOffset, endOffset As Integer
            Dim first As Paragraph = Locate(CInt(Start), startOffset)
            Dim last As Paragraph = Locate(CInt([End]), endOffset)
            Return New Range(Me, first, startOffset, last, endOffset, False)
        End Function

        Private Function Locate(ByVal position As Integer, ByRef offset As Integer) As Paragraph
            For Each p As Paragraph In ParagraphList()
                If position <= p.Text.Length Then
                    offset = position
                    Return p
                End If
                position -= p.Text.Length + 1
            Next
            Throw New ArgumentOutOfRangeException("position")
        End Function

        Friend Function ParagraphList() As List(Of Paragraph)
            Return Body.OfType(Of Paragraph)().ToList()
        End Function

        ' The text of every paragraph and every cell.
        Friend Function Texts() As List(Of String)
            Dim result As New List(Of String)
            For Each item As Object In Body
                If TypeOf item Is Paragraph Then
                    result.Add(DirectCast(item, Paragraph).Text)
                Else
                    For Each c As Cell In DirectCast(item, Table).Cells
                        result.Add(c.Text)
                    Next
                End If
            Next
            Return result
        End Function

        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Return New Paragraphs(Me)
            End Get
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property

        Public ReadOnly Property Words As Words
            Get
                Return New Words(Texts().Sum(Function(t) t.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries).Length))
            End Get
        End Property

        ' Word counts each paragraph mark and end-of-cell mark as a character too.
        Public ReadOnly Property Characters As Characters
            Get
                Return New Characters(Texts().Sum(Function(t) t.Length + 1))
            End Get
        End Property

        Public Sub SaveAs(ByRef FileName As Object)
            Dim lines As New List(Of String)
            For Each item As Object In Body
                If TypeOf item Is Paragraph Then
                    lines.Add(DirectCast(item, Paragraph).Text)
                Else
                    Dim tab As Table = DirectCast(item, Table)
                    For row As Integer = 0 To tab.Cells.GetLength(0) - 1
                        Dim cells As New List(Of String)
                        For column As Integer = 0 To tab.Cells.GetLength(1) - 1
                            cells.Add(tab.Cells(row, column).Text)
                        Next
                        lines.Add(String.Join(ControlChars.Tab, cells))
                    Next
                End If
            Next
            IO.File.WriteAllLines(CStr(FileName), lines)
        End Sub
    End Class

    Public Class Words
        Public ReadOnly Property Count As Integer
        Friend Sub New(ByVal count As Integer)
            Me.Count = count
        End Sub
    End Class

    Public Class Characters
        Public ReadOnly Property Count As Integer
        Friend Sub New(ByVal count As Integer)
            Me.Count = count
        End Sub
    End Class

    Public Class Paragraph
        Friend Doc As Document
        Friend Text As String = ""

        Friend Sub New(ByVal doc As Document)
            Me.Doc = doc
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Doc, Me, 0, Me, Text.Length, True)
            End Get
        End Property
    End Class

    Public Class Paragraphs
        Private m_doc As Document
        Friend Sub New(ByVal doc As Document)
            m_doc = doc
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_doc.ParagraphList().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Paragraph
            Get
                Return m_doc.ParagraphList()(Index - 1)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Runs from offset Start in First to offset EndOffset in Last, or through Last's paragraph
    ''' mark when IncludesMark. The range of a table, a cell or the selection holds no paragraphs.
    ''' </summary>
    Public Class Range
        Private m_doc As Document
        Private m_first, m_last As Paragraph
        Private m_start, m_end As Integer
        Private m_includesMark As Boolean
        Private m_cell As Cell

        Public ReadOnly Property Font As New Font

        Friend Sub New()
        End Sub

        Friend Sub New(ByVal cell As Cell)
            m_cell = cell
        End Sub

        Friend Sub New(ByVal doc As Document, ByVal first As Paragraph, ByVal start As Integer, ByVal last As Paragraph, ByVal [end] As Integer, ByVal includesMark As Boolean)
            m_doc = doc
            m_first = first
            m_start = start
            m_last = last
            m_end = [end]
            m_includesMark = includesMark
        End Sub

        ' Only a cell's range has its text set.
        Public Property Text As String
            Get
                Return m_cell.Text
            End Get
            Set(ByVal value As String)
                m_cell.Text = value
            End Set
        End Property

        ' The range grows to take in the new text.
        Public Sub InsertBefore(ByVal Text As String)
            m_first.Text = m_first.Text.Insert(m_start, Text)
            If m_first Is m_last Then m_end += Text.Length
        End Sub

        ' A paragraph mark goes in where the range ends, and the range grows to take it in.
        Public Sub InsertParagraphAfter()
            Dim added As New Paragraph(m_doc)
            m_doc.Body.Insert(m_doc.Body.IndexOf(m_last) + 1, added)
            If m_includesMark Then
                m_last = added
            Else
                ' The mark splits Last: what followed the range's end moves to the new paragraph.
                added.Text = m_last.Text.Substring(m_end)
                m_last.Text = m_last.Text.Substring(0, m_end)
                m_includesMark = True
            End If
        End Sub

        ' A table put at this range takes the place of its paragraphs.
        Friend Sub ReplaceWith(ByVal table As Table)
            Dim index As Integer = m_doc.Body.IndexOf(m_first)
            m_doc.Body.RemoveRange(index, m_doc.Body.IndexOf(m_last) - index + 1)
            m_doc.Body.Insert(index, table)
        End Sub
    End Class

    Public Class Tables
        Private m_doc As Document
        Friend Sub New(ByVal doc As Document)
            m_doc = doc
        End Sub

        Public Function Add(ByVal Range As Range, ByVal NumRows As Integer, ByVal NumColumns As Integer) As Table
            Dim table As New Table(NumRows, NumColumns)
            Range.ReplaceWith(table)
            Return table
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Table
            Get
                Return m_doc.Body.OfType(Of Table)()(Index - 1)
            End Get
        End Property
    End Class

    Public Class Table
        Friend Cells As Cell(,)

        Public ReadOnly Property Range As New Range
        Public ReadOnly Property Columns As New Columns
        Public ReadOnly Property Borders As New Borders
        Public Property TopPadding As Single
        Public Property BottomPadding As Single

        Friend Sub New(ByVal rows As Integer, ByVal columns As Integer)
            ReDim Cells(rows - 1, columns - 1)
            For row As Integer = 0 To rows - 1
                For column As Integer = 0 To columns - 1
                    Cells(row, column) = New Global.Word.Cell
                Next
            Next
        End Sub

        Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Global.Word.Cell
            Return Cells(Row - 1, Column - 1)
        End Function
    End Class

    Public Class Cell
        Friend Text As String = ""

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Me)
            End Get
        End Property
    End Class

    ' Widths do not show in plain text.
    Public Class Columns
        Public Sub DistributeWidth()
        End Sub

        Public Sub SetWidth(ByVal ColumnWidth As Single, ByVal RulerStyle As WdRulerStyle)
        End Sub
    End Class

    Public Class Borders
        Public Property InsideLineStyle As WdLineStyle
        Public Property InsideLineWidth As WdLineWidth
        Public Property InsideColorIndex As WdColorIndex
        Public Property OutsideLineStyle As WdLineStyle
        Public Property OutsideLineWidth As WdLineWidth
        Public Property OutsideColorIndex As WdColorIndex
    End Class

End Namespace
