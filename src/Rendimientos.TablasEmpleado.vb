' Builds performance tables for the Rendimientos form by assembling MySQL queries from form-level
' text fields (cnslt_comparar*, cnslt_filtro*, cnslt_cert_ejec, cnslt_periodo*) plus id_asunto_
' and id_ObraGenerica, then filling DataTables through a Conexion that is closed after each fill.
' The two tabla_base functions share one pipeline. It sums MOD hours per work order and employee,
' takes each employee's share of the order's hours, and applies that share to the order's
' contracted amount and estimated hours. They differ only in the final grouping. Each function
' first rebuilds the shared period fields from the date pickers, so those fields always reflect
' the latest call. ot_cert_ejec produces a comma-separated list of order ids, and a formatting
' handler styles grid columns by name.
Imports MySqlConnector
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Rendimientos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns one row per value of the comparison column for one employee. The output column name
    ''' is the text after " as " in cnslt_comparar2, so that field must contain " as " in lowercase
    ''' with surrounding spaces.
    ''' </summary>
    Private Function tabla_base_por_comparacion(id_empleado As Integer) As DataTable

        ' Opened only if not already open; the Finally block below closes it whatever the query
        ' outcome.
        Dim conex As New Conexion
        If Not conex.isOpen() Then
            conex.abrirConexion()
        End If

        'periodo
        If rdto_btn_periodo = 1 Then
            ' Both bounds are inclusive and formatted yyyy-MM-dd. cnslt_periodo filters the
            ' certified/executed rows (alias c), while cnslt_periodo1 filters production rows
            ' (alias p).
            cnslt_periodo = " And c.fecha >= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and c.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
            cnslt_periodo1 = " and p.fecha>= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and p.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
        Else
            ' Empty fragments mean the query spans every date.
            cnslt_periodo = ""
            cnslt_periodo1 = ""
        End If

        ' Only hour types 1-6, 9, 16 and 17 on MOD staff count. Example: the employee logs 30 of
        ' 120 hours on an order, so porc_hr is 25. If the order totals 10000 in amount and 100
        ' contracted hours, importe is 2500 and hr_contrato_mod is 25. Both branches of rdto
        ' reduce to (1 - hr/contract)*100, giving -20 here and +20 for 20 hours. The inner JOIN
        ' and HAVING importe > 0 drop orders with no priced lines.
        Dim consulta As String =
            "SELECT
w." & cnslt_comparar2.Substring(cnslt_comparar2.IndexOf(" as ") + 4) & ", 
SUM(w.hr_empl) As hr_empl,
SUM(w.hr_improd) As hr_improd,
SUM(w.hcl_empl) As hcl_empl,
SUM(w.hr_contrato_mod) As hr_contrato_mod,
If (SUM(w.hr_empl) > sum(w.hr_contrato_mod), (1 - (SUM(w.hr_empl) / sum(w.hr_contrato_mod))) * 100, -1 * ((SUM(w.hr_empl) / sum(w.hr_contrato_mod)) - 1) * 100) As `rdto (%)`,
SUM(w.importe) As importe,
SUM(w.importe)/SUM(w.hr_empl) As prec_medio_hr_mod,
SUM(w.importe)/SUM(w.hcl_empl) As prec_medio_hcl_mod
FROM(
SELECT 
t1.*,
t2.total_ot* t1.porc_hr / 100 As importe,
t2.mod_contrato * t1.porc_hr / 100 As hr_contrato_mod,
t2.total_ot* t1.porc_hr / 100 / t1.hr_empl As prec_medio_hr_mod,
t2.total_ot * t1.porc_hr / 100 / t1.hcl_empl as prec_medio_hcl_mod
FROM
(SELECT
z." & cnslt_comparar2.Substring(cnslt_comparar2.IndexOf(" as ") + 4) & ", 
z.id_not_empl,
z.not_nueva,
z." & If(cnslt_filtro.Contains("."), cnslt_filtro.Substring(2, cnslt_filtro.Length - 2), cnslt_filtro) & ",
z.hr_empl,
z.hr_improd,
z.hcl_empl,
sum(z.hr_empl) over (partition by z.id_not_empl) as hr_ot,
100*z.hr_empl/sum(z.hr_empl) over (partition by z.id_not_empl) as porc_hr,
sum(z.hcl_empl) over (partition by z.id_not_empl) As hcl_ot,
100*z.hcl_empl/sum(z.hcl_empl) over (partition by z.id_not_empl) as porc_hcl
FROM(
SELECT
" & If(cnslt_comparar.Contains("."), cnslt_comparar, "p." & cnslt_comparar) & ", 
p.id_not as id_not_empl,
n.not_nueva,
" & cnslt_filtro & ", 
" & cnslt_comparar2 & ",
sum(If(t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as hr_empl,
sum(If(t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) as hcl_empl,
sum(If(p.id_codigo_improductivo Is Not NULL And t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as hr_improd
From gstpr_prod_produccion As p
LEFT JOIN gstpr_prod_empleadosmeisa as em on em.id_empleados=p.id_empleado And em.obra_generica = " & id_ObraGenerica & "
LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as t on t.id_tipo_mo_solvirel=em.tipo_mo_solvirel
LEFT JOIN gstpr_prod_not as n ON n.id_not=p.id_not
LEFT JOIN " & cnslt_comparar3 & " = " & If(cnslt_comparar.Contains("."), cnslt_comparar, "p." & cnslt_comparar) & "
WHERE p.id_asunto = " & id_asunto_ & " And p.fecha_elimina Is NULL " & cnslt_periodo1 & "
GROUP BY p.id_not, p.id_empleado) as z)  t1
JOIN
(SELECT
y.id_not as id_not_empl,
sum(y.importe) As total_ot,
sum(y.mod_contrato) As mod_contrato,
sum(y.moi_contrato) As moi_contrato
FROM
(SELECT 
c.id_not,
pc.id_preciario As linea,
sum(c.cantidad) As cant,
sum(c.cantidad)*pc.tiempo_estimado_dorranix As mod_contrato,
sum(c.cantidad)*pc.cuenta_equipos_dorranix As moi_contrato,
sum(c.cantidad)*pc.precio_unitario As importe
From gstpr_prod_not As n 
LEFT JOIN " & cnslt_cert_ejec & " as c on c.id_not = n.id_not And c.fecha_eliminacion Is NULL And c.asunto = " & id_asunto_ & " 
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario = c.linea
WHERE n.id_asunto = " & id_asunto_ & " And n.fecha_eliminacion Is NULL " & cnslt_periodo & " And n.id_not IN (SELECT DISTINCT p.id_not FROM gstpr_prod_produccion as p WHERE p.fecha_elimina IS NULL 
AND p.id_asunto = " & id_asunto_ & cnslt_periodo1 & ") GROUP BY n.id_not, linea HAVING c.id_not Is Not null) as y GROUP BY y.id_not) t2 on t2.id_not_empl=t1.id_not_empl HAVING t1." & cnslt_filtro.Substring(2, cnslt_filtro.Length - 2) & " = " & id_empleado & ") as w 
GROUP BY w." & cnslt_comparar2.Substring(cnslt_comparar2.IndexOf(" as ") + 4) & " HAVING importe > 0"

        ' The adapter runs the statement on the open connection; the Finally ensures the
        ' connection is closed even if Fill throws.
        Dim consulta_DA As New MySqlDataAdapter(consulta, conex.conexion)
        Dim _tabla As New DataTable
        Try
            consulta_DA.Fill(_tabla)
        Finally
            conex.cerrarConexion()
        End Try
        Return _tabla
    End Function


    ''' <summary>
    ''' Same pipeline as tabla_base_por_comparacion, but the result has one row per work order
    ''' (grouped by id_not_empl and showing not_nueva). It also carries the cnslt_filtro2 column
    ''' read from alias e, which is joined through cnslt_filtro3 = cnslt_filtro.
    ''' </summary>
    Private Function tabla_base_por_empleado(id_empleado As Integer) As DataTable

        Dim conex As New Conexion
        If Not conex.isOpen() Then
            conex.abrirConexion()
        End If

        'periodo
        If rdto_btn_periodo = 1 Then
            cnslt_periodo = " And c.fecha >= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and c.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
            cnslt_periodo1 = " and p.fecha>= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and p.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
        Else
            cnslt_periodo = ""
            cnslt_periodo1 = ""
        End If

        ' cnslt_filtro.Substring(2) assumes a two-character alias prefix such as "p." before the
        ' employee column; the HAVING on t1 strips those characters without checking for a dot.
        Dim consulta As String = "SELECT
