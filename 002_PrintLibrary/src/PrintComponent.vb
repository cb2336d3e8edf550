Imports System.ComponentModel
Public Class PrintComponent
    Inherits System.ComponentModel.Component
#Region " Component Designer generated code "
    ''' <summary>
    ''' Adding the component to the container lets the container dispose of it with its other
    ''' members.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent call
    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from finalization, and the owned container is
        ' not touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub
#End Region

#Region "Declare private member"
    Private m_pathName As String
    Private m_TableProperties As New TableProperties
    Private m_table As TableWords
#End Region

#Region "Method Set Constants"

    ''' <summary>
    ''' An omitted commentary name leaves the previously stored value unchanged, so it carries over
    ''' between calls.
    ''' </summary>
    Public Sub setNamesColumnsTable(ByVal NameAngColumn As String, ByVal NameCesColumn As String, Optional ByVal NameCesCommentar As String = Nothing, Optional ByVal NameAngCommentar As String = Nothing)
        m_TableProperties.NameAngColumn = NameAngColumn
        m_TableProperties.NameCesColumn = NameCesColumn
        If Not IsNothing(NameCesCommentar) Then
            m_TableProperties.NameCesCommentar = NameCesCommentar
        End If
        If Not IsNothing(NameAngCommentar) Then
            m_TableProperties.NameAngCommentar = NameAngCommentar
        End If

    End Sub
#End Region

#Region "Method Get Table"

    ''' <summary>
    ''' Each getTable call replaces m_table, so only the most recent source is kept.
    ''' </summary>
    Public Function getTable(ByVal ConnectionString As String, ByVal SQLString As String, ByVal DataBaseName As String, ByVal NameAngColumnSQL As String, ByVal NameCesColumnSQL As String, ByVal NameAngColumnDB As String, ByVal NameCesColumnDB As String, ByVal Languages_A_C As Boolean, Optional ByVal Commentary As Boolean = False, Optional ByVal Randomly As Boolean = False, Optional ByVal CountRecord As Integer = 0) As DataTable
        m_table = New TableWords(ConnectionString, SQLString, DataBaseName, NameAngColumnSQL, NameCesColumnSQL, NameAngColumnDB, NameCesColumnDB)
        Return m_table.getResultTable(Languages_A_C, Commentary, Randomly, CountRecord)
    End Function

    Public Function getTable(ByVal ConnectionString As String, ByVal SQLString As String, ByVal DataBaseName As String, ByVal NameAngColumnSQL As String, ByVal NameCesColumnSQL As String, ByVal NameAngCommentarSQL As String, ByVal NameCesCommentarSQL As String, ByVal NameAngColumnDB As String, ByVal NameCesColumnDB As String, ByVal NameAngCommentarDB As String, ByVal NameCesCommentarDB As String, ByVal Languages_A_C As Boolean, Optional ByVal Commentary As Boolean = False, Optional ByVal Randomly As Boolean = False, Optional ByVal CountRecord As Integer = 0) As DataTable
        m_table = New TableWords(ConnectionString, SQLString, DataBaseName, NameAngColumnSQL, NameCesColumnSQL, NameCesCommentarSQL, NameAngCommentarSQL, NameAngColumnDB, NameCesColumnDB, NameAngCommentarDB, NameCesCommentarDB)
        Return m_table.getResultTable(Languages_A_C, Commentary, Randomly, CountRecord)
    End Function

    ''' <summary>
    ''' This overload, the one with lesson columns, is the only one that uses getResultTableA4.
    ''' </summary>
    Public Function getTable(ByVal ConnectionString As String, ByVal SQLString As String, ByVal DataBaseName As String, ByVal NameAngColumnSQL As String, ByVal NameCesColumnSQL As String, ByVal NameAngCommentarSQL As String, ByVal NameCesCommentarSQL As String, ByVal NameIdLekceSQL As String, ByVal NameLekceSQL As String, ByVal NameAngColumnDB As String, ByVal NameCesColumnDB As String, ByVal NameAngCommentarDB As String, ByVal NameCesCommentarDB As String, ByVal NameIdLekceDB As String, ByVal NameLekceDB As String, ByVal Languages_A_C As Boolean, Optional ByVal Commentary As Boolean = False, Optional ByVal Randomly As Boolean = False, Optional ByVal CountRecord As Integer = 0) As DataTable
        m_table = New TableWords(ConnectionString, SQLString, DataBaseName, NameAngColumnSQL, NameCesColumnSQL, NameCesCommentarSQL, NameAngCommentarSQL, NameIdLekceSQL, NameLekceSQL, NameAngColumnDB, NameCesColumnDB, NameAngCommentarDB, NameCesCommentarDB, NameIdLekceDB, NameLekceDB)
        Return m_table.getResultTableA4(Languages_A_C, Commentary, Randomly, CountRecord)
    End Function
#End Region

#Region "Method Print"

    ''' <summary>
    ''' Any value not listed falls to PrintDefault, which builds the same document as PrintA4, so
    ''' layout changes must be made in both.
    ''' </summary>
    Public Sub Print(ByVal Table As DataTable, ByVal SavePath As String, ByVal type As TypeOfPrint)

        Select Case type
            Case TypeOfPrint.A4
                PrintA4(Table, SavePath)
            Case TypeOfPrint.Cards
                PrintCards(Table, SavePath)
            Case TypeOfPrint.Test
                PrintTest(Table, SavePath)
            Case Else
                PrintDefault(Table, SavePath)
        End Select
    End Sub

    Private Sub PrintA4(ByVal tableA4 As DataTable, ByVal SavePath As String)
        Dim ApWord As New Word.Application
        Dim doc As New Word.Document
        ' Start and end of 0 give an empty range at the start of the document.
        Dim rngDoc As Word.Range = doc.Range(0, 0)

        Try
            ApWord.Caption = "www.rennelor.example"
            ApWord.UserName = "Rennelor"

            rngDoc.InsertBefore("Tisk slovíček")
            rngDoc.Font.Name = "Verdana"
            rngDoc.Font.Size = 16
            'Vytvoření 5 prázdných odstavců
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()

            'Odkaz na předposlední odstavec
            Dim myParagraph As Integer
            ' Counting from the end keeps the table off the title paragraph and leaves empty
            ' paragraphs below it. For example, six paragraphs give index 3.
            myParagraph = doc.Paragraphs.Count - 3
            Dim myRange As Word.Range = doc.Paragraphs(myParagraph).Range
            'Místo pro tabulku
            doc.Tables.Add(myRange, tableA4.Rows.Count, 2)
            Dim i, j As Integer
            Dim tab As Word.Table


            'Vytvoření tabulky ohraničení (první)
            tab = doc.Tables(1)
            tab.Range.Font.Size = 12
            tab.Columns.DistributeWidth()
            'Ohraničení tabulky
            ' 0.5 cm is about 14.17 pt of padding above and below each cell.
            Ohranic(ApWord, tab, 0.5)

            'Vytvoření tabulky ohraničení (druhá)
            With doc.Tables(1)
                .Range.Font.Size = 12
                .Range.Font.Color = Word.WdColor.wdColorBlack
            End With
            'Writing n lines into the Table
            For i = 0 To tableA4.Rows.Count - 1

                ' Word cells are 1-based and DataRow indices 0-based, hence i + 1. The column
                ' names come from setNamesColumnsTable, so it must run before Print. A DBNull
                ' value cannot be converted to text here, and the resulting exception lands in the
                ' Catch block.
                tab.Cell(i + 1, 1).Range.Text = tableA4.Rows.Item(i).Item(m_TableProperties.NameAngColumn)
                tab.Cell(i + 1, 2).Range.Text = tableA4.Rows.Item(i).Item(m_TableProperties.NameCesColumn)
            Next
            ' Each column is set to 8 cm, about 226.8 pt, so the table is about 16 cm wide.
            tab.Columns.SetWidth(ApWord.CentimetersToPoints(8), Word.WdRulerStyle.wdAdjustProportional)

            For j = 2 To 3
                ' The heading number matches the table index j that this pass creates.
                VlozNadpis(doc, rngDoc, "Document Statistics " & j)
                myParagraph = doc.Paragraphs.Count - 3
                myRange = doc.Paragraphs(myParagraph).Range
                doc.Tables.Add(myRange, 5, 2)

                ' Tables are numbered in document order. Each statistics table must land after the
                ' earlier ones so that it is table j, which is 2 and then 3.
                tab = doc.Tables(j)
                tab.Range.Font.Size = 12
                tab.Columns.DistributeWidth()
                tab.TopPadding = ApWord.CentimetersToPoints(0.5)
                tab.BottomPadding = ApWord.CentimetersToPoints(0.5)

                With doc.Tables(1)
                    .Range.Font.Size = 12
                    .Range.Font.Color = Word.WdColor.wdColorBlack
                End With

                tab.Cell(1, 1).Range.Text = "Document Property"
                tab.Cell(1, 2).Range.Text = "Value"
                tab.Cell(2, 1).Range.Text = "Number of Words"
                ' Counts are read when the cell is written, so the second statistics table also
                ' counts the text of the first.
                tab.Cell(2, 2).Range.Text = doc.Words.Count.ToString
                tab.Cell(3, 1).Range.Text = "Number of Characters"
                tab.Cell(3, 2).Range.Text = doc.Characters.Count.ToString
                tab.Cell(4, 1).Range.Text = "Number of Characters"
                tab.Cell(4, 2).Range.Text = doc.Characters.Count.ToString
                tab.Cell(5, 1).Range.Text = "Number of Characters"
                tab.Cell(5, 2).Range.Text = doc.Characters.Count.ToString
                tab.Columns.SetWidth(ApWord.CentimetersToPoints(8), Word.WdRulerStyle.wdAdjustProportional)
            Next

            'Sada pro vložení Fieldu Numer stránky
            ' The page field is added at the selection in the footer of the active window's
            ' current page, so this must run before SaveAs.
            ApWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter
            ApWord.Selection.Fields.Add(ApWord.Selection.Range, Word.WdFieldType.wdFieldPage)

            doc.SaveAs(SavePath)
            ' This message is shown only after SaveAs returns without an exception.
            MsgBox("Tisk proběhl v pořádku", vbInformation)

        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
            ApWord.Quit()
            ' Word has quit; the Quit below is for the path without an error.
            Exit Sub
        End Try

        ApWord.Quit()
    End Sub

    ''' <summary>
    ''' Study cards, three to a row: the first table holds the English fronts, the second, on the
    ''' next page, the Czech backs with each row reversed, so that printed on both sides of the
    ''' sheet every translation lands on the back of its word.
    ''' </summary>
    Private Sub PrintCards(ByVal table As DataTable, ByVal SavePath As String)
        Const CardsInRow As Integer = 3
        Dim ApWord As New Word.Application
        Dim doc As New Word.Document
        Dim rngDoc As Word.Range = doc.Range(0, 0)

        Try
            ApWord.Caption = "www.rennelor.example"
            ApWord.UserName = "Rennelor"

            rngDoc.InsertBefore("Kartičky")
            rngDoc.Font.Name = "Verdana"
            rngDoc.Font.Size = 16
            'Vytvoření 5 prázdných odstavců
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()

            Dim myParagraph As Integer
            Dim myRange As Word.Range
            Dim tab As Word.Table
            Dim i, j As Integer
            'j = 1 přední strana, j = 2 zadní strana
            For j = 1 To 2
                If j = 2 Then VlozNadpis(doc, rngDoc, vbFormFeed & "Kartičky - zadní strana")
                myParagraph = doc.Paragraphs.Count - 3
                myRange = doc.Paragraphs(myParagraph).Range
                doc.Tables.Add(myRange, (table.Rows.Count + CardsInRow - 1) \ CardsInRow, CardsInRow)

                tab = doc.Tables(j)
                tab.Range.Font.Size = 14
                'Ohraničení kartiček (čáry pro stříhání)
                Ohranic(ApWord, tab, 1.5)

                For i = 0 To table.Rows.Count - 1
                    If j = 1 Then
                        tab.Cell(i \ CardsInRow + 1, i Mod CardsInRow + 1).Range.Text = table.Rows.Item(i).Item(m_TableProperties.NameAngColumn)
                    Else
                        tab.Cell(i \ CardsInRow + 1, CardsInRow - i Mod CardsInRow).Range.Text = table.Rows.Item(i).Item(m_TableProperties.NameCesColumn)
                    End If
                Next
                tab.Columns.SetWidth(ApWord.CentimetersToPoints(5.3), Word.WdRulerStyle.wdAdjustProportional)
            Next

            doc.SaveAs(SavePath)
            MsgBox("Tisk proběhl v pořádku", vbInformation)

        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try

        ApWord.Quit()
    End Sub


    ''' <summary>
    ''' A test: the first table numbers the English words and leaves a cell for each answer; the
    ''' second, on the next page, is the key with the Czech words under the same numbers.
    ''' </summary>
    Private Sub PrintTest(ByVal table As DataTable, ByVal SavePath As String)
        Dim ApWord As New Word.Application
        Dim doc As New Word.Document
        Dim rngDoc As Word.Range = doc.Range(0, 0)

        Try
            ApWord.Caption = "www.rennelor.example"
            ApWord.UserName = "Rennelor"

            rngDoc.InsertBefore("Test")
            rngDoc.Font.Name = "Verdana"
            rngDoc.Font.Size = 16
            'Vytvoření 5 prázdných odstavců
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()

            Dim myParagraph As Integer
            Dim myRange As Word.Range
            Dim tab As Word.Table
            Dim i, j As Integer
            'j = 1 otázky (číslo, slovo, místo pro odpověď), j = 2 řešení (číslo, překlad)
            For j = 1 To 2
                If j = 2 Then VlozNadpis(doc, rngDoc, vbFormFeed & "Řešení")
                myParagraph = doc.Paragraphs.Count - 3
                myRange = doc.Paragraphs(myParagraph).Range
                doc.Tables.Add(myRange, table.Rows.Count, If(j = 1, 3, 2))

                tab = doc.Tables(j)
                tab.Range.Font.Size = 12
                tab.Columns.DistributeWidth()
                Ohranic(ApWord, tab, 0.5)

                For i = 0 To table.Rows.Count - 1
                    tab.Cell(i + 1, 1).Range.Text = (i + 1) & "."
                    If j = 1 Then
                        tab.Cell(i + 1, 2).Range.Text = table.Rows.Item(i).Item(m_TableProperties.NameAngColumn)
                    Else
                        tab.Cell(i + 1, 2).Range.Text = table.Rows.Item(i).Item(m_TableProperties.NameCesColumn)
                    End If
                Next
            Next

            doc.SaveAs(SavePath)
            MsgBox("Tisk proběhl v pořádku", vbInformation)

        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try

        ApWord.Quit()
    End Sub


    ''' <summary>
    ''' A heading in the last paragraph (PrintCards and PrintTest start it with vbFormFeed, the page
    ''' break in the text, for their second part) and four empty paragraphs, so that Count - 3 then
    ''' picks one with paragraphs still after it for the next table.
    ''' </summary>
    Private Sub VlozNadpis(ByVal doc As Word.Document, ByVal rngDoc As Word.Range, ByVal nadpis As String)
        Dim myRange As Word.Range = doc.Paragraphs(doc.Paragraphs.Count - 1).Range
        myRange.InsertBefore(nadpis)
        myRange.Font.Name = "Verdana"
        myRange.Font.Size = 16
        rngDoc.InsertParagraphAfter()
        rngDoc.InsertParagraphAfter()
        rngDoc.InsertParagraphAfter()
        rngDoc.InsertParagraphAfter()
    End Sub

    ''' <summary>
    ''' Single black lines inside and around the table, and the padding in cm above and below each
    ''' cell.
    ''' </summary>
    Private Sub Ohranic(ByVal ApWord As Word.Application, ByVal tab As Word.Table, ByVal odsazeni As Single)
        tab.Borders.InsideLineStyle = Word.WdLineStyle.wdLineStyleSingle
        tab.Borders.InsideLineWidth = Word.WdLineWidth.wdLineWidth050pt
        tab.Borders.InsideColorIndex = Word.WdColorIndex.wdBlack
        tab.Borders.OutsideLineStyle = Word.WdLineStyle.wdLineStyleSingle
        tab.Borders.OutsideLineWidth = Word.WdLineWidth.wdLineWidth050pt
        tab.Borders.OutsideColorIndex = Word.WdColorIndex.wdBlack
        tab.TopPadding = ApWord.CentimetersToPoints(odsazeni)
        tab.BottomPadding = ApWord.CentimetersToPoints(odsazeni)
    End Sub

    Private Sub PrintDefault(ByVal tableA4 As DataTable, ByVal SavePath As String)
        Dim ApWord As New Word.Application
        Dim doc As New Word.Document
        Dim rngDoc As Word.Range = doc.Range(0, 0)

        Try
            ApWord.Caption = "www.rennelor.example"
            ApWord.UserName = "Rennelor"

            rngDoc.InsertBefore("Tisk slovíček")
            rngDoc.Font.Name = "Verdana"
            rngDoc.Font.Size = 16
            'Vytvoření 5 prázdných odstavců
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()
            rngDoc.InsertParagraphAfter()

            'Odkaz na předposlední odstavec
            Dim myParagraph As Integer
            myParagraph = doc.Paragraphs.Count - 3
            Dim myRange As Word.Range = doc.Paragraphs(myParagraph).Range
            'Místo pro tabulku
            doc.Tables.Add(myRange, tableA4.Rows.Count, 2)
            Dim i, j As Integer
            Dim tab As Word.Table


            'Vytvoření tabulky ohraničení (první)
            tab = doc.Tables(1)
            tab.Range.Font.Size = 12
            tab.Columns.DistributeWidth()
            'Ohraničení tabulky
            Ohranic(ApWord, tab, 0.5)

            'Vytvoření tabulky ohraničení (druhá)
            With doc.Tables(1)
                .Range.Font.Size = 12
                .Range.Font.Color = Word.WdColor.wdColorBlack
            End With
            'Writing n lines into the Table
            For i = 0 To tableA4.Rows.Count - 1

                tab.Cell(i + 1, 1).Range.Text = tableA4.Rows.Item(i).Item(m_TableProperties.NameAngColumn)
                tab.Cell(i + 1, 2).Range.Text = tableA4.Rows.Item(i).Item(m_TableProperties.NameCesColumn)
            Next
            tab.Columns.SetWidth(ApWord.CentimetersToPoints(8), Word.WdRulerStyle.wdAdjustProportional)

            For j = 2 To 3
                VlozNadpis(doc, rngDoc, "Document Statistics " & j)
                myParagraph = doc.Paragraphs.Count - 3
                myRange = doc.Paragraphs(myParagraph).Range
                doc.Tables.Add(myRange, 5, 2)

                tab = doc.Tables(j)
                tab.Range.Font.Size = 12
                tab.Columns.DistributeWidth()
                tab.TopPadding = ApWord.CentimetersToPoints(0.5)
                tab.BottomPadding = ApWord.CentimetersToPoints(0.5)

                With doc.Tables(1)
                    .Range.Font.Size = 12
                    .Range.Font.Color = Word.WdColor.wdColorBlack
                End With

                tab.Cell(1, 1).Range.Text = "Document Property"
                tab.Cell(1, 2).Range.Text = "Value"
                tab.Cell(2, 1).Range.Text = "Number of Words"
                tab.Cell(2, 2).Range.Text = doc.Words.Count.ToString
                tab.Cell(3, 1).Range.Text = "Number of Characters"
                tab.Cell(3, 2).Range.Text = doc.Characters.Count.ToString
                tab.Cell(4, 1).Range.Text = "Number of Characters"
                tab.Cell(4, 2).Range.Text = doc.Characters.Count.ToString
                tab.Cell(5, 1).Range.Text = "Number of Characters"
                tab.Cell(5, 2).Range.Text = doc.Characters.Count.ToString
                tab.Columns.SetWidth(ApWord.CentimetersToPoints(8), Word.WdRulerStyle.wdAdjustProportional)
            Next

            'Sada pro vložení Fieldu Numer stránky
            ApWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter
            ApWord.Selection.Fields.Add(ApWord.Selection.Range, Word.WdFieldType.wdFieldPage)

            doc.SaveAs(SavePath)
            MsgBox("Tisk proběhl v pořádku", vbInformation)

        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
            ApWord.Quit()
            ' Word has quit; the Quit below is for the path without an error.
            Exit Sub
        End Try

        ApWord.Quit()
    End Sub

#End Region

#Region "Structure"

    ''' <summary>
    ''' This is a value type stored in a field, so assigning to its members changes
    ''' m_TableProperties in place.
    ''' </summary>
    Public Structure TableProperties

        Public NameAngColumn, NameCesColumn, NameAngCommentar, NameCesCommentar As String

    End Structure
#End Region

End Class
