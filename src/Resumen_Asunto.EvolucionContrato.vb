Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the monthly evolution view in four steps on one connection. It totals the price list
    ''' for the asunto into TextBox16 and that total divided by TextBox14 into TextBox15. It loads
    ''' the contract start and end into the two pickers, spreads the price-list total evenly over
    ''' the months typed in TextBox13, and runs a running-total query per month between the contract
    ''' dates into DataGridView5 and Chart7. The order matters: importe must be known before x_mes,
    ''' and the pickers must be set before the date strings are built from them.
    ''' </summary>
    Private Sub consulta_evolucion_mensual()
        ' c serves the two readers only; the grid query later builds its own connection from c's
        ' connection string.
        Dim c As New Conexion
        ' The same reader variable is reused for both queries, and each reader is closed before
        ' the next query is sent on c.
        Dim r1 As MySqlConnector.MySqlDataReader
        ' Int drops any fraction of the typed month count.
        Dim meses As Integer = Int(TextBox13.Text)

        ' The Finally block below closes the connection again if anything between here and the
        ' grid fill throws.
        If Not c.isOpen Then c.abrirConexion()
        Try

        ' Both stay 0 when the reader yields no row. A SUM over no matching rows gives NULL, which
        ' the If below also turns into 0.
        Dim importe As Decimal
        Dim Hcl_ANT As Decimal
        ' Int drops any fraction, so the divisor is a whole number. A divisor of 0 makes MySQL
        ' return NULL, which the reader turns into 0.
        Dim sql As String = "SELECT
SUM( z.cantidad * z.precio_unitario ) AS importe,
SUM( z.cantidad * z.precio_unitario )/ " + Int(TextBox14.Text.Replace(".", ",")).ToString() + " AS Hcl
FROM
(SELECT
p.cantidad,
p.precio_unitario
FROM gstpr_prod_preciario as p
WHERE p.id_asunto= " + Me.id_asunto_.ToString + ") AS z"
        ' An aggregate without GROUP BY returns exactly one row, so the loop below normally runs
        ' once.
        r1 = c.consulta(sql)

        While r1.Read
            ' Formatting with "N" and storing back into a Decimal rounds to two places. Example:
            ' 1234.567 becomes 1234.57. If several rows are read, the last one wins.
            importe = Format(Decimal.Parse(If(IsDBNull(r1("importe")), 0, r1("importe"))), "N")
            Hcl_ANT = Format(Decimal.Parse(If(IsDBNull(r1("Hcl")), 0, r1("Hcl"))), "N")
        End While
        ' Closing here frees the connection for the contract query, since a MySQL connection
        ' serves one open reader at a time.
        r1.Close()
        ' The "N" format uses the current culture's separators, and the euro sign is appended as
        ' plain text.
        TextBox16.Text = Format(importe, "N").ToString() + " €"
        TextBox15.Text = Format(Hcl_ANT, "N").ToString() + " €"

        'INICIO contrato y FIN contrato
        sql = "SELECT
