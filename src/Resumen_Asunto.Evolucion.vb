' Builds one aggregate MySQL query over the current subject's work orders (id_asunto_) from the
' radio buttons checked on six panels, then shows the result in DataGridView11, six totals boxes
' and six line charts. The query nests three SELECTs: the innermost gives one row per order with
' hour sums, the middle adds the amount from executed or certified lines priced through the price
' list, and the outer sums everything per period. Button18 runs it and enables Button17, which
' passes the subject, user and client ids to Exportar and disables itself until the next run. The
' radio handler rebinds ComboBox3, whose SelectedValue becomes the @filtro parameter.
Imports MySqlConnector
Imports System.Security.Cryptography
Imports Renci.SshNet
Imports System.Text.RegularExpressions

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    Private Sub evolucion_mensual()
        Dim conn As New Conexion

        ' Yields a quoted yyyy-MM-dd SQL literal with month and day zero-padded to two digits, so
        ' 3 becomes "03". The time of day is dropped and the range checks below are inclusive.
        Dim fecha_ini As String = "'" & CStr(DateTimePicker12.Value.Year) & "-" & Format(DateTimePicker12.Value.Month, "00") & "-" & Format(DateTimePicker12.Value.Day, "00") & "'"
        Dim fecha_fin As String = "'" & CStr(DateTimePicker11.Value.Year) & "-" & Format(DateTimePicker11.Value.Month, "00") & "-" & Format(DateTimePicker11.Value.Day, "00") & "'"

        ' Panels map to choices as follows: 17 date scope, 20 which order date, 19 hour column, 21
        ' breakdown dimension, 22 executed or certified, 214 month or quarter.
        Dim radioSeleccionado1 As RadioButton = Panel17.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim radioSeleccionado2 As RadioButton = Panel20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim radioSeleccionado3 As RadioButton = Panel19.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim radioSeleccionado4 As RadioButton = Panel21.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim radioSeleccionado5 As RadioButton = Panel22.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim radioSeleccionado6 As RadioButton = Panel214.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        Dim fec As String
        Dim fec2 As String
        ' "Hr" sums p.hr over all production rows. Any other choice sums p.hcl and keeps only rows
        ' flagged grabar_cliente = 'S'.
        If radioSeleccionado3.Text = "Hr" Then
            fec = "hr"
            fec2 = ""
        Else
            fec = "hcl"
            fec2 = " AND p.grabar_cliente = 'S'"
        End If

        Dim cond1 As String
        Dim cond2 As String

        ' cond1 names the date column that defines the period. "Contrato Completo" leaves cond2
        ' empty so the whole subject is included; otherwise cond2 limits that same column to the
        ' picker range.
        If radioSeleccionado1.Text = "Contrato Completo" Then
            cond2 = ""
            If radioSeleccionado2.Text = "Datos por Fecha Inicio OT" Then
                cond1 = "fecha"
            ElseIf radioSeleccionado2.Text = "Datos por Fecha Fin OT" Then
                cond1 = "fecha_fin"
            End If
        Else
            If radioSeleccionado2.Text = "Datos por Fecha Inicio OT" Then
                cond1 = "fecha"
                cond2 = " AND n.fecha >= " & fecha_ini & " AND n.fecha <= " & fecha_fin
            ElseIf radioSeleccionado2.Text = "Datos por Fecha Fin OT" Then
                cond1 = "fecha_fin"
                cond2 = " AND n.fecha_fin >= " & fecha_ini & " AND n.fecha_fin <= " & fecha_fin
            End If
        End If

        Dim select_asunt1 As String
        Dim group_asunt1 As String
        Dim join_asunt1 As String
        Dim join_asunt2 As String

        ' PERIODO is CONCAT of the year and the month or quarter with no padding, so month 7 gives
        ' "<year>_7" and quarter 3 gives "<year>_3". Ordering comes from the numeric ORDER BY on
        ' year and month or quarter, not from this text.
        If radioSeleccionado6.Text = "Mensual" Then
            select_asunt1 = "y._YEAR, CONCAT(y._YEAR, '_', y._MES)"
            group_asunt1 = "y._YEAR, y._MES"
            join_asunt1 = "YEAR(n." & cond1 & ") as _YEAR, MONTH(n." & cond1 & ") as _MES"
            join_asunt2 = "_YEAR, _MES"
        Else
            select_asunt1 = "y._YEAR, CONCAT(y._YEAR, '_', y._TRIMESTRE)"
            group_asunt1 = "y._YEAR, y._TRIMESTRE"
            join_asunt1 = "YEAR(n." & cond1 & ") as _YEAR, QUARTER(n." & cond1 & ") as _TRIMESTRE"
            join_asunt2 = "_YEAR, _TRIMESTRE"
        End If

        Dim select_asunt2 As String
        Dim campo_asunt As String
        Dim group_asunt2 As String
        Dim join_asunt3 As String
        Dim join_asunt4 As String
        Dim join_asunt5 As String

        ' Each dimension contributes five fragments: the outer column, the inner column with its
        ' alias, an extra inner GROUP BY key, the middle GROUP BY key and the join that supplies
        ' the name. A non-empty ComboBox3 also narrows the rows to the chosen id.
        If radioSeleccionado4.Text = "Subasuntos" Then
            select_asunt2 = ", y.subasunto"
            campo_asunt = ", s.nombre_subasunto AS subasunto"
            group_asunt2 = ", s.id_subasunto"
            join_asunt3 = ", z.subasunto"
            join_asunt4 = "
