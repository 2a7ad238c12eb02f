Imports MySqlConnector
Imports System.Globalization
Imports System.DirectoryServices
Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the order breakdown for the matter in id_asunto_. The filter comes from resumen_ and
    ''' the columns from the Panel24 option. The result fills table_desglose_ot and DataGridView1,
    ''' and the row count and summed amounts and hours go to the text boxes. Seleccionar_label calls
    ''' it after copying the double-clicked label's text into Label2.
    ''' </summary>
    Private Sub consulta()

        Dim c As New Conexion

        ' One radio button in Panel24 must be checked. Its Text decides whether descripcion, tag
        ' and estado_ot are added to the query and set up in the grid.
        Dim selected_radio_button As RadioButton = Panel24.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        ' Filtro_ is appended after "n.id_asunto = @id_asunto AND", so each branch must give a
        ' complete boolean expression on its own.
        Dim Filtro_ As String

        ' Dim_sin_actividad goes straight into the innermost SELECT list. Each branch's text ends
        ' with a comma because SUM(p.hr) follows it directly.
        Dim Dim_sin_actividad As String

        ' Filtro_añadido is placed right after n.acta in the same SELECT list. Its leading comma
        ' joins it to that item, and the empty string leaves the list as it was.
        Dim Filtro_añadido As String

        If selected_radio_button.Text = "Ver Descripción" Then
            ' These columns come from the order row itself, so each order keeps one value for them
            ' after GROUP BY n.id_not.
            Filtro_añadido = ", n.descripcion, n.tag, n.estado_ot "
        Else
            Filtro_añadido = ""
        End If

        ' resumen_ must match one of these strings exactly, because it alone picks both the filter
        ' and the meaning of the dias_sin_actividad column.
        If resumen_ = "TC" Then
            ' DATEDIFF counts whole days from the last production entry to now: if the last entry
            ' was 10 days ago, the value is 10. An order with no production gives NULL.
            Dim_sin_actividad = "DATEDIFF(NOW() , MAX( p.fecha )) AS dias_sin_actividad,"
            ' TC keeps live orders with no end date, which are still open. TT below keeps live
            ' orders that have one.
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NULL "
        ElseIf resumen_ = "TT" Then
            Dim_sin_actividad = "DATEDIFF(NOW() , MAX( p.fecha )) AS dias_sin_actividad,"
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL "
        ElseIf resumen_ = "No Certific." Then
            Dim_sin_actividad = "DATEDIFF(NOW() , MAX( p.fecha )) AS dias_sin_actividad,"
            ' Same as TT, plus the requirement that certificacion is NULL.
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NULL "
        ElseIf resumen_ = "Certificadas" Then
            ' In the certified modes this column holds importe_previsto=0 (1 or 0), not a day
            ' count. It keeps the name dias_sin_actividad so the later column setup and the ORDER
            ' BY still find it, which puts orders with a zero forecast first.
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            ' The subquery limits the rows to orders that have at least one non-deleted
            ' certification line in this matter. The same @id_asunto parameter fills both
            ' placeholders.
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT
c.id_not FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "En Acta" Then
            ' The certified modes share the base condition and the certification-line subquery. En
            ' Acta adds acta IS NOT NULL, and Pte. Acta adds acta IS NULL. DISTINCT inside IN does
            ' not change which orders match.
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.acta IS NOT NULL AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "Pte. Acta" Then
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.acta IS NULL AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "En Prepar." Then
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            ' This branch and the later ones differ only in the estado_norravex literal. That
            ' literal must equal the stored value exactly, accents and case included.
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'En preparación' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "Rechazado" Then
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Rechazado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "Pte. Acept." Then
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Pendiente de Aceptación' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "Aceptado" Then
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Aceptado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "Terminado" Then
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Terminado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf resumen_ = "Ter. S/Acta" Then
            Dim_sin_actividad = "importe_previsto=0 AS dias_sin_actividad,"
            ' Combines the Terminado state with acta IS NULL, giving finished certified orders
            ' that have no act.
            Filtro_ = "n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.acta IS NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Terminado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"

        End If

        If Not c.isOpen Then
            c.abrirConexion()
        End If

        Dim sqlQuery As String
        ' The innermost level groups production lines per order. Each outer level then joins one
        ' amount table, priced through gstpr_prod_preciario, and groups by order again. Joining
        ' one amount table per level keeps the joins from multiplying each other's rows: with 3
        ' production lines and 2 executed lines in one join, every executed line would be summed 3
        ' times. Each amount is cantidad times precio_unitario, so 4 units at 12.50 give 50. Only
        ' the listed id_tipohora values count as hours. The type filter sits in ON, so an order
        ' without such lines still appears, with NULL hours.
        sqlQuery = "SELECT
