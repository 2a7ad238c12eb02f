' Runs the work-order (OT) searches and certificate actions behind the weekly report tab of
' Form_Produccion. Each search builds one MySQL query filtered by the form's asunto plus one input
' control, fills a new DataTable and binds it to DataGridView4 through a BindingSource, then sets
' the visible, width and read-only settings of each column. The four searches share the same
' aggregation of hours and certificate amounts, so the grid shows one row per OT whichever filter
' is used. The button handlers stamp a certification number or an end date on every type-9 OT in a
' date range, rename an OT, save its observations or open related forms, using the currently
' selected ComboBox5 value as the OT id.
Imports System.DirectoryServices
Imports System.Globalization
Imports MySqlConnector
Imports System.Text.RegularExpressions

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

#Region "declaraciones"
    ''' <summary>
    ''' Start and end of the range as yyyy-MM-dd text, rewritten by Button22_Click and
    ''' Button23_Click before each query and public so they can be read once the handler returns.
    ''' </summary>
    Public fecha_inicio_preventivo As String
    Public fecha_fin_preventivo As String

#End Region

#Region "Tab PARTE SEMANAL"

#Region "Busquedas OT"

    ''' <summary>
    ''' Lists the OTs of the current asunto whose tag contains the text in TextBox74, replacing
    ''' whatever DataGridView4 showed before.
    ''' </summary>
    Private Sub buscar_ot_tag()
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim consulta As String = "SELECT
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
	SUM(p.hr) AS hr,
	SUM(p.hcl) AS hcl,
	(c.cantidad * pc.precio_unitario) As Total_c
FROM
	gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not
	LEFT JOIN gstpr_prod_certificado AS c ON c.id_not = n.id_not AND c.fecha_eliminacion IS NULL
	LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_asunto = n.id_asunto And pc.id_preciario = c.linea
	WHERE n.id_asunto = " & asunto & " AND p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL AND n.tag LIKE '%" & MySqlHelper.EscapeString(TextBox74.Text) & "%' GROUP BY n.id_not, n.orden, c.id_certificado) as s
	GROUP BY s.id_not"

        Dim constring As String = c.conectionString

        Dim da1 As New MySqlDataAdapter
        Dim bs1 As New BindingSource
        ' Built from the connection string, the adapter's Fill opens and closes its own connection
        ' rather than using the one held by c.
        da1 = New MySqlDataAdapter(consulta, constring)
        Dim cb As New MySqlCommandBuilder(da1)

        Dim dt1 As New DataTable
        dt1.Reset()
        ' The invariant culture makes sorting and string comparison inside the table the same on
        ' every machine.
        dt1.Locale = System.Globalization.CultureInfo.InvariantCulture
        da1.Fill(dt1)
        bs1.DataSource = dt1
        ' Binding regenerates the grid's columns from the new table, so the column settings below
        ' must come after this line.
        DataGridView4.DataSource = bs1
        c.cerrarConexion()

        ' id_not stays in the bound data for lookups but is hidden from the user.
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
        ' Stops the grid from showing an empty new-row line, since these results are display only.
        DataGridView4.AllowUserToAddRows = False
    End Sub
    Private Sub Label54_DoubleClick(sender As Object, e As EventArgs) Handles Label54.DoubleClick
        buscar_ot_tag()
    End Sub
    ''' <summary>
    ''' Same search as buscar_ot_tag but matches the OT description, and adds a descripcion column
    ''' to the result.
    ''' </summary>
    Private Sub buscar_ot_descripcion()
        Dim c As New Conexion
        Dim descripcion As String
        ' The text comes from whichever of the two controls is visible, TextBox12 first. If
        ' neither is visible descripcion stays Nothing and the If below turns it into an empty
        ' pattern that matches every description.
        If TextBox12.Visible Then
            descripcion = TextBox12.Text
        ElseIf ComboBox7.Visible Then
            descripcion = ComboBox7.Text
        End If
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' n.descripcion is selected at both levels so the outer grouping can pass it through to
        ' the grid.
        Dim consulta As String = "SELECT
    s.id_not,
	s.n_ot,
	s.orden,
	s.fecha,
	s.fecha_fin,
	s.certificacion,
	s.estado_norravex,
	s.hr,
	s.hcl,
	SUM( s.Total_c) as Total_c,
    s.descripcion