c.inicio_contrato,
c.fin_contrato
FROM gstpr_prod_contrato_cliente as c
WHERE c.id_asunto= " + id_asunto_.ToString

        ' A contract table may hold several rows for one asunto; the loop keeps the last one read.
        r1 = c.consulta(sql)

        ' Seeding with today keeps both pickers valid when no contract row comes back.
        Dim inicio_contrato As Date = Now().Date
        Dim fin_contrato As Date = Now().Date
        While r1.Read()
            ' A NULL date falls back to today.
            inicio_contrato = If(IsDBNull(r1("inicio_contrato")), Now().ToShortDateString(), r1("inicio_contrato"))
            ' The fallback is a short date string in the current culture, which VB converts back
            ' into a Date when it is assigned.
            fin_contrato = If(IsDBNull(r1("fin_contrato")), Now().ToShortDateString(), r1("fin_contrato"))
        End While
        ' The reader must be closed before the Finally block, which only closes it when it is
        ' still open.
        r1.Close()
        ' If no contract row exists, both dates keep today's date.
        DateTimePicker5.Value = inicio_contrato
        DateTimePicker6.Value = fin_contrato

        'PRESPUESTO TOTAL
        Dim x_mes As Decimal
        'Presupuesto medio por mes
        If meses <> 0 Then x_mes = Format(Decimal.Parse((importe / meses).ToString()), "N")

        ' The pickers must be set first because these strings are read from them. Building
        ' yyyy-MM-dd by hand keeps the SQL literal the same under any culture.
        Dim inicio_contrato_ As String = DateTimePicker5.Value.Year.ToString() + "-" + Format(DateTimePicker5.Value.Month, "00") + "-" + Format(DateTimePicker5.Value.Day, "00")
        ' Only year, month and day are used, so any time of day held by the picker never reaches
        ' the SQL.
        Dim fin_contrato_ As String = DateTimePicker6.Value.Year.ToString() + "-" + Format(DateTimePicker6.Value.Month, "00") + "-" + Format(DateTimePicker6.Value.Day, "00")

        ' Each user variable accumulates row by row, so every column holds a running total up to
        ' that month. Example: importe 12000 and meses 12 give x_mes 1000, so importe_contrato
        ' reads 1000, 2000, 3000 and so on. The totals are only correct if rows arrive in year and
        ' month order. Ordering by PERIODO text would put '2023-10' before '2023-2', which is why
        ' _AÑO and _MES are kept and used.
        sql = "SET @certificado:=0;
SET @continua:=0;
SET @TT_no_certif:=0;
SET @importe_contrato:=0;

SELECT
y.PERIODO,
@importe_contrato:= @importe_contrato + " + x_mes.ToString.Replace(",", ".") + " AS importe_contrato,
@certificado:= @certificado + y.certificado AS certificado,
@continua:= @continua + y.continua AS continua,
@TT_no_certif:= @TT_no_certif + y.TT_no_certif AS TT_no_certif