w.not_nueva, 
SUM(w.hr_empl) As hr_empl,
SUM(w.hr_improd) As hr_improd,
SUM(w.hcl_empl) As hcl_empl,
SUM(w.hr_contrato_mod) As hr_contrato_mod,
If (SUM(w.hr_empl) > sum(w.hr_contrato_mod), (1 - (SUM(w.hr_empl) / sum(w.hr_contrato_mod))) * 100, -1 * ((SUM(w.hr_empl) / sum(w.hr_contrato_mod)) - 1) * 100) As `rdto (%)`,
SUM(w.importe) As importe,
SUM(w.importe)/SUM(w.hr_empl) As prec_medio_hr_mod,
SUM(w.importe)/SUM(w.hcl_empl) As prec_medio_hcl_mod
FROM(
SELECT 
t1.*,
t2.total_ot* t1.porc_hr / 100 As importe,
t2.mod_contrato * t1.porc_hr / 100 As hr_contrato_mod,
t2.total_ot* t1.porc_hr / 100 / t1.hr_empl As prec_medio_hr_mod,
t2.total_ot * t1.porc_hr / 100 / t1.hcl_empl as prec_medio_hcl_mod
FROM
(SELECT
z.id_not_empl,
z.not_nueva,
z." & If(cnslt_filtro.Contains("."), cnslt_filtro.Substring(2, cnslt_filtro.Length - 2), cnslt_filtro) & ",
z." & cnslt_filtro2 & ",
z.hr_empl,
z.hr_improd,
z.hcl_empl,
sum(z.hr_empl) over (partition by z.id_not_empl) as hr_ot,
100*z.hr_empl/sum(z.hr_empl) over (partition by z.id_not_empl) as porc_hr,
sum(z.hcl_empl) over (partition by z.id_not_empl) As hcl_ot,
100*z.hcl_empl/sum(z.hcl_empl) over (partition by z.id_not_empl) as porc_hcl
FROM(
SELECT
p.id_not as id_not_empl,
n.not_nueva,
" & cnslt_filtro & ", 
e." & cnslt_filtro2 & ",
sum(If(t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as hr_empl,
sum(If(t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) as hcl_empl,
sum(If(p.id_codigo_improductivo Is Not NULL And t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as hr_improd
From gstpr_prod_produccion As p
LEFT JOIN gstpr_prod_empleadosmeisa as em on em.id_empleados=p.id_empleado And em.obra_generica = " & id_ObraGenerica & "
LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as t on t.id_tipo_mo_solvirel=em.tipo_mo_solvirel
LEFT JOIN gstpr_prod_not as n ON n.id_not=p.id_not
LEFT JOIN " & cnslt_filtro3 & " = " & cnslt_filtro & "
WHERE p.id_asunto = " & id_asunto_ & " And p.fecha_elimina Is NULL " & cnslt_periodo1 & "
GROUP BY p.id_not, p.id_empleado) as z)  t1
JOIN
(SELECT
y.id_not as id_not_empl,
sum(y.importe) As total_ot,
sum(y.mod_contrato) As mod_contrato,
sum(y.moi_contrato) As moi_contrato
FROM
(SELECT 
c.id_not,
pc.id_preciario As linea,
sum(c.cantidad) As cant,
sum(c.cantidad)*pc.tiempo_estimado_dorranix As mod_contrato,
sum(c.cantidad)*pc.cuenta_equipos_dorranix As moi_contrato,
sum(c.cantidad)*pc.precio_unitario As importe
From gstpr_prod_not As n 
LEFT JOIN " & cnslt_cert_ejec & " as c on c.id_not = n.id_not And c.fecha_eliminacion Is NULL And c.asunto = " & id_asunto_ & " 
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario = c.linea
WHERE n.id_asunto = " & id_asunto_ & " And n.fecha_eliminacion Is NULL " & cnslt_periodo & " And n.id_not IN (SELECT DISTINCT p.id_not FROM gstpr_prod_produccion as p WHERE p.fecha_elimina IS NULL 
AND p.id_asunto = " & id_asunto_ & cnslt_periodo1 & ") GROUP BY n.id_not, linea HAVING c.id_not Is Not null) as y GROUP BY y.id_not) t2 on t2.id_not_empl=t1.id_not_empl HAVING t1." & cnslt_filtro.Substring(2, cnslt_filtro.Length - 2) & " = " & id_empleado & ") as w 
GROUP BY w.id_not_empl HAVING importe > 0"

        Dim consulta_DA As New MySqlDataAdapter(consulta, conex.conexion)
        Dim _tabla As New DataTable
        Try
            consulta_DA.Fill(_tabla)
        Finally
            conex.cerrarConexion()
        End Try
        Return _tabla

    End Function

    ''' <summary>
    ''' Returns the distinct order ids for the current asunto as "12,15,40", read from the certified
    ''' table when rdto_btn_certificado is 1, otherwise from the executed table when
    ''' rdto_btn_ejecutado is 1.
    ''' </summary>
    Private Function ot_cert_ejec() As String

        Dim cadena_ot As String = ""
        Dim conex As New Conexion

        'certificado o ejecutado
        If Not conex.isOpen() Then conex.abrirConexion()

        ' Rebuilds the shared period fields exactly as the table functions do, so calling this
        ' also resets them.
        If rdto_btn_periodo = 1 Then
            cnslt_periodo = " And c.fecha >= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and c.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
            cnslt_periodo1 = " and p.fecha>= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and p.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
        Else
            cnslt_periodo = ""
            cnslt_periodo1 = ""
        End If

        Dim tabla2 As New DataTable

        Dim cadena As String

        If rdto_btn_certificado = 1 Then

            ' This branch applies cnslt_periodo1, so dates come from the joined production rows
            ' (p.fecha), not from the certificate date.
            cadena = "SELECT DISTINCT c.id_not
FROM gstpr_prod_certificado as c 
LEFT JOIN gstpr_prod_not as n on n.id_not=c.id_not AND n.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_produccion as p on p.id_not=c.id_not AND p.fecha_elimina IS NULL 
WHERE c.asunto = " & id_asunto_ & " and c.fecha_eliminacion IS NULL " & cnslt_periodo1

        ElseIf rdto_btn_ejecutado = 1 Then

            ' The executed branch filters on its own date column through cnslt_periodo.
            cadena = "SELECT DISTINCT c.id_not
FROM gstpr_prod_ejecutado as c 
LEFT JOIN gstpr_prod_not as n on n.id_not=c.id_not AND n.fecha_eliminacion IS NULL
WHERE c.asunto = " & id_asunto_ & " and c.fecha_eliminacion IS NULL " & cnslt_periodo

        ElseIf rdto_btn_combinado = 1 Then
            cadena = ""
        End If

        ' The connection is closed in the Finally right after filling, before the rows are read.
        Dim consulta_DA3 As New MySqlDataAdapter(cadena, conex.conexion)

        tabla2.Clear()
        Try
            consulta_DA3.Fill(tabla2)
        Finally
            conex.cerrarConexion()
        End Try

        'bucle para cadena ot
        For Each ligas As Object In tabla2.Rows
            ' With no rows the list stays empty and no trailing comma is cut.
            cadena_ot += ligas("id_not") & ","
        Next

        'quita la última coma
        If cadena_ot.Length > 0 Then cadena_ot = cadena_ot.Substring(0, cadena_ot.Length - 1)

        'liberar memoria
        tabla2.Columns.Clear()

        ' An empty string means no order matched.
        Return cadena_ot

    End Function

    ''' <summary>
    ''' Exports the Rendimientos report for the current asunto, user and client, then disables
    ''' Button11.
    ''' </summary>
    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        Dim excel As New Exportar(id_asunto_, _auth_id, id_cliente_)
        excel.imprimir_Rendimientos()
        Button11.Enabled = False
    End Sub
    ''' <summary>
    ''' The branches are checked in order, so any column name containing "hr" or "hcl" gets N2 unless
    ''' it contains "prec". prec_medio_hr_mod and prec_medio_hcl_mod therefore reach the C2
    ''' branch. Every column is restyled on each formatting event.
    ''' </summary>
    Private Sub dgv_CellFormatting_selecciona(sender As Object, e As DataGridViewCellFormattingEventArgs)
        ' The cast requires this handler to be attached only to DataGridView controls. With the
        ' rules below, "rdto (%)" gets N2, "importe" gets currency C2 in the current culture, and
        ' "not_nueva" gets left-aligned N0.
        Dim miDataGridView As DataGridView = DirectCast(sender, DataGridView)

        ' Recorrer las columnas del DataGridView
        For Each columna As DataGridViewColumn In miDataGridView.Columns
            ' Verificar si el nombre de la columna contiene "hr", "hcl" o "rdto"
            If (columna.Name.Contains("hr") Or columna.Name.Contains("hcl") Or columna.Name.Contains("rdto")) And Not columna.Name.Contains("prec") Then
                ' Alinear los datos a la derecha
                columna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Establecer el formato de número de la celda con 2 decimales
                columna.DefaultCellStyle.Format = "N2" ' N2 representa 2 decimales
            ElseIf columna.Name.Contains("importe") Or columna.Name.Contains("prec") Then
                ' Alinear los datos a la derecha
                columna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Establecer el formato de moneda con 2 decimales
                columna.DefaultCellStyle.Format = "C2"
            Else
                ' Para el resto de columnas, alinear a la izquierda
                columna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Establecer el formato estándar de número con separador de miles, sin decimales
                columna.DefaultCellStyle.Format = "N0"
            End If
        Next
    End Sub

End Class