LEFT JOIN subasuntos AS s ON s.id_subasunto=n.id_subasunto"
            If ComboBox3.Text = "" Then
                join_asunt5 = ""
            Else
                join_asunt5 = " AND s.id_subasunto = @filtro"
            End If
        ElseIf radioSeleccionado4.Text = "Supervisores" Then
            select_asunt2 = ", y.supervisor"
            campo_asunt = ", s.cod_supervisor AS supervisor"
            group_asunt2 = ", s.id_supervisor"
            join_asunt3 = ", z.supervisor"
            join_asunt4 = "
LEFT JOIN gstpr_prod_supervisores AS s ON s.id_supervisor=n.id_supervisor"
            If ComboBox3.Text = "" Then
                join_asunt5 = ""
            Else
                join_asunt5 = " AND s.id_supervisor = @filtro"
            End If
        ElseIf radioSeleccionado4.Text = "Jefes Equipo" Then
            select_asunt2 = ", y.jefe_equipo"
            campo_asunt = ", e.nombre_completo AS jefe_equipo"
            group_asunt2 = ", e.cod_empleado"
            join_asunt3 = ", z.jefe_equipo"
            ' Unlike the other two dimensions, this join hangs off the production row p rather
            ' than the order n. One order can therefore split into several inner rows, one per
            ' team lead on its production rows.
            join_asunt4 = "
LEFT JOIN empleados AS e ON e.cod_empleado=p.id_jefeequipo"
            If ComboBox3.Text = "" Then
                join_asunt5 = ""
            Else
                join_asunt5 = " AND e.cod_empleado = @filtro"
            End If
        Else
            ' A constant empty column still fills the slot after PERIODO, so the grid's column
            ' positions stay the same as with a dimension.
            select_asunt2 = ", ''"
            campo_asunt = ""
            group_asunt2 = ""
            join_asunt3 = ""
            join_asunt4 = ""
            join_asunt5 = ""
        End If

        Dim enjecutado_certificado As String
        Dim cond3 As String
        ' The choice sets which line table supplies quantities for Importe_Cert. "Certificado"
        ' also drops orders whose fecha_fin is NULL.
        If radioSeleccionado5.Text = "Ejecutado" Then
            enjecutado_certificado = "gstpr_prod_ejecutado"
            cond3 = ""
        ElseIf radioSeleccionado5.Text = "Certificado" Then
            enjecutado_certificado = "gstpr_prod_certificado"
            cond3 = " AND n.fecha_fin IS NOT NULL "
        End If

        ' The adapter below is built from the connection string, so it handles its own connection
        ' for Fill. This one is only opened here and closed after the fill.
        If conn.isOpen() = False Then
            conn.abrirConexion()
        End If

        ' Innermost: COUNT(DISTINCT n.id_not) is 1 per order group. Hours with
        ' id_codigo_improductivo > 0 count as unproductive. Middle: Importe_Cert = SUM(cantidad *
        ' precio_unitario) over the order's lines. Outer: per period, Precio_hora = Importe_Cert /
        ' Total_horas and porcentaje_improduct = horas_improduct / Total_horas. For example,
        ' orders of 10 h with 2 unproductive and 30 h with 6 give 40 h, 8 h and 0.2.
        Dim query As String = "SELECT