r.*,
SUM(c1.cantidad*p1.precio_unitario) AS certificado
FROM
(SELECT
q.*,
SUM(c2.cantidad*p2.precio_unitario) AS previsto
FROM (SELECT
	p.*,
	SUM(c3.cantidad*p3.precio_unitario) AS ejecutado
FROM(
SELECT 
n.id_not,
n.not_nueva,
n.fecha,
n.fecha_fin,
MAX( p.fecha ) AS ultimo_dia, " & Dim_sin_actividad & " SUM(p.hr) AS hr,
SUM(IF(p.grabar_cliente= 'S', p.hcl, 0)) AS hcl,
s.cod_supervisor,
n.certificacion,
n.acta " & Filtro_añadido & ",
sa.nombre_subasunto
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17)
LEFT JOIN gstpr_prod_supervisores AS s ON s.id_supervisor=n.id_supervisor
LEFT JOIN subasuntos AS sa ON sa.id_subasunto=n.id_subasunto
WHERE n.id_asunto= @id_asunto AND " & Filtro_ & " 
GROUP BY n.id_not) AS p
LEFT JOIN gstpr_prod_ejecutado AS c3 ON c3.id_not=p.id_not AND c3.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p3 ON p3.id_preciario=c3.linea
GROUP BY p.id_not) as q
LEFT JOIN gstpr_prod_previsto_a_fin AS c2 ON c2.id_not=q.id_not AND c2.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p2 ON p2.id_preciario=c2.linea
GROUP BY q.id_not) AS r
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=r.id_not AND c1.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea
GROUP BY r.id_not
ORDER BY dias_sin_actividad DESC"

        Dim connectionString = c.conectionString
        Dim sqlCmd As String = sqlQuery
        Dim sqlDa As New MySqlDataAdapter
        Dim sqlDt As DataTable
        Dim bsItems As New BindingSource
        ' The adapter is rebuilt from the query text and connection string, replacing the empty
        ' one made on its declaration line. Fill opens and closes the adapter's own connection.
        sqlDa = New MySqlDataAdapter(sqlCmd, connectionString)
        ' The parameter is bound by name, so this one value fills every @id_asunto in the text,
        ' including those inside the Filtro_ subqueries.
        sqlDa.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)

        Dim sqlCb As MySqlCommandBuilder = New MySqlCommandBuilder(sqlDa)
        ' The table is cleared and refilled in place instead of being replaced, so anything
        ' holding this DataTable reference sees the current rows. table_desglose_ot must already
        ' exist before this call.
        table_desglose_ot.Clear()
        ' The invariant locale keeps the table's own sorting and string comparison independent of
        ' the user's regional settings.
        table_desglose_ot.Locale = CultureInfo.InvariantCulture
        ' Fill adds any result column the table lacks and keeps the columns already there. After a
        ' run with descriptions, the descripcion, tag and estado_ot columns therefore stay in the
        ' table, empty, on a later run without them.
        sqlDa.Fill(table_desglose_ot)
        bsItems.DataSource = table_desglose_ot
        ' Binding through a new BindingSource sets the grid's columns again, so the whole layout
        ' below is reapplied on each call.
        DataGridView1.DataSource = bsItems

        c.cerrarConexion()

        ' These columns exist only when the description option added them to the SELECT, so this
        ' block must stay guarded by the same check.
        If selected_radio_button.Text = "Ver Descripción" Then
            ' Indexes 15 to 17 place the description columns after certificado, which takes 14
            ' below.
            DataGridView1.Columns("descripcion").DisplayIndex = 15
            DataGridView1.Columns("tag").DisplayIndex = 16
            DataGridView1.Columns("estado_ot").DisplayIndex = 17

            DataGridView1.Columns("descripcion").Width = 250
            DataGridView1.Columns("tag").Width = 60
            DataGridView1.Columns("estado_ot").Width = 60

            DataGridView1.Columns("descripcion").ReadOnly = True
            DataGridView1.Columns("tag").ReadOnly = True
            DataGridView1.Columns("estado_ot").ReadOnly = True

        End If


        ' Positions 0 to 14 cover the base columns in this order: id and number, dates, idle days,
        ' hours, supervisor, certification, act, sub-matter, then the three amounts. Setting one
        ' DisplayIndex shifts the columns in between, so a new column needs its index set here as
        ' well.
        DataGridView1.Columns("id_not").DisplayIndex = 0
        DataGridView1.Columns("not_nueva").DisplayIndex = 1
        DataGridView1.Columns("hr").DisplayIndex = 6
        DataGridView1.Columns("hcl").DisplayIndex = 7
        DataGridView1.Columns("fecha").DisplayIndex = 2
        DataGridView1.Columns("fecha_fin").DisplayIndex = 3
        DataGridView1.Columns("ultimo_dia").DisplayIndex = 4
        DataGridView1.Columns("dias_sin_actividad").DisplayIndex = 5
        DataGridView1.Columns("ejecutado").DisplayIndex = 12
        DataGridView1.Columns("previsto").DisplayIndex = 13
        DataGridView1.Columns("certificado").DisplayIndex = 14
        DataGridView1.Columns("cod_supervisor").DisplayIndex = 8
        DataGridView1.Columns("certificacion").DisplayIndex = 9
        DataGridView1.Columns("acta").DisplayIndex = 10
        DataGridView1.Columns("nombre_subasunto").DisplayIndex = 11

        ' id_not stays in the grid, hidden, because the double-click handler reads it from column
        ' 0.
        DataGridView1.Columns("id_not").Visible = False

        ' Columns not named here, such as cod_supervisor and nombre_subasunto, keep the grid's
        ' default width.
        DataGridView1.Columns("id_not").Width = 60
        DataGridView1.Columns("not_nueva").Width = 60
        DataGridView1.Columns("hr").Width = 45
        DataGridView1.Columns("hcl").Width = 45
        DataGridView1.Columns("fecha").Width = 75
        DataGridView1.Columns("fecha_fin").Width = 75
        DataGridView1.Columns("ultimo_dia").Width = 75
        DataGridView1.Columns("dias_sin_actividad").Width = 50
        DataGridView1.Columns("ejecutado").Width = 80
        DataGridView1.Columns("previsto").Width = 80
        DataGridView1.Columns("certificado").Width = 80

        ' cod_supervisor, certificacion and nombre_subasunto are not in this list, so their cells
        ' stay editable.
        DataGridView1.Columns("id_not").ReadOnly = True
        DataGridView1.Columns("not_nueva").ReadOnly = True
        DataGridView1.Columns("hr").ReadOnly = True
        DataGridView1.Columns("hcl").ReadOnly = True
        DataGridView1.Columns("fecha").ReadOnly = True
        DataGridView1.Columns("fecha_fin").ReadOnly = True
        DataGridView1.Columns("ultimo_dia").ReadOnly = True
        DataGridView1.Columns("dias_sin_actividad").ReadOnly = True
        DataGridView1.Columns("ejecutado").ReadOnly = True
        DataGridView1.Columns("previsto").ReadOnly = True
        DataGridView1.Columns("certificado").ReadOnly = True
        DataGridView1.Columns("acta").ReadOnly = True

        ' C2 uses the current culture's currency symbol and separators.
        DataGridView1.Columns("ejecutado").DefaultCellStyle.Format = "C2"
        DataGridView1.Columns("previsto").DefaultCellStyle.Format = "C2"
        DataGridView1.Columns("certificado").DefaultCellStyle.Format = "C2"
        ' Amounts are right-aligned so the currency figures line up by their decimals.
        DataGridView1.Columns("ejecutado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns("previsto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns("certificado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' This must run before Rows.Count and the totals loop, so the empty new-row placeholder is
        ' neither counted nor summed.
        DataGridView1.AllowUserToAddRows = False


        ' The Integer count is converted to text on assignment. An empty result shows 0 because
        ' the new-row placeholder is already off.
        TextBox1.Text = DataGridView1.Rows.Count

        Dim resultado_ejecutado As Double
        Dim resultado_previsto As Double
        Dim resultado_certificado As Double
        Dim resultado_hr As Double
        Dim resultado_hcl As Double

        ' The loop walks the grid rows, which show the same rows as table_desglose_ot through the
        ' BindingSource.
        For Each row As DataGridViewRow In DataGridView1.Rows

            ' A cell holds DBNull when SUM found no rows. An order with no executed, forecast or
            ' certified lines, or with no production of the listed types, therefore adds 0 here.
            resultado_ejecutado += IIf(IsDBNull(row.Cells("ejecutado").Value), 0, row.Cells("ejecutado").Value)
            resultado_previsto += IIf(IsDBNull(row.Cells("previsto").Value), 0, row.Cells("previsto").Value)
            resultado_certificado += IIf(IsDBNull(row.Cells("certificado").Value), 0, row.Cells("certificado").Value)

            resultado_hr += IIf(IsDBNull(row.Cells("hr").Value), 0, row.Cells("hr").Value)
            resultado_hcl += IIf(IsDBNull(row.Cells("hcl").Value), 0, row.Cells("hcl").Value)

        Next

        ' A missing amount counts as 0, so an order without priced lines does not stop the total.
        TextBox2.Text = Format(Decimal.Parse(resultado_ejecutado), "N") & " €"
        ' Each Double is turned into text and parsed back as a Decimal, then "N" applies group
        ' separators and two decimals. For example, 1234.5 shows as 1.234,50 € under a Spanish
        ' culture.
        TextBox3.Text = Format(Decimal.Parse(resultado_previsto), "N") & " €"
        TextBox4.Text = Format(Decimal.Parse(resultado_certificado), "N") & " €"
        ' Hour totals use the same "N" format with no currency suffix.
        TextBox93.Text = Format(Decimal.Parse(resultado_hr), "N")
        TextBox97.Text = Format(Decimal.Parse(resultado_hcl), "N")


    End Sub

    ''' <summary>
    ''' Binds DataGridView1 to a new DataTable built on each call, which replaces whatever consulta
    ''' bound. No DisplayIndex is set, so columns keep the query's order. This layout uses n_ot and
    ''' has no supervisor, certification, act or sub-matter columns.
    ''' </summary>
    Private Sub consulta_sin_actividad()

        Dim c As New Conexion

        If Not c.isOpen Then
            c.abrirConexion()
        End If

        ' Unlike consulta, hcl here uses NULL for lines not recorded for the client. An order with
        ' production but none of it for the client therefore shows a blank hcl instead of 0. The
        ' NOT IN subquery drops any order with a live certification line in this matter.
        Dim sqlQuery As String
        ' This lists orders of the matter that are still open and have no non-deleted
        ' certification line. It does not touch table_desglose_ot and does not compute totals.
        sqlQuery = "SELECT
r.*,
SUM(c1.cantidad*p1.precio_unitario) AS certificado
FROM
(SELECT
q.*,
SUM(c2.cantidad*p2.precio_unitario) AS previsto
FROM (SELECT
	p.*,
	SUM(c3.cantidad*p3.precio_unitario) AS ejecutado
FROM(
SELECT 
n.id_not,
n.n_ot,
n.fecha,
n.fecha_fin,
MAX( p.fecha ) AS ultimo_dia,
DATEDIFF(NOW() , MAX( p.fecha )) AS dias_sin_actividad,
SUM(p.hr) AS hr,
SUM(IF(p.grabar_cliente= 'S',p.hcl, NULL)) AS hcl
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17)
WHERE (n.fecha_eliminacion IS NULL AND n.id_asunto= @id_asunto AND n.fecha_fin IS NULL And n.id_not Not IN (SELECT 
            c.id_not
        From gstpr_prod_certificado As c
            Where c.fecha_eliminacion IS NULL AND c.asunto = @id_asunto)) 
GROUP BY n.id_not) AS p
LEFT JOIN gstpr_prod_ejecutado AS c3 ON c3.id_not=p.id_not AND c3.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p3 ON p3.id_preciario=c3.linea
GROUP BY p.id_not) as q
LEFT JOIN gstpr_prod_previsto_a_fin AS c2 ON c2.id_not=q.id_not AND c2.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p2 ON p2.id_preciario=c2.linea
GROUP BY q.id_not) AS r
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=r.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea
GROUP BY r.id_not
ORDER BY dias_sin_actividad DESC"

        Dim connectionString = c.conectionString
        Dim sqlCmd As String = sqlQuery
        Dim sqlDa As New MySqlDataAdapter
        Dim sqlDt As DataTable
        Dim bsItems As New BindingSource
        sqlDa = New MySqlDataAdapter(sqlCmd, connectionString)
        ' The same value fills the outer @id_asunto and the one inside the NOT IN subquery.
        sqlDa.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)

        Dim sqlCb As MySqlCommandBuilder = New MySqlCommandBuilder(sqlDa)
        ' The table is local to this call, so the grid's rows live only in this binding.
        Dim data As New DataTable
        data.Locale = CultureInfo.InvariantCulture
        sqlDa.Fill(data)
        bsItems.DataSource = data
        DataGridView1.DataSource = bsItems

        c.cerrarConexion()

        ' id_not is hidden but stays at cell 0, which DataGridView1_CellContentDoubleClick reads.
        DataGridView1.Columns("id_not").Visible = False
        DataGridView1.Columns("id_not").Width = 60
        DataGridView1.Columns("n_ot").Width = 60
        DataGridView1.Columns("hr").Width = 45
        DataGridView1.Columns("hcl").Width = 45
        DataGridView1.Columns("fecha").Width = 75
        DataGridView1.Columns("fecha_fin").Width = 75
        DataGridView1.Columns("ultimo_dia").Width = 75
        DataGridView1.Columns("dias_sin_actividad").Width = 50
        DataGridView1.Columns("ejecutado").Width = 80
        DataGridView1.Columns("previsto").Width = 80
        DataGridView1.Columns("certificado").Width = 80
        DataGridView1.Columns("id_not").ReadOnly = True
        DataGridView1.Columns("n_ot").ReadOnly = True
        DataGridView1.Columns("hr").ReadOnly = True
        DataGridView1.Columns("hcl").ReadOnly = True
        DataGridView1.Columns("fecha").ReadOnly = True
        DataGridView1.Columns("fecha_fin").ReadOnly = True
        DataGridView1.Columns("ultimo_dia").ReadOnly = True
        DataGridView1.Columns("dias_sin_actividad").ReadOnly = True
        DataGridView1.Columns("ejecutado").ReadOnly = True
        DataGridView1.Columns("previsto").ReadOnly = True
        DataGridView1.Columns("certificado").ReadOnly = True
        ' Turning off the placeholder row keeps it out of the count shown next.
        DataGridView1.AllowUserToAddRows = False



        TextBox1.Text = DataGridView1.Rows.Count


    End Sub


    ''' <summary>
    ''' Label3 runs the query for uncertified open orders and clears the status caption. Every other
    ''' label shows its own text as the caption and runs consulta.
    ''' </summary>
    Private Sub Seleccionar_label(sender As Object, e As EventArgs) Handles Label21.DoubleClick, Label22.DoubleClick, Label24.DoubleClick,
        Label25.DoubleClick, Label28.DoubleClick, Label29.DoubleClick, Label3.DoubleClick, Label34.DoubleClick, Label35.DoubleClick, Label46.DoubleClick,
        Label47.DoubleClick, Label48.DoubleClick, Label49.DoubleClick

        ' sender is typed Object, so Name and Text are resolved at run time by late binding. Every
        ' handled control is a Label.
        If sender.name = "Label3" Then
            consulta_sin_actividad()
            Label2.Text = ""
        Else
            Label2.Text = sender.text
            consulta()
        End If

    End Sub

    Private Sub Button55_Click(sender As Object, e As EventArgs) Handles Button55.Click

        Dim Exportar_ As Exportar
        ' The export object gets the matter id, _auth_id and id_cliente, the same values this form
        ' uses for its own queries.
        Exportar_ = New Exportar(id_asunto_, _auth_id, id_cliente)
        Exportar_.imprimir_Desglose_OT()
        Button11.Enabled = False

    End Sub

    ''' <summary>
    ''' CellContentDoubleClick fires only when the content of a cell is double-clicked, not the
    ''' empty space around it.
    ''' </summary>
    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick

        Dim v_id_Not As Integer
        ' Column 0 is the hidden id_not in both query layouts. Setting it as SelectedValue selects
        ' that order in the production form's combo box.
        v_id_Not = DataGridView1.Rows(e.RowIndex).Cells(0).Value

        ' Cell 0 holds the order id as returned by the query, and it is converted to Integer
        ' before being set as the combo box's SelectedValue.
        Form_Produccion.ComboBox5.SelectedValue = v_id_Not

    End Sub

    ''' <summary>
    ''' Same behaviour for DataGridView2: its cell 0 must hold an order id matching the values in
    ''' ComboBox5.
    ''' </summary>
    Private Sub DataGridView2_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentDoubleClick

        Dim v_id_Not As Integer
        v_id_Not = DataGridView2.Rows(e.RowIndex).Cells(0).Value

        Form_Produccion.ComboBox5.SelectedValue = v_id_Not

    End Sub

    ''' <summary>
    ''' Same behaviour for DataGridView3, which likewise needs the order id at cell 0.
    ''' </summary>
    Private Sub DataGridView3_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentDoubleClick

        Dim v_id_Not As Integer
        v_id_Not = DataGridView3.Rows(e.RowIndex).Cells(0).Value

        Form_Produccion.ComboBox5.SelectedValue = v_id_Not

    End Sub


End Class
