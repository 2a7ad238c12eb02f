' Stand-in for the Range, Borders, Interior and Font objects of the Microsoft Excel object library
' (Microsoft.Office.Interop.Excel). The cells and their formats are those of the NPOI workbook held
' by the Workbook stand-in (ExcelApplication.vb). Only the members NorlaLor calls.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Namespace Microsoft.Office.Interop.Excel

    Friend Enum RangeKind
        Cells
        Rows
        Columns
    End Enum

    ''' <summary>A rectangle of cells, 1-based and inclusive. Rows/Columns ranges index by whole row/column.</summary>
    Public Class Range
        Implements IEnumerable

        Friend ReadOnly Ws As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        Friend ReadOnly Kind As RangeKind
        ' Range.Copy keeps the source here, as Excel keeps it on its clipboard.
        Private Shared _copied As Range

        Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional kind As RangeKind = RangeKind.Cells)
            If r1 < 1 OrElse c1 < 1 OrElse r2 > ws.MaxRow OrElse c2 > ws.MaxCol Then Throw New COMException("The range is outside the sheet.", &H800A03EC)
            Me.Ws = ws
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
            Me.Kind = kind
        End Sub

        Private ReadOnly Property Book As IWorkbook
            Get
                Return Ws.Parent.Book
            End Get
        End Property

        Private ReadOnly Property IsSingleCell As Boolean
            Get
                Return R1 = R2 AndAlso C1 = C2
            End Get
        End Property

        Private ReadOnly Property AllColumns As Boolean
            Get
                Return C1 = 1 AndAlso C2 = Ws.MaxCol
            End Get
        End Property

        Private ReadOnly Property AllRows As Boolean
            Get
                Return R1 = 1 AndAlso R2 = Ws.MaxRow
            End Get
        End Property

        ' ---- position --------------------------------------------------------------------------

        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property

        ''' <summary>Distance in points from the sheet's left edge.</summary>
        Public ReadOnly Property Left As Object
            Get
                Return Ws.ColumnLeft(C1)
            End Get
        End Property

        ''' <summary>Distance in points from the sheet's top edge.</summary>
        Public ReadOnly Property Top As Object
            Get
                Return Ws.RowTop(R1)
            End Get
        End Property

        Public Function Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Dim dr = If(IsGiven(RowOffset), CInt(RowOffset), 0)
            Dim dc = If(IsGiven(ColumnOffset), CInt(ColumnOffset), 0)
            Return New Range(Ws, R1 + dr, C1 + dc, R2 + dr, C2 + dc)
        End Function

        ' ---- sub-ranges ------------------------------------------------------------------------

        ''' <summary>
        ''' Cells(row, column) relative to this range, column as number or letters; Rows(i) and
        ''' Columns(i) on Rows/Columns ranges; a single index counts cells across, then down.
        ''' Setting it writes the value of that cell.
        ''' </summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return ItemRange(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                ItemRange(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function ItemRange(rowIndex As Object, columnIndex As Object) As Range
            If IsGiven(columnIndex) Then
                Dim r = R1 + CInt(rowIndex) - 1, c = C1 + ExcelAddress.ColumnOf(columnIndex) - 1
                Return New Range(Ws, r, c, r, c)
            End If
            Dim i = CInt(rowIndex)
            Select Case Kind
                Case RangeKind.Rows
                    Return New Range(Ws, R1 + i - 1, C1, R1 + i - 1, C2, RangeKind.Rows)
                Case RangeKind.Columns
                    Return New Range(Ws, R1, C1 + i - 1, R2, C1 + i - 1, RangeKind.Columns)
                Case Else
                    Dim width = C2 - C1 + 1
                    Dim r = R1 + (i - 1) \ width, c = C1 + (i - 1) Mod width
                    Return New Range(Ws, r, c, r, c)
            End Select
        End Function

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Ws, R1, C1, R2, C2)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Ws, R1, C1, R2, C2, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Ws, R1, C1, R2, C2, RangeKind.Columns)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Ws, R1, 1, R2, Ws.MaxCol, RangeKind.Rows)
            End Get
        End Property

        ''' <summary>Each cell as a one-cell Range, across then down (only rows and cells that exist for huge ranges).</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return EachCell().GetEnumerator()
        End Function

        Private Iterator Function EachCell() As IEnumerable(Of Range)
            For r = R1 To Math.Min(R2, LastRow())
                For c = C1 To Math.Min(C2, LastCol(r))
                    Yield New Range(Ws, r, c, r, c)
                Next
            Next
        End Function

        ' For whole columns/rows, stop at the last row/column that exists.
        Private Function LastRow() As Integer
            Return If(AllRows, Ws.Sheet.LastRowNum + 1, R2)
        End Function

        Private Function LastCol(r As Integer) As Integer
            If Not AllColumns Then Return C2
            Dim row = Ws.Sheet.GetRow(r - 1)
            Return If(row Is Nothing, 0, CInt(row.LastCellNum))
        End Function

        ' ---- values ----------------------------------------------------------------------------

        ''' <summary>One cell: its value (dates as Date). Several: a 1-based Object(rows, columns).</summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Return ReadValues(False)
            End Get
            Set(v As Object)
                WriteValues(v)
            End Set
        End Property

        ''' <summary>As Value, but dates come back as serial numbers.</summary>
        Public Property Value2 As Object
            Get
                Return ReadValues(True)
            End Get
            Set(v As Object)
                WriteValues(v)
            End Set
        End Property

        Private Function ReadValues(asValue2 As Boolean) As Object
            If IsSingleCell Then Return CellValue.Read(Ws.GetCell(R1, C1, False), asValue2)
            Dim rows = R2 - R1 + 1, cols = C2 - C1 + 1
            Dim result = Array.CreateInstance(GetType(Object), {rows, cols}, {1, 1})
            For r = R1 To Math.Min(R2, Ws.Sheet.LastRowNum + 1)
                For c = C1 To C2
                    Dim cell = Ws.GetCell(r, c, False)
                    If cell IsNot Nothing Then result.SetValue(CellValue.Read(cell, asValue2), r - R1 + 1, c - C1 + 1)
                Next
            Next
            Return result
        End Function

        ' A 2-D array goes cell by cell from its first element (cells outside the array or the
        ' range are left alone); a 1-D array fills across; anything else goes into every cell.
        Private Sub WriteValues(v As Object)
            If TypeOf v Is Range Then v = DirectCast(v, Range).Value
            Dim arr = TryCast(v, Array)
            If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                Dim lb0 = arr.GetLowerBound(0), lb1 = arr.GetLowerBound(1)
                ' An array smaller than the range leaves the extra cells as they were, unlike
                ' Excel, which fills them with #N/A; a short 1-D array below does the same.
                Dim rows = Math.Min(R2 - R1 + 1, arr.GetLength(0)), cols = Math.Min(C2 - C1 + 1, arr.GetLength(1))
                For i = 0 To rows - 1
                    For j = 0 To cols - 1
                        CellValue.Write(Ws, R1 + i, C1 + j, arr.GetValue(lb0 + i, lb1 + j))
                    Next
                Next
            ElseIf arr IsNot Nothing AndAlso arr.Rank = 1 Then
                For j = 0 To Math.Min(C2 - C1 + 1, arr.Length) - 1
                    For r = R1 To R2
                        CellValue.Write(Ws, r, C1 + j, arr.GetValue(arr.GetLowerBound(0) + j))
                    Next
                Next
            Else
                For r = R1 To R2
                    For c = C1 To C2
                        CellValue.Write(Ws, r, c, v)
                    Next
                Next
            End If
        End Sub

        ' ---- navigation ------------------------------------------------------------------------

        ''' <summary>Ctrl+arrow from the first cell: the edge of the block of filled cells, or the next filled cell, or the sheet edge.</summary>
        Public ReadOnly Property [End](Direction As XlDirection) As Range
            Get
                Dim dr = 0, dc = 0
                Select Case CInt(Direction)
                    Case -4162 : dr = -1          ' xlUp
                    Case -4121 : dr = 1           ' xlDown
                    Case -4159 : dc = -1          ' xlToLeft
                    Case -4161 : dc = 1           ' xlToRight
                    Case Else : Throw New COMException("Bad direction.", &H800A03EC)
                End Select
                Dim r = R1, c = C1
                ' Nothing exists past the last row/column, so jump to it instead of walking.
                If dr = -1 AndAlso r > Ws.Sheet.LastRowNum + 2 Then r = Ws.Sheet.LastRowNum + 2
                If dc = -1 AndAlso c > LastUsedColumn() + 1 Then c = LastUsedColumn() + 1
                Dim inside = Function(rr As Integer, cc As Integer) rr >= 1 AndAlso cc >= 1 AndAlso rr <= Ws.MaxRow AndAlso cc <= Ws.MaxCol
                If Not IsEmpty(r, c) AndAlso inside(r + dr, c + dc) AndAlso Not IsEmpty(r + dr, c + dc) Then
                    While inside(r + dr, c + dc) AndAlso Not IsEmpty(r + dr, c + dc)
                        r += dr : c += dc
                    End While
                Else
                    Do
                        If Not inside(r + dr, c + dc) Then Exit Do
                        r += dr : c += dc
                        If Not IsEmpty(r, c) Then Exit Do
                        ' Past the data going down/right there is nothing more: go to the edge.
                        If dr = 1 AndAlso r > Ws.Sheet.LastRowNum + 1 Then r = Ws.MaxRow : Exit Do
                        If dc = 1 AndAlso c > LastUsedColumn() Then c = Ws.MaxCol : Exit Do
                    Loop
                End If
                Return New Range(Ws, r, c, r, c)
            End Get
        End Property

        Private Function LastUsedColumn() As Integer
            Dim last = 0
            For i = Math.Max(0, Ws.Sheet.FirstRowNum) To Ws.Sheet.LastRowNum
                Dim row = Ws.Sheet.GetRow(i)
                If row IsNot Nothing Then last = Math.Max(last, CInt(row.LastCellNum))
            Next
            Return last
        End Function

        Private Function IsEmpty(r As Integer, c As Integer) As Boolean
            Dim cell = Ws.GetCell(r, c, False)
            If cell Is Nothing Then Return True
            Dim v = CellValue.Read(cell, True)
            Return v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "")
        End Function

        ''' <summary>
        ''' The first cell whose text contains What (case-insensitive), searching across then down
        ''' from the cell after the first one and wrapping round, as Excel does; Nothing if none.
        ''' </summary>
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing, Optional LookAt As Object = Nothing,
                             Optional SearchOrder As Object = Nothing, Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext,
                             Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing) As Range
            ' After, LookIn, SearchOrder, SearchDirection and MatchCase are ignored, so the search
            ' always starts after the range's first cell and never matches case. Excel starts
            ' after the After cell, honours MatchCase and keeps omitted settings from the previous
            ' search.
            Dim wanted = Convert.ToString(What, CultureInfo.CurrentCulture)
            Dim whole = IsGiven(LookAt) AndAlso CInt(LookAt) = 1
            Dim first As Range = Nothing
            For Each cellRange As Range In Me
                Dim text = Convert.ToString(cellRange.Value, CultureInfo.CurrentCulture)
                If text Is Nothing Then Continue For
                Dim hit = If(whole, String.Equals(text, wanted, StringComparison.CurrentCultureIgnoreCase),
                                    text.IndexOf(wanted, StringComparison.CurrentCultureIgnoreCase) >= 0)
                If Not hit Then Continue For
                If cellRange.R1 = R1 AndAlso cellRange.C1 = C1 Then
                    first = cellRange
                Else
                    Return cellRange
                End If
            Next
            Return first
        End Function

        ' ---- actions ---------------------------------------------------------------------------

        Public Function [Select]() As Object
            Ws.Select()
            Ws.Selection = Me
            Return True
        End Function

        Public Function Copy(Optional Destination As Object = Nothing) As Object
            ' Destination is ignored, so nothing is pasted here, unlike Excel, which copies values
            ' and formats straight into Destination when it is given; only the source is kept, for
            ' PasteSpecial.
            _copied = Me
            Return True
        End Function

        ''' <summary>Formats only: the copied cells' styles (and merges) repeated over this range.</summary>
        Public Function PasteSpecial(Paste As XlPasteType) As Object
            ' The Paste argument is ignored, so every call pastes formats only, even for
            ' xlPasteValues or xlPasteAll, which Excel would honour.
            Dim src = _copied
            If src Is Nothing Then Throw New COMException("Nothing was copied.", &H800A03EC)
            Dim sameBook = src.Ws.Parent Is Ws.Parent
            Dim h = src.R2 - src.R1 + 1, w = src.C2 - src.C1 + 1
            For r = R1 To Math.Min(R2, Ws.MaxRow)
                For c = C1 To C2
                    Dim from = src.Ws.GetCell(src.R1 + (r - R1) Mod h, src.C1 + (c - C1) Mod w, False)
                    If from Is Nothing Then Continue For
                    Dim cell = Ws.GetCell(r, c, True)
                    If sameBook Then
                        cell.CellStyle = from.CellStyle
                    Else
                        cell.CellStyle = ExcelConvert.CopyStyle(from.CellStyle, src.Ws.Parent.Book, Book, Ws.Parent.StyleCache)
                    End If
                Next
            Next
            For Each m In src.Ws.Sheet.MergedRegions.ToArray()
                If m.FirstRow + 1 < src.R1 OrElse m.LastRow + 1 > src.R2 OrElse m.FirstColumn + 1 < src.C1 OrElse m.LastColumn + 1 > src.C2 Then Continue For
                For tr = R1 To R2 - h + 1 Step h
                    For tc = C1 To C2 - w + 1 Step w
                        Dim dr = tr - src.R1, dc = tc - src.C1
                        If dr = 0 AndAlso dc = 0 AndAlso src.Ws Is Ws Then Continue For
                        Merge(m.FirstRow + 1 + dr, m.FirstColumn + 1 + dc, m.LastRow + 1 + dr, m.LastColumn + 1 + dc)
                    Next
                Next
            Next
            Return True
        End Function

        ''' <summary>Removes the cells; the cells below move up (whole rows when the range spans every column).</summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object
            ' Shift is ignored: a range that does not span every column always moves the cells
            ' below it up. Excel moves them left for xlToLeft and, when Shift is omitted, picks
            ' the direction from the range's shape.
            Dim n = R2 - R1 + 1
            Dim sheet = Ws.Sheet
            Dim last = sheet.LastRowNum + 1
            If AllColumns Then
                For r = R1 To Math.Min(R2, last)
                    Dim row = sheet.GetRow(r - 1)
                    If row IsNot Nothing Then sheet.RemoveRow(row)
                Next
                If R2 < last Then sheet.ShiftRows(R2, last - 1, -n)
            Else
                For r = R1 To last
                    For c = C1 To C2
                        Dim target = Ws.GetCell(r, c, False)
                        Dim source = If(r + n <= last, Ws.GetCell(r + n, c, False), Nothing)
                        If source Is Nothing Then
                            If target IsNot Nothing Then target.Row.RemoveCell(target)
                        Else
                            ExcelConvert.CopyCell(source, Ws.GetCell(r, c, True), Nothing, Nothing, Nothing)
                        End If
                    Next
                Next
            End If
            Return True
        End Function

        ' ---- formats ---------------------------------------------------------------------------

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public Property HorizontalAlignment As Object
            Get
                ' Gives the NPOI HorizontalAlignment value of the first cell. Excel gives an
                ' XlHAlign number, and Null when the cells of the range differ; the other format
                ' getters below also read only the first cell.
                Return FirstStyle().Alignment
            End Get
            Set(v As Object)
                Dim a As HorizontalAlignment
                Select Case CInt(v)
                    Case -4108 : a = NPOI.SS.UserModel.HorizontalAlignment.Center
                    Case 7 : a = NPOI.SS.UserModel.HorizontalAlignment.CenterSelection
                    Case -4130 : a = NPOI.SS.UserModel.HorizontalAlignment.Justify
                    Case -4131 : a = NPOI.SS.UserModel.HorizontalAlignment.Left
                    Case -4152 : a = NPOI.SS.UserModel.HorizontalAlignment.Right
                    ' Other Xl constants, such as fill or distributed, fall back to General here,
                    ' whereas Excel would apply them.
                    Case Else : a = NPOI.SS.UserModel.HorizontalAlignment.General
                End Select
                Restyle("ha" & CInt(a), Sub(s) s.Alignment = a)
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                ' Gives the NPOI VerticalAlignment value, not the XlVAlign number that Excel
                ' gives.
                Return FirstStyle().VerticalAlignment
            End Get
            Set(v As Object)
                Dim a As VerticalAlignment
                Select Case CInt(v)
                    Case -4108 : a = NPOI.SS.UserModel.VerticalAlignment.Center
                    Case -4160 : a = NPOI.SS.UserModel.VerticalAlignment.Top
                    Case -4130 : a = NPOI.SS.UserModel.VerticalAlignment.Justify
                    Case Else : a = NPOI.SS.UserModel.VerticalAlignment.Bottom
                End Select
                Restyle("va" & CInt(a), Sub(s) s.VerticalAlignment = a)
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return FirstStyle().WrapText
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                Restyle("wrap" & b, Sub(s) s.WrapText = b)
            End Set
        End Property

        Public Property ShrinkToFit As Object
            Get
                Return FirstStyle().ShrinkToFit
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                Restyle("shrink" & b, Sub(s) s.ShrinkToFit = b)
            End Set
        End Property

        Public Property NumberFormatLocal As Object
            Get
                Return FirstStyle().GetDataFormatString()
            End Get
            Set(v As Object)
                ' The text is taken as a format code as written, the same as NumberFormat would
                ' take it, whereas Excel reads NumberFormatLocal in the user's language and
                ' regional settings.
                Dim fmt = Book.CreateDataFormat().GetFormat(CStr(v))
                Restyle("fmt" & fmt, Sub(s) s.DataFormat = fmt)
            End Set
        End Property

        ''' <summary>True when the range lies inside one merged area. Setting it merges (or unmerges) the range.</summary>
        Public Property MergeCells As Object
            Get
                ' A range that is only partly merged reads False here, whereas Excel gives Null
                ' for a mix of merged and unmerged cells.
                For Each m In Ws.Sheet.MergedRegions
                    If m.FirstRow + 1 <= R1 AndAlso m.LastRow + 1 >= R2 AndAlso m.FirstColumn + 1 <= C1 AndAlso m.LastColumn + 1 >= C2 Then Return True
                Next
                Return False
            End Get
            Set(v As Object)
                If CBool(v) Then
                    Merge(R1, C1, R2, C2)
                Else
                    Unmerge(R1, C1, R2, C2)
                End If
            End Set
        End Property

        Private Sub Merge(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Unmerge(r1, c1, r2, c2)
            If r1 = r2 AndAlso c1 = c2 Then Return
            ' The values of the other cells stay in the sheet, whereas Excel keeps only the
            ' upper-left value when it merges.
            Ws.Sheet.AddMergedRegion(New CellRangeAddress(r1 - 1, r2 - 1, c1 - 1, c2 - 1))
        End Sub

        Private Sub Unmerge(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            For i = Ws.Sheet.NumMergedRegions - 1 To 0 Step -1
                Dim m = Ws.Sheet.GetMergedRegion(i)
                If m.FirstRow + 1 <= r2 AndAlso m.LastRow + 1 >= r1 AndAlso m.FirstColumn + 1 <= c2 AndAlso m.LastColumn + 1 >= c1 Then Ws.Sheet.RemoveMergedRegion(i)
            Next
        End Sub

        ''' <summary>Height in points of the first row; setting it sets every row (the default height for the whole sheet).</summary>
        Public Property RowHeight As Object
            Get
                ' Gives the first row's height even when the rows differ, where Excel gives Null.
                Return Ws.RowHeightPoints(R1 - 1)
            End Get
            Set(v As Object)
                Dim pts = CSng(v)
                If AllRows Then
                    Ws.Sheet.DefaultRowHeightInPoints = pts
                    For i = Math.Max(0, Ws.Sheet.FirstRowNum) To Ws.Sheet.LastRowNum
                        Dim row = Ws.Sheet.GetRow(i)
                        If row IsNot Nothing Then row.HeightInPoints = pts
                    Next
                Else
                    For r = R1 To R2
                        Dim row = If(Ws.Sheet.GetRow(r - 1), Ws.Sheet.CreateRow(r - 1))
                        row.HeightInPoints = pts
                    Next
                End If
            End Set
        End Property

        ''' <summary>Width in characters of the first column; setting it sets every column (the default width for the whole sheet).</summary>
        Public Property ColumnWidth As Object
            Get
                ' Gives the first column's width even when the columns differ, where Excel gives
                ' Null.
                Return Ws.Sheet.GetColumnWidth(C1 - 1) / 256.0
            End Get
            Set(v As Object)
                ' Widths outside 0 to 255 are clamped here, whereas Excel rejects them with an
                ' error.
                Dim chars = Math.Max(0, Math.Min(255, CDbl(v)))
                If AllColumns Then
                    ' Only the sheet's default width changes, so columns that already have their
                    ' own width keep it, unlike Excel, which gives every column the new width.
                    Ws.Sheet.DefaultColumnWidth = chars
                Else
                    For c = C1 To C2
                        Ws.Sheet.SetColumnWidth(c - 1, chars * 256)
                    Next
                End If
            End Set
        End Property

        ''' <summary>Columns: width to fit the contents. Rows: height back to automatic.</summary>
        Public Function AutoFit() As Object
            If Kind = RangeKind.Rows Then
                For r = R1 To Math.Min(R2, Ws.Sheet.LastRowNum + 1)
                    Dim row = Ws.Sheet.GetRow(r - 1)
                    If row IsNot Nothing Then row.Height = -1
                Next
            Else
                Dim lastCol = If(AllColumns, LastUsedColumn(), C2)
                For c = C1 To lastCol
                    Try
                        Ws.Sheet.AutoSizeColumn(c - 1, True)
                    Catch ex As Exception
                        ' NPOI measures text with the system fonts; without them the width stays.
                    End Try
                Next
            End If
            Return True
        End Function

        Public Function BorderAround2(Optional LineStyle As Object = Nothing, Optional Weight As XlBorderWeight = XlBorderWeight.xlThin,
                                      Optional ColorIndex As XlColorIndex = XlColorIndex.xlColorIndexAutomatic,
                                      Optional Color As Object = Nothing, Optional ThemeColor As Object = Nothing) As Object
            ' ColorIndex, Color and ThemeColor are ignored, so the border keeps the colour the
            ' cell's style already has, unlike Excel, which colours it.
            Dim bs = BorderStyles.ToBorderStyle(If(IsGiven(LineStyle), CInt(LineStyle), 1), CInt(Weight))
            For r = R1 To R2
                For c = C1 To C2
                    Dim top = r = R1, bottom = r = R2, left = c = C1, right = c = C2
                    If Not (top OrElse bottom OrElse left OrElse right) Then Continue For
                    Dim key = "around" & CInt(bs) & top & bottom & left & right
                    RestyleCell(Ws.GetCell(r, c, True), key,
                                Sub(s)
                                    If top Then s.BorderTop = bs
                                    If bottom Then s.BorderBottom = bs
                                    If left Then s.BorderLeft = bs
                                    If right Then s.BorderRight = bs
                                End Sub)
                Next
            Next
            Return True
        End Function

        Private Function FirstStyle() As ICellStyle
            Dim cell = Ws.GetCell(R1, C1, False)
            Return If(cell Is Nothing, Book.GetCellStyleAt(0), cell.CellStyle)
        End Function

        ''' <summary>
        ''' Changes the format of every cell of the range. Whole rows/columns/sheet also change the
        ''' row/column/sheet format, which cells made later take, as in Excel.
        ''' </summary>
        Friend Sub Restyle(key As String, change As Action(Of ICellStyle))
            Dim sheet = Ws.Sheet
            If AllRows AndAlso AllColumns Then
                Ws.SheetStyle = Derive(If(Ws.SheetStyle, Book.GetCellStyleAt(0)), key, change)
            End If
            If AllColumns AndAlso Not AllRows Then
                For r = R1 To R2
                    Dim row = If(sheet.GetRow(r - 1), sheet.CreateRow(r - 1))
                    row.RowStyle = Derive(If(If(row.IsFormatted, row.RowStyle, Nothing), If(Ws.SheetStyle, Book.GetCellStyleAt(0))), key, change)
                Next
            End If
            If AllRows AndAlso Not AllColumns Then
                For c = C1 To C2
                    sheet.SetDefaultColumnStyle(c - 1, Derive(If(sheet.GetColumnStyle(c - 1), If(Ws.SheetStyle, Book.GetCellStyleAt(0))), key, change))
                Next
            End If
            If AllRows OrElse AllColumns Then
                ' Only the cells that exist.
                For r = R1 To Math.Min(R2, sheet.LastRowNum + 1)
                    Dim row = sheet.GetRow(r - 1)
                    If row Is Nothing Then Continue For
                    For Each cell In row.Cells.ToArray()
                        If cell.ColumnIndex + 1 >= C1 AndAlso cell.ColumnIndex + 1 <= C2 Then RestyleCell(cell, key, change)
                    Next
                Next
            Else
                For r = R1 To R2
                    For c = C1 To C2
                        RestyleCell(Ws.GetCell(r, c, True), key, change)
                    Next
                Next
            End If
        End Sub

        Private Sub RestyleCell(cell As ICell, key As String, change As Action(Of ICellStyle))
            cell.CellStyle = Derive(cell.CellStyle, key, change)
        End Sub

        ' One new style per (old style, change), shared by all the cells that need it.
        Private Function Derive(baseStyle As ICellStyle, key As String, change As Action(Of ICellStyle)) As ICellStyle
            Dim cache = Ws.Parent.StyleCache
            Dim k = baseStyle.Index & "|" & key
            Dim result As ICellStyle = Nothing
            If cache.TryGetValue(k, result) Then Return result
            result = Book.CreateCellStyle()
            result.CloneStyleFrom(baseStyle)
            change(result)
            cache(k) = result
            Return result
        End Function

        ''' <summary>A copy of the style's font with one change, shared like the styles.</summary>
        Friend Function DeriveFont(style As ICellStyle, key As String, change As Action(Of IFont)) As IFont
            Dim old = style.GetFont(Book)
            Dim k = old.Index & "|" & key
            Dim f As IFont = Nothing
            If Ws.Parent.FontCache.TryGetValue(k, f) Then Return f
            f = Book.CreateFont()
            f.CloneStyleFrom(old)
            change(f)
            Ws.Parent.FontCache(k) = f
            Return f
        End Function

        Friend Function FirstFont() As IFont
            Return FirstStyle().GetFont(Book)
        End Function

        Friend Sub SetFill(rgb As Byte())
            Dim key = "fill" & rgb(0) & "," & rgb(1) & "," & rgb(2)
            If TypeOf Book Is HSSFWorkbook Then
                Dim idx = DirectCast(Book, HSSFWorkbook).GetCustomPalette().FindSimilarColor(rgb(0), rgb(1), rgb(2)).Indexed
                Restyle(key, Sub(s)
                                 s.FillForegroundColor = idx
                                 s.FillPattern = FillPattern.SolidForeground
                             End Sub)
            Else
                Restyle(key, Sub(s)
                                 DirectCast(s, XSSFCellStyle).SetFillForegroundColor(New XSSFColor(rgb))
                                 s.FillPattern = FillPattern.SolidForeground
                             End Sub)
            End If
        End Sub

        Friend Shared Function IsGiven(o As Object) As Boolean
            Return o IsNot Nothing AndAlso Not TypeOf o Is System.Reflection.Missing
        End Function
    End Class

    ''' <summary>All the edges of every cell of a range (Range.Borders).</summary>
    Public Class Borders
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        ''' <summary>XlLineStyle. The weight stays the one the first cell has (thin if none).</summary>
        Public Property LineStyle As Object
            Get
                Return BorderStyles.LineStyleOf(Current())
            End Get
            Set(v As Object)
                Dim w = BorderStyles.WeightOf(Current())
                Apply(BorderStyles.ToBorderStyle(CInt(v), w))
            End Set
        End Property

        ''' <summary>XlBorderWeight. The line style stays the one the first cell has (continuous if none).</summary>
        Public Property Weight As Object
            Get
                Return BorderStyles.WeightOf(Current())
            End Get
            Set(v As Object)
                Dim ls = BorderStyles.LineStyleOf(Current())
                If ls = -4142 Then ls = 1
                Apply(BorderStyles.ToBorderStyle(ls, CInt(v)))
            End Set
        End Property

        Private Function Current() As BorderStyle
            Dim cell = _range.Ws.GetCell(_range.R1, _range.C1, False)
            Return If(cell Is Nothing, BorderStyle.None, cell.CellStyle.BorderTop)
        End Function

        Private Sub Apply(bs As BorderStyle)
            _range.Restyle("border" & CInt(bs), Sub(s)
                                                    s.BorderTop = bs
                                                    s.BorderBottom = bs
                                                    s.BorderLeft = bs
                                                    s.BorderRight = bs
                                                End Sub)
        End Sub
    End Class

    ''' <summary>Excel line style and weight to and from NPOI border styles.</summary>
    Friend Module BorderStyles
        Private Function Heavy(weight As Integer) As Boolean
            Return weight = -4138 OrElse weight = 4
        End Function

        Function ToBorderStyle(lineStyle As Integer, weight As Integer) As BorderStyle
            Select Case lineStyle
                Case -4142 : Return BorderStyle.None                  ' xlLineStyleNone
                Case -4119 : Return BorderStyle.Double                ' xlDouble
                Case 4 : Return If(Heavy(weight), BorderStyle.MediumDashDot, BorderStyle.DashDot)
                Case 5 : Return If(Heavy(weight), BorderStyle.MediumDashDotDot, BorderStyle.DashDotDot)
                Case -4115 : Return If(Heavy(weight), BorderStyle.MediumDashed, BorderStyle.Dashed)
                Case -4118 : Return BorderStyle.Dotted
                Case Else                                              ' xlContinuous
                    Select Case weight
                        Case 1 : Return BorderStyle.Hair
                        Case -4138 : Return BorderStyle.Medium
                        Case 4 : Return BorderStyle.Thick
                        Case Else : Return BorderStyle.Thin
                    End Select
            End Select
        End Function

        Function LineStyleOf(bs As BorderStyle) As Integer
            Select Case bs
                Case BorderStyle.None : Return -4142
                Case BorderStyle.Double : Return -4119
                Case BorderStyle.DashDot, BorderStyle.MediumDashDot : Return 4
                Case BorderStyle.DashDotDot, BorderStyle.MediumDashDotDot : Return 5
                Case BorderStyle.Dashed, BorderStyle.MediumDashed : Return -4115
                Case BorderStyle.Dotted : Return -4118
                Case Else : Return 1
            End Select
        End Function

        Function WeightOf(bs As BorderStyle) As Integer
            Select Case bs
                Case BorderStyle.Hair : Return 1
                Case BorderStyle.Medium, BorderStyle.MediumDashDot, BorderStyle.MediumDashDotDot, BorderStyle.MediumDashed : Return -4138
                Case BorderStyle.Thick : Return 4
                Case Else : Return 2
            End Select
        End Function
    End Module

    ''' <summary>Range.Interior: the fill colour.</summary>
    Public Class Interior
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        ''' <summary>A System.Drawing.Color or an OLE colour number (&HBBGGRR).</summary>
        Public Property Color As Object
            Get
                ' Always Nothing here, whereas Excel gives the fill colour as an OLE colour
                ' number.
                Return Nothing
            End Get
            Set(v As Object)
                Dim rgb As Byte()
                If TypeOf v Is System.Drawing.Color Then
                    Dim c = DirectCast(v, System.Drawing.Color)
                    rgb = {c.R, c.G, c.B}
                Else
                    Dim n = CLng(v)
                    rgb = {CByte(n And &HFF), CByte((n >> 8) And &HFF), CByte((n >> 16) And &HFF)}
                End If
                _range.SetFill(rgb)
            End Set
        End Property
    End Class

    ''' <summary>Range.Font: bold and size.</summary>
    Public Class Font
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        Public Property Bold As Object
            Get
                Return _range.FirstFont().IsBold
            End Get
            Set(v As Object)
                Dim b = CBool(v)
                Dim r = _range
                r.Restyle("bold" & b, Sub(s) s.SetFont(r.DeriveFont(s, "bold" & b, Sub(f) f.IsBold = b)))
            End Set
        End Property

        Public Property Size As Object
            Get
                Return _range.FirstFont().FontHeightInPoints
            End Get
            Set(v As Object)
                Dim pts = CDbl(v)
                Dim r = _range
                r.Restyle("size" & pts, Sub(s) s.SetFont(r.DeriveFont(s, "size" & pts, Sub(f) f.FontHeightInPoints = pts)))
            End Set
        End Property

        ''' <summary>Excel takes a style name ("Negrita", "Cursiva"); NorlaLor passes a font name, which Excel ignores. So does this.</summary>
        Public Property FontStyle As Object
            Get
                Return If(_range.FirstFont().IsBold, "Negrita", "Normal")
            End Get
            Set(v As Object)
            End Set
        End Property
    End Class

    ''' <summary>Cell values to and from NPOI cells.</summary>
    Friend Module CellValue
        Function Read(cell As ICell, asValue2 As Boolean) As Object
            If cell Is Nothing Then Return Nothing
            Dim t = cell.CellType
            ' Excel recalculates a formula when the cells it reads change; so does the stand-in, keeping
            ' the last result of a formula NPOI cannot evaluate.
            If t = CellType.Formula Then
                Try
                    t = cell.Sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator().EvaluateFormulaCell(cell)
                Catch ex As Exception
                    t = cell.CachedFormulaResultType
                End Try
            End If
            Select Case t
                Case CellType.Numeric
                    If Not asValue2 AndAlso IsDateCell(cell) Then Return cell.DateCellValue
                    ' A number formatted as currency comes back as a Double here, whereas Excel's
                    ' Value gives it as a Decimal (Currency).
                    Return cell.NumericCellValue
                Case CellType.String
                    Return cell.StringCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case CellType.Error
                    ' An error comes back as its text, such as #DIV/0!, whereas Excel gives an
                    ' Int32 error code through interop.
                    Return FormulaError.ForInt(cell.ErrorCellValue).String
                Case Else
                    Return Nothing
            End Select
        End Function

        Private Function IsDateCell(cell As ICell) As Boolean
            Try
                Return DateUtil.IsCellDateFormatted(cell)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' As Excel takes a value from automation: text that reads as a number becomes a number
        ''' (unless the cell is formatted as text), "'" keeps text, "=" starts a formula, and a date
        ''' gets a date format.
        ''' </summary>
        Sub Write(ws As Worksheet, r As Integer, c As Integer, v As Object)
            If TypeOf v Is Range Then v = DirectCast(v, Range).Value
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse TypeOf v Is System.Reflection.Missing Then
                Dim existing = ws.GetCell(r, c, False)
                If existing IsNot Nothing Then existing.SetBlank()
                Return
            End If
            Dim cell = ws.GetCell(r, c, True)
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.String, TypeCode.Char
                    WriteText(cell, CStr(v))
                Case TypeCode.DateTime
                    Dim d = CDate(v)
                    cell.SetCellValue(d)
                    EnsureDateFormat(ws, cell, d.TimeOfDay <> TimeSpan.Zero)
                Case TypeCode.Boolean
                    cell.SetCellValue(CBool(v))
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    cell.SetCellValue(Convert.ToDouble(v))
                Case Else
                    If TypeOf v Is TimeSpan Then
                        cell.SetCellValue(DirectCast(v, TimeSpan).TotalDays)
                    Else
                        WriteText(cell, v.ToString())
                    End If
            End Select
        End Sub

        Private Sub WriteText(cell As ICell, s As String)
            If s.StartsWith("'") Then
                cell.SetCellValue(Clip(s.Substring(1)))
                Return
            End If
            If cell.CellStyle.GetDataFormatString() = "@" Then
                cell.SetCellValue(Clip(s))
                Return
            End If
            If s.Length > 1 AndAlso s.StartsWith("=") Then
                ' A formula that NPOI cannot parse falls through and is stored as text (or a
                ' number) here, whereas Excel rejects a bad formula with an error.
                Try
                    cell.SetCellFormula(s.Substring(1))
                    Return
                Catch ex As Exception
                End Try
            End If
            Dim d As Double
            ' Only plain numbers are parsed, so text that reads as a date, time or percentage
            ' stays text here, whereas Excel turns it into a date or a number.
            If s.Trim() <> "" AndAlso Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, d) AndAlso Not Double.IsNaN(d) AndAlso Not Double.IsInfinity(d) Then
                cell.SetCellValue(d)
            Else
                cell.SetCellValue(Clip(s))
            End If
        End Sub

        Private Function Clip(s As String) As String
            Return If(s.Length > 32767, s.Substring(0, 32767), s)
        End Function

        Private Sub EnsureDateFormat(ws As Worksheet, cell As ICell, withTime As Boolean)
            Dim style = cell.CellStyle
            If DateUtil.IsADateFormat(style.DataFormat, style.GetDataFormatString()) Then Return
            ' The pattern is fixed here, whereas Excel gives a new date the short date format of
            ' the system's regional settings.
            Dim pattern = If(withTime, "dd/mm/yyyy hh:mm", "dd/mm/yyyy")
            Dim key = style.Index & "|date" & pattern
            Dim ns As ICellStyle = Nothing
            If Not ws.Parent.StyleCache.TryGetValue(key, ns) Then
                ns = ws.Parent.Book.CreateCellStyle()
                ns.CloneStyleFrom(style)
                ns.DataFormat = ws.Parent.Book.CreateDataFormat().GetFormat(pattern)
                ws.Parent.StyleCache(key) = ns
            End If
            cell.CellStyle = ns
        End Sub
    End Module

End Namespace