FROM
(SELECT 
z.PERIODO,
z._AÑO,
z._MES,
SUM( IFNULL(z.certificado,0) ) AS certificado,
SUM( IFNULL(z.continua,0) ) as continua,
SUM( IFNULL(z.no_certificado,0) ) as TT_no_certif
FROM
(SELECT
f.fecha,
CONCAT( YEAR ( f.fecha ), '-', MONTH ( f.fecha ) ) AS PERIODO,
YEAR ( f.fecha ) AS _AÑO,
MONTH ( f.fecha ) AS _MES,
SUM( c.cantidad * p.precio_unitario ) AS certificado,
NULL as continua,
null as no_certificado
FROM fechas AS f 
LEFT JOIN gstpr_prod_not as n on n.fecha=f.fecha AND n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT DISTINCT
c.id_not FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " + id_asunto_.ToString + ")
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not = n.id_not AND c.fecha_eliminacion IS NULL and c.asunto= " + id_asunto_.ToString + "
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario = c.linea
WHERE	f.fecha >= '" + inicio_contrato_ + "' AND f.fecha <= '" + fin_contrato_ + "'
GROUP BY PERIODO -- ORDER BY _AÑO, _MES

UNION ALL

SELECT
f.fecha,
CONCAT( YEAR ( f.fecha ), '-', MONTH ( f.fecha ) ) AS PERIODO,
YEAR ( f.fecha ) AS _AÑO,
MONTH ( f.fecha ) AS _MES,
NULL as certificado,
SUM( e.cantidad * p.precio_unitario ) AS continua,
null as no_certificado
FROM fechas AS f 
INNER JOIN gstpr_prod_not as n on n.fecha=f.fecha AND n.fecha_eliminacion IS NULL AND n.fecha_fin IS NULL and n.id_asunto= " + id_asunto_.ToString + "
INNER JOIN gstpr_prod_ejecutado AS e ON e.id_not = n.id_not AND e.fecha_eliminacion IS NULL and e.asunto= " + id_asunto_.ToString + "
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario = e.linea
WHERE	f.fecha >= '" + inicio_contrato_ + "' AND f.fecha <= '" + fin_contrato_ + "'
GROUP BY PERIODO -- ORDER BY _AÑO, _MES

UNION ALL

SELECT
f.fecha,
CONCAT( YEAR ( f.fecha ), '-', MONTH ( f.fecha ) ) AS PERIODO,
YEAR ( f.fecha ) AS _AÑO,
MONTH ( f.fecha ) AS _MES,
NULL as certificado,
null as continua,
SUM( e.cantidad * p.precio_unitario ) AS no_certificado
FROM fechas AS f 
INNER JOIN gstpr_prod_not as n on n.fecha=f.fecha AND n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NULL 
INNER JOIN gstpr_prod_ejecutado AS e ON e.id_not = n.id_not AND e.fecha_eliminacion IS NULL and e.asunto= " + id_asunto_.ToString + "
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario = e.linea
WHERE	f.fecha >= '" + inicio_contrato_ + "' AND f.fecha <= '" + fin_contrato_ + "'
GROUP BY PERIODO) as z GROUP BY _AÑO, _MES ORDER BY _AÑO, _MES) as y GROUP BY y._AÑO, y._MES ORDER BY y._AÑO, y._MES"

        ' The SET statements run in the same batch as the SELECT, so each run restarts the
        ' variables at 0. Months come from the rows of fechas between the two dates. The certified
        ' branch is a LEFT JOIN, so every month with fechas rows gets a row even without certified
        ' work, and importe_contrato still grows by x_mes in that month. The two executed branches
        ' use INNER JOINs and add rows only where work exists.
        Dim myConnectionString = c.conectionString
        Dim dataAdapter As New MySqlConnector.MySqlDataAdapter
        Dim bindingSource1 As New BindingSource()
        dataAdapter = New MySqlConnector.MySqlDataAdapter(sql, myConnectionString)
        Dim commandBuilder As New MySqlConnector.MySqlCommandBuilder(dataAdapter)
        Dim table As New DataTable
        ' The invariant locale keeps the table's own sorting and filtering the same under any
        ' culture.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        ' Fill opens and closes the adapter's own connection and creates one table column for each
        ' SELECT alias.
        dataAdapter.Fill(table)
        bindingSource1.DataSource = table

        ' The grid generates its columns from the table, so the names used below must match the
        ' SELECT aliases exactly.
        DataGridView5.DataSource = bindingSource1
        ' No query remains on c after the fill, and the Finally block only closes it when it is
        ' still open.
        c.cerrarConexion()

        ' With no rows, the grid is left empty and the chart keeps its earlier series.
        If table.Rows.Count = 0 Then
            ' The message does not stop the Finally block from running.
            MsgBox("No hay datos que mostrar")
        Else
            DataGridView5.Columns("PERIODO").Width = 60
            DataGridView5.Columns("importe_contrato").Width = 90
            DataGridView5.Columns("certificado").Width = 90
            DataGridView5.Columns("continua").Width = 80
            DataGridView5.Columns("TT_no_certif").Width = 80

            DataGridView5.Columns("PERIODO").ReadOnly = True
            DataGridView5.Columns("importe_contrato").ReadOnly = True
            DataGridView5.Columns("certificado").ReadOnly = True
            DataGridView5.Columns("continua").ReadOnly = True
            DataGridView5.Columns("TT_no_certif").ReadOnly = True

            ' "C2" shows two decimals with the current culture's currency symbol, while the stored
            ' values stay unrounded.
            DataGridView5.Columns("importe_contrato").DefaultCellStyle.Format = "C2"
            DataGridView5.Columns("certificado").DefaultCellStyle.Format = "C2"
            DataGridView5.Columns("continua").DefaultCellStyle.Format = "C2"
            DataGridView5.Columns("TT_no_certif").DefaultCellStyle.Format = "C2"

            ' Hides the blank new-row line, which would otherwise appear because the binding
            ' source allows adding rows.
            DataGridView5.AllowUserToAddRows = False

            ' The chart reads its points from the table's columns named in XValueMember and
            ' YValueMembers below.
            Chart7.DataSource = table

            ' Clearing first removes the series of an earlier click, so adding the same series
            ' names again does not collide.
            Chart7.Series.Clear()

            ' Only the three area series stack on each other. importe_contrato is a line drawn
            ' over them, so the stacked work can be compared against the budget.
            Chart7.Series.Add("certificado")
            Chart7.Series.Add("continua")
            Chart7.Series.Add("TT_no_certif")
            Chart7.Series.Add("importe_contrato")

            ' An interval of 2 labels every second month.
            Chart7.ChartAreas(0).AxisX.Interval = 2
            ' A line keeps importe_contrato out of the stack, so its running total is not added to
            ' the work amounts.
            Chart7.Series("importe_contrato").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart7.Series("importe_contrato").Color = Color.RoyalBlue
            ' PERIODO is text such as 2023-2, so the X axis shows these labels in the row order
            ' the query returned.
            Chart7.Series("importe_contrato").XValueMember = "PERIODO"
            Chart7.Series("importe_contrato").YValueMembers = "importe_contrato"

            ' The three area series are added before importe_contrato and use the same PERIODO
            ' labels, so their points line up month by month.
            Chart7.Series("certificado").ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
            Chart7.Series("certificado").Color = Color.Beige
            Chart7.Series("certificado").XValueMember = "PERIODO"
            Chart7.Series("certificado").YValueMembers = "certificado"

            Chart7.Series("continua").ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
            Chart7.Series("continua").Color = Color.Green
            Chart7.Series("continua").XValueMember = "PERIODO"
            Chart7.Series("continua").YValueMembers = "continua"

            Chart7.Series("TT_no_certif").ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
            Chart7.Series("TT_no_certif").Color = Color.Fuchsia
            Chart7.Series("TT_no_certif").XValueMember = "PERIODO"
            Chart7.Series("TT_no_certif").YValueMembers = "TT_no_certif"
        End If
        Finally
            ' A reader can still be open here only if an exception interrupted one of the read
            ' loops.
            If r1 IsNot Nothing AndAlso Not r1.IsClosed Then r1.Close()
            ' Checking isOpen avoids a second close after the explicit close that follows the
            ' fill.
            If c.isOpen Then c.cerrarConexion()
        End Try
    End Sub

    ''' <summary>
    ''' Each click reruns every query and rebuilds the grid and the chart from scratch.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Call consulta_evolucion_mensual()
    End Sub

    ''' <summary>
    ''' Builds a per-period summary for the asunto into DataGridView6 and Chart9. The innermost
    ''' UNION gives each work order certified amounts, split into total_acta when acta is set and
    ''' total_pte_acta when only certificacion is set, plus its executed amounts. Per order,
    ''' negative or NULL sums become 0, and TC takes the executed total only when both certified
    ''' sums are 0. Example: an order with 0 certified and 500 executed gives TC 500, while one with
    ''' 300 under acta gives total_acta 300 and TC 0. Hours from gstpr_prod_produccion are then
    ''' added per order, and the outer level counts distinct orders per period.
    ''' </summary>
    Public Sub previsto_a_fin_contrato()
        ' c only supplies the connection string here, because the adapter opens its own connection
        ' for the fill.
        Dim c As New Conexion

        If Not c.isOpen Then c.abrirConexion()

        'preciario
        Dim sql1 As String = "SELECT
y.PERIODO,
COUNT(DISTINCT y.id_not) AS Cuenta_OT,
sum(y.TC) AS TC,
sum(y.total_pte_acta) AS Total_pte_acta,
sum(y.total_acta) AS Total_acta,
IFNULL(sum(y.hcl), 0) as hcl,
IFNULL(sum(y.hr), 0) as hr
FROM
(SELECT
z.PERIODO,
z._AÑO,
z._MES,
z.TC,
z.total_pte_acta,
z.total_acta,
z.id_not,
sum(IF(p.grabar_cliente='S', p.hcl, Null)) as hcl,
sum(p.hr) as hr
FROM
(SELECT
	x.PERIODO,
	x._AÑO,
	x._MES,
	x.id_not,
	SUM(x.TC) AS TC,
	SUM(x.total_pte_acta) AS total_pte_acta,	
	SUM(x.total_acta) AS total_acta	
FROM
(SELECT
a._AÑO,
a._MES,
a.PERIODO,
a.id_not,
if(sum(a.total_acta)>0,sum(a.total_acta),0) as total_acta,
if(sum(a.total_pte_acta)>0,sum(a.total_pte_acta),0) as total_pte_acta,
if(sum(a.total_pte_acta)=0 AND sum(a.total_acta)=0,sum(a.total_ejec),0) as TC
FROM
(SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot,
n.id_not,
n.acta,
c1.cantidad as certificado,
p1.precio_unitario as precio_cert,
if(n.acta IS NULL and n.certificacion IS NOT NULL, c1.cantidad* p1.precio_unitario,0) as total_pte_acta,
if(n.acta IS NOT NULL,c1.cantidad* p1.precio_unitario,0) as total_acta,
'' as ejecutado,
'' as precio_ejec,
'' as total_ejec
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=n.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea AND c1.asunto= " + id_asunto_.ToString() + " 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " + id_asunto_.ToString() + " 
GROUP BY n.id_not, p1.id_preciario
UNION ALL
SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot,
n.id_not,
n.acta,
'' as certificado,
'' as precio_cert,
'' as total_pte_acta,
'' as total_acta,
e1.cantidad as ejecutado,
p1.precio_unitario as precio_ejec,
SUM(e1.cantidad* p1.precio_unitario) as total_ejec
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_ejecutado AS e1 ON e1.id_not=n.id_not AND e1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=e1.linea AND e1.asunto= " + id_asunto_.ToString() + " 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " + id_asunto_.ToString() + " 
GROUP BY n.id_not, p1.id_preciario) as a
GROUP BY a.id_not
ORDER BY a._AÑO, a._MES
) AS x
GROUP BY x.PERIODO, x.id_not ORDER BY x._AÑO, x._MES) as z
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=z.id_not AND p.fecha_elimina IS NULL 
GROUP BY z.PERIODO, z.id_not ORDER BY z._AÑO, z._MES) as y
GROUP BY y.PERIODO ORDER BY y._AÑO, y._MES"

        ' MySQL sums the empty-string placeholders of the UNION branches as 0, so each order's
        ' amounts come only from its own branch.
        Dim myConnectionString = c.conectionString
        Dim dataAdapter As New MySqlConnector.MySqlDataAdapter
        Dim bindingSource1 As New BindingSource()
        dataAdapter = New MySqlConnector.MySqlDataAdapter(sql1, myConnectionString)
        Dim commandBuilder As New MySqlConnector.MySqlCommandBuilder(dataAdapter)
        Dim table As New DataTable
        ' The invariant locale affects only the table's own sorting and filtering, not how the
        ' grid formats the values.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        dataAdapter.Fill(table)
        bindingSource1.DataSource = table

        DataGridView6.DataSource = bindingSource1
        c.cerrarConexion()

        ' These names must match the SELECT aliases, including the capitals in Total_pte_acta and
        ' Total_acta.
        DataGridView6.Columns("PERIODO").Width = 60
        DataGridView6.Columns("Cuenta_OT").Width = 60
        DataGridView6.Columns("TC").Width = 90
        DataGridView6.Columns("Total_pte_acta").Width = 90
        DataGridView6.Columns("Total_acta").Width = 90
        DataGridView6.Columns("hcl").Width = 90
        DataGridView6.Columns("hr").Width = 90

        DataGridView6.Columns("PERIODO").ReadOnly = True
        DataGridView6.Columns("Cuenta_OT").ReadOnly = True
        DataGridView6.Columns("TC").ReadOnly = True
        DataGridView6.Columns("Total_pte_acta").ReadOnly = True
        DataGridView6.Columns("Total_acta").ReadOnly = True
        DataGridView6.Columns("hcl").ReadOnly = True
        DataGridView6.Columns("hr").ReadOnly = True

        ' Cuenta_OT is a count, so "N2" shows it with two decimals and no currency symbol, like
        ' the hours.
        DataGridView6.Columns("Cuenta_OT").DefaultCellStyle.Format = "N2"
        DataGridView6.Columns("TC").DefaultCellStyle.Format = "C2"
        DataGridView6.Columns("Total_pte_acta").DefaultCellStyle.Format = "C2"
        DataGridView6.Columns("Total_acta").DefaultCellStyle.Format = "C2"
        DataGridView6.Columns("hcl").DefaultCellStyle.Format = "N2"
        DataGridView6.Columns("hr").DefaultCellStyle.Format = "N2"


        ' Without the blank new-row line, every grid row is a real period, which the click handler
        ' relies on when it sums rows.
        DataGridView6.AllowUserToAddRows = False

        ' The table holds one row per period in year and month order, so the chart's X positions
        ' follow that order.
        Chart9.DataSource = table
        Chart9.Series.Clear()
        Chart9.Series.Add("Total_acta")
        Chart9.Series.Add("Total_pte_acta")
        Chart9.Series.Add("TC")
        Chart9.Series.Add("hcl")
        Chart9.Series.Add("hr")

        ' Hours go on the secondary axis so they are not scaled against euro amounts.
        Chart9.Series("hcl").YAxisType = DataVisualization.Charting.AxisType.Secondary
        Chart9.Series("hr").YAxisType = DataVisualization.Charting.AxisType.Secondary

        ' An interval of 1 labels every period, unlike the evolution chart, which labels every
        ' second month.
        Chart9.ChartAreas(0).AxisX.Interval = 1
        Chart9.ChartAreas(0).AxisX.Enabled = DataVisualization.Charting.AxisEnabled.True
        Chart9.ChartAreas(0).AxisY.Enabled = DataVisualization.Charting.AxisEnabled.Auto

        ' Markers make single periods visible on the hcl line even where the line is flat.
        Chart9.Series("hcl").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart9.Series("hcl").Color = System.Drawing.Color.DeepPink
        Chart9.Series("hcl").MarkerStyle = DataVisualization.Charting.MarkerStyle.Triangle

        Chart9.Series("hcl").XValueMember = "PERIODO"
        Chart9.Series("hcl").YValueMembers = "hcl"

        Chart9.Series("hr").ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart9.Series("hr").Color = System.Drawing.Color.DimGray
        Chart9.Series("hr").MarkerStyle = DataVisualization.Charting.MarkerStyle.Star10
        Chart9.Series("hr").XValueMember = "PERIODO"
        Chart9.Series("hr").YValueMembers = "hr"

        ' The three stacked columns add up per period. Because TC is nonzero for an order only
        ' when its two certified sums are 0, each order's amount lands in one part of the stack.
        Chart9.Series("Total_acta").ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
        Chart9.Series("Total_acta").Color = System.Drawing.Color.CornflowerBlue
        Chart9.Series("Total_acta").XValueMember = "PERIODO"
        Chart9.Series("Total_acta").YValueMembers = "Total_acta"

        Chart9.Series("Total_pte_acta").ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
        Chart9.Series("Total_pte_acta").Color = System.Drawing.Color.BlueViolet
        Chart9.Series("Total_pte_acta").XValueMember = "PERIODO"
        Chart9.Series("Total_pte_acta").YValueMembers = "Total_pte_acta"

        Chart9.Series("TC").ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
        Chart9.Series("TC").Color = System.Drawing.Color.YellowGreen
        Chart9.Series("TC").XValueMember = "PERIODO"
        Chart9.Series("TC").YValueMembers = "TC"
    End Sub

    ''' <summary>
    ''' The summary is rebuilt from the database on every click.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Call previsto_a_fin_contrato()
    End Sub

    ''' <summary>
    ''' Shows the clicked period in TextBox23 and totals each numeric column from the first row
    ''' through the clicked row into TextBoxes 24 to 28.
    ''' </summary>
    Private Sub DataGridView6_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellContentClick
        Dim rowIndex As Integer = e.RowIndex
        Dim columnIndex As Integer = e.ColumnIndex

        ' Item 0 is PERIODO, the first SELECT column.
        TextBox23.Text = Me.DataGridView6.Item(0, rowIndex).Value

        Dim sumaTC As Decimal = 0
        Dim sumaTotal_pte_acta As Decimal = 0
        Dim sumaTotal_acta As Decimal = 0
        Dim sumaHCL As Decimal = 0
        Dim sumaHR As Decimal = 0

        ' This adds up all rows from the first one through the clicked row. Because rows come in
        ' period order, the result is cumulative up to that period. Items are read by position: 2
        ' is TC, 3 is total_pte_acta, 4 is total_acta, 5 is hcl and 6 is hr. Reordering the SELECT
        ' columns changes which values are summed.
        For u = 0 To rowIndex
            ' Each cell value is turned into text and parsed back with the current culture, so the
            ' decimal separator matches on both sides. Example: TC values 100, 200 and 50 with the
            ' third row clicked give 350.
            sumaTC = sumaTC + Decimal.Parse(Me.DataGridView6.Item(2, u).Value)
            sumaTotal_pte_acta = sumaTotal_pte_acta + Decimal.Parse(Me.DataGridView6.Item(3, u).Value)
            sumaTotal_acta = sumaTotal_acta + Decimal.Parse(Me.DataGridView6.Item(4, u).Value)
            sumaHCL = sumaHCL + Decimal.Parse(Me.DataGridView6.Item(5, u).Value)
            sumaHR = sumaHR + Decimal.Parse(Me.DataGridView6.Item(6, u).Value)
        Next

        ' Amounts get a euro suffix, while the two hour totals below are shown as plain numbers.
        TextBox24.Text = Format(sumaTC, "N").ToString + " €"
        TextBox25.Text = Format(sumaTotal_pte_acta, "N").ToString + " €"
        TextBox26.Text = Format(sumaTotal_acta, "N").ToString + " €"
        TextBox27.Text = Format(sumaHCL, "N").ToString
        TextBox28.Text = Format(sumaHR, "N").ToString
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' The export receives the asunto, user and client ids as strings.
        Dim ComandoExcel As New Exportar(id_asunto_.ToString, _auth_id, id_cliente.ToString)
        ComandoExcel.imprimir_INF_produccion()
        ' The button stays disabled after one export for the rest of this form's life.
        Button11.Enabled = False
    End Sub

    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        ' Filtering only runs on Ctrl+B, not on every key press.
        If (e.KeyData = (Keys.Control Or Keys.B)) Then
            ' Every space-separated word must appear somewhere in nombre_completo, joined with
            ' AND. Example: "ana lop" gives nombre_completo like '%ana%' and nombre_completo like
            ' '%lop%'. Repeated spaces produce an empty word, and '%%' matches every row.
            Dim VecesEspacio = ComboBox1.Text.Split(New Char() {" "c}).Count
            ' Split always returns at least one element, even for empty text, so the k = 0 branch
            ' always runs and sets FiltroConsulta before it is extended.
            Dim FiltroConsulta As String
            For k As Integer = 0 To VecesEspacio - 1
                ' Single quotes are doubled so a name like O'Neil stays inside the
                ' DataTable.Select string literal.
                Dim test1 = ComboBox1.Text.Split(New Char() {" "c})(k).Replace("'", "''")
                ' The first word starts the filter, and each later word is joined with AND.
                If k = 0 Then
                    FiltroConsulta = "nombre_completo" + " like " + "'%" + test1 + "%'"
                Else
                    FiltroConsulta = FiltroConsulta + " and " + "nombre_completo" + " like " + "'%" + test1 + "%'"
                End If
            Next
            'Muestro el CB con todos los registros que cumplan la condición
            ComboBox1.DataSource = seleccionarDentroTabla(FiltroConsulta, todosEmpleados)
            ' DisplayMember and ValueMember are set again because the DataSource was just replaced
            ' with the filtered table.
            ComboBox1.DisplayMember = "nombre_completo"
            ComboBox1.ValueMember = "codigo"
        End If
    End Sub

    ''' <summary>
    ''' Returns a new table with the source's columns and only the rows that match selectFilter; the
    ''' source table keeps all its rows. No matches give an empty table with the same columns, and a
    ''' filter that DataTable.Select cannot parse raises an exception.
    ''' </summary>
    Private Function seleccionarDentroTabla(ByVal selectFilter As String, ByVal sourceDataTable As DataTable) As DataTable
        ' Clone copies the schema without rows, so ImportRow can add matching rows that fit the
        ' same columns.
        Dim returnTable As DataTable = sourceDataTable.Clone()
        Dim results As DataRow() = sourceDataTable.[Select](selectFilter)

        For Each dataRow As DataRow In results
            ' ImportRow copies each row's values into the new table, so the new table holds its
            ' own copies of the matching rows.
            returnTable.ImportRow(dataRow)
        Next

        Return returnTable
    End Function
End Class
