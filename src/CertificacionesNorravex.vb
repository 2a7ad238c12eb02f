' Builds certification workbooks in Excel for the work orders (OTs) of one subject, using the
' MySQL tables for work orders, certified lines, price lines and production hours. The public
' entry point, certificacion, chooses one of three modes: all OTs ending on a date, a single OT,
' or preventive OTs in a date range. It fills TablaCertificaciones with the OTs to process, then
' one of the guardar methods copies rows into a template workbook and saves a copy per OT or per
' period. The date and single-OT modes also write a summary workbook through
' listado_certificaciones first. The preventive mode first inserts distributed hour quantities as
' certified lines and then reads them back into the sheet.
Imports System.IO
Imports MySqlConnector

Public Class CertificacionesNorravex
    Public _auth_id As String

    Public _permisos As ArrayList

    ''' <summary>
    ''' Work order id given to the constructor; used for the single-OT branch and for the OT name
    ''' shown in messages.
    ''' </summary>
    Public id_not As Integer

    ''' <summary>
    ''' Subject id that restricts every listing and price-line query in this class to one subject.
    ''' </summary>
    Public asunto As Integer

    Public subcontratista As Integer

    Public id_cliente As Integer

    ''' <summary>
    ''' The listing tables are cleared and refilled on each call, and the filling method returns
    ''' this same object, so callers share it rather than getting a copy.
    ''' </summary>
    Public ListadoCertifFechaFin As DataTable = New DataTable

    Public ListadoCertifOt As DataTable = New DataTable

    Public ListadoCertifPreventivo As DataTable = New DataTable

    Public TablaOtIncluidasCertifPreventivo As DataTable = New DataTable

    ''' <summary>
    ''' Scratch tables for the sheet dumps; tbl5 and tbl6 are overwritten with the table returned by
    ''' tabla_ot_incluidas_certif_preventivo.
    ''' </summary>
    Private tbl5 As DataTable = New DataTable

    Private tbl6 As DataTable = New DataTable

    Private tbl7 As DataTable = New DataTable

    Private resultado_tb As DataTable

    ''' <summary>
    ''' Rows that the guardar methods loop over; certificacion sets it from one of the three listing
    ''' methods.
    ''' </summary>
    Public TablaCertificaciones As DataTable = New DataTable

    ''' <summary>
    ''' Each Excel method declares locals with these same names, so those methods never read or
    ''' write these fields.
    ''' </summary>
    Private xlsApp1 As Microsoft.Office.Interop.Excel.Application = Nothing

    Private xlsWorkBooks1 As Microsoft.Office.Interop.Excel.Workbooks = Nothing

    Private xlsWB1 As Microsoft.Office.Interop.Excel.Workbook = Nothing

    ''' <summary>
    ''' asunto and id_cliente arrive as strings and are converted implicitly to the Integer fields;
    ''' a non-numeric string throws an InvalidCastException.
    ''' </summary>
    Public Sub New(asunto As String, _auth_id As String, id_cliente As String, id_not As Integer)
        Me.id_not = id_not
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
    End Sub

    ''' <summary>
    ''' Opens its own connection, reads n_ot for the given work order and closes again; if no row
    ''' matches, the returned string stays Nothing.
    ''' </summary>
    Private Function nombre_ot(id_not) As String
        Dim conexionX As Conexion
        conexionX = New Conexion
        Dim ot As String
        Dim mc As MySqlConnector.MySqlDataReader

        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If

        Dim consult As String = "SELECT n.n_ot FROM gstpr_prod_not AS n 
WHERE n.id_not= " & id_not
        Dim adaptador As New MySqlDataAdapter(consult, conexionX.conexion)
        mc = conexionX.consulta(consult)

        ' If several rows came back, the last one read wins.
        While mc.Read
            ot = mc.Item("n_ot")
        End While

        mc.Close()
        conexionX.cerrarConexion()
        Return ot

    End Function
    ''' <summary>
    ''' rbuton2 must match one of three captions exactly, "Fecha Fin", "Nº OT" or "Preventivo"; any
    ''' other text leaves the method with nothing done after the lookups. f_inicio and f_fin are
    ''' used only in the preventive branch and must parse with CDate there.
    ''' </summary>
    Sub certificacion(rbuton2 As String, f_parteNorravex As String, f_inicio As String, f_fin As String)

        Dim ot As String = nombre_ot(id_not)

        Dim contrato As String
        Dim cod_contratista As String
        Dim mensaje As String
        Dim conexionX As New Conexion
        Dim mc As MySqlDataReader

        ' Contract number and contractor code for the subject; if several rows exist, the last one
        ' read is used.
        Dim consult2 As String = "SELECT cc.contrato, cc.cod_contratista FROM gstpr_prod_contrato_cliente AS cc 
