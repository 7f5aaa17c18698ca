' Stand-in for the maker's Excel wrapper (ManageExcel): rows of cells written to a real .xls with NPOI.
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace ManageExcel

    Public Class PretyXLS
        Private ReadOnly _book As New HSSFWorkbook()
        Private _sheet As ISheet
        Private _row As Integer

        Public Class Cell
            Public ReadOnly Property Text As String
            Public ReadOnly Property ColumnSpan As Integer
            Public ReadOnly Property FontSize As Short
            Public ReadOnly Property Alignment As HorizontalAlignment

            ''' <summary>fontSize is in eighths of a point.</summary>
            Public Sub New(text As String, columnSpan As Integer, fontSize As Short, alignment As HorizontalAlignment)
                Me.Text = text
                Me.ColumnSpan = Math.Max(1, columnSpan)
                Me.FontSize = fontSize
                Me.Alignment = alignment
            End Sub
        End Class

        Public Sub CreatSingleShet(name As String)
            _sheet = _book.CreateSheet(name)
            _row = 0
        End Sub

        ''' <summary>Writes the next row; a cell spanning several columns is merged over them.</summary>
        Public Sub AddRow(cells As Cell(), height As Short)
            Dim row = _sheet.CreateRow(_row)
            row.HeightInPoints = Math.Max(height, _sheet.DefaultRowHeightInPoints)
            Dim col = 0
            For Each c In cells
                Dim font = _book.CreateFont()
                font.FontHeightInPoints = Math.Max(1, c.FontSize / 8)
                Dim style = _book.CreateCellStyle()
                style.SetFont(font)
                style.Alignment = c.Alignment
                Dim xc = row.CreateCell(col)
                xc.SetCellValue(c.Text)
                xc.CellStyle = style
                If c.ColumnSpan > 1 Then _sheet.AddMergedRegion(New NPOI.SS.Util.CellRangeAddress(_row, _row, col, col + c.ColumnSpan - 1))
                col += c.ColumnSpan
            Next
            _row += 1
        End Sub

        Public ReadOnly Property AsByteArray As Byte()
            Get
                Using ms As New IO.MemoryStream()
                    _book.Write(ms)
                    Return ms.ToArray()
                End Using
            End Get
        End Property
    End Class

End Namespace