" & select_asunt1 & " AS PERIODO" & select_asunt2 & ",
SUM(y.Not_finaliz) as Not_finaliz,
SUM(y.Total_horas) as Total_horas,
SUM(y.Importe_Cert) as Importe_Cert,
SUM(y.Importe_Cert)/SUM(y.Total_horas) as Precio_hora,
SUM(y.horas_improduct) as horas_improduct,
SUM(y.horas_improduct)/SUM(y.Total_horas) as porcentaje_improduct
FROM(
SELECT
z.*,
SUM(c1.cantidad*pc.precio_unitario) as Importe_Cert,
SUM(c1.cantidad*pc.precio_unitario)/SUM(z.total_horas) as Precio_hora
FROM(
SELECT
" & join_asunt1 & campo_asunt & ",
n.id_not,
COUNT(DISTINCT n.id_not) as Not_finaliz,
SUM(p." & fec & ") as Total_horas,
SUM(IF(p.id_codigo_improductivo>0, p." & fec & ", 0)) as horas_improduct,
SUM(IF(p.id_codigo_improductivo>0, p." & fec & ", 0))/SUM(p." & fec & ") as porcentaje_improduct
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL " & fec2 & join_asunt4 & "
WHERE n.id_asunto= " & id_asunto_ & " AND n.fecha_eliminacion IS NULL " & cond3 & cond2 & join_asunt5 & "
GROUP BY n.id_not" & group_asunt2 & "
ORDER BY " & join_asunt2 & ") as z
LEFT JOIN " & enjecutado_certificado & " AS c1 ON c1.id_not=z.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_preciario=c1.linea
GROUP BY z.id_not" & join_asunt3 & ") AS y
GROUP BY " & select_asunt1 & select_asunt2 & "
ORDER BY " & group_asunt1

        Dim consulta As String = conn.conectionString

        Dim adap As New MySqlDataAdapter
        Dim fuente As New BindingSource

        adap = New MySqlDataAdapter(query, consulta)
        ' Cargar el DataAdapter, que es el intermediario entre el MySqlDataReader y el DataTable
        Dim comandos As New MySqlCommandBuilder(adap)
        ' @filtro is added only when the filter clause was spliced in. Its value is the selected
        ' item's "codigo" member set by the radio handler.
        If join_asunt5 <> "" Then
            adap.SelectCommand.Parameters.AddWithValue("@filtro", ComboBox3.SelectedValue)
        End If

        ' Clearing rows and columns first makes a new run replace the previous result instead of
        ' appending to it; table09 must already exist before the first run.
        table09.Clear()
        table09.Columns.Clear()
        ' A fixed locale keeps the table's own string and number handling the same on any machine.
        ' The grid formats below still use the current culture.
        table09.Locale = Globalization.CultureInfo.InvariantCulture
        adap.Fill(table09)

        fuente.DataSource = table09
        DataGridView11.DataSource = fuente
        conn.cerrarConexion()

        ' This stops before the column setup below, which looks up columns by their SQL alias
        ' names.
        If table09.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")
            Exit Sub
        End If

        DataGridView11.Columns("_YEAR").Width = 60
        DataGridView11.Columns("PERIODO").Width = 60
        DataGridView11.Columns("Not_finaliz").Width = 75
        DataGridView11.Columns("Total_horas").Width = 70
        DataGridView11.Columns("Importe_Cert").Width = 90
        DataGridView11.Columns("Precio_hora").Width = 70
        DataGridView11.Columns("horas_improduct").Width = 70
        DataGridView11.Columns("porcentaje_improduct").Width = 70
        DataGridView11.Columns("_YEAR").ReadOnly = True
        DataGridView11.Columns("PERIODO").ReadOnly = True
        DataGridView11.Columns("Not_finaliz").ReadOnly = True
        DataGridView11.Columns("Total_horas").ReadOnly = True
        DataGridView11.Columns("Importe_Cert").ReadOnly = True
        DataGridView11.Columns("Precio_hora").ReadOnly = True
        DataGridView11.Columns("horas_improduct").ReadOnly = True
        DataGridView11.Columns("porcentaje_improduct").ReadOnly = True

        ' "P" multiplies by 100 when it displays, so the 0.2 ratio from the query shows as 20 %.
        DataGridView11.Columns("Total_horas").DefaultCellStyle.Format = "N2"
        DataGridView11.Columns("Importe_Cert").DefaultCellStyle.Format = "C2"
        DataGridView11.Columns("Precio_hora").DefaultCellStyle.Format = "C2"
        DataGridView11.Columns("horas_improduct").DefaultCellStyle.Format = "N2"
        DataGridView11.Columns("porcentaje_improduct").DefaultCellStyle.Format = "P"

        ' Turning off the blank new-row line keeps it out of the totals loop below.
        DataGridView11.AllowUserToAddRows = False

        Dim suma_horas As Double
        Dim suma_import As Double
        Dim suma_montos As Double
        Dim import_improduct As Double
        ' Cells are read by position: 3 is Not_finaliz, 4 Total_horas, 5 Importe_Cert and 7
        ' horas_improduct. Index 2 is the dimension or empty column. DBNull, such as an order with
        ' no priced lines, counts as 0.
        For Each row As DataGridViewRow In DataGridView11.Rows
            suma_horas += IIf(IsDBNull(row.Cells(3).Value), 0, row.Cells(3).Value)
            suma_import += IIf(IsDBNull(row.Cells(5).Value), 0, row.Cells(5).Value)
            suma_montos += IIf(IsDBNull(row.Cells(4).Value), 0, row.Cells(4).Value)
            import_improduct += IIf(IsDBNull(row.Cells(7).Value), 0, row.Cells(7).Value)
        Next
        TextBox59.Text = Format(Decimal.Parse(suma_horas), "N")
        TextBox58.Text = Format(Decimal.Parse(suma_import), "N") & " €"
        TextBox57.Text = Format(Decimal.Parse(suma_montos), "N")
        TextBox60.Text = Format(Decimal.Parse(import_improduct), "N")
        ' The ratios use summed hours as the divisor and are left blank when hours total zero. For
        ' example, 1200 over 40 h shows 30.00 €/h, and 8 of 40 unproductive hours shows 20.00 %.
        If suma_montos <> 0 Then
            TextBox61.Text = Format(Decimal.Parse(suma_import / suma_montos), "N") & " €/h"
            TextBox62.Text = Format(Decimal.Parse(import_improduct / suma_montos) * 100, "N") & " %"
        Else
            TextBox61.Text = ""
            TextBox62.Text = ""
        End If

        ' The six charts repeat one pattern: series are cleared and recreated so reruns do not
        ' stack series. Each is bound to table09 with PERIODO on X and one aggregate column on Y.
        Chart11.DataSource = table09
        Chart11.Series.Clear()
        Chart11.Series.Add("Not_finaliz")
        Chart11.Series("Not_finaliz").YAxisType = DataVisualization.Charting.AxisType.Primary
        Chart11.Series("Not_finaliz").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart11.Series("Not_finaliz").Color = Color.DeepPink
        Chart11.Series("Not_finaliz").MarkerStyle = DataVisualization.Charting.MarkerStyle.Triangle
        Chart11.Series("Not_finaliz").XValueMember = "PERIODO"
        Chart11.Series("Not_finaliz").YValueMembers = "Not_finaliz"

        Chart14.DataSource = table09
        Chart14.Series.Clear()
        Chart14.Series.Add("Importe_Cert")
        Chart14.Series("Importe_Cert").YAxisType = DataVisualization.Charting.AxisType.Primary
        Chart14.Series("Importe_Cert").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart14.Series("Importe_Cert").Color = Color.DeepPink
        Chart14.Series("Importe_Cert").MarkerStyle = DataVisualization.Charting.MarkerStyle.Triangle
        Chart14.Series("Importe_Cert").XValueMember = "PERIODO"
        Chart14.Series("Importe_Cert").YValueMembers = "Importe_Cert"

        Chart12.DataSource = table09
        Chart12.Series.Clear()
        Chart12.Series.Add("Total_horas")
        Chart12.Series("Total_horas").YAxisType = DataVisualization.Charting.AxisType.Primary
        Chart12.Series("Total_horas").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart12.Series("Total_horas").Color = Color.DeepPink
        Chart12.Series("Total_horas").MarkerStyle = DataVisualization.Charting.MarkerStyle.Triangle
        Chart12.Series("Total_horas").XValueMember = "PERIODO"
        Chart12.Series("Total_horas").YValueMembers = "Total_horas"

        Chart15.DataSource = table09
        Chart15.Series.Clear()
        Chart15.Series.Add("Precio_hora")
        Chart15.Series("Precio_hora").YAxisType = DataVisualization.Charting.AxisType.Primary
        Chart15.Series("Precio_hora").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart15.Series("Precio_hora").Color = Color.DeepPink
        Chart15.Series("Precio_hora").MarkerStyle = DataVisualization.Charting.MarkerStyle.Triangle
        Chart15.Series("Precio_hora").XValueMember = "PERIODO"
        Chart15.Series("Precio_hora").YValueMembers = "Precio_hora"

        Chart13.DataSource = table09
        Chart13.Series.Clear()
        Chart13.Series.Add("horas_improduct")
        Chart13.Series("horas_improduct").YAxisType = DataVisualization.Charting.AxisType.Primary
        Chart13.Series("horas_improduct").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart13.Series("horas_improduct").Color = Color.DeepPink
        Chart13.Series("horas_improduct").MarkerStyle = DataVisualization.Charting.MarkerStyle.Triangle
        Chart13.Series("horas_improduct").XValueMember = "PERIODO"
        Chart13.Series("horas_improduct").YValueMembers = "horas_improduct"

        Chart16.DataSource = table09
        Chart16.Series.Clear()
        Chart16.Series.Add("porcentaje_improduct")
        Chart16.Series("porcentaje_improduct").YAxisType = DataVisualization.Charting.AxisType.Primary
        Chart16.Series("porcentaje_improduct").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart16.Series("porcentaje_improduct").Color = Color.DeepPink
        Chart16.Series("porcentaje_improduct").MarkerStyle = DataVisualization.Charting.MarkerStyle.Triangle
        Chart16.Series("porcentaje_improduct").XValueMember = "PERIODO"
        Chart16.Series("porcentaje_improduct").YValueMembers = "porcentaje_improduct"

    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        ' Export becomes available only after a query has filled table09.
        evolucion_mensual()
        Button17.Enabled = True
    End Sub

    Private Sub RadioButton48_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton53.CheckedChanged, RadioButton52.CheckedChanged, RadioButton51.CheckedChanged, RadioButton48.CheckedChanged
        ' Panel21 is the same dimension panel the query reads. CheckedChanged also fires on the
        ' radio being unchecked, so one switch runs this twice with the same result. "General"
        ' leaves the old list in place, which the query then ignores.
        Dim radioSeleccionado As RadioButton = Panel21.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        If radioSeleccionado.Text = "General" Then

        ElseIf radioSeleccionado.Text = "Subasuntos" Then
            ComboBox3.DataSource = todossubasuntos
            ComboBox3.DisplayMember = "nombre"
            ComboBox3.ValueMember = "codigo"
            ' Clearing the text keeps the @filtro clause off until the user picks an entry,
            ' because the query tests ComboBox3.Text = "".
            ComboBox3.ResetText()
        ElseIf radioSeleccionado.Text = "Supervisores" Then
            ComboBox3.DataSource = todossupervisores
            ComboBox3.DisplayMember = "nombre"
            ComboBox3.ValueMember = "codigo"
            ComboBox3.ResetText()
        ElseIf radioSeleccionado.Text = "Jefes Equipo" Then
            ComboBox3.DataSource = todosEmpleados
            ComboBox3.DisplayMember = "nombre"
            ComboBox3.ValueMember = "codigo"
            ComboBox3.ResetText()
        End If

    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Dim exportar As New Exportar(id_asunto_, _auth_id, id_cliente)
        exportar.imprimir_evolucion_mensual()
        ' Disabled until Button18 runs the query again.
        Button17.Enabled = False
    End Sub

End Class
