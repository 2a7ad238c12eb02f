' Builds two Office outputs from the production database: a Word letter listing one order's
' details, and an Excel activity summary for the current asunto. imprimir_carta_valoracion asks
' for a Word file and appends one line per row returned for the order selected in
' Form_Produccion.ComboBox5. It then saves the letter to a fixed path. excel_resumen_t_actividad
' opens a new visible workbook and stacks three blocks on its first sheet: invoiced, pending
' invoicing and pending completion. Each block holds a per-period total table from column A and a
' per-activity-type breakdown from column E, filled through the class tables tbl1 and tbl2 and the
' value id_asunto_. ExcelColName turns a column count into the letters those range addresses need.
Imports Word = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel
Imports oficigo = Microsoft.Office.Interop
Imports MySqlConnector
Imports System.Security.Cryptography
Imports System.Threading

Partial Public Class Exportar


    Sub imprimir_carta_valoracion()

        Dim conect As New Conexion
        Dim datas As MySqlDataReader

        ' Word starts before the file dialog, so a cancelled dialog must call Quit to close this
        ' instance.
        Dim appWord As Word.Application = DirectCast(CreateObject("Word.Application"), Word.Application)
        Dim docs As Word.Documents = appWord.Documents
        Dim dts As Word.Document

        ' This blank document's reference is overwritten when the chosen file is opened below.
        dts = docs.Add()

        If Form_Produccion.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            appWord.Quit()
            Exit Sub
        End If

        Dim archivo As String = Form_Produccion.OpenFileDialog1.FileName
        ' The chosen file is opened read-only; the loop below adds the rows of the chosen order to it
        ' and the letter is saved as archivoDestino.
        dts = appWord.Documents.Open(archivo, True, True, , "")

        ' Every run saves to this same path.
        Dim archivoDestino As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\CARTA_VALORACION.docx"

        ' The connection is opened only if needed and is closed after Word has quit.
        If Not conect.isOpen Then conect.abrirConexion
        Dim sql_carta As String
        sql_carta = "SELECT
n.fecha_fin,
n.n_ot,
n.descripcion,
n.carta_valoracion,
n.horas_previstas,
pf.cantidad
FROM gstpr_prod_not AS n
LEFT JOIN gstpr_prod_previsto_a_fin AS pf ON pf.id_not=n.id_not AND pf.fecha_eliminacion IS NULL
WHERE n.id_not = @id_not"

        Dim dta_2 As New MySqlDataAdapter(sql_carta, conect.conexion)
        ' The order id comes from the selected value of ComboBox5. Because of the LEFT JOIN, an
        ' order with no live forecast row still gives one row with an empty cantidad, and several
        ' forecast rows give several lines.
        dta_2.SelectCommand.Parameters.AddWithValue("@id_not", Form_Produccion.ComboBox5.SelectedValue)

        datas = dta_2.SelectCommand.ExecuteReader()

        While datas.Read
            ' Each row becomes a new line prefixed by a line feed, with fields joined by " - " and
            ' fecha_fin shown as day/month/year.
            dts.Content.InsertAfter(vbLf & datas("n_ot") & " - " & datas("descripcion").ToString() & " - " & Format(datas("fecha_fin"), "dd/MM/yyyy") & " - " &
                                    datas("carta_valoracion").ToString() & " - " & datas("horas_previstas").ToString() & " - " & datas("cantidad").ToString())
        End While
        ' The reader is closed before saving, and the connection is freed only at the end.
        datas.Close()
        dts.SaveAs2(archivoDestino)
        dts.Close()
        appWord.Quit()

        conect.cerrarConexion()
        Exit Sub


    End Sub


    Sub excel_resumen_t_actividad()

        Dim conect As New Conexion

        Dim AppExcel As Excel.Application = Nothing
        Dim libros_De_trabajo As Excel.Workbooks = Nothing
        Dim libro_De_trabajo As Excel.Workbook = Nothing
        Dim Hoja_de_calculo As Excel.Worksheet = Nothing
        Dim Hoja_de_calculo_2 As Excel.Worksheet = Nothing
        Dim oRng As Excel.Range = Nothing

        AppExcel = New Microsoft.Office.Interop.Excel.Application()
        AppExcel.Visible = True
        ' With alerts off, Excel shows no prompts while the sheet is filled.
        AppExcel.DisplayAlerts = False
        libros_De_trabajo = AppExcel.Workbooks
        libro_De_trabajo = libros_De_trabajo.Add()


        ' Waits five seconds after adding the workbook before its first sheet is read.
        Thread.Sleep(5000)

        ' The first sheet is fetched by position, so its localized name does not matter.
        Hoja_de_calculo = libro_De_trabajo.Sheets(1)

        If Not conect.isOpen Then conect.abrirConexion

        Dim sql_resumen As String
        Dim sql_resumen_2 As String
        Dim cc As String

        For i As Integer = 1 To 3

            ' Each later block starts two rows below the last filled cell in column A, leaving one
            ' blank row. On the first pass the sheet
            ' is empty, End(xlUp) stops at row 1, and the first title goes in A1.
            Dim lastRow_2 As Integer = Hoja_de_calculo.Range("A1000000").End(Excel.XlDirection.xlUp).Row
            ' Example: in block 1 the title is in A1, headers in row 2 and data from row 3. With
            ' four periods, data fills rows 3–6, so block 2 starts at row 8 (6 + 2).
            If i > 1 Then lastRow_2 += 2

            If i = 1 Then
                Hoja_de_calculo.Cells(lastRow_2, "A") = "RESUMEN ORDENES FACTURADAS"
            ElseIf i = 2 Then
                Hoja_de_calculo.Cells(lastRow_2, "A") = "RESUMEN ORDENES PENDIENTE DE FACTURAR"
            ElseIf i = 3 Then
                Hoja_de_calculo.Cells(lastRow_2, "A") = "RESUMEN ORDENES PENDIENTE DE TERMINAR"
            End If

            Hoja_de_calculo.Cells(lastRow_2 + 1, "A") = "PERIODO"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "B") = "TOTAL OT's"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "C") = "IMPORTE PERIODO"

            Hoja_de_calculo.Cells(lastRow_2 + 1, "E") = "PERIODO"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "F") = "Ordinario (R-M)"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "G") = "Servicios (SV)"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "H") = "Auxilios (1O-1I)"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "I") = "Paradas (P-D)"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "J") = "Grandes Reparaciones (BB)"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "K") = "Siniestros (6S)"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "L") = "Inversiones (I)"
            Hoja_de_calculo.Cells(lastRow_2 + 1, "M") = "Suma_parciales"

            ' All three filters skip deleted orders. Case 1 takes finished orders with a
            ' certification that appear in certificado for the asunto; case 2 takes finished
            ' orders with no certification; case 3 takes orders not yet finished.
            Select Case i

                Case 1
                    cc = " WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT
