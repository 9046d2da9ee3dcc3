' Stand-in for the C1 Excel component (C1.WPF.Excel), which is not served: only the members AD Info
' calls. Cells, styles, merged ranges, comments and column widths are handed on to NPOI, which
' writes the .xlsx (OpenXml) or .xls (Biff8) file. Rows and columns are 0-based, as in C1.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace C1.WPF.Excel

    ''' <summary>
    ''' Nothing reaches NPOI until Save: the indexer and Columns create their entries on first
    ''' access, so even a cell that is only read is written out as an empty string. Save then builds
    ''' a new workbook with one sheet per XLSheet, named Sheet1, Sheet2 and so on by list position,
    ''' and one NPOI style per distinct XLStyle instance.
    ''' </summary>
    Public Enum FileFormat
        OpenXml
        Biff8
    End Enum

    Public Enum CompatibilityMode
        Excel2003
        Excel2007
    End Enum

    Public Enum XLLineStyleEnum
        None
        Thin
    End Enum

    Public Enum XLAlignVertEnum
        Top
        Center
        Bottom
    End Enum

    Public Class XLFont
        Public ReadOnly Property FontName As String
        Public ReadOnly Property FontSize As Single
        Public ReadOnly Property Bold As Boolean
        Public ReadOnly Property Italic As Boolean

        Public Sub New(FontName As String, FontSize As Single)
            Me.New(FontName, FontSize, False, False)
        End Sub

        Public Sub New(FontName As String, FontSize As Single, Bold As Boolean, Italic As Boolean)
            Me.FontName = FontName
            Me.FontSize = FontSize
            Me.Bold = Bold
            Me.Italic = Italic
        End Sub
    End Class

    Public Class XLStyle
        Public Property Font As XLFont
        Public Property BackColor As System.Windows.Media.Color
        Public Property BorderBottom As XLLineStyleEnum
        Public Property BorderLeft As XLLineStyleEnum
        Public Property BorderRight As XLLineStyleEnum
        Public Property BorderTop As XLLineStyleEnum
        Public Property WordWrap As Boolean
        Public Property AlignVert As XLAlignVertEnum = XLAlignVertEnum.Bottom

        Public Sub New(Book As C1XLBook)
        End Sub
    End Class

    Public Class XLCellRange
        Public ReadOnly Property RowFrom As Integer
        Public ReadOnly Property RowTo As Integer
        Public ReadOnly Property ColumnFrom As Integer
        Public ReadOnly Property ColumnTo As Integer

        Public Sub New(RowFrom As Integer, RowTo As Integer, ColumnFrom As Integer, ColumnTo As Integer)
            Me.RowFrom = RowFrom
            Me.RowTo = RowTo
            Me.ColumnFrom = ColumnFrom
            Me.ColumnTo = ColumnTo
        End Sub
    End Class

    Public Class XLCell
        Public Property Value As Object
        Public Property Style As XLStyle
    End Class

    Public Class XLColumn
        ''' <remarks>Width in twips</remarks>
        Public Property Width As Integer
    End Class

    Public Class XLComment
        Public Property Row As Integer
        Public Property Column As Integer
        Public Property Author As String
        Public Property Text As String
    End Class

    Public Class XLCommentCollection
        Inherits List(Of XLComment)

        Public Overloads Sub Add(Row As Integer, Column As Integer, Author As String, Text As String)
            Add(New XLComment With {.Row = Row, .Column = Column, .Author = Author, .Text = Text})
        End Sub
    End Class

    Public Class XLSheet
        Friend ReadOnly Cells As New Dictionary(Of Tuple(Of Integer, Integer), XLCell)
        Private ReadOnly _Columns As New Dictionary(Of Integer, XLColumn)
        Public ReadOnly Property MergedCells As New List(Of XLCellRange)
        Public ReadOnly Property Comments As New XLCommentCollection

        Default Public ReadOnly Property Item(Row As Integer, Column As Integer) As XLCell
            Get
                Dim Key = Tuple.Create(Row, Column)
                If Not Cells.ContainsKey(Key) Then Cells.Add(Key, New XLCell)
                Return Cells(Key)
            End Get
        End Property

        Public ReadOnly Property Columns(Index As Integer) As XLColumn
            Get
                If Not _Columns.ContainsKey(Index) Then _Columns.Add(Index, New XLColumn)
                Return _Columns(Index)
            End Get
        End Property

        Friend ReadOnly Property ColumnWidths As Dictionary(Of Integer, XLColumn)
            Get
                Return _Columns
            End Get
        End Property
    End Class

    Public Class C1XLBook
        Implements IDisposable

        Public Property CompatibilityMode As CompatibilityMode = CompatibilityMode.Excel2007
        Public ReadOnly Property Sheets As New List(Of XLSheet) From {New XLSheet}

        Public Shared Function PixelsToTwips(Pixels As Double) As Integer
            Return CInt(Pixels * 15)
        End Function

        ''' <summary>Writes the workbook to the stream as .xlsx (OpenXml) or .xls (Biff8)</summary>
        Public Sub Save(Destination As Stream, Format As FileFormat)
            Dim Book As IWorkbook
            If Format = FileFormat.Biff8 Then Book = New NPOI.HSSF.UserModel.HSSFWorkbook Else Book = New NPOI.XSSF.UserModel.XSSFWorkbook
            Dim Styles As New Dictionary(Of XLStyle, ICellStyle)

            For Each Sheet In Sheets
                Dim Target As ISheet = Book.CreateSheet("Sheet" & (Sheets.IndexOf(Sheet) + 1))
                For Each Entry In Sheet.Cells
                    Dim Row As IRow = If(Target.GetRow(Entry.Key.Item1), Target.CreateRow(Entry.Key.Item1))
                    Dim Cell As ICell = Row.CreateCell(Entry.Key.Item2)
                    ' Every value is written as its ToString text, so numbers and dates become
                    ' string cells; C1 keeps the value's own type.
                    Cell.SetCellValue(If(Entry.Value.Value Is Nothing, String.Empty, Entry.Value.Value.ToString))
                    If Entry.Value.Style IsNot Nothing Then
                        If Not Styles.ContainsKey(Entry.Value.Style) Then Styles.Add(Entry.Value.Style, CreateStyle(Book, Entry.Value.Style))
                        Cell.CellStyle = Styles(Entry.Value.Style)
                    End If
                Next
                For Each Range In Sheet.MergedCells
                    Target.AddMergedRegion(New CellRangeAddress(Range.RowFrom, Range.RowTo, Range.ColumnFrom, Range.ColumnTo))
                Next
                If Sheet.Comments.Count > 0 Then
                    Dim Drawing As IDrawing = Target.CreateDrawingPatriarch
                    For Each Note In Sheet.Comments
                        Dim Comment As IComment = Drawing.CreateCellComment(Book.GetCreationHelper.CreateClientAnchor)
                        Comment.String = Book.GetCreationHelper.CreateRichTextString(Note.Text)
                        Comment.Author = Note.Author
                        Target.GetRow(Note.Row).GetCell(Note.Column).CellComment = Comment
                    Next
                End If
                ' 15 twips to a pixel, and about 7 pixels to a character of 256 width units
                For Each Column In Sheet.ColumnWidths
                    Target.SetColumnWidth(Column.Key, Math.Min(255 * 256, CInt(Column.Value.Width / 15 / 7 * 256)))
                Next
            Next

            Book.Write(Destination, True)
        End Sub

        Private Shared Function CreateStyle(Book As IWorkbook, Style As XLStyle) As ICellStyle
            Dim Target As ICellStyle = Book.CreateCellStyle
            If Style.Font IsNot Nothing Then
                Dim Font As IFont = Book.CreateFont
                Font.FontName = Style.Font.FontName
                Font.FontHeightInPoints = Style.Font.FontSize
                Font.IsBold = Style.Font.Bold
                Font.IsItalic = Style.Font.Italic
                Target.SetFont(Font)
            End If
            Target.WrapText = Style.WordWrap
            Target.VerticalAlignment = If(Style.AlignVert = XLAlignVertEnum.Top, VerticalAlignment.Top, If(Style.AlignVert = XLAlignVertEnum.Center, VerticalAlignment.Center, VerticalAlignment.Bottom))
            Dim Border = Function(Line As XLLineStyleEnum) If(Line = XLLineStyleEnum.Thin, BorderStyle.Thin, BorderStyle.None)
            Target.BorderBottom = Border(Style.BorderBottom)
            Target.BorderLeft = Border(Style.BorderLeft)
            Target.BorderRight = Border(Style.BorderRight)
            Target.BorderTop = Border(Style.BorderTop)
            If Style.BackColor.A <> 0 Then
                Target.FillPattern = FillPattern.SolidForeground
                If TypeOf Target Is NPOI.XSSF.UserModel.XSSFCellStyle Then
                    CType(Target, NPOI.XSSF.UserModel.XSSFCellStyle).SetFillForegroundColor(New NPOI.XSSF.UserModel.XSSFColor(New Byte() {Style.BackColor.R, Style.BackColor.G, Style.BackColor.B}))
                Else
                    Dim Palette = CType(Book, NPOI.HSSF.UserModel.HSSFWorkbook).GetCustomPalette
                    Target.FillForegroundColor = Palette.FindSimilarColor(Style.BackColor.R, Style.BackColor.G, Style.BackColor.B).Indexed
                End If
            End If
            Return Target
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
