' Fills Excel workbooks through Office Interop. generar_TNP_norravex opens a TNP template and
' writes two MySQL query results into it: executed-line rows, and per-classification totals of
' valuation lines. It then saves a copy under a per-contract folder. Both queries reuse the shared
' table tbl11. imprimirFiltroResumenSubcontratas copies the visible columns of the
' Subcontratas_Mantenimiento grid into a new, unsaved workbook and leaves Excel open.
Imports Microsoft.Office.Interop
Imports System.IO
Imports MySqlConnector
Partial Public Class Exportar

    ''' <summary>
    ''' Returns no value; its result is the workbook saved at the destination path. TNP selects the
    ''' valuation whose revisions are read, and id_not selects the executed rows.
    ''' </summary>
    Public Function generar_TNP_norravex(ByVal n_tnp As String, ByVal fecha As String, ByVal contrato As String, ByVal n_ot As String, descripcion As String, revision As String, TNP As Integer, id_not As Integer)

        Dim conexion As New Conexion

        Dim xls As Excel.Application = Nothing
        Dim xlsWorkbooks As Excel.Workbooks = Nothing
        Dim xlsWorkbook As Excel.Workbook = Nothing
        Dim xlsWorksheet As Excel.Worksheet = Nothing
        Dim xlsWorksheet_TNP As Excel.Worksheet = Nothing

        Dim rng As Excel.Range = Nothing

        Dim consulta As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
        Dim clasific As Integer = consulta.GetClasificacionSolvirel
        Dim path_base_origen As String
        ' Classification 16 uses the stops template; every other value uses the general one.
        If clasific = 16 Then
            path_base_origen = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\TNP\TNP_paradas.xlsx"

        Else
            path_base_origen = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\TNP\TNP.xlsx"

        End If

        ' Slashes in contract and OT become underscores so they cannot create extra folders; e.g.
        ' contract "A/1", OT "7/2", n_tnp "3" and revision "0" give ...\TNP\A_1\7_2_3_REV_0.xlsx.
        Dim path_base_destino As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\TNP\" + contrato.Replace("/", "_") + "\" + n_ot.Replace("/", "_") + "_" + n_tnp + "_REV_" + revision + ".xlsx"

        If Not Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\TNP\" + contrato.Replace("/", "_")) Then

            Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\TNP\" + contrato.Replace("/", "_"))

        End If

        xls = New Excel.Application()
        Try
        xls.Visible = True
        ' With alerts off, the later SaveAs replaces an existing file of the same name without
        ' prompting.
        xls.DisplayAlerts = False
        xlsWorkbooks = xls.Workbooks
        xlsWorkbook = xlsWorkbooks.Open(path_base_origen)

        If Not conexion.isOpen Then
            conexion.abrirConexion()

        End If


        Dim tabla_info_prec As String
        tabla_info_prec = "WITH e as (SELECT e.observaciones as texto, e.fecha, e.cantidad, e.id_ejecutado, e.linea FROM gstpr_prod_ejecutado AS e