c.id_not FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"

                Case 2
                    cc = " WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NULL AND n.id_asunto= @id_asunto"

                Case 3
                    cc = " WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NULL AND n.id_asunto= @id_asunto"

            End Select

            ' The inner query groups by order and price line, giving one quantity and unit price
            ' per certified line. The outer query groups by the text period "year-month", counts
            ' distinct orders and sums quantity times price. Sorting uses the numeric year and
            ' month, because the text "2023-10" would sort before "2023-2".
            sql_resumen = "SELECT
	x.PERIODO,
COUNT(DISTINCT x.id_not) AS Total_OT,
SUM(x.cantidad*x.precio_unitario) AS certificado
FROM
(SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot,
n.id_not,
c1.cantidad,
p1.precio_unitario,
SUM(p.hcl) AS hcl
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=n.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea AND c1.asunto= @id_asunto" & cc & " 
GROUP BY n.id_not, p1.id_preciario) AS x
GROUP BY x.PERIODO ORDER BY x._AÑO, x._MES"

            Dim dta0 As New MySqlDataAdapter(sql_resumen, conect.conexion)
            ' The single parameter covers both places where @id_asunto appears, the join condition
            ' and the filter in cc.
            dta0.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)

            ' Clearing first stops the previous block's rows from being written again.
            tbl1.Clear()
            dta0.Fill(tbl1)

            ' The upper bound Rows.Count gives the array one spare empty row. This matches the
            ' target range, which also ends one row past the data.
            Dim arrayData(tbl1.Rows.Count, tbl1.Columns.Count - 1) As Object

            For columns As Integer = 0 To tbl1.Columns.Count - 1
                For rows As Integer = 0 To tbl1.Rows.Count - 1
                    arrayData(rows, columns) = tbl1.Rows(rows).ItemArray(columns)
                Next
            Next

            Hoja_de_calculo = libro_De_trabajo.Sheets(1)
            Dim cl = String.Empty
            ' The first query returns three columns, so ExcelColName(3) gives "C" and the address
            ' is, for example, A3:C7 for four periods.
            cl = ExcelColName(tbl1.Columns.Count)
            Dim AutoRange = String.Format("A{0}:{1}{2}", lastRow_2 + 2, cl, tbl1.Rows.Count + (lastRow_2 + 2))
            Hoja_de_calculo.Range(AutoRange, Type.Missing).Value2 = arrayData

            'tabla 2
            sql_resumen_2 = "SELECT
