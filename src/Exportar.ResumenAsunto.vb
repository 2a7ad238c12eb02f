' Exports in-memory DataTables to new, visible Excel workbooks, with one Sub per table. Each Sub
' starts its own Excel instance and adds a workbook. It then copies the table's cells into a 2D
' object array and writes that array to the first sheet from A2 in a single range assignment. The
' column names go into row 1 afterwards. imprimir_evolucion_mensual also copies five chart images
' onto the same sheet through the clipboard, so the clipboard is shared state and each paste must
' come right after its own SetImage. Nothing is saved, closed or quit here, so each workbook is
' left open in Excel for the user.
Imports System.Data
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports MySqlConnector
Imports System.IO
Imports System.Threading

Partial Public Class Exportar

    ''' <summary>
    ''' Writes Resumen_Asunto.table04 to a new workbook, with headers in row 1 and data from row 2.
    ''' </summary>
    Public Sub imprimir_resumen_consulta_general()

        Dim app As Excel.Application = Nothing
        Dim objWB_ As Excel.Workbooks = Nothing
        Dim objWB As Excel.Workbook = Nothing
        Dim objWS As Excel.Worksheet = Nothing
        Dim objWS1 As Excel.Worksheet = Nothing
        Dim objR As Excel.Range = Nothing

        ' Every call creates a separate Excel process rather than reusing one. Setting
        ' DisplayAlerts to False stops Excel's prompts for this instance.
        app = New Excel.Application
        app.Visible = True
        app.DisplayAlerts = False
        objWB_ = app.Workbooks
        objWB = objWB_.Add()
        'variable de control
        Dim tañoCtrl As Integer
        Dim letraCtrl As Integer
        Dim straux As String
        ' Blocks the calling thread for five seconds before the worksheet is touched.
        Threading.Thread.Sleep(5000)
        ' The first sheet is fetched by position, so its localized name does not matter.
        objWS = CType(objWB.Sheets(1), Excel.Worksheet)

        ' VB array bounds are upper indices, so a table with 3 rows and 4 columns gives indices
        ' 0..3 by 0..4. That is one more row and one more column than the table fills, and the
        ' extra cells stay Nothing.
        Dim Datatable_04(Resumen_Asunto.table04.Rows.Count, Resumen_Asunto.table04.Columns.Count) As Object
        For columnA = 0 To Resumen_Asunto.table04.Columns.Count - 1
            For rowA = 0 To Resumen_Asunto.table04.Rows.Count - 1
                ' Columns form the outer loop, but every cell is addressed by its own (row,
                ' column) index, so the loop order does not change the result.
                Datatable_04(rowA, columnA) = Resumen_Asunto.table04.Rows(rowA).ItemArray(columnA)
            Next
        Next
        Dim lastColumnAlphabet_04 As String = String.Empty
        ' The letter(s) returned here mark the right edge of the data range, and row 1 keeps the
        ' same width.
        lastColumnAlphabet_04 = ExcelColName(Resumen_Asunto.table04.Columns.Count)

        ' Rows.Count + 2 puts the bottom edge one row past the last data row. For 3 rows and
        ' column letter D this gives "A2:D5", which is 4 rows tall and matches the array's 4 rows.
        ' The last of those rows is Nothing and stays blank. With 0 rows the range is one blank
        ' row at row 2.
        Dim datos_04 As String = String.Format("A2:{0}{1}", lastColumnAlphabet_04, Resumen_Asunto.table04.Rows.Count + 2)
        objWS1 = CType(objWB.Sheets(1), Excel.Worksheet)
        ' One Value2 assignment sends the whole block to Excel in a single call. The range is one
        ' column narrower than the array, so the array's trailing column of Nothing is not
        ' written.
        objWS1(datos_04).Value2 = Datatable_04
        Dim colum_4 As Integer = 1
        ' Headers follow the DataTable's column order from column 1, so they line up with the data
        ' written from column A.
        For Each column4 As DataColumn In Resumen_Asunto.table04.Columns
            objWS.Cells(1, colum_4).Value2 = column4.ColumnName.ToString
            colum_4 += 1
        Next

    End Sub

    ''' <summary>
    ''' Exports Resumen_Asunto.table09 like the other Subs. It then places five chart images at L1,
    ''' L11, L21, R11 and R21 on the same sheet.
    ''' </summary>
    Public Sub imprimir_evolucion_mensual()

        Dim app As Excel.Application = Nothing
        Dim objWB_ As Excel.Workbooks = Nothing
        Dim objWB As Excel.Workbook = Nothing
        Dim objWS As Excel.Worksheet = Nothing
        Dim objWS1 As Excel.Worksheet = Nothing
        Dim objR As Excel.Range = Nothing

        app = New Excel.Application
        app.Visible = True
        app.DisplayAlerts = False
        objWB_ = app.Workbooks
        objWB = objWB_.Add()
        'variable de control
        Dim tañoCtrl As Integer
        Dim letraCtrl As Integer
        Dim straux As String
        ' This Sub pauses for seven seconds, longer than the five used by the others.
        Threading.Thread.Sleep(7000)
        objWS = CType(objWB.Sheets(1), Excel.Worksheet)

        Dim Datatable_04(Resumen_Asunto.table09.Rows.Count, Resumen_Asunto.table09.Columns.Count) As Object
        For columnA = 0 To Resumen_Asunto.table09.Columns.Count - 1
            For rowA = 0 To Resumen_Asunto.table09.Rows.Count - 1
                Datatable_04(rowA, columnA) = Resumen_Asunto.table09.Rows(rowA).ItemArray(columnA)
            Next
        Next
        Dim lastColumnAlphabet_04 As String = String.Empty
        lastColumnAlphabet_04 = ExcelColName(Resumen_Asunto.table09.Columns.Count)

        Dim datos_04 As String = String.Format("A2:{0}{1}", lastColumnAlphabet_04, Resumen_Asunto.table09.Rows.Count + 2)
        objWS1 = CType(objWB.Sheets(1), Excel.Worksheet)
        objWS1(datos_04).Value2 = Datatable_04
        Dim colum_4 As Integer = 1
        For Each column4 As DataColumn In Resumen_Asunto.table09.Columns
            objWS.Cells(1, colum_4).Value2 = column4.ColumnName.ToString
            colum_4 += 1
        Next

        ' Each chart is rendered to a BMP in memory and loaded as a Bitmap, then put on the
        ' Windows clipboard. This replaces whatever the user had copied. Clipboard calls need an
        ' STA thread. The nested Using blocks dispose the Bitmap before the stream it was loaded
        ' from.
        Using ms As MemoryStream = New MemoryStream()

            Resumen_Asunto.Chart11.SaveImage(ms, DataVisualization.Charting.ChartImageFormat.Bmp)
            Using bm As Bitmap = New Bitmap(ms)
                Clipboard.SetImage(bm)
            End Using

        End Using

        ' PasteSpecial pastes at the current selection, so selecting the anchor cell first decides
        ' where the image lands. The clipboard holds only the latest image, so the paste must come
        ' before the next SetImage.
        objWS.Range("L1").Select()
        objWS.PasteSpecial()

        Using ms As MemoryStream = New MemoryStream()

            ' The same render, copy and paste sequence repeats for each chart. Only the chart and
            ' the anchor cell change.
            Resumen_Asunto.Chart14.SaveImage(ms, DataVisualization.Charting.ChartImageFormat.Bmp)
            Using bm As Bitmap = New Bitmap(ms)
                Clipboard.SetImage(bm)
            End Using

        End Using

        ' Anchors are ten rows apart in column L (L1, L11, L21).
        objWS.Range("L11").Select()
        objWS.PasteSpecial()

        Using ms As MemoryStream = New MemoryStream()

            Resumen_Asunto.Chart12.SaveImage(ms, DataVisualization.Charting.ChartImageFormat.Bmp)
            Using bm As Bitmap = New Bitmap(ms)
                Clipboard.SetImage(bm)
            End Using

        End Using

        objWS.Range("L21").Select()
        objWS.PasteSpecial()

        Using ms As MemoryStream = New MemoryStream()

            Resumen_Asunto.Chart13.SaveImage(ms, DataVisualization.Charting.ChartImageFormat.Bmp)
            Using bm As Bitmap = New Bitmap(ms)
                Clipboard.SetImage(bm)
            End Using

        End Using

        ' The second column of images starts at R11; nothing is pasted at R1.
        objWS.Range("R11").Select()
        objWS.PasteSpecial()

        Using ms As MemoryStream = New MemoryStream()

            Resumen_Asunto.Chart16.SaveImage(ms, DataVisualization.Charting.ChartImageFormat.Bmp)
            Using bm As Bitmap = New Bitmap(ms)
                Clipboard.SetImage(bm)
            End Using

        End Using

        ' The last paste leaves Chart16's image on the clipboard after the Sub returns.
        objWS.Range("R21").Select()
        objWS.PasteSpecial()

    End Sub

    Public Sub imprimir_INF_produccion()

        Dim app As Excel.Application = Nothing
        Dim objWB_ As Excel.Workbooks = Nothing
        Dim objWB As Excel.Workbook = Nothing
        Dim objWS As Excel.Worksheet = Nothing
        Dim objWS1 As Excel.Worksheet = Nothing
        Dim objR As Excel.Range = Nothing

        app = New Excel.Application
        app.Visible = True
        app.DisplayAlerts = False
        objWB_ = app.Workbooks
        objWB = objWB_.Add()
        'variable de control
        Dim tañoCtrl As Integer
        Dim letraCtrl As Integer
        Dim straux As String
        Threading.Thread.Sleep(5000)
        objWS = CType(objWB.Sheets(1), Excel.Worksheet)

        Dim Datatable_04(Resumen_Asunto.todosInfProduccion.Rows.Count, Resumen_Asunto.todosInfProduccion.Columns.Count) As Object
        For columnA = 0 To Resumen_Asunto.todosInfProduccion.Columns.Count - 1
            For rowA = 0 To Resumen_Asunto.todosInfProduccion.Rows.Count - 1
                Datatable_04(rowA, columnA) = Resumen_Asunto.todosInfProduccion.Rows(rowA).ItemArray(columnA)
            Next
        Next
        Dim lastColumnAlphabet_04 As String = String.Empty
        lastColumnAlphabet_04 = ExcelColName(Resumen_Asunto.todosInfProduccion.Columns.Count)

        Dim datos_04 As String = String.Format("A2:{0}{1}", lastColumnAlphabet_04, Resumen_Asunto.todosInfProduccion.Rows.Count + 2)
        objWS1 = CType(objWB.Sheets(1), Excel.Worksheet)
        objWS1(datos_04).Value2 = Datatable_04
        Dim colum_4 As Integer = 1
        For Each column4 As DataColumn In Resumen_Asunto.todosInfProduccion.Columns
            objWS.Cells(1, colum_4).Value2 = column4.ColumnName.ToString
            colum_4 += 1
        Next

    End Sub

    ''' <summary>
    ''' Same export, with the source Resumen_Asunto.table_desglose_ot.
    ''' </summary>
    Public Sub imprimir_Desglose_OT()

        Dim app As Excel.Application = Nothing
        Dim objWB_ As Excel.Workbooks = Nothing
        Dim objWB As Excel.Workbook = Nothing
        Dim objWS As Excel.Worksheet = Nothing
        Dim objWS1 As Excel.Worksheet = Nothing
        Dim objR As Excel.Range = Nothing

        app = New Excel.Application
        app.Visible = True
        app.DisplayAlerts = False
        objWB_ = app.Workbooks
        objWB = objWB_.Add()
        'variable de control
        Dim tañoCtrl As Integer
        Dim letraCtrl As Integer
        Dim straux As String
        Threading.Thread.Sleep(5000)
        objWS = CType(objWB.Sheets(1), Excel.Worksheet)

        Dim Datatable_04(Resumen_Asunto.table_desglose_ot.Rows.Count, Resumen_Asunto.table_desglose_ot.Columns.Count) As Object
        For columnA = 0 To Resumen_Asunto.table_desglose_ot.Columns.Count - 1
            For rowA = 0 To Resumen_Asunto.table_desglose_ot.Rows.Count - 1
                Datatable_04(rowA, columnA) = Resumen_Asunto.table_desglose_ot.Rows(rowA).ItemArray(columnA)
            Next
        Next
        Dim lastColumnAlphabet_04 As String = String.Empty
        lastColumnAlphabet_04 = ExcelColName(Resumen_Asunto.table_desglose_ot.Columns.Count)

        Dim datos_04 As String = String.Format("A2:{0}{1}", lastColumnAlphabet_04, Resumen_Asunto.table_desglose_ot.Rows.Count + 2)
        objWS1 = CType(objWB.Sheets(1), Excel.Worksheet)
        objWS1(datos_04).Value2 = Datatable_04
        Dim colum_4 As Integer = 1
        For Each column4 As DataColumn In Resumen_Asunto.table_desglose_ot.Columns
            objWS.Cells(1, colum_4).Value2 = column4.ColumnName.ToString
            colum_4 += 1
        Next

    End Sub

    ''' <summary>
    ''' Same export, but it reads Rendimientos.tb_resultado instead of a Resumen_Asunto table.
    ''' </summary>
    Public Sub imprimir_Rendimientos()

        Dim app As Excel.Application = Nothing
        Dim objWB_ As Excel.Workbooks = Nothing
        Dim objWB As Excel.Workbook = Nothing
        Dim objWS As Excel.Worksheet = Nothing
        Dim objWS1 As Excel.Worksheet = Nothing
        Dim objR As Excel.Range = Nothing

        app = New Excel.Application
        app.Visible = True
        app.DisplayAlerts = False
        objWB_ = app.Workbooks
        objWB = objWB_.Add()
        'variable de control
        Dim tañoCtrl As Integer
        Dim letraCtrl As Integer
        Dim straux As String
        Threading.Thread.Sleep(5000)
        objWS = CType(objWB.Sheets(1), Excel.Worksheet)

        Dim Datatable_04(Rendimientos.tb_resultado.Rows.Count, Rendimientos.tb_resultado.Columns.Count) As Object
        For columnA = 0 To Rendimientos.tb_resultado.Columns.Count - 1
            For rowA = 0 To Rendimientos.tb_resultado.Rows.Count - 1
                Datatable_04(rowA, columnA) = Rendimientos.tb_resultado.Rows(rowA).ItemArray(columnA)
            Next
        Next
        Dim lastColumnAlphabet_04 As String = String.Empty
        ' An empty result table still yields a header row and a blank row at row 2, as long as it
        ' has columns.
        lastColumnAlphabet_04 = ExcelColName(Rendimientos.tb_resultado.Columns.Count)

        Dim datos_04 As String = String.Format("A2:{0}{1}", lastColumnAlphabet_04, Rendimientos.tb_resultado.Rows.Count + 2)
        objWS1 = CType(objWB.Sheets(1), Excel.Worksheet)
        objWS1(datos_04).Value2 = Datatable_04
        Dim colum_4 As Integer = 1
        For Each column4 As DataColumn In Rendimientos.tb_resultado.Columns
            objWS.Cells(1, colum_4).Value2 = column4.ColumnName.ToString
            colum_4 += 1
        Next

    End Sub

    ''' <summary>
    ''' Same export, with the source Resumen_Asunto.EjecutadoCertificadolineasContrato.
    ''' </summary>
    Public Sub imprimir_lineas_contrato()

        Dim app As Excel.Application = Nothing
        Dim objWB_ As Excel.Workbooks = Nothing
        Dim objWB As Excel.Workbook = Nothing
        Dim objWS As Excel.Worksheet = Nothing
        Dim objWS1 As Excel.Worksheet = Nothing
        Dim objR As Excel.Range = Nothing

        app = New Excel.Application
        app.Visible = True
        app.DisplayAlerts = False
        objWB_ = app.Workbooks
        objWB = objWB_.Add()
        'variable de control
        Dim tañoCtrl As Integer
        Dim letraCtrl As Integer
        Dim straux As String
        Threading.Thread.Sleep(5000)
        objWS = CType(objWB.Sheets(1), Excel.Worksheet)

        Dim Datatable_04(Resumen_Asunto.EjecutadoCertificadolineasContrato.Rows.Count, Resumen_Asunto.EjecutadoCertificadolineasContrato.Columns.Count) As Object
        For columnA = 0 To Resumen_Asunto.EjecutadoCertificadolineasContrato.Columns.Count - 1
            For rowA = 0 To Resumen_Asunto.EjecutadoCertificadolineasContrato.Rows.Count - 1
                Datatable_04(rowA, columnA) = Resumen_Asunto.EjecutadoCertificadolineasContrato.Rows(rowA).ItemArray(columnA)
            Next
        Next
        Dim lastColumnAlphabet_04 As String = String.Empty
        lastColumnAlphabet_04 = ExcelColName(Resumen_Asunto.EjecutadoCertificadolineasContrato.Columns.Count)

        Dim datos_04 As String = String.Format("A2:{0}{1}", lastColumnAlphabet_04, Resumen_Asunto.EjecutadoCertificadolineasContrato.Rows.Count + 2)
        objWS1 = CType(objWB.Sheets(1), Excel.Worksheet)
        ' The data range and the header loop both depend on the same Columns.Count, so adding or
        ' removing a column from the table keeps headers and data aligned.
        objWS1(datos_04).Value2 = Datatable_04
        Dim colum_4 As Integer = 1
        For Each column4 As DataColumn In Resumen_Asunto.EjecutadoCertificadolineasContrato.Columns
            objWS.Cells(1, colum_4).Value2 = column4.ColumnName.ToString
            colum_4 += 1
        Next

    End Sub

End Class