WHERE cc.id_asunto= " & asunto

        Dim adaptador As New MySqlDataAdapter(consult2, conexionX.conexion)
        mc = conexionX.consulta(consult2)

        While mc.Read
            contrato = mc.Item("contrato")
            cod_contratista = mc.Item("cod_contratista")
        End While

        mc.Close()
        conexionX.cerrarConexion()

        ' Date mode lists non-preventive OTs with this end date whose certified total is above
        ' zero, writes the summary, then one workbook per OT.
        If rbuton2 = "Fecha Fin" Then

            mensaje = "Se van a generar las certificaciones de las OT's con fecha de fin " & f_parteNorravex & " y con importe mayor que 0."
            MsgBox(mensaje)
            TablaCertificaciones = listado_certif_fecha_fin(f_parteNorravex)
            ' The summary is saved under the contract folder with the date as the file name, so it
            ' must run before the per-OT files only because both share that folder; the directory
            ' check in each method creates it if missing.
            listado_certificaciones(contrato, f_parteNorravex)

            guardar_certificacion_norravex(contrato, f_parteNorravex, cod_contratista)
        ElseIf rbuton2 = "Nº OT" Then
            mensaje = "Se va a generar la certificación de la OT " & ot
            MsgBox(mensaje)
            TablaCertificaciones = listado_certif_ot(id_not)
            ' The summary is still named after f_parteNorravex, so in this mode the date selects
            ' the file name while the listing query filters by that same date.
            listado_certificaciones(contrato, f_parteNorravex)
            guardar_certificacion_norravex(contrato, f_parteNorravex, cod_contratista)
        ElseIf rbuton2 = "Preventivo" Then
            MsgBox("Se va a generar la certificación de trabajos de Preventivo del periodo comprendido entre el " & Format(CDate(f_inicio), "dd-MM-yyyy") & " y el " & Format(CDate(f_fin), "dd-MM-yyyy"))

            TablaCertificaciones = listado_certif_preventivo(f_inicio, f_fin)

            ' The preventive mode writes no summary workbook; it inserts distributed quantities
            ' and produces a single period workbook.
            guardar_certificacion_norravex_PREVENTIVO(f_inicio, f_fin, contrato)
        End If

    End Sub
    ''' <summary>
    ''' The inner query sums quantity times unit price of non-deleted certified lines per OT,
    ''' excluding type 9 OTs. OTs with no certified lines get a NULL total, and NULL &gt; 0 is not
    ''' true, so the outer filter drops them along with zero totals. The total column itself is not
    ''' returned.
    ''' </summary>
    Private Function listado_certif_fecha_fin(ByVal f_fin As String) As DataTable
        Dim conexionX As New Conexion

        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If

        Dim consult As String = "SELECT z.id_not, z.n_ot, z.orden, z.fecha, z.fecha_fin, z.cod_supervisor FROM(