z.*,
(z.`Ordinario (R-M)` + z.`Servicios (SV)` + z.`Auxilios (1O-1I)` + z.`Paradas (P-D)` + z.`Grandes Reparaciones (BB)` + z.`Siniestros (6S)` + z.`Inversiones (I)`) as Suma_parciales
FROM
(SELECT
x.PERIODO,
SUM(IF(x.t_act=2 or x.t_act=7 or x.t_act=4 or x.t_act=14 or x.t_act=12 or x.t_act=20, x.cantidad*x.precio_unitario, 0)) AS `Ordinario (R-M)`,
SUM(IF(x.t_act=8, x.cantidad*x.precio_unitario, 0)) AS `Servicios (SV)`,
SUM(IF(x.t_act=3 or x.t_act=11, x.cantidad*x.precio_unitario, 0)) AS `Auxilios (1O-1I)`,
SUM(IF(x.t_act=5 or x.t_act=6 or x.t_act=9 or x.t_act=15 or x.t_act=16 or x.t_act=19 or x.t_act=21 or x.t_act=22 or x.t_act=23 or x.t_act=24 or x.t_act=25, x.cantidad*x.precio_unitario, 0)) AS `Paradas (P-D)`,
SUM(IF(x.t_act=1, x.cantidad*x.precio_unitario, 0)) AS `Grandes Reparaciones (BB)`,
SUM(IF(x.t_act=17, x.cantidad*x.precio_unitario, 0)) AS `Siniestros (6S)`,
SUM(IF(x.t_act=13, x.cantidad*x.precio_unitario, 0)) AS `Inversiones (I)`
FROM
(SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot,
n.id_not,
c1.cantidad,
p1.precio_unitario,
ta.id_tipo_actividad_cliente AS t_act,
SUM(p.hcl) AS hcl
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=n.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea AND c1.asunto= @id_asunto
LEFT JOIN gstpr_prod_tipo_actividad_cliente as ta ON ta.id_tipo_actividad_cliente=n.tipo_actividad
" & cc & "
GROUP BY n.id_not, p1.id_preciario) AS x
GROUP BY x.PERIODO ORDER BY x._AÑO, x._MES) AS z"

            ' This query splits the same amounts into seven columns by activity type and adds them
            ' as Suma_parciales. Types in none of the lists, or orders with no type, add to no
            ' column, so Suma_parciales can fall short of the total in column C.
            Dim dta As New MySqlDataAdapter(sql_resumen_2, conect.conexion)
            dta.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)

            tbl2.Clear()
            dta.Fill(tbl2)

            Dim arrayData_2(tbl2.Rows.Count, tbl2.Columns.Count - 1) As Object

            For c As Integer = 0 To tbl2.Columns.Count - 1
                For r As Integer = 0 To tbl2.Rows.Count - 1
                    arrayData_2(r, c) = tbl2.Rows(r).ItemArray(c)
                Next
            Next
            Dim cl_2 = String.Empty
            ' The breakdown has 9 columns and the totals 3, so 9 + 3 + 1 = 13 gives "M". E through
            ' M is 9 columns, matching the array width and the headers written in E–M.
            cl_2 = ExcelColName(tbl2.Columns.Count + tbl1.Columns.Count + 1)
            Dim AutoRange_2 = String.Format("E{0}:{1}{2}", lastRow_2 + 2, cl_2, tbl2.Rows.Count + (lastRow_2 + 2))
            Hoja_de_calculo.Range(AutoRange_2, Type.Missing).Value2 = arrayData_2

        Next

        ' Only the connection is closed here. The workbook stays open and visible, unsaved, for
        ' the user.
        conect.cerrarConexion()

    End Sub


    Public Function ExcelColName(ByVal Col As Integer) As String
        If Col < 0 And Col > 256 Then
            MsgBox("Invalid Argument", MsgBoxStyle.Critical)
            Return Nothing
        End If
        ' Numbers 1–26 map straight to letters by adding 64 to the code: 1 gives "A" and 26 gives
        ' "Z".
        If Col <= 26 Then
            ExcelColName = Chr(Col + 64)
        Else
            Dim icol1 As Short
            Dim icol2 As Short
            ' Example: 28 gives remainder 2 and quotient 1, which is "AB". A zero remainder is
            ' read as "Z" borrowed from the quotient, so 52 gives 26 and 1, which is "AZ". Two
            ' letters reach 702 ("ZZ").
            icol2 = Col Mod 26
            icol1 = Col \ 26
            If icol2 = 0 Then
                icol2 = 26
                icol1 = icol1 - 1
            End If
            ExcelColName = Chr(icol1 + 64) & Chr(icol2 + 64)
        End If
    End Function

End Class
