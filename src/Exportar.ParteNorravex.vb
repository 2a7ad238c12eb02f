' Fills the "NUEVO PARTE NORRAVEX" sheet of a macro-enabled workbook with one day's production
' rows for one matter, read from MySQL. The single method opens Excel and the workbook, fills tbl4
' from a parameterized query, copies it into a 2-D array and writes that array to the sheet in one
' assignment starting at DC3, then sets header cells from Form_Produccion. A Finally block closes
' the connection, the workbook and Excel on both success and failure.
Imports System.Threading
Imports MySqlConnector
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports System.IO.Directory
Imports System.Drawing.Printing
Imports Renci.SshNet
Imports Renci.SshNet.Common
Imports OutlookApp = Microsoft.Office.Interop.Outlook.Application

Partial Public Class Exportar

    'CONTEMPLA AND PROD.NOCTURNA
    Public Sub generar_parte_norravex()

        Dim cnn As New Conexion
        Dim xlApp As Excel.Application = Nothing
        Dim xlWorkBooks As Excel.Workbooks = Nothing
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim obrero As Excel.Worksheet = Nothing
        Dim xlHoja_historico As Excel.Worksheet = Nothing
        Dim xlRange_historico As Excel.Range = Nothing

        Dim libro_bi As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\GESTION_PARADAS.xlsm"

        Try
        xlApp = New Excel.Application
        xlApp.Visible = True
        xlApp.DisplayAlerts = False
        xlWorkBooks = xlApp.Workbooks
        xlWorkBook = xlWorkBooks.Open(libro_bi)

        If cnn.isOpen = False Then
            cnn.abrirConexion()
        End If

        ' Name and DNI come from empleados when a match exists, otherwise from the non-Solvirel
        ' employee table; NOMBRE2 then holds the subcontractor code. Because the WHERE tests
        ' pn.fecha_eliminacion, rows without a matching order are dropped despite the LEFT JOIN.
        ' The column order fixes the sheet column each field lands in.
        Dim consulta As String = "SELECT 
p.id_jefeequipo AS `J.E.`,
i.codigo_improd AS COD_PERDIDAS,
p.fecha AS FECHA,
If(e.nombre_completo IS NULL, en.nombre_completo, e.nombre_completo) AS NOMBRE,
p.hcl AS HCL,
IF(p.id_tipohora=1, 'N', 'E') AS `TIPO HORA`,
IF(p.Nocturno=1, 'S', 'N') AS NOCTURNO,
pn.descripcion AS DESCRIPCION,
pn.n_ot AS ST,
If(e.nombre_completo IS NULL, sc.cod_norravex, 'SOLVIREL') AS NOMBRE2,
IF(e.dni_sf IS NULL, en.dni, e.dni_sf) AS DNI,
p.grabar_cliente AS GRABAR,
pc.categoria_cliente AS `CATEG.`,
ps.cod_supervisor AS SUPERVISOR,
cc.contrato AS N_CONTRATO,
IF(p.Nocturno=1, 'S', 'S') AS ESTADO
FROM gstpr_prod_produccion AS p
LEFT JOIN empleados AS e ON e.cod_empleado=p.id_empleado
LEFT JOIN gstpr_prod_empleados_no_solvirel AS en ON en.id_empleado_no_solvirel=p.id_empleado
LEFT JOIN gstpr_prod_subcontratistas AS sc ON sc.id_empresa_subcontratista=en.id_empresa_subcontratista
LEFT JOIN gstpr_prod_contrato_cliente AS cc ON cc.id_asunto=p.id_asunto
LEFT JOIN gstpr_prod_empleadosmeisa AS em ON em.obra_generica=cc.obra_generica AND (em.id_empleados=p.id_empleado OR em.id_empleado_no_solvirel=p.id_empleado)
LEFT JOIN gstpr_prod_not AS pn ON pn.id_not=p.id_not
LEFT JOIN gstpr_prod_supervisores AS ps ON ps.id_supervisor=pn.id_supervisor
LEFT JOIN gstpr_prod_categorias_clientes AS pc ON pc.id_categoria_cliente=em.Categoria_zalreto
LEFT JOIN gstpr_prod_codigo_improductivo AS i ON i.id_cod_improductivo =p.id_codigo_improductivo 
WHERE p.id_asunto= @id_asunto AND pn.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL AND p.fecha= @fecha ORDER BY ST"

        Dim ds As MySqlDataAdapter = New MySqlDataAdapter(consulta, cnn.conexion)
        ds.SelectCommand.Parameters.AddWithValue("@id_asunto", CStr(Form_Produccion.id_asunto_parterepsol))
        ds.SelectCommand.Parameters.AddWithValue("@fecha", Form_Produccion.fecha_parterepsol)
        tbl4.Clear()
        ds.Fill(tbl4)
        cnn.cerrarConexion()

        ' Upper bounds give one spare row: 5 rows and 16 columns make a 6 x 16 array, and only the
        ' top 5 rows fit the target range.
        Dim matriz(tbl4.Rows.Count, tbl4.Columns.Count - 1)

        Dim i4 As Integer
        Dim fila As Integer

        For i4 = 0 To tbl4.Columns.Count - 1
            For fila = 0 To tbl4.Rows.Count - 1
                matriz(fila, i4) = tbl4.Rows(fila).ItemArray(i4)
            Next
        Next

        Thread.Sleep(7000)

        Dim letra_columna As String = String.Empty
        ' DC is column 107, so the block ends at column count + 106, e.g. 16 columns end at column
        ' 122.
        letra_columna = ExcelColName(tbl4.Columns.Count + 106)

        ' Data starts at row 3, so 5 rows give DC3 through row 7.
        Dim rango_tabla As String = String.Format("DC3:{0}{1}", letra_columna, tbl4.Rows.Count + 2)

        obrero = xlWorkBook.Sheets("NUEVO PARTE NORRAVEX")

        ' Clearing the table first keeps rows from an earlier run from staying below shorter new
        ' data.
        obrero.Range("Tabla912").Rows.Delete()

        ' With no rows the range would end at row 2, above its start.
        If tbl4.Rows.Count > 0 Then
            obrero.Range(rango_tabla).Value2 = matriz
        End If

        obrero.Range("EH2").Value = Form_Produccion.fecha_parterepsol
        obrero.Range("EG2").Value = Form_Produccion.n_ot_parterepsol
        obrero.Range("EI2").Value = Form_Produccion.contrato_parterepsol
        obrero.Range("N1").Value = Form_Produccion.tipo_parterepsol
        obrero.Range("DZ1").Value = "1"

        Finally
            ' The connection is already closed after the fill, so this only acts when an earlier
            ' step threw.
            If cnn.isOpen Then cnn.cerrarConexion()
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close()
            If xlApp IsNot Nothing Then xlApp.Quit()
        End Try

    End Sub
End Class
