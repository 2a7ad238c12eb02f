' Reads a certifications workbook the user picks, through Excel automation, and compares its rows
' with the current matter's production orders in MySQL. It then shows, in Panel7, the workbook
' certifications the matter does not store yet, each with a checkbox for every uncertified order
' of the same OT. EventoClick handles those checkboxes: it writes or clears the certification on
' the row whose id is encoded in the checkbox name. A second routine fills a valuation template
' from one order's valuation lines and saves it in a folder named after the contract. Both
' routines need shared fields such as id_asunto_, tabla01, tbl10 and NOT_Cliente to be set before
' they are called.
Imports System.IO

Partial Public Class Exportar

    Sub leer_Archivo_certificacion_norravex_para_casar_unicos()

        Dim c As New Conexion
        Dim APP = CreateObject("Excel.Application")
        Dim libro = APP.Workbooks.Add
        ' Cancelling the dialog quits Excel before anything is read, so the database is left
        ' untouched.
        If Form_Produccion.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            APP.Quit()
            Exit Sub
        End If
        Dim archivo1 As String = Form_Produccion.OpenFileDialog1.FileName()
        ' The workbook is opened read-only, so the source file is never modified.
        libro = APP.Workbooks.Open(archivo1, True, True, , "")
        ' The workbook must contain a sheet named Certificaciones; APP.Worksheets resolves against
        ' the workbook just opened, because it is the active one.
        Dim hoja = APP.Worksheets("Certificaciones")

        Dim rows As Integer = hoja.Range("A1000000").End(-4162).Row
        Dim cols As Integer = hoja.Range("A1").End(-4161).Column

        ' The block starts at row 2 to skip the header row, and it spans columns 1 to cols, where
        ' cols is the last filled column of row 1.
        Dim celdas As Microsoft.Office.Interop.Excel.Range = hoja.Range(hoja.Cells(2, 1), hoja.Cells(rows, cols))

        Dim matriz As System.Array = celdas.Value
        ' The arrays hold rows slots for rows - 1 data rows, so the last slot stays Nothing. For
        ' example, data ending at sheet row 11 fills slots 0 to 9.
        Dim ots_fichero_certificaciones(rows - 1) As String
        Dim certificaciones_fichero_certificaciones(rows - 1) As String
        For xy As Integer = 0 To rows - 2
            ' Excel returns a 1-based array, so matriz(xy + 1, …) is sheet row xy + 2. The OT
            ' comes from the second-to-last column of the block and the certification from column
            ' 1. An empty cell in either column is read as an empty string.
            ots_fichero_certificaciones(xy) = Convert.ToString(matriz(xy + 1, cols - 1))

            certificaciones_fichero_certificaciones(xy) = Convert.ToString(matriz(xy + 1, 1))
        Next
        '_____________________________________________________________________________________________________________
        If Not c.isOpen Then
            c.abrirConexion()
        End If

        ' The candidates are rows of the current matter with orden 1 that are not deleted and have
        ' no certification yet, grouped per id_not.
        Dim CONSULTA As String = "SELECT