from(
SELECT
	n.id_not,
	n.n_ot,
	n.orden,
	n.fecha,
	n.fecha_fin,
	n.certificacion,
	n.estado_norravex,
	SUM(p.hr) AS hr,
	SUM(p.hcl) AS hcl,
	(c.cantidad * pc.precio_unitario) As Total_c,
    n.descripcion
FROM
	gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not
	LEFT JOIN gstpr_prod_certificado AS c ON c.id_not = n.id_not AND c.fecha_eliminacion IS NULL
	LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_asunto = n.id_asunto And pc.id_preciario = c.linea
	WHERE n.id_asunto = " & asunto & " AND p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL AND n.descripcion LIKE '%" & MySqlHelper.EscapeString(If(descripcion, "")) & "%' GROUP BY n.id_not, n.orden, c.id_certificado) as s
	GROUP BY s.id_not"

        Dim constring As String = c.conectionString

        Dim da1 As New MySqlDataAdapter
        Dim bs1 As New BindingSource
        da1 = New MySqlDataAdapter(consulta, constring)
        Dim cb As New MySqlCommandBuilder(da1)

        Dim dt1 As New DataTable
        dt1.Reset()
        dt1.Locale = System.Globalization.CultureInfo.InvariantCulture
        da1.Fill(dt1)
        bs1.DataSource = dt1
        DataGridView4.DataSource = bs1
        c.cerrarConexion()

        ' The descripcion column exists only in this query's result, so these settings for it
        ' cannot be moved to the other searches.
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
        DataGridView4.Columns("descripcion").Visible = True

        DataGridView4.Columns("n_ot").Width = 100
        DataGridView4.Columns("orden").Width = 50
        DataGridView4.Columns("fecha").Width = 100
        DataGridView4.Columns("fecha_fin").Width = 100
        DataGridView4.Columns("certificacion").Width = 100
        DataGridView4.Columns("estado_norravex").Width = 100
        DataGridView4.Columns("hr").Width = 50
        DataGridView4.Columns("hcl").Width = 50
        DataGridView4.Columns("Total_c").Width = 100
        DataGridView4.Columns("descripcion").Width = 200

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
        DataGridView4.Columns("descripcion").ReadOnly = True
        DataGridView4.AllowUserToAddRows = False
    End Sub
    Private Sub Textbox12_DoubleClick(sender As Object, e As EventArgs) Handles TextBox12.DoubleClick
        buscar_ot_descripcion()
    End Sub
    Private Sub Combobox7_DoubleClick(sender As Object, e As EventArgs) Handles ComboBox7.DoubleClick
        buscar_ot_descripcion()
    End Sub
    ''' <summary>
    ''' Lists the OTs whose supervisor code exactly equals TextBox78, using the same per-OT totals
    ''' as the other searches.
    ''' </summary>
    Private Sub buscar_ot_supervisor()
        Dim c As New Conexion()
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' The supervisor join and the code filter are applied after the inner aggregation, so the
        ' totals are computed first and then only matching OTs are kept. A code that matches no
        ' supervisor leaves the grid empty.
        Dim consulta As String = "SELECT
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
	SUM(p.hr) AS hr,
	SUM(p.hcl) AS hcl,
	(c.cantidad * pc.precio_unitario) As Total_c,
	n.id_supervisor
FROM
	gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not
	LEFT JOIN gstpr_prod_certificado AS c ON c.id_not = n.id_not AND c.fecha_eliminacion IS NULL
	LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_asunto = n.id_asunto And pc.id_preciario = c.linea
	WHERE n.id_asunto = " & asunto & " AND p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL GROUP BY n.id_not, n.orden, c.id_certificado) as s
    LEFT JOIN gstpr_prod_supervisores AS sp ON sp.id_supervisor = s.id_supervisor
    WHERE sp.cod_supervisor= '" & MySqlHelper.EscapeString(TextBox78.Text) & "' GROUP BY s.id_not"

        Dim constring As String = c.conectionString

        Dim da1 As New MySqlDataAdapter
        Dim bs1 As New BindingSource
        da1 = New MySqlDataAdapter(consulta, constring)
        Dim cb As New MySqlCommandBuilder(da1)

        Dim dt1 As New DataTable
        dt1.Reset()
        dt1.Locale = System.Globalization.CultureInfo.InvariantCulture
        da1.Fill(dt1)
        bs1.DataSource = dt1
        c.cerrarConexion()

        DataGridView4.DataSource = bs1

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
    End Sub
    Private Sub Label64_DoubleClick(sender As Object, e As EventArgs) Handles Label64.DoubleClick
        buscar_ot_supervisor()
    End Sub
    ''' <summary>
    ''' Lists the OTs where the team leader chosen in ComboBox1 has production rows, with hours
    ''' counted only for that leader.
    ''' </summary>
    Private Sub buscar_ot_jefe_equipo()
        Dim c As New Conexion()
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' Correlated subqueries replace the nested grouping here. hr and hcl add only that
        ' leader's non-deleted rows for the OT, while Total_c adds every non-deleted certificate
        ' line of the OT at its price-list unit price. ComboBox1.SelectedValue is concatenated
        ' unquoted, so it has to be a numeric id.
        Dim consulta As String = "SELECT
	n.id_not,
	n.n_ot,
	n.orden,
	n.fecha,
	n.fecha_fin,
	n.certificacion,
	n.estado_norravex,
	(SELECT SUM(p2.hr) FROM gstpr_prod_produccion AS p2 WHERE p2.id_not = n.id_not AND p2.fecha_elimina IS NULL AND p2.id_jefeequipo = p.id_jefeequipo) AS hr,
	(SELECT SUM(p2.hcl) FROM gstpr_prod_produccion AS p2 WHERE p2.id_not = n.id_not AND p2.fecha_elimina IS NULL AND p2.id_jefeequipo = p.id_jefeequipo) AS hcl,
	(SELECT SUM(c2.cantidad * pc2.precio_unitario) FROM gstpr_prod_certificado AS c2 LEFT JOIN gstpr_prod_preciario AS pc2 ON pc2.id_asunto = n.id_asunto And pc2.id_preciario = c2.linea WHERE c2.id_not = n.id_not AND c2.fecha_eliminacion IS NULL) As Total_c,
	n.id_supervisor
