' Builds a monthly workload summary and a per-order detail list from MySQL for this form's
' workload tab. The summary method runs the aggregate query, binds it to DataGridView13, styles
' the columns, and then adds up the bound cells into totals and percentages in the text boxes. The
' detail handler runs a row-level query with the same date filter into DataGridView12. Both read
' the date pickers and the checked radio buttons in TabPage11 and Panel28 to build the optional
' WHERE clause. Each call opens its own Conexion to get the connection string and then closes it.
Imports MySqlConnector
Imports Renci.SshNet
Imports System.Globalization
Imports Renci.SshNet.Common


Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

#Region "program"

    Private Sub consulta_carga_trabajo_n1_n2()

        Dim cn As New Conexion

        Dim result1 As String
        Dim inicio As String
        Dim fin As String

        ' Produces quoted literals like '2024-03-05' from the Year, Month and Day parts, so the
        ' time of day is dropped. The pickers give inclusive bounds for the >= and <= tests.
        inicio = "'" & DateTimePicker14.Value.Year & "-" & Format(DateTimePicker14.Value.Month, "00") & "-" & Format(DateTimePicker14.Value.Day, "00") & "'"
        fin = "'" & DateTimePicker13.Value.Year & "-" & Format(DateTimePicker13.Value.Month, "00") & "-" & Format(DateTimePicker13.Value.Day, "00") & "'"

        ' Each container needs a checked button. The Text values are compared as exact strings, so
        ' renaming a button in the designer changes which filter is chosen.
        Dim radio As RadioButton = TabPage11.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim radio2 As RadioButton = Panel28.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        ' With "Periodo Seleccionado" the query is limited to the picked range, either by the
        ' order start date (n.fecha) or by the load date (pn.fecha_carga). If neither text
        ' matches, result1 stays Nothing, which concatenates as empty and leaves the query
        ' unfiltered.
        If radio2.Text = "Periodo Seleccionado" Then
            If radio.Text = "Datos por Fecha Inicio OT" Then
                result1 = " WHERE n.fecha >= " & inicio & " AND n.fecha <= " & fin
            ElseIf radio.Text = "Datos por Fecha de Carga Trabajo" Then
                result1 = " WHERE pn.fecha_carga >= " & inicio & " AND pn.fecha_carga <= " & fin
            End If
        Else
            result1 = ""
        End If

        If cn.isOpen = False Then

            cn.abrirConexion()

        End If

        Try
        ' The inner query gives one row per order and load date, with its earliest production date
        ' as primer_dia. The outer query groups these by year-month of the load date. n1 and n2
        ' count orders whose fecha_n1 or fecha_n2 equals primer_dia. Porc divides that count by
        ' the number of non-null dates, which MySQL returns as NULL when there are none.
        ' No_iniciadas counts orders with no production rows.
        Dim comando As String = "SELECT