id_not,
n_ot,
MAX(orden) AS orden,
certificacion
FROM gstpr_prod_not
WHERE orden= 1 AND fecha_eliminacion IS NULL AND certificacion IS NULL AND id_asunto= " & id_asunto_ & " GROUP BY id_not"
        Dim sdap As New MySqlConnector.MySqlDataAdapter(CONSULTA, c.conexion)
        ' Clearing tabla01 first stops rows from an earlier run from being processed again.
        tabla01.Clear()
        sdap.Fill(tabla01)

        For Each pro As Object In tabla01.Rows
            Dim ot As String = pro("n_ot")
            Dim indexOT As Integer = Array.IndexOf(ots_fichero_certificaciones, ot) 'returns the position of the word, or -1 if it can't find it
            If indexOT <> -1 Then

                ' indexOT is a 0-based position in the OT array, so indexOT + 1 addresses the same
                ' sheet row in the 1-based matriz. When an OT is duplicated in the sheet, its
                ' first row wins.
                Dim certificacion As String = matriz(indexOT + 1, 1)

                ' The UPDATE also requires that column 13 of that same row equals the order's
                ' n_ot.
                Dim n_ot_certificaciones As String = matriz(indexOT + 1, 13)

                '-----------------
                If (pro("n_ot") = n_ot_certificaciones) Then
                    CONSULTA = "UPDATE gstpr_prod_not SET certificacion= @certificacion WHERE id_not= @id_not"
                    Dim cmd As New MySqlConnector.MySqlCommand(CONSULTA, c.conexion)
                    ' An empty certification cell comes back as Nothing and is stored as NULL.
                    cmd.Parameters.AddWithValue("@certificacion", IIf(IsNothing(certificacion), DBNull.Value, certificacion))
                    cmd.Parameters.AddWithValue("@id_not", CStr(pro("id_not")))
                    cmd.ExecuteNonQuery()
                End If

            End If
        Next

        Form_Produccion.Panel7.Visible = True
        ' Mono stacks a panel first shown after its form opened under the controls beside it.
        Form_Produccion.Panel7.BringToFront()
        Form_Produccion.Panel7.Location = New Point(715, 90)
        ' Walking backwards keeps the remaining indexes valid while the labels and checkboxes from
        ' a previous run, found by their tag, are disposed.
        For k As Integer = Form_Produccion.Panel7.Controls.Count - 1 To 0 Step -1
            Dim ctl As Control = Form_Produccion.Panel7.Controls(k)
            If "certificacion_faltante".Equals(ctl.Tag) Then
                ctl.Dispose()
            End If
        Next


        Dim consultasForm_Produccion As Consultas_Form_Produccion
        consultasForm_Produccion = New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)

        ' Both lists are reloaded after the updates above, so orders certified just now no longer
        ' get checkboxes.
        TodosNotSinCertificacion = consultasForm_Produccion.GetNot_sin_Certifcacion(id_asunto_)

        TodosN_CertificacionesAsunto = consultasForm_Produccion.GetN_CertifcacionesAsunto(id_asunto_)
        Dim certificaciones_list As New ArrayList

        For Each certificacion As Object In TodosN_CertificacionesAsunto.Rows
            certificaciones_list.Add(certificacion("Certificacion"))
        Next

        ' Each sheet certification not stored for the matter is listed once per sheet row, so a
        ' duplicated certification produces duplicate labels.
        Dim certificaciones_faltantes_list As New ArrayList
        For i As Integer = 0 To rows - 2
            If Not certificaciones_list.Contains(Convert.ToString(matriz(i + 1, 1))) Then
                certificaciones_faltantes_list.Add(Convert.ToString(matriz(i + 1, 1)))
            End If
        Next

        Dim tamanioFuente As Double = 9.75
        Dim alturaLabel As Integer = 15

        Dim contador As Integer = certificaciones_faltantes_list.Count
        For Each certificacion As Object In certificaciones_faltantes_list

            ' IndexOf returns the first sheet row holding that certification, and the label's OT
            ' comes from column 13 of that row.
            Dim indexcertificacion As Integer = Array.IndexOf(certificaciones_fichero_certificaciones, certificacion)
            Dim certificacion_label As String = matriz(indexcertificacion + 1, 1)
            Dim n_ot_certificacion_label As String = matriz(indexcertificacion + 1, 13)



            Dim label As New Label
            label.Name = certificacion_label
            label.Height = 24
            label.Width = 200
            ' Each missing certification gets its own line, starting at y 15 and moving down 30
            ' pixels per entry.
            label.Location = New Point(10, alturaLabel)
            label.Visible = True
            label.Tag = "certificacion_faltante"
            label.Text = certificacion_label & " " & n_ot_certificacion_label
            label.TextAlign = ContentAlignment.TopRight
            label.Font = New Font(False, tamanioFuente, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)

            Form_Produccion.Panel7.Controls.Add(label)

            ' Checkboxes start at x 230 and step 130 pixels right for each matching order. For
            ' example, the third one sits at x 490.
            Dim idChk As Integer = 230
            For Each not_a As Object In TodosNotSinCertificacion.Rows
                If (not_a("n_ot") = n_ot_certificacion_label) Then

                    Dim chk As New CheckBox

                    ' EventoClick reads the id before the first "_" and the certification after it,
                    ' so it must stay id_not_certification.
                    chk.Name = not_a("id_not") & "_" & certificacion_label
                    chk.Text = not_a("not_nueva")
                    chk.Location = New Point(idChk, alturaLabel)
                    chk.Tag = "certificacion_faltante"
                    AddHandler chk.Click, AddressOf EventoClick
                    Form_Produccion.Panel7.Controls.Add(chk)

                    idChk = idChk + 130

                End If
            Next

            '---------------------------------------------------------------

            alturaLabel = alturaLabel + 30

        Next
        c.cerrarConexion()

        ' The workbook is closed without saving, and alerts are turned off before Quit so Excel
        ' exits without prompting.
        libro.Close(False)
        APP.DisplayAlerts = False
        APP.Quit()
        hoja = Nothing
        libro = Nothing
        APP = Nothing
    End Sub
    Sub generar_valoracion_norravex()

        Dim c As New Conexion

        Dim libroExcel As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim libros As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim libro As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim hojaA As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim hojaR As Microsoft.Office.Interop.Excel.Range = Nothing

        Dim ruta_carpeta_plantilla_valoraciones As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\VALORACIONES\VALORACIONES.xls"
        ' Any "/" in the contract becomes "_" in both the folder and the file name. For example,
        ' contract A/1 gives VALORACIONES\A_1\A_1.xls.
        Dim ruta_carpeta_destino_valoraciones_norravex As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\VALORACIONES\" & NOT_Cliente.contrato_valoracion.Replace("/", "_") & "\" & NOT_Cliente.contrato_valoracion.Replace("/", "_") & ".xls"
        If Not Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\VALORACIONES\" & NOT_Cliente.contrato_valoracion.Replace("/", "_")) Then
            Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\VALORACIONES\" & NOT_Cliente.contrato_valoracion.Replace("/", "_"))
        End If

        libroExcel = New Microsoft.Office.Interop.Excel.Application()
        libroExcel.Visible = True
        libroExcel.DisplayAlerts = False
        libros = libroExcel.Workbooks

        libro = libros.Open(ruta_carpeta_plantilla_valoraciones)


        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' The empty literal columns pad each result row, so the values land in the template's
        ' column layout when the block is written starting at D15.
        Dim consulta As String = "SELECT
	p.linea,
	'' AS vacio,
	p.descripcion,
	'' AS vacio2,
	'' AS vacio3,
	'' AS vacio4,
	'' AS vacio5,
	'' AS vacio6,
	'' AS vacio7,
    p.unidad,
	n.n_ot,
	'' AS vacio8,
	v.cantidad,
	p.precio_unitario,
	( v.cantidad * p.precio_unitario ) AS importe 
