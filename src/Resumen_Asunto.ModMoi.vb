' Builds hour summaries for the current asunto on the Resumen_Asunto form. Three buttons set
' t_consulta and call resumen_periodo_t_actividad, one passes export to Exportar, and Button6 runs
' consulta_mod_moi. consulta_mod_moi reads the two date pickers and the Panel5 radio choice. It
' runs a per-work-order MySQL aggregate into DataGridView3 and totals it into text boxes. Only if
' that returned rows does it run the same aggregate grouped by year-month into DataGridView7 and
' total that too. Both queries use the same date range, hour column, id_asunto_ and generic-work
' id, so both sets of totals cover the same filtered rows.
Imports MySqlConnector
Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' t_consulta is assigned before the call so resumen_periodo_t_actividad runs with value 1;
        ' Button3 and Button4 differ only in passing 2 and 3.
        t_consulta = 1
        resumen_periodo_t_actividad()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        t_consulta = 2
        resumen_periodo_t_actividad()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        t_consulta = 3
        resumen_periodo_t_actividad()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' The export is built from the same id_asunto_ as the on-screen queries, plus _auth_id and
        ' id_cliente.
        Dim exportar_resumen As New Exportar(id_asunto_, _auth_id, id_cliente)
        exportar_resumen.excel_resumen_t_actividad()
    End Sub

    Private Sub consulta_mod_moi()
        ' Only employees whose obra_generica equals this value are counted. Because the filter is
        ' on the joined em table in WHERE, production rows with no matching employee drop out
        ' despite the LEFT JOIN.
        Dim gen As Integer = Form_Produccion.id_obra_generica

        'Variable de Conexión
        Dim db As Conexion = New Conexion()

        ' Builds a quoted eight-digit yyyyMMdd literal for MySQL. Format pads month and day, so a
        ' month of 3 becomes "03" and the string keeps its length.
        Dim fecha_inicial As String = "'" & DateTimePicker3.Value.Year & Format(DateTimePicker3.Value.Month, "00") & Format(DateTimePicker3.Value.Day, "00") & "'"
        Dim fecha_final As String = "'" & DateTimePicker4.Value.Year & Format(DateTimePicker4.Value.Month, "00") & Format(DateTimePicker4.Value.Day, "00") & "'"

        Dim ctrlGroup As IEnumerable(Of RadioButton) = Panel5.Controls.OfType(Of RadioButton)()
        ' Takes the first checked radio button in Panel5. Its text picks which hour column the
        ' queries sum.
        Dim rChecked As RadioButton = ctrlGroup.FirstOrDefault(Function(r) r.Checked)
        Dim ctrlGroup2 As IEnumerable(Of RadioButton) = Panel6.Controls.OfType(Of RadioButton)()
        Dim rChecked2 As RadioButton = ctrlGroup2.FirstOrDefault(Function(r) r.Checked)
        ' Both ends are inclusive. The same pair of literals also bounds fecha_reten in the
        ' retention join.
        Dim cond_fecha As String = " AND p1.fecha >= " & fecha_inicial & " AND p1.fecha <= " & fecha_final
        Dim variable_horas As String
        Dim condicion_hr As String

        ' "Hr" selects the hr column; any other checked option selects hcl. The choice is spliced
        ' into every SUM in both queries.
        If rChecked.Text = "Hr" Then
            variable_horas = "hr"
            condicion_hr = ""
        Else
            variable_horas = "hcl"
            condicion_hr = ""
        End If

        If db.isOpen = False Then
            db.abrirConexion()
        End If

        ' Grouped per work order. Type groups (1, 6, 9, 11) count as normal hours and (2, 3, 4, 5,
        ' 16, 17) as overtime. MOD means direct and MOI indirect. Retained hours from the same
        ' production row and date range are subtracted from the direct hours.
        Dim comando As String = "SELECT
		n.id_not,
		n.not_nueva,
		n.descripcion,
		n.fecha,
		n.fecha_fin,
		n.certificacion,
		SUM(IF( p1.id_tipohora IN ( 1, 6, 9, 11 ) AND mo.mod_moi = 'MOD', p1." & variable_horas & ", 0 )) - SUM(IF( r.id_tipohora IN ( 1, 6, 9, 11 ), r." & variable_horas & ", 0 )) AS HN_directos,
		SUM(IF( p1.id_tipohora IN ( 1, 6, 9, 11 ) AND mo.mod_moi = 'MOI', p1." & variable_horas & ", 0 )) AS HN_indirectos,
		SUM(IF(	p1.id_tipohora IN ( 2, 3, 4, 5, 16, 17 ) AND mo.mod_moi = 'MOD', p1." & variable_horas & ",	0)) - SUM(IF( r.id_tipohora IN ( 2, 3, 4, 5, 16, 17 ), r." & variable_horas & ", 0 )) AS HE_directos, 
		sum( r." & variable_horas & " ) AS hr_reten 
		FROM gstpr_prod_produccion AS p1 
		LEFT JOIN gstpr_prod_empleadosmeisa AS em ON em.id_empleados = p1.id_empleado OR em.id_empleado_no_solvirel = p1.id_empleado
		LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel AS mo ON mo.id_tipo_mo_solvirel = em.tipo_mo_solvirel 
		LEFT JOIN gstpr_prod_not AS n ON p1.id_not = n.id_not AND n.fecha_eliminacion IS NULL AND n.id_asunto = " & id_asunto_ & "
		LEFT JOIN gstpr_prod_reten AS r ON r.id_not = p1.id_not AND r.fecha_reten >= " & fecha_inicial & " AND r.fecha_reten <= " & fecha_final & " AND r.fecha_eliminacion IS NULL AND r.id_produccion=p1.id_produccion
	WHERE
		p1.id_asunto = " & id_asunto_ & cond_fecha & " AND em.obra_generica = " & gen & " AND p1.fecha_elimina IS NULL 
	GROUP BY p1.id_not"

        ' The adapter is given the connection string, not the db object, and fills the table from
        ' it. The command builder is attached to the adapter, but nothing here writes changes
        ' back.
        Dim conectionString As String = db.conectionString
        Dim dataAdapter As New MySqlDataAdapter()
        Dim bindingSource As New BindingSource()
        dataAdapter = New MySqlDataAdapter(comando, conectionString)
        Dim commandBuilder As New MySqlCommandBuilder(dataAdapter)
        Dim table As New DataTable
        ' InvariantCulture keeps the table's sorting and comparisons independent of the machine's
        ' regional settings.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        dataAdapter.Fill(table)
        bindingSource.DataSource = table
        DataGridView3.DataSource = bindingSource
        db.cerrarConexion()

        ' With no rows, the message is shown and the period query below is skipped entirely.
        If table.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")
        Else
            DataGridView3.Columns("id_not").Visible = False
            DataGridView3.Columns("id_not").Width = 60
            DataGridView3.Columns("not_nueva").Width = 70
            DataGridView3.Columns("descripcion").Width = 150
            DataGridView3.Columns("fecha").Width = 75
            DataGridView3.Columns("fecha_fin").Width = 75
            DataGridView3.Columns("certificacion").Width = 85
            DataGridView3.Columns("HN_directos").Width = 70
            DataGridView3.Columns("HN_indirectos").Width = 70
            DataGridView3.Columns("HE_directos").Width = 70
            DataGridView3.Columns("hr_reten").Width = 70

            DataGridView3.Columns("id_not").ReadOnly = True
            DataGridView3.Columns("not_nueva").ReadOnly = True
            DataGridView3.Columns("descripcion").ReadOnly = True
            DataGridView3.Columns("fecha").ReadOnly = True
            DataGridView3.Columns("fecha_fin").ReadOnly = True
            DataGridView3.Columns("HN_directos").ReadOnly = True
            DataGridView3.Columns("HN_indirectos").ReadOnly = True
            DataGridView3.Columns("HE_directos").ReadOnly = True
            DataGridView3.Columns("hr_reten").ReadOnly = True
            ' Turning off the new-row placeholder before counting keeps it out of TextBox12 and
            ' out of the totals loop.
            DataGridView3.AllowUserToAddRows = False
            TextBox12.Text = DataGridView3.Rows.Count
            Dim hn_directos As Double
            Dim hn_indirectos As Double
            Dim he_directos As Double
            Dim reten As Double
            ' Cells 6 to 9 are HN_directos, HN_indirectos, HE_directos and hr_reten in SELECT
            ' order, so reordering the query's columns breaks these sums. A SUM over no matching
            ' rows comes back as DBNull and is counted as 0.
            For Each row As DataGridViewRow In DataGridView3.Rows
                hn_directos += IIf(IsDBNull(row.Cells(6).Value), 0, row.Cells(6).Value)
                hn_indirectos += IIf(IsDBNull(row.Cells(7).Value), 0, row.Cells(7).Value)
                he_directos += IIf(IsDBNull(row.Cells(8).Value), 0, row.Cells(8).Value)
                reten += IIf(IsDBNull(row.Cells(9).Value), 0, row.Cells(9).Value)
            Next
            ' The Double goes through text into Decimal.Parse, and "N" adds group separators. A
            ' total of 1234.5 shows as 1,234.50 under a culture using those separators.
            TextBox29.Text = Format$(Decimal.Parse(hn_directos), "N")
            TextBox20.Text = Format$(Decimal.Parse(hn_indirectos), "N")
            TextBox21.Text = Format$(Decimal.Parse(he_directos), "N")
            TextBox22.Text = Format$(Decimal.Parse(reten), "N")

            If db.isOpen = False Then
                db.abrirConexion()
            End If

            ' This is the same aggregate as the first query, regrouped by year and month. MONTH is
            ' not padded, so March yields a period ending "-3". Example: if MOD normal rows sum 8
            ' and their retained normal rows sum 2, HN_directos for that period is 6.
            comando = "SELECT
		CONCAT(YEAR(p1.fecha), '-', MONTH(p1.fecha)) as PERIODO,
		SUM(IF( p1.id_tipohora IN ( 1, 6, 9, 11 ) AND mo.mod_moi = 'MOD', p1." & variable_horas & ", 0 )) - SUM(IF( r.id_tipohora IN ( 1, 6, 9, 11 ), r." & variable_horas & ", 0 )) AS HN_directos,
		SUM(IF( p1.id_tipohora IN ( 1, 6, 9, 11 ) AND mo.mod_moi = 'MOI', p1." & variable_horas & ", 0 )) AS HN_indirectos,
		SUM(IF(	p1.id_tipohora IN ( 2, 3, 4, 5, 16, 17 ) AND mo.mod_moi = 'MOD', p1." & variable_horas & ",	0)) - SUM(IF( r.id_tipohora IN ( 2, 3, 4, 5, 16, 17 ), r." & variable_horas & ", 0 )) AS HE_directos, 
		sum( r." & variable_horas & " ) AS hr_reten 
		FROM gstpr_prod_produccion AS p1 
		LEFT JOIN gstpr_prod_empleadosmeisa AS em ON em.id_empleados = p1.id_empleado OR em.id_empleado_no_solvirel = p1.id_empleado
		LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel AS mo ON mo.id_tipo_mo_solvirel = em.tipo_mo_solvirel 
		LEFT JOIN gstpr_prod_not AS n ON p1.id_not = n.id_not AND n.fecha_eliminacion IS NULL AND n.id_asunto = " & id_asunto_ & "
		LEFT JOIN gstpr_prod_reten AS r ON r.id_not = p1.id_not AND r.fecha_reten >= " & fecha_inicial & " AND r.fecha_reten <= " & fecha_final & " AND r.fecha_eliminacion IS NULL AND r.id_produccion=p1.id_produccion
	WHERE
		p1.id_asunto = " & id_asunto_ & cond_fecha & " AND em.obra_generica = " & gen & " AND p1.fecha_elimina IS NULL 
	GROUP BY PERIODO"

            Dim conectionString1 As String = db.conectionString
            Dim dataAdapter1 As New MySqlDataAdapter()
            Dim bindingSource1 As New BindingSource()
            dataAdapter1 = New MySqlDataAdapter(comando, conectionString1)
            Dim commandBuilder1 As New MySqlCommandBuilder(dataAdapter1)
            Dim table1 As New DataTable
            table1.Locale = System.Globalization.CultureInfo.InvariantCulture
            dataAdapter1.Fill(table1)
            bindingSource1.DataSource = table1
            DataGridView7.DataSource = bindingSource1
            db.cerrarConexion()

            ' If the per-work-order query returned rows, this branch should not normally be empty,
            ' since both queries share the same filters.
            If table1.Rows.Count = 0 Then
                MsgBox("No hay datos que mostrar")
            Else
                DataGridView7.Columns("PERIODO").Width = 85
                DataGridView7.Columns("HN_directos").Width = 70
                DataGridView7.Columns("HN_indirectos").Width = 70
                DataGridView7.Columns("HE_directos").Width = 70
                DataGridView7.Columns("hr_reten").Width = 70
                DataGridView7.Columns("PERIODO").ReadOnly = True
                DataGridView7.Columns("HN_directos").ReadOnly = True
                DataGridView7.Columns("HN_indirectos").ReadOnly = True
                DataGridView7.Columns("HE_directos").ReadOnly = True
                DataGridView7.Columns("hr_reten").ReadOnly = True
                DataGridView7.AllowUserToAddRows = False
                ' The totals are reused from the first grid and must be zeroed, or the period
                ' totals would add onto the work-order totals.
                hn_directos = 0
                hn_indirectos = 0
                he_directos = 0
                reten = 0
                For Each row As DataGridViewRow In DataGridView7.Rows
                    ' Here the columns start at 1 because PERIODO is the only column before the
                    ' four sums.
                    hn_directos += IIf(IsDBNull(row.Cells(1).Value), 0, row.Cells(1).Value)
                    hn_indirectos += IIf(IsDBNull(row.Cells(2).Value), 0, row.Cells(2).Value)
                    he_directos += IIf(IsDBNull(row.Cells(3).Value), 0, row.Cells(3).Value)
                    reten += IIf(IsDBNull(row.Cells(4).Value), 0, row.Cells(4).Value)
                Next
                TextBox33.Text = Format$(Decimal.Parse(hn_directos), "N")
                TextBox30.Text = Format$(Decimal.Parse(hn_indirectos), "N")
                TextBox31.Text = Format$(Decimal.Parse(he_directos), "N")
                TextBox32.Text = Format$(Decimal.Parse(reten), "N")
            End If
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' consulta_mod_moi reruns both queries from the current pickers and radio choice,
        ' replacing each grid's data source.
        consulta_mod_moi()
    End Sub

End Class