x.PERIODO,
x._AÑO as ANO,
x._MES,
COUNT(x.id_not) as Total_OT,
SUM(IF(ISNULL(x.fecha_n1), 0, 1)) as Total_OT_n1,
SUM(IF(x.fecha_n1= x.primer_dia, 1, 0)) AS n1,
(SUM(IF(x.fecha_n1= x.primer_dia, 1, 0))/SUM(IF(ISNULL(x.fecha_n1), 0, 1))) as Porc_n1,
SUM(IF(ISNULL(x.fecha_n2), 0, 1)) as Total_OT_n2,
SUM(IF(x.fecha_n2= x.primer_dia, 1, 0)) AS n2,
(SUM(IF(x.fecha_n2= x.primer_dia, 1, 0))/SUM(IF(ISNULL(x.fecha_n2), 0, 1))) as Porc_n2,
SUM(IF(ISNULL(x.primer_dia), 1, 0)) as No_iniciadas
FROM(
SELECT
CONCAT( YEAR ( pn.fecha_carga ), '-', MONTH ( pn.fecha_carga ) ) AS PERIODO,
YEAR ( pn.fecha_carga ) AS _AÑO,
MONTH ( pn.fecha_carga ) AS _MES,
pn.id_not,
n.not_nueva,
pn.fecha_carga,
pn.fecha_n1,
pn.fecha_n2,
MIN(p.fecha) as primer_dia
FROM gstpr_prod_programacion_n1_n2 as pn
LEFT JOIN gstpr_prod_not as n on n.id_not=pn.id_not
LEFT JOIN gstpr_prod_produccion as p on p.id_not=n.id_not " & result1 & " GROUP BY pn.id_not, pn.fecha_carga) as x GROUP BY x.PERIODO"

        Dim ConStr As String = cn.conectionString

        '--Cargamos los datos del Grid
        Dim da As New MySqlDataAdapter
        Dim bs As New BindingSource
        da = New MySqlDataAdapter(comando, ConStr)
        Dim cb As New MySqlCommandBuilder(da)

        ' table10 is shared at class level. Clearing it first makes a repeated query replace the
        ' rows instead of adding to them.
        table10.Clear()
        table10.Locale = CultureInfo.InvariantCulture
        da.Fill(table10)
        bs.DataSource = table10
        DataGridView13.DataSource = bs

        Finally
            ' The Finally closes the connection even when Fill throws. The exception still goes up
            ' to the click handler.
            cn.cerrarConexion()
        End Try

        ' The empty check comes before the column styling and totals, so Button19 stays in its
        ' previous state when there is no data.
        If table10.Rows.Count = 0 Then

            MsgBox("No hay datos que mostrar")

            Exit Sub

        End If

        DataGridView13.Columns("PERIODO").Width = 60
        DataGridView13.Columns("ANO").Width = 40
        DataGridView13.Columns("_MES").Width = 40
        DataGridView13.Columns("n1").Width = 40
        DataGridView13.Columns("Porc_n1").Width = 60
        DataGridView13.Columns("n2").Width = 40
        DataGridView13.Columns("Porc_n2").Width = 60
        DataGridView13.Columns("Total_OT").Width = 70
        DataGridView13.Columns("Total_OT_n1").Width = 70
        DataGridView13.Columns("Total_OT_n2").Width = 70
        DataGridView13.Columns("No_iniciadas").Width = 70

        '---Definimos solo lectura para el grid----
        DataGridView13.Columns("PERIODO").ReadOnly = True
        DataGridView13.Columns("ANO").ReadOnly = True
        DataGridView13.Columns("_MES").ReadOnly = True
        DataGridView13.Columns("n1").ReadOnly = True
        DataGridView13.Columns("Porc_n1").ReadOnly = True
        DataGridView13.Columns("n2").ReadOnly = True
        DataGridView13.Columns("Porc_n2").ReadOnly = True
        DataGridView13.Columns("Total_OT").ReadOnly = True
        DataGridView13.Columns("Total_OT_n1").ReadOnly = True
        DataGridView13.Columns("Total_OT_n2").ReadOnly = True
        DataGridView13.Columns("No_iniciadas").ReadOnly = True

        '--definimos los formatos para las columnas de importe---
        DataGridView13.Columns("n1").DefaultCellStyle.Format = "N2"
        DataGridView13.Columns("Porc_n1").DefaultCellStyle.Format = "0.00%"
        DataGridView13.Columns("n2").DefaultCellStyle.Format = "N2"
        DataGridView13.Columns("Porc_n2").DefaultCellStyle.Format = "0.00%"
        DataGridView13.Columns("Total_OT").DefaultCellStyle.Format = "N2"
        DataGridView13.Columns("Total_OT_n1").DefaultCellStyle.Format = "N2"
        DataGridView13.Columns("Total_OT_n2").DefaultCellStyle.Format = "N2"
        DataGridView13.Columns("No_iniciadas").DefaultCellStyle.Format = "N2"

        '---Alineamos a la derecha las columnas de importe---
        DataGridView13.Columns("PERIODO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("ANO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("_MES").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("n1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("Porc_n1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("n2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("Porc_n2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("Total_OT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("Total_OT_n1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("Total_OT_n2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView13.Columns("No_iniciadas").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Turning off the new-row placeholder before the loop keeps that extra row out of
        ' DataGridView13.Rows, so only data rows are summed.
        DataGridView13.AllowUserToAddRows = False

        Dim Total_n1 = 0.0
        Dim Total_NOT_n1 = 0.0
        Dim Total_n2 = 0.0
        Dim Total_NOT_n2 = 0.0
        Dim Total_No = 0.0
        Dim total_total = 0.0
        Dim Total_Total_n1_n2 = 0.0
        Dim Total_Total_No = 0.0

        ' The cell indexes follow the SELECT column order: 3 Total_OT, 4 Total_OT_n1, 5 n1, 7
        ' Total_OT_n2, 8 n2, 10 No_iniciadas. Adding, removing or reordering a column in the query
        ' shifts these. The Porc columns (6 and 9) are skipped because ratios cannot be added up.
        For Each row As DataGridViewRow In DataGridView13.Rows
            total_total += IIf(IsDBNull(row.Cells.Item(3).Value), 0, row.Cells.Item(3).Value)
            Total_NOT_n1 += IIf(IsDBNull(row.Cells.Item(4).Value), 0, row.Cells.Item(4).Value)
            Total_n1 += IIf(IsDBNull(row.Cells.Item(5).Value), 0, row.Cells.Item(5).Value)
            Total_NOT_n2 += IIf(IsDBNull(row.Cells.Item(7).Value), 0, row.Cells.Item(7).Value)
            Total_n2 += IIf(IsDBNull(row.Cells.Item(8).Value), 0, row.Cells.Item(8).Value)
            Total_Total_No += IIf(IsDBNull(row.Cells.Item(10).Value), 0, row.Cells.Item(10).Value)
        Next

        ' Each Double total is turned into text and parsed back as Decimal, so Format with "N"
        ' groups thousands. TextBox71 and TextBox74 both get the overall order count.
        TextBox69.Text = Format(Decimal.Parse(Total_NOT_n1), "N")
        TextBox70.Text = Format(Decimal.Parse(Total_NOT_n2), "N")
        TextBox71.Text = Format(Decimal.Parse(total_total), "N")
        TextBox74.Text = Format(Decimal.Parse(total_total), "N")
        TextBox68.Text = Format(Decimal.Parse(Total_n1), "N")
        TextBox66.Text = Format(Decimal.Parse(Total_n2), "N")
        TextBox72.Text = Format(Decimal.Parse(Total_n1 + Total_n2), "N")
        TextBox75.Text = Format(Decimal.Parse(Total_Total_No), "N")

        ' The overall rates are recomputed from the summed counts instead of averaging the monthly
        ' percentages. For example, n1 totals of 30 out of 40 give 0.75, shown as "75.00%". A zero
        ' denominator here shows 0%.
        TextBox65.Text = Format(Decimal.Parse(If(Total_NOT_n1 = 0, 0.0, Total_n1 / Total_NOT_n1)), "00.00%")
        TextBox67.Text = Format(Decimal.Parse(If(Total_NOT_n2 = 0, 0.0, Total_n2 / Total_NOT_n2)), "00.00%")
        ' The combined rate adds the n1 and n2 hits and divides by all orders, not by the orders
        ' with an n1 or n2 date.
        TextBox73.Text = Format(Decimal.Parse(((Total_n1 + Total_n2) / (total_total))), "00.00%")
        TextBox76.Text = Format(Decimal.Parse((Total_Total_No / (total_total))), "00.00%")


        ' Button19 is enabled only after a query that returned rows.
        Button19.Enabled = True

    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click


        ' Runs the summary query with the current pickers and radio selections.
        consulta_carga_trabajo_n1_n2()

    End Sub

    ''' <summary>
    ''' Any click on a summary cell reloads the detail grid. The clicked cell is not read, so the
    ''' list covers the whole filtered range, one row per load date and order, with the zone from
    ''' gstpr_prod_tag matched on pn.unidad.
    ''' </summary>
    Private Sub DataGridView13_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView13.CellClick
        Dim cn As New Conexion

        Dim result1 As String
        Dim inicio As String
        Dim fin As String

        inicio = "'" & DateTimePicker14.Value.Year & "-" & Format(DateTimePicker14.Value.Month, "00") & "-" & Format(DateTimePicker14.Value.Day, "00") & "'"
        fin = "'" & DateTimePicker13.Value.Year & "-" & Format(DateTimePicker13.Value.Month, "00") & "-" & Format(DateTimePicker13.Value.Day, "00") & "'"

        Dim radio As RadioButton = TabPage11.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim radio2 As RadioButton = Panel28.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        If radio2.Text = "Periodo Seleccionado" Then
            If radio.Text = "Datos por Fecha Inicio OT" Then
                ' There is no leading space here, unlike the summary filter. The query text before
                ' result1 ends in a space, so the SQL stays valid.
                result1 = "WHERE n.fecha >= " & inicio & " AND n.fecha <= " & fin
            ElseIf radio.Text = "Datos por Fecha de Carga Trabajo" Then
                result1 = "WHERE pn.fecha_carga >= " & inicio & " AND pn.fecha_carga <= " & fin
            End If
        Else
            result1 = ""
        End If

        If cn.isOpen = False Then

            cn.abrirConexion()

        End If

        ' The columns match the inner query of the summary, plus t.zona. The grouping order is
        ' swapped (fecha_carga first), which changes only the order of the grouping keys.
        Dim comando As String = "SELECT
CONCAT( YEAR ( pn.fecha_carga ), '-', MONTH ( pn.fecha_carga ) ) AS PERIODO,
YEAR ( pn.fecha_carga ) AS ANO,
MONTH ( pn.fecha_carga ) AS _MES,
pn.id_not,
n.not_nueva,
pn.fecha_carga,
pn.fecha_n1,
pn.fecha_n2,
MIN(p.fecha) as primer_dia,
t.zona
FROM gstpr_prod_programacion_n1_n2 as pn
LEFT JOIN gstpr_prod_not as n on n.id_not=pn.id_not
LEFT JOIN gstpr_prod_tag as t on t.Ubicacion_TAG=pn.unidad
LEFT JOIN gstpr_prod_produccion as p on p.id_not=n.id_not " & result1 & " GROUP BY pn.fecha_carga, pn.id_not"

        Dim ConStr As String = cn.conectionString

        '--Cargamos los datos del Grid
        Dim da As New MySqlDataAdapter
        Dim bs As New BindingSource
        da = New MySqlDataAdapter(comando, ConStr)
        Dim cb As New MySqlCommandBuilder(da)

        ' table11 is the detail counterpart of table10. It is also cleared so that each click
        ' replaces the previous list.
        table11.Clear()
        table11.Locale = CultureInfo.InvariantCulture
        da.Fill(table11)
        bs.DataSource = table11
        DataGridView12.DataSource = bs

        cn.cerrarConexion()


        ' The key and period columns stay in table11 for the binding but are hidden from the user,
        ' so only the dates, not_nueva and zona show.
        DataGridView12.Columns("id_not").Visible = False
        DataGridView12.Columns("PERIODO").Visible = False
        DataGridView12.Columns("ANO").Visible = False
        DataGridView12.Columns("_MES").Visible = False

        DataGridView12.Columns("id_not").Width = 90
        DataGridView12.Columns("not_nueva").Width = 90
        DataGridView12.Columns("fecha_carga").Width = 90
        DataGridView12.Columns("fecha_n1").Width = 90
        DataGridView12.Columns("fecha_n2").Width = 90
        DataGridView12.Columns("primer_dia").Width = 90
        DataGridView12.Columns("zona").Width = 90

        DataGridView12.Columns("not_nueva").ReadOnly = True
        DataGridView12.Columns("fecha_carga").ReadOnly = True
        DataGridView12.Columns("fecha_n1").ReadOnly = True
        DataGridView12.Columns("fecha_n2").ReadOnly = True
        DataGridView12.Columns("primer_dia").ReadOnly = True
        DataGridView12.Columns("zona").ReadOnly = True

        DataGridView12.Columns("not_nueva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView12.Columns("fecha_carga").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView12.Columns("fecha_n1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView12.Columns("fecha_n2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView12.Columns("primer_dia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView12.Columns("zona").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView12.AllowUserToAddRows = False

        ' Button21 is enabled after any detail load, even one that returned no rows, because this
        ' handler has no empty check.
        Button21.Enabled = True

    End Sub


#End Region



End Class