SELECT n.id_not, n.n_ot, n.orden, n.fecha, n.fecha_fin, s.cod_supervisor, sum(c.cantidad*p.precio_unitario) as total FROM gstpr_prod_not AS n 
LEFT JOIN gstpr_prod_supervisores AS s ON s.id_supervisor=n.id_supervisor 
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not and c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto =" & asunto & " AND fecha_fin = @f_fin AND n.id_tipo_not <> 9  GROUP BY n.id_not)as z
WHERE z.total > 0"

        Dim adaptador As New MySqlDataAdapter(consult, conexionX.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@f_fin", f_fin)

        ' Clearing first keeps rows from an earlier call out of the result.
        ListadoCertifFechaFin.Clear()
        adaptador.Fill(ListadoCertifFechaFin)

        conexionX.cerrarConexion()

        Return ListadoCertifFechaFin

    End Function
    ''' <summary>
    ''' Returns at most the one OT with this id, if it is live, belongs to the subject and is not of
    ''' type 9.
    ''' </summary>
    Private Function listado_certif_ot(ByVal id_not As Integer) As DataTable
        Dim conexionX As New Conexion

        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If

        Dim consult As String = "Select n.id_not, n.n_ot, n.orden, n.fecha, n.fecha_fin, s.cod_supervisor FROM gstpr_prod_not As n LEFT JOIN gstpr_prod_supervisores As s On s.id_supervisor=n.id_supervisor 
WHERE n.fecha_eliminacion Is NULL And n.id_asunto = " & asunto & " And n.id_not = '" & id_not & "' AND n.id_tipo_not <> 9"

        Dim adaptador As New MySqlDataAdapter(consult, conexionX.conexion)

        ListadoCertifOt.Clear()
        adaptador.Fill(ListadoCertifOt)

        conexionX.cerrarConexion()

        Return ListadoCertifOt

    End Function
    ''' <summary>
    ''' Lists type 9 (preventive) OTs whose end date falls in the inclusive range, with the sum of
    ''' their production hours. An OT with no production rows still passes the IS NULL test on the
    ''' joined column, so it appears with hcl as NULL.
    ''' </summary>
    Private Function listado_certif_preventivo(ByVal f_inicio As String, ByVal f_fin As String) As DataTable
        Dim conexionX As New Conexion

        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If

        Dim consult As String = "SELECT n.id_not, n.n_ot, n.orden, n.fecha_fin, sum(p.hcl) as hcl FROM gstpr_prod_not AS n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not 
WHERE n.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL AND n.id_asunto = " & asunto & " AND n.fecha_fin >= @f_inicio AND n.fecha_fin <= @f_fin AND n.id_tipo_not = 9
GROUP BY n.id_not"

        Dim adaptador As New MySqlDataAdapter(consult, conexionX.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@f_inicio", f_inicio)
        adaptador.SelectCommand.Parameters.AddWithValue("@f_fin", f_fin)

        ListadoCertifPreventivo.Clear()
        adaptador.Fill(ListadoCertifPreventivo)

        conexionX.cerrarConexion()

        Return ListadoCertifPreventivo

    End Function
    ''' <summary>
    ''' pr = 1 gives one row per preventive OT in the range with a 16th hcl column; pr = 0 gives
    ''' every live certified line of one OT; only these two values build a FROM clause.
    ''' </summary>
    Private Function tabla_ot_incluidas_certif_preventivo(ByVal pr As Integer, ByVal id_not As Integer, ByVal f_inicio As String, ByVal f_fin As String) As DataTable
        Dim conexionX As New Conexion
        Dim from As String
        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If
        ' The fragment starts with ", n.hcl" so that it appends hcl as the last select column
        ' before its own FROM.
        If pr = 1 Then
            from = ", n.hcl FROM
(SELECT n.id_not, n.n_ot, n.orden, n.fecha_fin, sum(p.hcl) as hcl FROM gstpr_prod_not AS n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not 
WHERE n.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL AND n.fecha_fin >= @f_inicio AND n.fecha_fin <= @f_fin AND n.id_tipo_not = 9 AND n.id_asunto= " & asunto & " GROUP BY n.id_not) as n
LEFT JOIN gstpr_prod_certificado as c on c.id_not=n.id_not and c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario as p on p.id_preciario=c.linea
GROUP BY n.id_not"
        ElseIf pr = 0 Then
            ' For this case the date parameters below are added but never referenced, which is why
            ' callers pass placeholder strings.
            from = "FROM
	gstpr_prod_certificado AS c
	LEFT JOIN gstpr_prod_not AS n ON n.id_not = c.id_not
	LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario = c.linea 
WHERE c.fecha_eliminacion IS NULL AND c.id_not = " & id_not
        End If

        ' The empty columns pad the result so that, written from column D, each real value lands
        ' under its template column: linea in D, descripcion in F, unidad in M, n_ot in N,
        ' cantidad in P, price in Q, importe in R, and hcl in S when pr = 1.
        Dim consult As String = "SELECT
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
	c.cantidad,
	p.precio_unitario,
	( c.cantidad * p.precio_unitario ) AS importe " & from

        Dim adaptador As New MySqlDataAdapter(consult, conexionX.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@f_inicio", f_inicio)
        adaptador.SelectCommand.Parameters.AddWithValue("@f_fin", f_fin)

        TablaOtIncluidasCertifPreventivo.Clear()
        adaptador.Fill(TablaOtIncluidasCertifPreventivo)

        conexionX.cerrarConexion()

        Return TablaOtIncluidasCertifPreventivo
    End Function

    ''' <summary>
    ''' For each row of TablaCertificaciones, opens a fresh visible Excel instance on the template,
    ''' writes the OT's certified lines and header cells to the Imputaciones sheet, and saves a copy
    ''' named after contract, OT and supervisor. contrato and the OT's n_ot must not be Nothing,
    ''' since Replace is called on them.
    ''' </summary>
    Sub guardar_certificacion_norravex(contrato As String, fecha As String, cod_contratista As String)
        Dim ot As String
        Dim id_ot As Integer
        Dim cod_supervisor As String
        Dim fecha_ As String
        Dim fecha_fin As String
        Dim descripcion As String
        Dim tag As String
        Dim hcl_sum As Decimal
        Dim tipo_act As String

        For Each rowProductos As Object In TablaCertificaciones.Rows
            id_ot = rowProductos("id_not")
            ot = nombre_ot(id_ot)
            Dim conexionX As New Conexion
            Dim mc As MySqlDataReader

            Dim xlsApp1 As Microsoft.Office.Interop.Excel.Application = Nothing
            Dim xlsWorkBooks1 As Microsoft.Office.Interop.Excel.Workbooks = Nothing
            Dim xlsWB1 As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Dim xlsWS1 As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            Dim xlsWS2 As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            Dim xlsRango As Microsoft.Office.Interop.Excel.Range = Nothing

            ' The template is opened and then saved under a new name, so the template file on disk
            ' stays unchanged.
            Dim ruta As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\CERTIFICACIONES.xls"

            ' Slashes in the contract number are replaced because they cannot appear in a Windows
            ' folder name.
            If Not System.IO.Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_")) Then
                System.IO.Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_"))
            End If

            xlsApp1 = New Microsoft.Office.Interop.Excel.Application() 'Create a new Application 
            Try
            xlsApp1.Visible = True
            ' With alerts off, SaveAs overwrites an existing file of the same name without
            ' prompting.
            xlsApp1.DisplayAlerts = False
            xlsWorkBooks1 = xlsApp1.Workbooks
            xlsWB1 = xlsWorkBooks1.Open(ruta)

            If Not conexionX.isOpen() Then
                conexionX.abrirConexion()
            End If

            Dim adaptador As MySqlDataAdapter

            Dim consult As String = "SELECT n.fecha, n.fecha_fin, n.tag, n.descripcion, s.cod_supervisor, t.tipo_Actividad_cliente as t_actividad FROM gstpr_prod_not AS n
LEFT JOIN gstpr_prod_supervisores AS s ON s.id_supervisor=n.id_supervisor
LEFT JOIN gstpr_prod_tipo_actividad_cliente AS t ON t.id_tipo_actividad_cliente=n.tipo_actividad
WHERE n.fecha_eliminacion IS NULL AND n.id_not= " & id_ot

            adaptador = New MySqlDataAdapter(consult, conexionX.conexion)
            mc = conexionX.consulta(consult)

            ' Nullable text columns become empty strings; fecha and fecha_fin are read without
            ' that check.
            While mc.Read
                cod_supervisor = IIf(IsDBNull(mc.Item("cod_supervisor")), "", mc.Item("cod_supervisor"))
                fecha_ = mc.Item("fecha")
                fecha_fin = mc.Item("fecha_fin")
                descripcion = IIf(IsDBNull(mc.Item("descripcion")), "", mc.Item("descripcion"))
                tag = IIf(IsDBNull(mc.Item("tag")), "", mc.Item("tag"))
                tipo_act = IIf(IsDBNull(mc.Item("t_actividad")), "", mc.Item("t_actividad"))
            End While

            mc.Close()

            ' SUM without GROUP BY always returns one row, NULL when no client-recorded production
            ' rows match, so the DBNull branch below is what yields zero in practice.
            consult = "SELECT SUM( p.hcl ) AS hcl
    FROM gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not
	WHERE p.grabar_cliente='S' AND p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL AND n.id_not= " & id_ot & " ORDER BY p.fecha"
            adaptador = New MySqlDataAdapter(consult, conexionX.conexion)
            mc = conexionX.consulta(consult)

            If Not mc.HasRows Then
                hcl_sum = Decimal.Parse(0)
            Else
                While mc.Read
                    If IsDBNull(mc.Item("hcl")) Then
                        hcl_sum = Decimal.Parse(0)
                    Else
                        ' The Format "N" round trip turns the sum into text and back into a
                        ' Decimal, leaving it rounded to the culture's default number of decimals.
                        hcl_sum = Format(Decimal.Parse(mc.Item("hcl")), "N")
                    End If
                End While
            End If

            mc.Close()
            conexionX.cerrarConexion()


            Dim horas_sumar As Integer
            horas_sumar = sumar_hr_en_ot(id_ot)

            ' If any price line certified on this OT has sumar_horas_certif = 0, the hours cell is
            ' written as zero.
            If horas_sumar = 0 Then
                hcl_sum = 0
            End If


            'NUMERO DE HR DE IMPUTACIONES
            tbl5.Clear()

            tbl5.Locale = System.Globalization.CultureInfo.InvariantCulture
            ' tbl5 ends up referring to the shared TablaOtIncluidasCertifPreventivo table, with
            ' one row per certified line of this OT.
            tbl5 = tabla_ot_incluidas_certif_preventivo(0, id_ot, "#", "#")

            ' VB array bounds are upper limits, so this has Rows.Count + 1 rows and Columns.Count
            ' columns; the outer loop runs over columns, the inner over rows, and the spare last
            ' row stays empty.
            Dim obj5(tbl5.Rows.Count, tbl5.Columns.Count - 1) As Object
            Dim f5 As Integer
            Dim c5 As Integer

            For f5 = 0 To tbl5.Columns.Count - 1
                For c5 = 0 To tbl5.Rows.Count - 1
                    obj5(c5, f5) = tbl5.Rows(c5).ItemArray(f5)
                Next
            Next

            ' Blocks the calling thread for seven seconds before writing to the open workbook.
            Threading.Thread.Sleep(7000)

            Dim texto5 As String = String.Empty
            ' Adding 3 offsets from column A to the start at D: 15 columns gives ExcelColName(18)
            ' = "R", so the block spans D through R.
            texto5 = ExcelColName(tbl5.Columns.Count + 3)

            Dim rango5 As String
            ' Data starts at row 15, so 3 rows give "D15:R17".
            rango5 = String.Format("D15:{0}{1}", texto5, tbl5.Rows.Count + 14)

            xlsWS1 = xlsWB1.Sheets("Imputaciones")
            xlsWS1.Range(rango5).Value2 = obj5

            ' Header cells: the date passed in, not the OT's own dates read above, goes to S7.
            xlsWS1.Range("S7").Value = fecha
            xlsWS1.Range("L7").Value = cod_contratista
            xlsWS1.Range("O9").Value = ot
            xlsWS1.Range("D10").Value = contrato
            xlsWS1.Range("O8").Value = tipo_act
            xlsWS1.Range("F9").Value = descripcion
            xlsWS1.Range("S15").Value = hcl_sum

            ' File name is contract_OT_supervisor.xls with every slash replaced; the same OT saved
            ' twice overwrites the earlier file.
            Dim RUTA2 As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_") & "\" & contrato.Replace("/", "_") & "_" & ot.Replace("/", "_") & "_" & cod_supervisor.Replace("/", "_") & ".xls"

            xlsWB1.SaveAs(RUTA2)
            xlsWB1.Close()

            xlsApp1.DisplayAlerts = True
            Finally
            ' Quitting in Finally closes the Excel instance even when a query or a sheet write
            ' throws.
            xlsApp1.Quit()
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Reads a total of hours and a price line code from Form_Produccion, divides the scaled total
    ''' among the preventive OTs in proportion to their production hours, inserts one certified line
    ''' per OT, then writes all of them to one workbook for the period. Each call inserts new rows,
    ''' so running it twice for the same period adds the quantities again.
    ''' </summary>
    Sub guardar_certificacion_norravex_PREVENTIVO(f_inicio As String, f_fin As String, contrato As String)

        Dim conexionX As New Conexion
        Dim mc As MySqlDataReader
        Dim xlsApp1 As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim xlsWorkBooks1 As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim xlsWB1 As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlsWS1 As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlsWS2 As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlsRango As Microsoft.Office.Interop.Excel.Range = Nothing

        Dim ruta As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\CERTIFICACIONES.xls"

        If Not System.IO.Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_")) Then
            System.IO.Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_"))
        End If

        xlsApp1 = New Microsoft.Office.Interop.Excel.Application() 'Create a new Application 
        Try
        xlsApp1.Visible = True
        xlsApp1.DisplayAlerts = False
        xlsWorkBooks1 = xlsApp1.Workbooks
        xlsWB1 = xlsWorkBooks1.Open(ruta)

        ' The range pickers and the two input boxes are disabled here and are not re-enabled in
        ' this method.
        Form_Produccion.DateTimePicker3.Enabled = False
        Form_Produccion.DateTimePicker4.Enabled = False
        Form_Produccion.TextBox79.Enabled = False
        Form_Produccion.TextBox80.Enabled = False

        Dim hr_totales As Decimal
        ' Dots are turned into commas so that input such as 12.5 parses as 12,5 under a
        ' comma-decimal culture; text that does not parse throws.
        hr_totales = Format(Decimal.Parse(Form_Produccion.TextBox79.Text.Replace(".", ",")), "N")

        'se suman todas las horas trabajadas
        Dim suma_horas_trabajadas As Decimal
        suma_horas_trabajadas = 0.0

        ' OTs with NULL hcl count as zero in the total that is used as the divisor below.
        For Each RowPrueba As Object In TablaCertificaciones.Rows
            suma_horas_trabajadas = suma_horas_trabajadas + IIf(IsDBNull(RowPrueba("hcl")), 0, RowPrueba("hcl"))
        Next

        'se calculan las horas a repartir a partir de las horas totales
        Dim hr_a_repartir As Decimal
        ' The total is divided by the fixed 8758.1 and rounded to 8 decimals; for example, 100
        ' hours gives 0.01141800.
        hr_a_repartir = Math.Round(Decimal.Parse((CDbl(hr_totales) / 8758.1)), 8)

        Dim cant_rows As Integer
        cant_rows = TablaCertificaciones.Rows.Count
        Dim hr_acumuladas As Decimal
        hr_acumuladas = 0

        'ENCONTRAR LA CLAVE PRIMARIA DEL PRECIARIO EN FUNCION DE LA LINEA PREVENTIVO
        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If

        'se le reparte a cada linea de Preventivo el porcentaje de horas trabajadas correspondiente
        For Each RowPrueba As Object In TablaCertificaciones.Rows
            Dim cantidad As Decimal
            Dim fecha_fin As Date
            Dim id_ot As String

            Dim id_preciario As Integer
            Dim consult As String
            Dim adaptador As MySqlDataAdapter

            ' Every row but the last gets its share rounded to 3 decimals, and the last gets
            ' whatever remains, so the quantities add up to hr_a_repartir. For example, with 10 to
            ' divide and three OTs of 1 hour each: 3.333, 3.333 and then 10 - 6.666 = 3.334.
            If Not cant_rows = TablaCertificaciones.Rows.IndexOf(RowPrueba) + 1 Then

                cantidad = Math.Round(Decimal.Parse(IIf(IsDBNull(RowPrueba("hcl")), 0, RowPrueba("hcl")) / suma_horas_trabajadas * hr_a_repartir), 3)
                hr_acumuladas = hr_acumuladas + cantidad
            Else
                cantidad = Math.Round(hr_a_repartir - hr_acumuladas, 3)
            End If

            ' The same price line lookup runs for every row; if several rows match, the last id
            ' read is used.
            consult = "SELECT p.id_preciario FROM gstpr_prod_preciario AS p 
WHERE p.linea= @linea AND p.id_asunto= " & asunto

            adaptador = New MySqlDataAdapter(consult, conexionX.conexion)
            adaptador.SelectCommand.Parameters.AddWithValue("@linea", Form_Produccion.TextBox80.Text)
            mc = adaptador.SelectCommand.ExecuteReader()

            While mc.Read
                id_preciario = mc.Item("id_preciario")
            End While

            mc.Close()

            'actualizar cantidades
            fecha_fin = RowPrueba("fecha_fin")
            id_ot = RowPrueba("id_not")

            ' The quantity's decimal comma is swapped for a dot to form a SQL number, and the
            ' short date text must follow day/month/year for STR_TO_DATE to read it.
            consult = "INSERT INTO gstpr_prod_certificado (asunto, linea, cantidad, fecha, id_not)
            VALUES (" & asunto & ", " & id_preciario & ", '" & cantidad.ToString().Replace(",", ".") & "', STR_TO_DATE('" & fecha_fin.ToShortDateString() & "', '%d/%m/%Y'), " & id_ot & ")"

            conexionX.manipuladorDatos(consult)

        Next
        conexionX.cerrarConexion()


        'NUMERO DE HR DE IMPUTACIONES
        tbl6.Clear()

        tbl6.Locale = System.Globalization.CultureInfo.InvariantCulture
        ' Runs after the inserts above, so the certified lines just written are part of the rows
        ' copied into the sheet.
        tbl6 = tabla_ot_incluidas_certif_preventivo(1, -1, f_inicio, f_fin)

        Dim obj6(tbl6.Rows.Count, tbl6.Columns.Count - 1) As Object
        Dim f6 As Integer
        Dim c6 As Integer

        For f6 = 0 To tbl6.Columns.Count - 1
            For c6 = 0 To tbl6.Rows.Count - 1
                obj6(c6, f6) = tbl6.Rows(c6).ItemArray(f6)
            Next
        Next

        Threading.Thread.Sleep(7000)

        Dim texto6 As String = String.Empty
        ' With 16 columns (pr = 1 adds hcl), ExcelColName(19) = "S", so the block spans D through
        ' S.
        texto6 = ExcelColName(tbl6.Columns.Count + 3)

        Dim rango6 As String
        rango6 = String.Format("D15:{0}{1}", texto6, tbl6.Rows.Count + 14)

        xlsWS1 = xlsWB1.Sheets("Imputaciones")

        xlsWS1.Range(rango6).Value2 = obj6

        xlsWS1.Range("S7").Value = f_inicio
        xlsWS1.Range("D10").Value = contrato
        xlsWS1.Range("F9").Value = "PREVENTIVO"
        ' The period file is named from f_inicio with slashes replaced, so a second run for the
        ' same start date overwrites the workbook.
        Dim RUTA2 As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_") & "\" & f_inicio.ToString().Replace("/", "_") & "_PREVENTIVO.xls"

        xlsWB1.SaveAs(RUTA2)
        xlsWB1.Close()

        Finally
        xlsApp1.Quit()
        End Try

    End Sub

    ''' <summary>
    ''' Writes one summary row per live OT of the subject ending on the given date to Hoja1 of the
    ''' listing template, starting at A2, and saves it as contract folder\date.xls.
    ''' </summary>
    Sub listado_certificaciones(contrato As String, fecha As String)


        Dim conexionX As New Conexion
        Dim xlsApp1 As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim xlsWorkBooks1 As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim xlsWB1 As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlsWS1 As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlsWS2 As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlsRango As Microsoft.Office.Interop.Excel.Range = Nothing

        Dim ruta As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\LISTADO_CERTIFICACIONES.xls"
        Dim ruta_guardar As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_") & "\" & fecha.Replace("/", "_") & ".xls"

        If Not System.IO.Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_")) Then
            System.IO.Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\CERTIFICACIONES\" & contrato.Replace("/", "_"))
        End If

        xlsApp1 = New Microsoft.Office.Interop.Excel.Application() 'Create a new Application 
        Try
        xlsApp1.Visible = True
        xlsApp1.DisplayAlerts = False
        xlsWorkBooks1 = xlsApp1.Workbooks
        xlsWB1 = xlsWorkBooks1.Open(ruta)

        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If

        Dim adaptador As MySqlDataAdapter

        ' z.* supplies seven columns (id_not, n_ot, orden, fecha, fecha_fin, cod_supervisor, hcl),
        ' and certificado adds an eighth: the certified total rounded to 2 decimals, NULL when the
        ' OT has no certified lines.
        Dim consult As String = "SELECT
z.*,
ROUND(sum(pc.precio_unitario*c.cantidad),2) AS certificado
FROM
(SELECT n.id_not, n.n_ot, n.orden, n.fecha, n.fecha_fin, s.cod_supervisor, SUM(p.hcl) AS hcl FROM gstpr_prod_not AS n 
LEFT JOIN gstpr_prod_supervisores AS s ON s.id_supervisor=n.id_supervisor 
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.grabar_cliente='S' 
WHERE n.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL AND n.id_asunto = " & asunto & " 
AND n.fecha_fin = @fecha GROUP BY n.id_not) as z
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=z.id_not  AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_preciario=c.linea 
GROUP BY z.id_not"

        adaptador = New MySqlDataAdapter(consult, conexionX.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@fecha", fecha)

        tbl7.Clear()
        adaptador.Fill(tbl7)

        conexionX.cerrarConexion()

        ' The array again has one extra empty row, and the range A2 to Rows.Count + 2 covers that
        ' extra row too, so it is written as blank cells.
        Dim obj7(tbl7.Rows.Count, tbl7.Columns.Count - 1) As Object
        Dim f7 As Integer
        Dim c7 As Integer

        For f7 = 0 To tbl7.Columns.Count - 1
            For c7 = 0 To tbl7.Rows.Count - 1
                obj7(c7, f7) = tbl7.Rows(c7).ItemArray(f7)
            Next
        Next

        Threading.Thread.Sleep(7000)

        Dim texto7 As String = String.Empty
        ' With the eight query columns this is ExcelColName(8) = "H", so three OTs fill A2:H5.
        texto7 = ExcelColName(tbl7.Columns.Count)

        Dim rango7 As String
        rango7 = String.Format("A2:{0}{1}", texto7, tbl7.Rows.Count + 2)

        xlsWS1 = xlsWB1.Sheets("Hoja1")
        xlsWS1.Range(rango7).Value2 = obj7

        xlsWB1.SaveAs(ruta_guardar)
        xlsWB1.Close()

        Finally
        xlsApp1.Quit()
        End Try

    End Sub

    ''' <summary>
    ''' Returns 1 unless at least one price line certified on the OT has sumar_horas_certif = 0, in
    ''' which case it returns 0; no certified lines or only NULL flags also give 1.
    ''' </summary>
    Private Function sumar_hr_en_ot(id_not As Integer) As Integer
        Dim sumar_hr As Integer
        Dim sumar As Integer = 1

        Dim conexionX As New Conexion
        Dim mc As MySqlDataReader

        If Not conexionX.isOpen() Then
            conexionX.abrirConexion()
        End If

        Dim consult As String = "SELECT c.linea, p.sumar_horas_certif FROM gstpr_prod_preciario AS p
LEFT JOIN gstpr_prod_certificado as c on c.linea=p.id_preciario
WHERE c.fecha_eliminacion IS NULL AND c.id_not= " & id_not & " GROUP BY c.linea"

        Dim adaptador As New MySqlDataAdapter(consult, conexionX.conexion)
        mc = conexionX.consulta(consult)

        While mc.Read
            If Not IsDBNull(mc.Item("sumar_horas_certif")) Then
                sumar_hr = mc.Item("sumar_horas_certif")

                ' Once set to 0, the result stays 0 for the rest of the rows.
                If sumar_hr = 0 Then
                    sumar = 0
                End If
            End If

        End While

        mc.Close()
        conexionX.cerrarConexion()

        Return sumar
    End Function

    ''' <summary>
    ''' Converts a 1-based column number to letters, handling up to two letters.
    ''' </summary>
    Function ExcelColName(Col As Integer) As String
        Dim ColName As String
        Dim remainder As Short
        Dim quotient As Short

        If Col < 0 And Col > 256 Then
            MsgBox("Invalid Argument", MsgBoxStyle.Critical)
            Return Nothing
        End If

        ' 1 to 26 map to "A" to "Z" by adding 64 to reach the ASCII capitals.
        If Col <= 26 Then
            ColName = Chr(Col + 64)
            'Unit digit characters are from A To Z as ASCII no. 65 To 90
        Else
            ' A remainder of 0 borrows from the quotient so the last letter is Z: 27 gives 1 and
            ' 1, "AA"; 52 gives 2 and 0, which becomes 1 and 26, "AZ".
            remainder = Col Mod 26
            quotient = Col \ 26
            If remainder = 0 Then
                remainder = 26
                quotient -= 1
            End If
            ColName = Chr(quotient + 64) & Chr(remainder + 64)
        End If

        Return ColName
    End Function

End Class