FROM
	gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not
	LEFT JOIN gstpr_prod_certificado AS c ON c.id_not = n.id_not AND c.fecha_eliminacion IS NULL
	LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_asunto = n.id_asunto And pc.id_preciario = c.linea
	WHERE n.id_asunto = " & asunto & " AND p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL AND p.id_jefeequipo = " & ComboBox1.SelectedValue & " GROUP BY n.id_not, n.orden"

        Dim constring As String = c.conectionString

        Dim da1 As New MySqlDataAdapter
        Dim bs1 As New BindingSource
        da1 = New MySqlDataAdapter(consulta, constring)
        Dim cb As New MySqlCommandBuilder(da1)

        Dim dt1 As New DataTable
        dt1.Reset()
        dt1.Locale = System.Globalization.CultureInfo.InvariantCulture
        da1.Fill(dt1)
        bs1.DataSource = dt1
        DataGridView4.DataSource = bs1
        c.cerrarConexion()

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
    End Sub
    Private Sub Label3_DoubleClick(sender As Object, e As EventArgs) Handles Label3.DoubleClick
        buscar_ot_jefe_equipo()
    End Sub
#End Region

#Region "Certificaciones"
    ''' <summary>
    ''' Queries the executed quantities for a fixed line and OT, ordered by date, and builds text
    ''' with a header plus one "date, quantity" line per row.
    ''' </summary>
    Private Sub tooltip_ejecutado_fecha()

        Dim c As New Conexion()
        Dim identificador_asunto As Integer = 888
        Dim identificador_not As Integer = 31922
        Dim ejecutado_fecha As String = Nothing

        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim consulta_3 As String = "SELECT e.fecha, e.cantidad FROM gstpr_prod_ejecutado AS e
