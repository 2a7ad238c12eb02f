' Stand-in for the Microsoft Excel object library (Microsoft.Office.Interop.Excel, Excel automation
' through COM): Application, Workbooks, Workbook, Sheets, Worksheet and Shapes. Instead of driving
' Excel, the workbooks live in NPOI (HSSF for .xls, XSSF for .xlsx/.xlsm). Only the members
' NorlaLor calls, early- or late-bound. Range, Borders, Interior and Font are in ExcelRange.vb.
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel
Imports XlRange = Microsoft.Office.Interop.Excel.Range

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>Excel.Application. CreateObject("Excel.Application") finds it by its ProgId.</summary>
    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Private ReadOnly _workbooks As Workbooks

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        Private _visible As Boolean

        ''' <summary>There is no Excel window: a visible Excel's new workbooks are shown by writing them to a file (Workbook.Mostrar).</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If value Then _workbooks.MostrarNuevos()
            End Set
        End Property

        ''' <summary>Kept only; the stand-in never asks anything.</summary>
        Public Property DisplayAlerts As Boolean = True

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ''' <summary>The sheets of the active workbook: Worksheets("name").</summary>
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook().Worksheets
            End Get
        End Property

        ''' <summary>The cells of the active sheet of the active workbook.</summary>
        Public ReadOnly Property Cells As XlRange
            Get
                Return ActiveWorkbook().ActiveWorksheet().Cells
            End Get
        End Property

        Public Sub Quit()
            _workbooks.CloseAll()
        End Sub

        Friend Function ActiveWorkbook() As Workbook
            If _workbooks.Active Is Nothing Then Throw New COMException("There is no open workbook.")
            Return _workbooks.Active
        End Function
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application
        Private ReadOnly _open As New List(Of Workbook)
        Friend Active As Workbook

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>A new workbook with one sheet "Hoja1", as Spanish Excel makes it.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim book As New XSSFWorkbook()
            book.CreateSheet("Hoja1")
            Dim wb = Register(New Workbook(_app, book, Nothing))
            If _app.Visible Then wb.Mostrar()
            Return wb
        End Function

        ''' <summary>
        ''' Reads an .xls or .xlsx/.xlsm file. UpdateLinks, ReadOnly, Format and Password are ignored.
        ''' A file already open in this Excel gives that open workbook, with what was written into it, as Excel does.
        ''' </summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing) As Workbook
            Dim abierto = _open.FirstOrDefault(Function(b) b.FullName IsNot Nothing AndAlso String.Equals(Path.GetFullPath(b.FullName), Path.GetFullPath(Filename), StringComparison.OrdinalIgnoreCase))
            If abierto IsNot Nothing Then
                Active = abierto
                Return abierto
            End If
            Dim bytes = File.ReadAllBytes(Filename)
            Dim book As IWorkbook = WorkbookFactory.Create(New MemoryStream(bytes))
            Return Register(New Workbook(_app, book, Filename))
        End Function

        Private Function Register(wb As Workbook) As Workbook
            _open.Add(wb)
            Active = wb
            Return wb
        End Function

        Friend Sub Remove(wb As Workbook)
            _open.Remove(wb)
            If Active Is wb Then Active = If(_open.Count > 0, _open(_open.Count - 1), Nothing)
        End Sub

        Friend Sub MostrarNuevos()
            For Each wb In _open.Where(Function(b) b.FullName Is Nothing)
                wb.Mostrar()
            Next
        End Sub

        Friend Function IsOpen(wb As Workbook) As Boolean
            Return _open.Contains(wb)
        End Function

        Friend Sub CloseAll()
            For Each wb In _open.ToArray()
                wb.Close()
            Next
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend Book As IWorkbook
        Friend FullName As String
        Private ReadOnly _sheets As Sheets
        Private ReadOnly _wrappers As New Dictionary(Of String, Worksheet)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly StyleCache As New Dictionary(Of String, ICellStyle)
        Friend ReadOnly FontCache As New Dictionary(Of String, IFont)

        Friend Sub New(app As Application, book As IWorkbook, path As String)
            Me.App = app
            Me.Book = book
            FullName = path
            _sheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Sheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveWorksheet()
            End Get
        End Property

        ''' <summary>Writes the workbook. The extension decides the format: .xls is BIFF8, anything else OOXML.</summary>
        Public Sub SaveAs(Filename As Object)
            Dim target = CStr(Filename)
            Dim wantXls = Path.GetExtension(target).Equals(".xls", StringComparison.OrdinalIgnoreCase)
            If wantXls <> (TypeOf Book Is HSSFWorkbook) Then
                Book = ExcelConvert.ToOtherFormat(Book, wantXls)
                StyleCache.Clear()
                FontCache.Clear()
                For Each ws In _wrappers.Values
                    ws.Rebind(Book.GetSheet(ws.Name))
                Next
            End If
            Using fs As New FileStream(target, FileMode.Create, FileAccess.Write)
                Book.Write(fs, True)
            End Using
            FullName = target
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso Not TypeOf SaveChanges Is System.Reflection.Missing AndAlso CBool(SaveChanges) AndAlso FullName IsNot Nothing Then
                SaveAs(FullName)
            End If
            App.Workbooks.Remove(Me)
        End Sub

        Private Shared _libros As Integer
        Private _mostrar As System.Windows.Forms.Timer

        ''' <summary>
        ''' A visible Excel shows a new workbook to the user while the code fills it and leaves it open.
        ''' The stand-in writes it instead, once the code that fills it has handed control back to the
        ''' message loop, as LibroN.xlsx in the user's documents folder, unless it was saved or closed.
        ''' </summary>
        Friend Sub Mostrar()
            If _mostrar IsNot Nothing Then Return
            _mostrar = New System.Windows.Forms.Timer With {.Interval = 500}
            AddHandler _mostrar.Tick, Sub()
                                          _mostrar.Stop()
                                          If FullName Is Nothing AndAlso App.Workbooks.IsOpen(Me) Then
                                              _libros += 1
                                              SaveAs(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Libro" & _libros & ".xlsx"))
                                          End If
                                      End Sub
            _mostrar.Start()
        End Sub

        Friend Function ActiveWorksheet() As Worksheet
            Return Wrap(Book.GetSheetAt(Book.ActiveSheetIndex))
        End Function

        Friend Function Wrap(sheet As ISheet) As Worksheet
            Dim ws As Worksheet = Nothing
            If Not _wrappers.TryGetValue(sheet.SheetName, ws) Then
                ws = New Worksheet(Me, sheet)
                _wrappers(sheet.SheetName) = ws
            End If
            Return ws
        End Function

        Friend Sub Activate()
            App.Workbooks.Active = Me
        End Sub
    End Class

    ''' <summary>The sheets of a workbook, by name or by 1-based position.</summary>
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _wb As Workbook

        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Dim sheet As ISheet = Nothing
                If TypeOf Index Is String Then
                    sheet = _wb.Book.GetSheet(CStr(Index))
                Else
                    Dim i = CInt(Index)
                    If i >= 1 AndAlso i <= _wb.Book.NumberOfSheets Then sheet = _wb.Book.GetSheetAt(i - 1)
                End If
                If sheet Is Nothing Then Throw New COMException("Invalid index.", &H8002000B)
                Return _wb.Wrap(sheet)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Worksheet)
            For i = 0 To _wb.Book.NumberOfSheets - 1
                list.Add(_wb.Wrap(_wb.Book.GetSheetAt(i)))
            Next
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Parent As Workbook
        Friend Sheet As ISheet
        ''' <summary>Format given to the whole sheet (Cells/Columns/Rows of the sheet); new cells start with it.</summary>
        Friend SheetStyle As ICellStyle
        Friend Selection As XlRange
        Private _drawing As IDrawing
        Private ReadOnly _shapes As Shapes

        Friend Sub New(parent As Workbook, sheet As ISheet)
            Me.Parent = parent
            Me.Sheet = sheet
            _shapes = New Shapes(Me)
        End Sub

        Friend Sub Rebind(sheet As ISheet)
            Me.Sheet = sheet
            SheetStyle = Nothing
            _drawing = Nothing
        End Sub

        ''' <summary>Range("A1"), Range("A1:C3"), Range(name), Range(Cells(..), Cells(..)); also the default member: ws("A1:C3").</summary>
        Default Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As XlRange
            Get
                Dim a = ResolveArea(Cell1)
                If Cell2 Is Nothing OrElse TypeOf Cell2 Is System.Reflection.Missing Then Return a
                Dim b = ResolveArea(Cell2)
                Return New XlRange(Me, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
            End Get
        End Property

        Public ReadOnly Property Cells As XlRange
            Get
                Return New XlRange(Me, 1, 1, MaxRow, MaxCol)
            End Get
        End Property

        Public ReadOnly Property Rows As XlRange
            Get
                Return New XlRange(Me, 1, 1, MaxRow, MaxCol, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As XlRange
            Get
                Return New XlRange(Me, 1, 1, MaxRow, MaxCol, RangeKind.Columns)
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return _shapes
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return Sheet.SheetName
            End Get
        End Property

        ''' <summary>Makes this the active sheet of its workbook, and the workbook the active one.</summary>
        Public Sub [Select]()
            Dim index = Parent.Book.GetSheetIndex(Sheet)
            Parent.Book.SetActiveSheet(index)
            Parent.Activate()
        End Sub

        ''' <summary>Pastes the picture on the clipboard at the selected cell (A1 if nothing was selected).</summary>
        Public Sub PasteSpecial()
            Dim img As System.Drawing.Image = Nothing
            ' Mono's clipboard keeps the Image object it was given, not a copy as .NET's does, so one the code has
            ' disposed since throws here.
            Try
                img = System.Windows.Forms.Clipboard.GetImage()
            Catch ex As ArgumentException
            End Try
            ' Mono's clipboard hands no image back: the picture the code put there is the chart it saved last.
            If img Is Nothing Then img = System.Windows.Forms.DataVisualization.Charting.Chart.Imagen
            If img Is Nothing Then Return
            Dim at = If(Selection, New XlRange(Me, 1, 1, 1, 1))
            Using ms As New MemoryStream()
                img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                AddPicture(ms.ToArray(), PictureType.PNG, CDbl(at.Left), CDbl(at.Top), img.Width * 0.75, img.Height * 0.75)
            End Using
        End Sub

        Friend ReadOnly Property MaxRow As Integer
            Get
                Return Parent.Book.SpreadsheetVersion.MaxRows
            End Get
        End Property

        Friend ReadOnly Property MaxCol As Integer
            Get
                Return Parent.Book.SpreadsheetVersion.MaxColumns
            End Get
        End Property

        ''' <summary>The NPOI cell at 1-based (r, c). A new cell takes the format of its row, column or sheet, as in Excel.</summary>
        Friend Function GetCell(r As Integer, c As Integer, create As Boolean) As ICell
            Dim row = Sheet.GetRow(r - 1)
            If row Is Nothing Then
                If Not create Then Return Nothing
                row = Sheet.CreateRow(r - 1)
            End If
            Dim cell = row.GetCell(c - 1)
            If cell Is Nothing AndAlso create Then
                cell = row.CreateCell(c - 1)
                Dim style As ICellStyle = Nothing
                If row.IsFormatted Then style = row.RowStyle
                If style Is Nothing Then style = Sheet.GetColumnStyle(c - 1)
                If style Is Nothing Then style = SheetStyle
                If style IsNot Nothing Then cell.CellStyle = style
            End If
            Return cell
        End Function

        ''' <summary>Points from the sheet's left edge to column c (1-based).</summary>
        Friend Function ColumnLeft(c As Integer) As Double
            Dim x As Double = 0
            For i = 0 To c - 2
                x += Sheet.GetColumnWidthInPixels(i) * 0.75
            Next
            Return x
        End Function

        ''' <summary>Points from the sheet's top edge to row r (1-based).</summary>
        Friend Function RowTop(r As Integer) As Double
            Dim y As Double = 0
            For i = 0 To r - 2
                y += RowHeightPoints(i)
            Next
            Return y
        End Function

        Friend Function RowHeightPoints(index0 As Integer) As Double
            Dim row = Sheet.GetRow(index0)
            Return If(row Is Nothing, Sheet.DefaultRowHeightInPoints, row.HeightInPoints)
        End Function

        ''' <summary>Places a picture at Left/Top with Width/Height, all in points, anchored to the cells under it.</summary>
        Friend Sub AddPicture(bytes As Byte(), type As PictureType, left As Double, top As Double, width As Double, height As Double)
            Dim index = Parent.Book.AddPicture(bytes, type)
            If _drawing Is Nothing Then _drawing = If(Sheet.DrawingPatriarch, Sheet.CreateDrawingPatriarch())
            Dim isXls = TypeOf Parent.Book Is HSSFWorkbook
            Dim c1, dx1, r1, dy1, c2, dx2, r2, dy2 As Integer
            LocateX(left, isXls, c1, dx1)
            LocateY(top, isXls, r1, dy1)
            LocateX(left + width, isXls, c2, dx2)
            LocateY(top + height, isXls, r2, dy2)
            Dim anchor = _drawing.CreateAnchor(dx1, dy1, dx2, dy2, c1, r1, c2, r2)
            anchor.AnchorType = AnchorType.MoveDontResize
            _drawing.CreatePicture(anchor, index)
        End Sub

        ' Column (0-based) and offset inside it for a distance in points. Offsets are EMU for
        ' .xlsx and 1/1024 of the column width for .xls.
        Private Sub LocateX(points As Double, isXls As Boolean, ByRef col As Integer, ByRef dx As Integer)
            If points < 0 Then points = 0
            col = 0
            Do
                Dim w = Sheet.GetColumnWidthInPixels(col) * 0.75
                If points < w OrElse col >= MaxCol - 1 Then
                    dx = If(isXls, CInt(Math.Min(1023, points / Math.Max(w, 1) * 1023)), CInt(points * 12700))
                    Return
                End If
                points -= w
                col += 1
            Loop
        End Sub

        Private Sub LocateY(points As Double, isXls As Boolean, ByRef row As Integer, ByRef dy As Integer)
            If points < 0 Then points = 0
            row = 0
            Do
                Dim h = RowHeightPoints(row)
                If points < h OrElse row >= MaxRow - 1 Then
                    dy = If(isXls, CInt(Math.Min(255, points / Math.Max(h, 1) * 255)), CInt(points * 12700))
                    Return
                End If
                points -= h
                row += 1
            Loop
        End Sub

        ' An address ("B7", "A6:DR6", "A:C", "3:5"), a defined name, a table name, or a Range.
        Private Function ResolveArea(cell As Object) As XlRange
            If TypeOf cell Is XlRange Then Return DirectCast(cell, XlRange)
            Dim text = CStr(cell).Trim()
            Dim area = ExcelAddress.Parse(text, MaxRow, MaxCol)
            If area IsNot Nothing Then Return New XlRange(Me, area(0), area(1), area(2), area(3))
            Dim found = ResolveName(text)
            If found IsNot Nothing Then Return found
            Throw New COMException("Range not found: " & text, &H800A03EC)
        End Function

        Private Function ResolveName(text As String) As XlRange
            Dim nm = Parent.Book.GetName(text)
            If nm IsNot Nothing AndAlso Not String.IsNullOrEmpty(nm.RefersToFormula) Then
                Dim formula = nm.RefersToFormula
                Dim ws = Me
                Dim bang = formula.LastIndexOf("!"c)
                If bang >= 0 Then
                    Dim sheetName = formula.Substring(0, bang).Trim("'"c)
                    Dim other = Parent.Book.GetSheet(sheetName)
                    If other IsNot Nothing Then ws = Parent.Wrap(other)
                    formula = formula.Substring(bang + 1)
                End If
                Dim area = ExcelAddress.Parse(formula, MaxRow, MaxCol)
                If area IsNot Nothing Then Return New XlRange(ws, area(0), area(1), area(2), area(3))
            End If
            ' An Excel table (ListObject): its name means the data rows, without header and totals.
            For i = 0 To Parent.Book.NumberOfSheets - 1
                Dim xs = TryCast(Parent.Book.GetSheetAt(i), XSSFSheet)
                If xs Is Nothing Then Continue For
                For Each t In xs.GetTables()
                    If String.Equals(t.Name, text, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(t.DisplayName, text, StringComparison.OrdinalIgnoreCase) Then
                        Dim s = t.StartCellReference, e = t.EndCellReference
                        Return New XlRange(Parent.Wrap(xs), s.Row + 1 + t.HeaderRowCount, s.Col + 1, e.Row + 1 - t.TotalsRowCount, e.Col + 1)
                    End If
                Next
            Next
            Return Nothing
        End Function
    End Class

    Public Class Shapes
        Private ReadOnly _ws As Worksheet

        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub

        ''' <summary>Inserts the picture file at Left/Top with Width/Height in points (the picture is always embedded).</summary>
        Public Function AddPicture(Filename As String, LinkToFile As Microsoft.Office.Core.MsoTriState, SaveWithDocument As Microsoft.Office.Core.MsoTriState,
                                   Left As Single, Top As Single, Width As Single, Height As Single) As Object
            Dim bytes = File.ReadAllBytes(Filename)
            Dim ext = Path.GetExtension(Filename).ToLowerInvariant()
            Dim type = If(ext = ".jpg" OrElse ext = ".jpeg", PictureType.JPEG, PictureType.PNG)
            If Width <= 0 OrElse Height <= 0 Then
                Using img = System.Drawing.Image.FromFile(Filename)
                    If Width <= 0 Then Width = CSng(img.Width * 0.75)
                    If Height <= 0 Then Height = CSng(img.Height * 0.75)
                End Using
            End If
            _ws.AddPicture(bytes, type, Left, Top, Width, Height)
            Return Nothing
        End Function
    End Class

    ''' <summary>A1-style addresses.</summary>
    Friend Module ExcelAddress
        Private ReadOnly Part As New Text.RegularExpressions.Regex("^\$?([A-Za-z]{0,3})\$?(\d*)$")

        ''' <summary>{r1, c1, r2, c2}, 1-based, or Nothing when text is not an address.</summary>
        Function Parse(text As String, maxRow As Integer, maxCol As Integer) As Integer()
            Dim pieces = text.Split(":"c)
            If pieces.Length > 2 Then Return Nothing
            Dim a = ParsePart(pieces(0))
            Dim b = If(pieces.Length = 2, ParsePart(pieces(1)), a)
            If a Is Nothing OrElse b Is Nothing Then Return Nothing
            ' "A1" needs both; "A:C" are whole columns, "3:5" whole rows.
            If pieces.Length = 1 AndAlso (a(0) = 0 OrElse a(1) = 0) Then Return Nothing
            Dim r1 = a(0), c1 = a(1), r2 = b(0), c2 = b(1)
            If r1 = 0 AndAlso r2 = 0 Then r1 = 1 : r2 = maxRow
            If c1 = 0 AndAlso c2 = 0 Then c1 = 1 : c2 = maxCol
            If r1 = 0 OrElse r2 = 0 OrElse c1 = 0 OrElse c2 = 0 Then Return Nothing
            ' Past the last row/column of the format (e.g. "A1000000" in an .xls) means the last one.
            Return {Math.Min(Math.Min(r1, r2), maxRow), Math.Min(Math.Min(c1, c2), maxCol), Math.Min(Math.Max(r1, r2), maxRow), Math.Min(Math.Max(c1, c2), maxCol)}
        End Function

        Private Function ParsePart(p As String) As Integer()
            Dim m = Part.Match(p.Trim())
            If Not m.Success OrElse (m.Groups(1).Value = "" AndAlso m.Groups(2).Value = "") Then Return Nothing
            Dim col = If(m.Groups(1).Value = "", 0, ColumnNumber(m.Groups(1).Value))
            Dim row = If(m.Groups(2).Value = "", 0, Integer.Parse(m.Groups(2).Value))
            Return {row, col}
        End Function

        ''' <summary>"A" = 1, "AA" = 27.</summary>
        Function ColumnNumber(letters As String) As Integer
            Dim n = 0
            For Each ch In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return n
        End Function

        ''' <summary>A column given as a number or as letters.</summary>
        Function ColumnOf(value As Object) As Integer
            If TypeOf value Is String Then
                Dim s = CStr(value).Trim()
                Dim n As Integer
                If Integer.TryParse(s, n) Then Return n
                Return ColumnNumber(s)
            End If
            Return CInt(value)
        End Function
    End Module

End Namespace
