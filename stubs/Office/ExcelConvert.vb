' Part of the stand-in for the Microsoft Excel object library (Microsoft.Office.Interop.Excel):
' copies an NPOI workbook between the .xls (HSSF) and .xlsx (XSSF) formats, for SaveAs with the
' other extension, and copies cells and styles between workbooks.
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Namespace Microsoft.Office.Interop.Excel

    Friend Module ExcelConvert

        ''' <summary>A new workbook of the other format with the same sheets, values, formats, merges, widths and heights (no pictures).</summary>
        Function ToOtherFormat(src As IWorkbook, toXls As Boolean) As IWorkbook
            Dim dst As IWorkbook = If(toXls, CType(New HSSFWorkbook(), IWorkbook), New XSSFWorkbook())
            Dim styles As New Dictionary(Of String, ICellStyle)
            Dim maxRows = dst.SpreadsheetVersion.MaxRows, maxCols = dst.SpreadsheetVersion.MaxColumns
            For i = 0 To src.NumberOfSheets - 1
                Dim s = src.GetSheetAt(i)
                Dim d = dst.CreateSheet(s.SheetName)
                d.DefaultColumnWidth = s.DefaultColumnWidth
                d.DefaultRowHeightInPoints = s.DefaultRowHeightInPoints
                Dim lastCol = 0
                For r = Math.Max(0, s.FirstRowNum) To Math.Min(s.LastRowNum, maxRows - 1)
                    Dim row = s.GetRow(r)
                    If row Is Nothing Then Continue For
                    Dim nr = d.CreateRow(r)
                    If row.HasCustomHeight() Then nr.HeightInPoints = row.HeightInPoints
                    If row.IsFormatted AndAlso row.RowStyle IsNot Nothing Then nr.RowStyle = CopyStyle(row.RowStyle, src, dst, styles)
                    For Each cell In row.Cells
                        If cell.ColumnIndex >= maxCols Then Continue For
                        lastCol = Math.Max(lastCol, cell.ColumnIndex)
                        CopyCell(cell, nr.CreateCell(cell.ColumnIndex), src, dst, styles)
                    Next
                Next
                For c = 0 To Math.Min(Math.Max(lastCol, 50), maxCols - 1)
                    d.SetColumnWidth(c, Math.Min(255 * 256, s.GetColumnWidth(c)))
                Next
                For Each m In s.MergedRegions
                    If m.LastRow < maxRows AndAlso m.LastColumn < maxCols Then d.AddMergedRegionUnsafe(m.Copy())
                Next
            Next
            If src.NumberOfSheets > 0 Then dst.SetActiveSheet(src.ActiveSheetIndex)
            Return dst
        End Function

        ''' <summary>Value and format of one cell. With srcBook Nothing both cells are in the same workbook.</summary>
        Sub CopyCell(from As ICell, into As ICell, srcBook As IWorkbook, dstBook As IWorkbook, styles As Dictionary(Of String, ICellStyle))
            into.CellStyle = If(srcBook Is Nothing, from.CellStyle, CopyStyle(from.CellStyle, srcBook, dstBook, styles))
            Select Case from.CellType
                Case CellType.Numeric : into.SetCellValue(from.NumericCellValue)
                Case CellType.String : into.SetCellValue(from.StringCellValue)
                Case CellType.Boolean : into.SetCellValue(from.BooleanCellValue)
                Case CellType.Error : into.SetCellErrorValue(from.ErrorCellValue)
                Case CellType.Formula
                    Try
                        into.SetCellFormula(from.CellFormula)
                    Catch ex As Exception
                        ' A formula the other format cannot hold keeps its last result.
                        Select Case from.CachedFormulaResultType
                            Case CellType.Numeric : into.SetCellValue(from.NumericCellValue)
                            Case CellType.String : into.SetCellValue(from.StringCellValue)
                            Case CellType.Boolean : into.SetCellValue(from.BooleanCellValue)
                        End Select
                    End Try
                Case Else : into.SetBlank()
            End Select
        End Sub

        ''' <summary>A style of dstBook that looks like style of srcBook: alignment, wrap, borders, number format, font, fill.</summary>
        Function CopyStyle(style As ICellStyle, srcBook As IWorkbook, dstBook As IWorkbook, cache As Dictionary(Of String, ICellStyle)) As ICellStyle
            Dim key = "copy" & srcBook.GetHashCode() & ":" & style.Index
            Dim ns As ICellStyle = Nothing
            If cache.TryGetValue(key, ns) Then Return ns
            If srcBook.GetType() Is dstBook.GetType() Then
                ns = dstBook.CreateCellStyle()
                ns.CloneStyleFrom(style)
                cache(key) = ns
                Return ns
            End If
            ns = dstBook.CreateCellStyle()
            ns.Alignment = style.Alignment
            ns.VerticalAlignment = style.VerticalAlignment
            ns.WrapText = style.WrapText
            ns.ShrinkToFit = style.ShrinkToFit
            ns.BorderTop = style.BorderTop
            ns.BorderBottom = style.BorderBottom
            ns.BorderLeft = style.BorderLeft
            ns.BorderRight = style.BorderRight
            ns.DataFormat = dstBook.CreateDataFormat().GetFormat(style.GetDataFormatString())
            Dim f = style.GetFont(srcBook)
            Dim nf = dstBook.CreateFont()
            nf.FontName = f.FontName
            nf.FontHeightInPoints = f.FontHeightInPoints
            nf.IsBold = f.IsBold
            nf.IsItalic = f.IsItalic
            nf.Underline = f.Underline
            ns.SetFont(nf)
            If style.FillPattern <> FillPattern.NoFill Then
                Dim rgb = FillRgb(style, srcBook)
                If rgb IsNot Nothing Then
                    If TypeOf dstBook Is HSSFWorkbook Then
                        ns.FillForegroundColor = DirectCast(dstBook, HSSFWorkbook).GetCustomPalette().FindSimilarColor(rgb(0), rgb(1), rgb(2)).Indexed
                    Else
                        DirectCast(ns, XSSFCellStyle).SetFillForegroundColor(New XSSFColor(rgb))
                    End If
                    ns.FillPattern = style.FillPattern
                End If
            End If
            cache(key) = ns
            Return ns
        End Function

        Private Function FillRgb(style As ICellStyle, book As IWorkbook) As Byte()
            If TypeOf book Is HSSFWorkbook Then
                Dim c = DirectCast(book, HSSFWorkbook).GetCustomPalette().GetColor(style.FillForegroundColor)
                Return If(c Is Nothing, Nothing, c.GetTriplet())
            End If
            Dim xc = TryCast(style.FillForegroundColorColor, XSSFColor)
            Return If(xc Is Nothing, Nothing, xc.RGB)
        End Function
    End Module

End Namespace