WHERE e.linea = " & identificador_asunto & " AND e.id_not= " & identificador_not & " ORDER BY e.fecha"
        Dim datosDGV_100 As New MySqlDataAdapter(consulta_3, c.conexion)
        ' tabla15 is a form-level table, so it is cleared first; otherwise rows from an earlier
        ' fill would be added to the new ones.
        tabla15.Clear()
        datosDGV_100.Fill(tabla15)
        c.cerrarConexion()
        ' Lines are separated by a bare carriage return. Dates use the current culture's short
        ' date format.
        ejecutado_fecha = String.Format("{0}, {1}", "FECHA", "CANTIDAD") + vbCr
        For Each row As Object In tabla15.Rows
            Dim fecha As Date = row("fecha")
            Dim cantidad As String = row("cantidad")
            ejecutado_fecha = ejecutado_fecha + String.Format("{0}, {1}", fecha.ToShortDateString, cantidad) + vbCr
        Next
    End Sub
    ''' <summary>
    ''' After confirmation, numbers every type-9 OT whose start date falls between DateTimePicker3
    ''' and DateTimePicker4, using the TextBox77 prefix plus a running index.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim c As New Conexion
        Dim Certificacion As String

        Dim respuesta As MsgBoxResult
        respuesta = MsgBox("Va a poner numero de certificación al preventivo seleccionado. ¿Desea Continuar?", vbYesNoCancel)

        If respuesta = MsgBoxResult.Yes Then
            Dim tabla_preventivos As New DataTable
            ' Zero-padded month and day give a sortable yyyy-MM-dd string. For example 5 March
            ' 2024 becomes 2024-03-05, which the query compares against n.fecha as text.
            fecha_inicio_preventivo = DateTimePicker3.Value.Year & "-" & Format(DateTimePicker3.Value.Month, "00") & "-" & Format(DateTimePicker3.Value.Day, "00")
            fecha_fin_preventivo = DateTimePicker4.Value.Year & "-" & Format(DateTimePicker4.Value.Month, "00") & "-" & Format(DateTimePicker4.Value.Day, "00")

            If Not c.isOpen Then
                c.abrirConexion()
            End If
            ' Only OTs of type 9 inside the range are picked, one row per OT because of the
            ' grouping. An OT whose only production rows are deleted is dropped by the
            ' p.fecha_elimina test.
            Dim sconsulta_2 As String = "SELECT n.id_not, n.n_ot, n.orden, n.fecha_fin, sum(p.hcl) as hcl FROM gstpr_prod_not AS n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not 
WHERE n.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL AND n.id_asunto = " & asunto & " AND n.fecha >= '" & fecha_inicio_preventivo & "' AND n.fecha <= '" & fecha_fin_preventivo & "' AND n.id_tipo_not = 9
GROUP BY n.id_not"
            Dim odataAdapter_2 As New MySqlDataAdapter(sconsulta_2, c.conexion)
            odataAdapter_2.Fill(tabla_preventivos)
            c.cerrarConexion()

            Dim importe As Decimal = 0
            Dim i As Integer = 1
            ' The connection was closed after the select and is reopened for the UPDATE loop.
            If Not c.isOpen Then
                c.abrirConexion()
            End If
            For Each row As Object In tabla_preventivos.Rows
                ' With prefix C7 and three OTs, they get C7-1, C7-2 and C7-3, in the order the
                ' rows came back.
                Certificacion = TextBox77.Text & "-" & i
                Dim id_not As Integer = row("id_not")
                Dim consulta As String = "UPDATE gstpr_prod_not SET certificacion= '" & MySqlHelper.EscapeString(Certificacion) & "' WHERE id_not = " & id_not
                c.manipuladorDatos(consulta)
                i = i + 1
            Next
            c.cerrarConexion()
            ' Certificacion still holds the last number assigned, so the message shows it together
            ' with the count i - 1.
            MsgBox("Se ha puesto numero de certificacion " & Certificacion & " desde la 1 hasta la " & (i - 1))
        End If

    End Sub
    ''' <summary>
    ''' After confirmation, sets the DateTimePicker4 date as the end date of every type-9 OT whose
    ''' start date lies in the chosen range.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        Dim respuesta As MsgBoxResult
        Dim c As New Conexion
        Dim day As String
        Dim month As String
        Dim year As String
        respuesta = MsgBox("Va a poner fecha de fin al preventivo seleccionado. ¿Desea Continuar?", vbYesNoCancel)

        If respuesta = MsgBoxResult.Yes Then
            ' The end date is kept as yyyy-MM-dd text in a form-level field and is the value
            ' written by every UPDATE below.
            year = DateTimePicker4.Value.Year
            month = Format(DateTimePicker4.Value.Month, "00")
            day = Format(DateTimePicker4.Value.Day, "00")
            fecha_parterepsol = year + "-" + month + "-" + day

            Dim tabla_preventivos As New DataTable
            fecha_inicio_preventivo = DateTimePicker3.Value.Year & "-" & Format(DateTimePicker3.Value.Month, "00") & "-" & Format(DateTimePicker3.Value.Day, "00")
            fecha_fin_preventivo = DateTimePicker4.Value.Year & "-" & Format(DateTimePicker4.Value.Month, "00") & "-" & Format(DateTimePicker4.Value.Day, "00")
            If Not c.isOpen Then
                c.abrirConexion()
            End If
            ' Same selection as in Button22_Click, so both buttons act on the same set of OTs for
            ' the same dates.
            Dim sconsulta_2 As String = "SELECT n.id_not, n.n_ot, n.orden, n.fecha_fin, sum(p.hcl) as hcl FROM gstpr_prod_not AS n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not 
