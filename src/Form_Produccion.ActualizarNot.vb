' Refreshes the production view for the work order picked in ComboBox5 by running three MySQL
' queries, each filled through its own data adapter built from CONN's connection string and bound
' to a grid. Price-list lines with executed, forecast-to-end and certified quantities go into
' DataGridView2; labour hours grouped by employee, date, hour type and unproductive code go into
' DataGridView1; and the order header with hour and certified totals goes into DataGridView4.
' After each of the first two loads, grid cells are summed by column position into summary text
' boxes. Budgeted direct and indirect hours are then fetched through Consultas_Form_Produccion and
' compared with the direct and indirect totals already written to TextBox92 and TextBox91, so the
' hour loop must run before that comparison.
Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Besides its argument, this routine reads the form fields asunto, id_obra_generica, _auth_id
    ''' and id_cliente, plus the current state of ComboBox5, DateTimePicker1 and the GroupBox5 radio
    ''' buttons.
    ''' </summary>
    Sub actualizar_not(ByVal n_ot As Integer)
        Dim CONN As New Conexion
        '///////////////////cargamos los datos del preciario
        n_ot = ComboBox5.SelectedValue
        ' By default, only price-list rows with no end date, meaning the current price list, are
        ' joined.
        Dim where_fecha_fin As String = " AND p.fecha_fin_preciario IS NULL"
        If asunto = 10504 Then
            If fecha_fin_ot(n_ot) < "2020-07-09" Then
                where_fecha_fin = " AND p.fecha_fin_preciario = '2020-07-08'"
            End If
        ElseIf asunto = 46435 Then
            If fecha_fin_ot(n_ot) < "2022-12-01" Then
                where_fecha_fin = " AND p.fecha_fin_preciario = '2022-11-30'"
            End If
        ElseIf asunto = 67944 Then
            If fecha_fin_ot(n_ot) < "2023-03-01" Then
                where_fecha_fin = " AND p.fecha_fin_preciario = '2023-02-28'"
            End If
        End If
        Dim fecha_apuntes As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        ' The price-list date is derived from the order and the date chosen in DateTimePicker1;
        ' both are passed as yyyy-MM-dd strings.
        Dim fecha_valor As String = fecha_valor_preciario(n_ot, fecha_apuntes)
        ' A result equal to today's date keeps the current price list. Any other date selects the
        ' closed price list whose end date equals it, supplied through the @fecha_valor parameter.
        If fecha_valor = Now.ToString("yyyy-MM-dd") Then
            where_fecha_fin = " AND p.fecha_fin_preciario IS NULL"
        Else
            where_fecha_fin = " AND p.fecha_fin_preciario = @fecha_valor"
        End If

        ' The connection opened here is the one closed in the Finally block once the third query
        ' has run, even if a query throws.
        If CONN.isOpen = False Then : CONN.abrirConexion() : End If
        Try
        ' Each price line of the order's asunto is left-joined to its executed, forecast-to-end
        ' and certified records. Executed quantity is a correlated SUM over all non-deleted rows
        ' so that the GROUP BY doesn't keep just one joined row, while forecast and certified
        ' quantities come straight from the joined row. HAVING keeps only lines with at least one
        ' such record.
        Dim myquery As String = "SELECT
	p.linea AS Linea,
	p.descripcion AS Descripcion,
	p.precio_unitario AS P_Unit,
	IF(e.id_ejecutado IS NULL, 0, (SELECT SUM(x.cantidad) FROM gstpr_prod_ejecutado AS x WHERE x.id_not = n.id_not AND x.linea = p.id_preciario AND x.fecha_eliminacion IS NULL)) AS Cant_e,
	IF(e.id_ejecutado IS NULL, 0, (SELECT SUM(x.cantidad) FROM gstpr_prod_ejecutado AS x WHERE x.id_not = n.id_not AND x.linea = p.id_preciario AND x.fecha_eliminacion IS NULL))* p.precio_unitario AS Total_e,
	IF(pf.id_previsto_a_fin IS NULL, 0, pf.cantidad) AS Cant_pf,
	IF(pf.id_previsto_a_fin IS NULL, 0, pf.cantidad) * p.precio_unitario AS Total_pf,
	IF(c.id_certificado IS NULL, 0, c.cantidad) AS Cant_c,
	IF(c.id_certificado IS NULL, 0, c.cantidad) * p.precio_unitario  AS Total_c,
	e.id_ejecutado,
	pf.id_previsto_a_fin,
	c.id_certificado,
	p.id_preciario
FROM
	gstpr_prod_not as n
	LEFT JOIN gstpr_prod_preciario as p ON p.id_asunto=n.id_asunto " & where_fecha_fin & "
	LEFT JOIN gstpr_prod_ejecutado as e ON e.id_not=n.id_not AND p.id_preciario=e.linea AND e.fecha_eliminacion IS NULL
	LEFT JOIN gstpr_prod_previsto_a_fin as pf ON pf.id_not=n.id_not AND p.id_preciario=pf.linea AND pf.fecha_eliminacion IS NULL
	LEFT JOIN gstpr_prod_certificado as c ON c.id_not=n.id_not AND p.id_preciario=c.linea  AND c.fecha_eliminacion IS NULL
	WHERE n.fecha_eliminacion IS NULL AND n.id_not= " & n_ot & " GROUP BY p.linea
	HAVING id_ejecutado > 0 
	OR id_previsto_a_fin > 0 
	OR id_certificado > 0
    ORDER BY p.id_preciario ASC"
        Dim constring As String = CONN.conectionString
        Dim da As New MySqlConnector.MySqlDataAdapter
        Dim bs As New BindingSource
        da = New MySqlConnector.MySqlDataAdapter(myquery, constring)
        ' The parameter is added in both cases; it is only referenced when the filter uses the
        ' closed price list.
        da.SelectCommand.Parameters.AddWithValue("@fecha_valor", fecha_valor)

        Dim cb As MySqlConnector.MySqlCommandBuilder = New MySqlConnector.MySqlCommandBuilder(da)

        Dim DT As New DataTable
        DT.Reset()
        ' An invariant locale on the table keeps column conversions from depending on the user's
        ' regional settings.
        DT.Locale = System.Globalization.CultureInfo.InvariantCulture
        da.Fill(DT)
        bs.DataSource = DT
        DataGridView2.DataSource = bs
        ' The id columns stay bound but hidden so other code can still read them from the rows.
        DataGridView2.Columns("id_ejecutado").Visible = False
        DataGridView2.Columns("id_previsto_a_fin").Visible = False
        DataGridView2.Columns("id_certificado").Visible = False
        DataGridView2.Columns("id_preciario").Visible = False

        DataGridView2.Columns("Linea").Width = 70
        DataGridView2.Columns("Descripcion").Width = 375
        DataGridView2.Columns("P_Unit").Width = 84
        DataGridView2.Columns("Cant_e").Width = 76
        DataGridView2.Columns("Total_e").Width = 100
        DataGridView2.Columns("Cant_pf").Width = 76
        DataGridView2.Columns("Total_pf").Width = 100
        DataGridView2.Columns("Cant_c").Width = 76
        DataGridView2.Columns("Total_c").Width = 100
        ' Executed, forecast and certified columns are coloured red, orange and green, in both
        ' headers and cells, so the three groups can be told apart.
        DataGridView2.Columns("Cant_e").HeaderCell.Style.BackColor = Color.FromArgb(255, 128, 128)
        DataGridView2.Columns("Total_e").HeaderCell.Style.BackColor = Color.FromArgb(255, 128, 128)
        DataGridView2.Columns("Cant_pf").HeaderCell.Style.BackColor = Color.FromArgb(255, 192, 128)
        DataGridView2.Columns("Total_pf").HeaderCell.Style.BackColor = Color.FromArgb(255, 192, 128)
        DataGridView2.Columns("Cant_c").HeaderCell.Style.BackColor = Color.FromArgb(128, 255, 128)
        DataGridView2.Columns("Total_c").HeaderCell.Style.BackColor = Color.FromArgb(128, 255, 128)
        DataGridView2.Columns("Cant_e").DefaultCellStyle.BackColor = Color.FromArgb(255, 128, 128)
        DataGridView2.Columns("Total_e").DefaultCellStyle.BackColor = Color.FromArgb(255, 128, 128)
        DataGridView2.Columns("Cant_pf").DefaultCellStyle.BackColor = Color.FromArgb(255, 192, 128)
        DataGridView2.Columns("Total_pf").DefaultCellStyle.BackColor = Color.FromArgb(255, 192, 128)
        DataGridView2.Columns("Cant_c").DefaultCellStyle.BackColor = Color.FromArgb(128, 255, 128)
        DataGridView2.Columns("Total_c").DefaultCellStyle.BackColor = Color.FromArgb(128, 255, 128)
        DataGridView2.Columns("Cant_e").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("Total_e").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("Cant_pf").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("Total_pf").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("Cant_c").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("Total_c").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("P_Unit").DefaultCellStyle.Format = "C2"
        DataGridView2.Columns("Total_e").DefaultCellStyle.Format = "C2"
        DataGridView2.Columns("Total_pf").DefaultCellStyle.Format = "C2"
        DataGridView2.Columns("Total_c").DefaultCellStyle.Format = "C2"
        ' Turning off the new-row placeholder before the loop keeps that empty row out of the
        ' sums.
        DataGridView2.AllowUserToAddRows = False
        Dim total_ejec, total_prevaf, total_cert As Double

        ' Cells are read by position: 4 is Total_e, 6 is Total_pf and 8 is Total_c, following the
        ' SELECT order. Reordering the query's columns would change these sums.
        For Each row As DataGridViewRow In DataGridView2.Rows
            total_ejec += IIf(IsDBNull(row.Cells(4).Value), 0, row.Cells(4).Value)
            total_prevaf += IIf(IsDBNull(row.Cells(6).Value), 0, row.Cells(6).Value)
            total_cert += IIf(IsDBNull(row.Cells(8).Value), 0, row.Cells(8).Value)
        Next
        ' Each total is shown with thousands grouping and two decimals plus a euro sign, so 1234.5
        ' shows as 1,234.50 € under an English culture.
        TextBox13.Text = Format$(Decimal.Parse(total_ejec), "N") & " €"
        TextBox14.Text = Format$(Decimal.Parse(total_prevaf), "N") & " €"
        TextBox15.Text = Format$(Decimal.Parse(total_cert), "N") & " €"

        '//////////cargamos datos de produccion
        myquery = "SELECT
    p.id_produccion,
	p.id_empleado,
IF(e.nombre_completo IS NULL, en.nombre_completo, e.nombre_completo) AS nombre_completo,
	p.fecha,
	SUM( p.hr ) AS hr,
	SUM(if(p.grabar_cliente='S', p.hcl,0)) AS hcl,
	t.tipo_hora,
	i.codigo_improd AS C_Impr,
    cc.tipo_m_obra,
	p.grabar_cliente as Grabar,
    cc.id_categoria_cliente,
    IF(p.trat_termico=1, 'T.T.', '') AS TT	
FROM
	gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not AND p.fecha_elimina IS NULL
	LEFT JOIN empleados AS e ON e.cod_empleado = p.id_empleado
	LEFT JOIN gstpr_prod_empleados_no_solvirel AS en ON en.id_empleado_no_solvirel = p.id_empleado
	LEFT JOIN gstpr_prod_tipo_hora AS t ON t.id_tipo_hora = p.id_tipohora
	LEFT JOIN gstpr_prod_codigo_improductivo AS i ON i.id_cod_improductivo = p.id_codigo_improductivo
	LEFT JOIN gstpr_prod_empleadosmeisa AS em ON em.id_empleados =  p.id_empleado or em.id_empleado_no_solvirel =  p.id_empleado
	LEFT JOIN gstpr_prod_categorias_clientes AS cc ON cc.id_categoria_cliente = em.Categoria_zalreto 
	WHERE n.fecha_eliminacion IS NULL AND n.id_not= " & n_ot & " AND em.obra_generica= " & id_obra_generica &
" GROUP BY p.id_empleado, p.fecha, t.tipo_hora, i.codigo_improd ORDER BY p.fecha"
        constring = CONN.conectionString
        da = New MySqlConnector.MySqlDataAdapter
        bs = New BindingSource
        da = New MySqlConnector.MySqlDataAdapter(myquery, constring)
        cb = New MySqlConnector.MySqlCommandBuilder(da)
        DT = New DataTable
        DT.Reset()
        DT.Locale = System.Globalization.CultureInfo.InvariantCulture
        da.Fill(DT)

        bs.DataSource = DT
        DataGridView1.DataSource = bs

        ' Column positions used in the loop below are 4 hr, 5 hcl, 6 tipo_hora, 7 C_Impr, 8
        ' tipo_m_obra and 9 Grabar.
        DataGridView1.Columns("id_produccion").Visible = False
        DataGridView1.Columns("id_empleado").Visible = False
        DataGridView1.Columns("nombre_completo").Visible = True
        DataGridView1.Columns("fecha").Visible = True
        DataGridView1.Columns("hr").Visible = True
        DataGridView1.Columns("hcl").Visible = True
        DataGridView1.Columns("tipo_hora").Visible = True
        DataGridView1.Columns("C_Impr").Visible = True
        DataGridView1.Columns("tipo_m_obra").Visible = True
        DataGridView1.Columns("Grabar").Visible = True
        DataGridView1.Columns("id_categoria_cliente").Visible = False
        DataGridView1.Columns("id_empleado").Width = 75
        DataGridView1.Columns("nombre_completo").Width = 180
        DataGridView1.Columns("fecha").Width = 75
        DataGridView1.Columns("hr").Width = 40
        DataGridView1.Columns("hcl").Width = 40
        DataGridView1.Columns("tipo_hora").Width = 40
        DataGridView1.Columns("tipo_m_obra").Width = 50
        DataGridView1.Columns("C_Impr").Width = 50
        DataGridView1.Columns("Grabar").Width = 40

        DataGridView1.Columns("nombre_completo").ReadOnly = True
        DataGridView1.Columns("tipo_hora").ReadOnly = True
        DataGridView1.Columns("C_Impr").ReadOnly = True
        DataGridView1.Columns("fecha").ReadOnly = True
        DataGridView1.Columns("Grabar").ReadOnly = True
        DataGridView1.AllowUserToAddRows = False
        Dim totalhoras, tot_hr, hrcliente, total_directos, total_indirectos, horas_grabar_cliente_si, horas_grabar_cliente_no As Double

        For Each row As DataGridViewRow In DataGridView1.Rows
            ' The running billable total adds hcl except where Grabar is N, and it serves as the
            ' gate for the two client splits below.
            tot_hr += IIf(IsDBNull(row.Cells(5).Value) Or row.Cells(9).Value = "N", 0, row.Cells(5).Value)
            totalhoras += IIf(IsDBNull(row.Cells(4).Value), 0, row.Cells(4).Value)
            ' Rows that have an unproductive code add their hcl value, not hr.
            hrcliente += IIf(IsDBNull(row.Cells(7).Value), 0, row.Cells(5).Value)
            ' The direct and indirect totals split hcl by the category's labour type. Rows with no
            ' category, or with any other label, go into neither total.
            total_directos += IIf(Not IsDBNull(row.Cells(8).Value) AndAlso row.Cells(8).Value = "Directo", row.Cells(5).Value, 0)
            total_indirectos += IIf(Not IsDBNull(row.Cells(8).Value) AndAlso row.Cells(8).Value = "Indirecto", row.Cells(5).Value, 0)

            ' No split is accumulated until the running billable total is non-zero, so leading
            ' rows with zero hcl are skipped. For example, a first row with hcl 0 adds nothing,
            ' while a second row with hcl 8, tipo_hora N and Grabar S adds 8 to the first split.
            If Not tot_hr = 0 Then
                horas_grabar_cliente_si += IIf(row.Cells(6).Value = "N" And row.Cells(9).Value = "S", row.Cells(5).Value, 0)
                horas_grabar_cliente_no += IIf(row.Cells(6).Value <> "N" And row.Cells(9).Value = "S", row.Cells(5).Value, 0)
            End If

        Next
        ' Shows total worked hours against billable hours, for example 40 / 32.
        TextBox9.Text = totalhoras & " / " & tot_hr
        TextBox73.Text = horas_grabar_cliente_si & " / " & horas_grabar_cliente_no
        TextBox82.Text = hrcliente
        TextBox92.Text = total_directos
        TextBox91.Text = total_indirectos
        '///////////////////Cargamos los datos de la OT
        myquery = "SELECT
s.id_not,
	s.n_ot,
	s.orden,
	s.fecha,
	s.fecha_fin,
	s.certificacion,
	s.estado_norravex,
	s.hr,
	s.hcl,
	SUM( s.Total_c) as Total_c 
from(
SELECT
	n.id_not,
	n.n_ot,
	n.orden,
	n.fecha,
	n.fecha_fin,
	n.certificacion,
	n.estado_norravex,
	(SELECT SUM(p2.hr) FROM gstpr_prod_produccion AS p2 WHERE p2.id_not = n.id_not AND p2.fecha_elimina IS NULL) AS hr,
	(SELECT SUM(p2.hcl) FROM gstpr_prod_produccion AS p2 WHERE p2.id_not = n.id_not AND p2.fecha_elimina IS NULL) AS hcl,
	(c.cantidad * pc.precio_unitario) As Total_c
FROM
	gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not
	LEFT JOIN gstpr_prod_certificado AS c ON c.id_not = n.id_not AND c.fecha_eliminacion IS NULL
	LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_asunto = n.id_asunto And pc.id_preciario = c.linea
	WHERE n.fecha_eliminacion IS NULL AND n.n_ot = @n_ot AND p.fecha_elimina IS NULL AND n.id_asunto= " & asunto &
" GROUP BY n.id_not, n.orden, pc.id_preciario) as s
	GROUP BY s.id_not"
        constring = CONN.conectionString
        da = New MySqlConnector.MySqlDataAdapter
        bs = New BindingSource
        da = New MySqlConnector.MySqlDataAdapter(myquery, constring)
        da.SelectCommand.Parameters.AddWithValue("@n_ot", ComboBox5.Text)
        cb = New MySqlConnector.MySqlCommandBuilder(da)
        DT = New DataTable
        DT.Reset()
        DT.Locale = System.Globalization.CultureInfo.InvariantCulture
        da.Fill(DT)
        bs.DataSource = DT
        DataGridView4.DataSource = bs
        Finally
            CONN.cerrarConexion()
        End Try
        DataGridView4.Columns("id_not").Visible = False
        DataGridView4.Columns("n_ot").Visible = True
        DataGridView4.Columns("orden").Visible = True
        DataGridView4.Columns("fecha").Visible = True
        DataGridView4.Columns("fecha_fin").Visible = True
        DataGridView4.Columns("certificacion").Visible = True
        DataGridView4.Columns("estado_norravex").Visible = True
        DataGridView4.Columns("hr").Visible = True
        DataGridView4.Columns("hcl").Visible = True
        DataGridView4.Columns("Total_c").Visible = True
        DataGridView4.Columns("n_ot").Width = 100
        DataGridView4.Columns("orden").Width = 50
        DataGridView4.Columns("fecha").Width = 100
        DataGridView4.Columns("fecha_fin").Width = 100
        DataGridView4.Columns("certificacion").Width = 100
        DataGridView4.Columns("estado_norravex").Width = 100
        DataGridView4.Columns("hr").Width = 50
        DataGridView4.Columns("hcl").Width = 50
        DataGridView4.Columns("Total_c").Width = 100
        DataGridView4.Columns("id_not").ReadOnly = True
        DataGridView4.Columns("n_ot").ReadOnly = True
        DataGridView4.Columns("orden").ReadOnly = True
        DataGridView4.Columns("fecha").ReadOnly = True
        DataGridView4.Columns("fecha_fin").ReadOnly = True
        DataGridView4.Columns("certificacion").ReadOnly = True
        DataGridView4.Columns("estado_norravex").ReadOnly = True
        DataGridView4.Columns("hr").ReadOnly = True
        DataGridView4.Columns("hcl").ReadOnly = True
        DataGridView4.Columns("Total_c").ReadOnly = True
        DataGridView4.AllowUserToAddRows = False
        resumen_ot()

        ' Whichever radio button in GroupBox5 is checked, its caption is passed as the second
        ' argument of the hours query.
        Dim RadioButtonSeleccionado As RadioButton = GroupBox5.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        Dim tablas As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        TodosHoraspreciario = tablas.GetTotal_Horas_Preciario(n_ot, RadioButtonSeleccionado.Text)

        ' For each returned row, budgeted direct (m_od) and indirect (m_oi) hours are formatted,
        ' and the remaining margin is computed against the totals written earlier to TextBox92 and
        ' TextBox91.
        For Each row In TodosHoraspreciario.Rows
            TextBox87.Text = Format$(Decimal.Parse(IIf(IsDBNull(row("m_od")), 0, row("m_od"))), "N")
            TextBox88.Text = Format$(Decimal.Parse(IIf(IsDBNull(row("m_oi")), 0, row("m_oi"))), "N")

            ' Remaining = budgeted minus consumed: for example, m_od 120 with 135.5 direct hours
            ' gives -15.50, which turns red, while zero or a positive result turns blue.
            TextBox89.Text = Format$(Decimal.Parse(TextBox87.Text) - Decimal.Parse(TextBox92.Text), "N")
            TextBox93.Text = Format$(Decimal.Parse(TextBox88.Text) - Decimal.Parse(TextBox91.Text), "N")
            If Format$(Decimal.Parse(TextBox89.Text), "") < 0 Then
                TextBox89.ForeColor = Color.Red
            Else
                TextBox89.ForeColor = Color.Blue
            End If
            If Format$(Decimal.Parse(TextBox93.Text), "") < 0 Then
                TextBox93.ForeColor = Color.Red
            Else
                TextBox93.ForeColor = Color.Blue
            End If
        Next
        'buscamos para la OT si hay subcontrataciones asociadas
        Dim subcon = tablas.GetsubcontratacionesVinculadas(n_ot)
        ' Label71 is shown for any result other than -1.
        If subcon <> -1 Then
            Label71.Visible = True
        Else
            Label71.Visible = False
        End If
    End Sub
End Class