FROM
	gstpr_lineas_valoracion AS v
	LEFT JOIN gstpr_prod_not AS n ON n.id_not = v.id_not
	LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario = v.id_linea_preciario 
WHERE v.fecha_eliminacion IS NULL AND v.id_not = " & NOT_Cliente.id_not_valoracion

        Dim sdap As New MySqlConnector.MySqlDataAdapter(consulta, c.conexion)

        tbl10.Clear()
        sdap.Fill(tbl10)
        ' By now the adapter has filled tbl10, and the data is copied from that table, not from
        ' the connection.
        If Not c.isOpen Then
            c.abrirConexion()
        End If

        ' The upper bounds give one row more than the table has, and that last row stays empty.
        ' The column count matches the result exactly.
        Dim data(tbl10.Rows.Count, tbl10.Columns.Count - 1) As Object
        Dim columnas As Integer
        Dim filas As Integer

        For columnas = 0 To tbl10.Columns.Count - 1
            For filas = 0 To tbl10.Rows.Count - 1
                data(filas, columnas) = tbl10.Rows(filas).ItemArray(columnas)
            Next
        Next

        Threading.Thread.Sleep(7000)
        Dim columna As String = String.Empty
        columna = ExcelColName(tbl10.Columns.Count + 3)
        ' With 15 result columns and 3 rows, the target runs from D15 to the column numbered 18 on
        ' row 17, which fits data's column width.
        Dim columna_final As String = String.Format("D15:{0}{1}", columna, tbl10.Rows.Count + 14)


        hojaA = libro.Sheets("Imputaciones")
        ' Assigning the 2-D array writes the whole block in one call instead of cell by cell.
        hojaA.Range(columna_final).Value2 = data
        hojaA.Range("S10").Value = NOT_Cliente.fecha_valoracion
        hojaA.Range("O9").Value = NOT_Cliente.id_not_valoracion
        hojaA.Range("D10").Value = NOT_Cliente.contrato_valoracion
        hojaA.Range("O8").Value = NOT_Cliente.tag_valor_norravex
        hojaA.Range("F9").Value = NOT_Cliente.descripcion_valor_norravex
        hojaA.Range("S15").Value = NOT_Cliente.total_horas
        ' DisplayAlerts was turned off when Excel started, so SaveAs replaces an existing file of
        ' the same name without asking.
        libro.SaveAs(ruta_carpeta_destino_valoraciones_norravex)

        libro.Close()
        libroExcel.DisplayAlerts = True
        libroExcel.Quit()
        c.cerrarConexion()
        '_____________________________________FIN DE GENERAR VALORACIONES

    End Sub

    Sub EventoClick(ByVal sender As Object, e As EventArgs)
        Dim c As New Conexion
        Dim chk As CheckBox = DirectCast(sender, CheckBox)

        ' For the name 57_C_12, not_nueva is C_12 (everything after the first underscore) and
        ' idNot is 57.
        Dim not_nueva As String = chk.Name.Substring(chk.Name.IndexOf("_") + 1)
        Dim idNot As Integer = chk.Name.Split("_")(0)

        If Not c.isOpen Then
            c.abrirConexion()
        End If

        Dim CONSULTA As String = "UPDATE gstpr_prod_not SET certificacion= @certificacion WHERE id_not= " & idNot
        Dim cmd As New MySqlConnector.MySqlCommand(CONSULTA, c.conexion)
        ' Checking the box stores the certification. Unchecking it sets the column back to NULL.
        cmd.Parameters.AddWithValue("@certificacion", IIf(chk.Checked, not_nueva, DBNull.Value))
        cmd.ExecuteNonQuery()

        ' Each click opens and closes its own connection, independent of the one used while
        ' building the panel.
        c.cerrarConexion()
    End Sub

End Class