WHERE n.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL AND n.id_asunto = " & asunto & " AND n.fecha >= '" & fecha_inicio_preventivo & "' AND n.fecha <= '" & fecha_fin_preventivo & "' AND n.id_tipo_not = 9
GROUP BY n.id_not"
            Dim odataAdapter_2 As New MySqlDataAdapter(sconsulta_2, c.conexion)
            odataAdapter_2.Fill(tabla_preventivos)

            Dim importe As Decimal = 0
            For Each row As Object In tabla_preventivos.Rows
                Dim id_not As Integer = row("id_not")
                Dim consulta As String = "UPDATE gstpr_prod_not SET fecha_fin= '" & fecha_parterepsol & "' WHERE id_not = " & id_not
                c.manipuladorDatos(consulta)
            Next
            c.cerrarConexion()
            MsgBox("Se ha puesto fedha de fin a todas las OT´s con fecha de inicio en el periodo comprendido entre " & fecha_inicio_preventivo & " y " & fecha_fin_preventivo)

        End If

    End Sub

    ''' <summary>
    ''' Asks for a new OT number for the OT selected in ComboBox5, updates n_ot and not_nueva, then
    ''' reloads both OT combo boxes.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        Dim c As New Conexion
        Dim respuesta As MsgBoxResult
        ' The id is read before any dialog or rebinding, so the UPDATE and the reselection below
        ' use the OT that was selected when the button was pressed.
        Dim id_not As Integer = ComboBox5.SelectedValue

        If Not c.isOpen Then
            c.abrirConexion()
        End If

        ' The default reply "x" works as the marker for no change. Only a reply other than x goes
        ' on to the confirmation.
        Dim nueva_not As String = InputBox("Introduce número de OT correcto", "MODIFICAR Nº OT", "x")

        If Not nueva_not = "x" Then
            respuesta = MsgBox("Es este el número correcto de OT (" & nueva_not & ")", vbYesNoCancel, "MODIFICAR Nº OT")
            If respuesta = MsgBoxResult.Yes Then
                ' not_nueva is the new number joined to TextBox1 with a hyphen. For example OT
                ' 4512 with suffix A becomes 4512-A.
                Dim consulta As String = "UPDATE gstpr_prod_not SET n_ot= '" & MySqlHelper.EscapeString(nueva_not) & "', not_nueva= '" & MySqlHelper.EscapeString(nueva_not & "-" & TextBox1.Text) & "' WHERE id_not= " & id_not
                c.manipuladorDatos(consulta)

                'combobox de not
                Dim objConGeneral As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
                todosnot = objConGeneral.GetNot()
                todosnotNueva = objConGeneral.GetNot_nueva()
                ' The handler is detached while the data sources are replaced, so rebinding does
                ' not run it against a half-loaded list.
                RemoveHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged
                ComboBox5.DataSource = todosnot
                ComboBox5.DisplayMember = "nombre"
                ComboBox5.ValueMember = "codigo"
                ComboBox4.DataSource = todosnotNueva
                ComboBox4.DisplayMember = "nombre"
                ComboBox4.ValueMember = "codigo"
                AddHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged
                ' Reselecting the same OT after the handler is attached again lets it run once for
                ' the restored selection.
                ComboBox5.SelectedValue = id_not
            End If
        End If

        c.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Passes the user id, permissions, asunto and selected OT to the maintenance form and shows
    ''' it.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Subcontratas_Mantenimiento._auth_id = _auth_id
        Subcontratas_Mantenimiento._permisos = _permisos
        Subcontratas_Mantenimiento.asunto_ = asunto
        ' -1 is passed when no OT is selected.
        Subcontratas_Mantenimiento.N_ot_ = IIf(IsNothing(ComboBox5.SelectedValue), -1, ComboBox5.SelectedValue)
        Subcontratas_Mantenimiento.Show()
    End Sub

    ''' <summary>
    ''' Double-clicking the label saves TextBox81 as the observations of the OT selected in
    ''' ComboBox5.
    ''' </summary>
    Private Sub Label72_DoubleClick(sender As Object, e As EventArgs) Handles Label72.DoubleClick
        Dim c As New Conexion
        Dim id_not As Integer = ComboBox5.SelectedValue
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim consulta As String
        consulta = "UPDATE gstpr_prod_not SET observaciones= '" & MySqlHelper.EscapeString(TextBox81.Text) & "' WHERE id_not= " & id_not
        c.manipuladorDatos(consulta)
        c.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Passes the selected OT id and the DateTimePicker1 date as yyyy-MM-dd to hora_firma_permisos.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        hora_firma_permisos(ComboBox5.SelectedValue, DateTimePicker1.Value.ToString("yyyy-MM-dd"))
    End Sub
    ''' <summary>
    ''' A change on any of the three radio buttons unchecks DateTimePicker5, so its date is no
    ''' longer marked as chosen after the option changes.
    ''' </summary>
    Private Sub RadioButton12_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton11.CheckedChanged, RadioButton8.CheckedChanged, RadioButton12.CheckedChanged
        DateTimePicker5.Checked = False
    End Sub

#End Region

#End Region

End Class