WHERE e.fecha_eliminacion IS NULL AND e.linea = 5275 AND e.id_not= " & id_not & " ORDER BY e.fecha)
SELECT e.texto, DATE_FORMAT(e.fecha,'%d-%m-%Y') as fecha, p.linea, ROUND(p.precio_unitario, 2) AS P_U, ROUND(e.cantidad,2) as cantidad, ROUND((p.precio_unitario * e.cantidad),2) as Importe
                    FROM e 
                    LEFT JOIN gstpr_prod_preciario AS p ON e.linea=p.id_preciario
                    LEFT JOIN gstpr_lineas_valoracion AS lv ON p.id_preciario=lv.id_linea_preciario AND lv.fecha_eliminacion IS NULL AND lv.id_revision_valoracion IN (SELECT id_revision_valoracion FROM gstpr_prod_revision_valoraciones 
                    WHERE id_valoracion = " & TNP & ")"

        Dim adapt As New MySqlDataAdapter(tabla_info_prec, conexion.conexion)
        ' tbl11 is shared with the totals query below, so it is cleared before each Fill.
        tbl11.Clear()
        adapt.Fill(tbl11)

        'LLENA TABLA Datos 



        Dim arrayData(tbl11.Rows.Count - 1, 0) As Object
        ' The loop body runs once, with si_existe1 = 0, so arrayData holds only the texto column,
        ' one row per result row.
        Dim si_existe1 As Integer = 0
        Dim cont As Integer

        Do
            For cont = 0 To tbl11.Rows.Count - 1

                arrayData(cont, si_existe1) = tbl11.Rows(cont).ItemArray(si_existe1)

            Next cont
            si_existe1 += 1
        Loop While si_existe1 <= 0


        'LLENAMOS TABLA LINEAS DE VALORACION Y PRECIO

        Dim arrayData2(tbl11.Rows.Count, tbl11.Columns.Count - 2) As Object

        Dim row As Integer


        ' arrayData2 takes result columns 1 to 5 (fecha through Importe) shifted left by one; its
        ' extra last row stays empty.
        For column = 0 To tbl11.Columns.Count - 2
            For row = 0 To tbl11.Rows.Count - 1

                arrayData2(row, column) = tbl11.Rows(row).ItemArray(column + 1)
            Next
        Next
        System.Threading.Thread.Sleep(7000) 'esperamos 7 s

        Dim rango As String = String.Empty
        ' The second block ends at column number Columns.Count + 2; with six query columns that is
        ' 8, so the five values starting at D fill through the eighth column.
        rango = ExcelColName(tbl11.Columns.Count + 2)
        ' Data starts on row 15, below the headers written on row 14; e.g. 3 result rows give
        ' B15:B17 and D15 through row 17.
        Dim rngDatos As String = String.Format("B15:{0}{1}", "B", tbl11.Rows.Count + 14)
        Dim rngDatos2 As String = String.Format("D15:{0}{1}", rango, tbl11.Rows.Count + 14)

        xlsWorksheet_TNP = xlsWorkbook.Sheets("TNP")

        xlsWorksheet_TNP.Range(rngDatos).Value2 = arrayData
        xlsWorksheet_TNP.Range(rngDatos2).Value2 = arrayData2

        xlsWorksheet_TNP.Range("C5").Value = n_tnp
        ' The leading apostrophe makes Excel keep the date as text instead of converting it.
        xlsWorksheet_TNP.Range("C6").Value = "'" + fecha.ToString()
        xlsWorksheet_TNP.Range("H5").Value = contrato
        xlsWorksheet_TNP.Range("H7").Value = n_ot
        xlsWorksheet_TNP.Range("B11").Value = descripcion
        xlsWorksheet_TNP.Range("B14").Value = "Descripción"
        xlsWorksheet_TNP.Range("D14").Value = "Fecha"
        xlsWorksheet_TNP.Range("E14").Value = "Línea"
        xlsWorksheet_TNP.Range("F14").Value = "P. U."
        xlsWorksheet_TNP.Range("G14").Value = "Cantidad"
        xlsWorksheet_TNP.Range("H14").Value = "Importe"


        xlsWorksheet_TNP.Range(rngDatos).Font.Size = 9

        ' Rows 15 to 23 are formatted whatever number of rows was written.
        For i As Integer = 15 To 23

            Dim rng1 As String = String.Format("B{0}{1}{2}{3}", i, ":", "C", i)

            With xlsWorksheet_TNP.Range(rng1)

                .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenterAcrossSelection

                .EntireRow.AutoFit()
            End With

        Next


        'SUMATORIES TABLES

        Dim SUM_horas, SUM_Materiales, Sum_MedEle, Sum_PU As Double

        SUM_horas = 0
        SUM_Materiales = 0
        Sum_MedEle = 0
        Sum_PU = 0

        ' This query reads every undeleted valuation line of any revision of valuation TNP; the
        ' text falls back to the preciario description.
        tabla_info_prec = "SELECT IF(lv.texto is null, p.descripcion, lv.texto) AS texto, p.linea, p.precio_unitario AS P_U, lv.cantidad, (p.precio_unitario * lv.cantidad) as Importe, 
                    lv.horas, lv.clasificacion_trabajos as Clasif
                    FROM gstpr_lineas_valoracion AS lv
                    LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=lv.id_linea_preciario
                    WHERE lv.fecha_eliminacion IS NULL AND lv.id_revision_valoracion IN (SELECT id_revision_valoracion FROM gstpr_prod_revision_valoraciones 
                    WHERE id_valoracion = " & TNP & ")"

        Dim adapt2 As New MySqlDataAdapter(tabla_info_prec, conexion.conexion)

        tbl11.Clear()
        adapt2.Fill(tbl11)

        ' Hours are summed across all lines. Importe goes into one of three totals only when
        ' Clasif equals one of the three labels exactly; other classifications are left out. E.g.
        ' Importes 10 (Materiales) and 5 (Precios Unitarios) give H27 = 10, H28 = 0 and H29 = 5.
        For Each row2 As Object In tbl11.Rows()

            If Not IsDBNull(row2("horas")) Then SUM_horas = SUM_horas + Double.Parse(row2("horas"))


            If row2("Clasif") = "Materiales" Then

                If Not IsDBNull(row2("Importe")) Then SUM_Materiales = SUM_Materiales + Double.Parse(row2("Importe"))


            ElseIf row2("Clasif") = "Medios Elevación" Then
                If Not IsDBNull(row2("Importe")) Then Sum_MedEle = Sum_MedEle + Double.Parse(row2("Importe"))


            ElseIf row2("Clasif") = "Precios Unitarios" Then
                If Not IsDBNull(row2("Importe")) Then Sum_PU = Sum_PU + Double.Parse(row2("Importe"))

            End If

        Next
        xlsWorksheet_TNP.Range("C27").Value = SUM_horas
        xlsWorksheet_TNP.Range("H27").Value = SUM_Materiales
        xlsWorksheet_TNP.Range("H28").Value = Sum_MedEle
        xlsWorksheet_TNP.Range("H29").Value = Sum_PU

        ' SaveAs writes the filled copy to the destination, so the template file on disk is left
        ' unchanged.
        xlsWorkbook.SaveAs(path_base_destino)

        xlsWorkbook.Close()

        xls.DisplayAlerts = True
        xls.Quit()
        Catch
            ' On any failure the workbook closes without saving, Excel quits, and the original
            ' exception is rethrown to the caller.
            If xlsWorkbook IsNot Nothing Then xlsWorkbook.Close(False)
            xls.Quit()
            Throw
        End Try

    End Function
    Sub imprimirFiltroResumenSubcontratas()
        Dim xls As Excel.Application = Nothing
        Dim xlsWorkbooks As Excel.Workbooks = Nothing
        Dim xlsWorkbook As Excel.Workbook = Nothing
        Dim xlsWorksheet As Excel.Worksheet = Nothing
        Dim xlsWorksheet2 As Excel.Worksheet = Nothing
        Dim rng As Excel.Range = Nothing

        xls = New Excel.Application()
        xls.Visible = True
        xls.DisplayAlerts = False
        xlsWorkbooks = xls.Workbooks
        ' Add creates a blank workbook; it is not saved here, and Excel stays open for the user.
        xlsWorkbook = xlsWorkbooks.Add()
        System.Threading.Thread.Sleep(5000)

        ' The first sheet is fetched by position, so its localized name does not matter.
        xlsWorksheet = xlsWorkbook.Sheets(1)

        ' With no columns or no rows in the grid the method returns, leaving the empty workbook
        ' open.
        If Subcontratas_Mantenimiento.DataGridView1.Columns.Count = 0 Or Subcontratas_Mantenimiento.DataGridView1.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim ds As New DataSet


        ds.Tables.Add()


        Dim dr2 As DataRow
        Dim dt3 As DataTable
        Dim col1 As DataColumn
        Dim dr As DataRow
        Dim c, r As Integer

        ' Only visible grid columns are copied, using the header text as the column name, so those
        ' header texts must be unique for DataTable.
        For j As Integer = 0 To Subcontratas_Mantenimiento.DataGridView1.ColumnCount - 1
            If Subcontratas_Mantenimiento.DataGridView1.Columns(j).Visible Then ds.Tables(0).Columns.Add(Subcontratas_Mantenimiento.DataGridView1.Columns(j).HeaderText)
        Next

        For i As Integer = 0 To Subcontratas_Mantenimiento.DataGridView1.RowCount - 1
            dr2 = ds.Tables(0).NewRow
            ' c2 counts only visible columns, so each value lands in the compacted table position
            ' that matches its header.
            Dim c2 As Integer = 0
            For j As Integer = 0 To Subcontratas_Mantenimiento.DataGridView1.Columns.Count - 1
                If Subcontratas_Mantenimiento.DataGridView1.Columns(j).Visible Then
                    dr2(c2) = Subcontratas_Mantenimiento.DataGridView1.Rows(i).Cells(j).Value
                    c2 += 1
                End If

            Next
            ds.Tables(0).Rows.Add(dr2)
        Next

        dt3 = ds.Tables(0)


        'CABECERAS
        c = 0
        r = 0
        For Each col1 In dt3.Columns
            c += 1
            ' xls.Cells writes to the active sheet, which in the new workbook is the first sheet
            ' held in xlsWorksheet; headers go on row 1 and data starts on row 2.
            xls.Cells(1, c) = col1.ColumnName
        Next

        'COGEMOS LOS DATOS
        For Each dr In dt3.Rows
            r += 1
            c = 0
            For Each col1 In dt3.Columns
                c += 1
                xls.Cells(r + 1, c) = dr.Item(col1.ColumnName)
            Next
        Next

        xlsWorksheet.Columns.AutoFit()


        ' le damos formato a la tabla de excel
        rng = xlsWorksheet.Range("A2", ExcelColName(dt3.Columns.Count) & (dt3.Rows.Count() + 1))
        For Each rngCell As Object In rng
            ' Non-numeric values are trimmed of surrounding spaces.
            If IsNumeric(rngCell.Value) = False Then
                rngCell.Value = Trim(rngCell.Value)
            ElseIf TypeName(rngCell.Value) = "String" Then
                ' Adding and then subtracting 1 turns numeric text into a number, so Excel stores
                ' a numeric cell; e.g. the string "12" becomes 12.
                rngCell.Value = rngCell.Value + 1 - 1
            End If
        Next


        xls.Visible = True
    End Sub

End Class
