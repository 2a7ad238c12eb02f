' Builds and runs a monthly summary query for one matter (id_asunto_), showing hours, certified
' amount and average price per year and month in DataGridView4, then totals them into three text
' boxes. consulta_general reads the checked radio button in several panels and turns each choice
' into SQL fragments. It splices these into one nested MySQL query. The result fills the shared
' table04, which is bound through a BindingSource to the grid, so the grid and the totals reflect
' only the latest run.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Net.Mail
Imports DataGridViewAutoFilter
Imports MySqlConnector

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    Private Sub consulta_general()
        Dim cn As New Conexion
        Dim ordenar As String
        Dim tablas_not As String
        Dim hora_facturar As String
        Dim fecha_desde As String
        Dim fecha_hasta As String
        Dim fecha_not As String
        Dim fecha_not_2 As String
        Dim rhr_hcl As String
        Dim rhr_hcl2 As String
        Dim rejcer As String
        Dim rfecha_cert As String
        Dim rfecha_prod As String
        Dim tabla As String
        Dim campos As String
        Dim campo1 As String
        Dim lt_1 As String
        Dim rsubasnos As String
        Dim group_by_2 As String

        ' "Con Nº OT" adds w.not_nueva to the select list and w.id_not to the end of the outer
        ' GROUP BY (ordenar is appended after group_by_2), so rows split per work order instead of
        ' only per period.
        Dim opcion_ot As RadioButton = Panel219.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If opcion_ot.Text = "Con Nº OT" Then
            tablas_not = ", w.not_nueva"
            ordenar = ", w.id_not "
        Else
            tablas_not = ""
            ordenar = ""
        End If

        Dim opcion_contrato As RadioButton = Panel14.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        ' Dates are written as quoted year-month-day literals with month and day padded to two
        ' digits, e.g. month 3 becomes 03, so they compare correctly against the date columns in
        ' the range filters below.
        fecha_desde = "'" & DateTimePicker9.Value.Year & "-" & Format(DateTimePicker9.Value.Month, "00") & "-" & Format(DateTimePicker9.Value.Day, "00") & "'"
        fecha_hasta = "'" & DateTimePicker10.Value.Year & "-" & Format(DateTimePicker10.Value.Month, "00") & "-" & Format(DateTimePicker10.Value.Day, "00") & "'"

        Dim opcion_fecha As RadioButton = Panel18.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        ' The chosen table supplies the certified lines; for "Certificado" only work orders that
        ' have both an end date and a certification value are kept.
        Dim opcion_tabla As RadioButton = Panel215.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If opcion_tabla.Text = "Ejecutado" Then
            tabla = "gstpr_prod_ejecutado"
            rejcer = ""
        ElseIf opcion_tabla.Text = "Certificado" Then
            tabla = "gstpr_prod_certificado"
            rejcer = " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL "
        End If

        ' "Contrato Completo" applies no date range anywhere; the chosen date field only decides
        ' which year and month each work order is reported under. Otherwise the same range filters
        ' the certification lines (c1), the production rows (p1) and the field that sets the
        ' period.
        If opcion_contrato.Text = "Contrato Completo" Then
            rfecha_cert = ""
            rfecha_prod = ""
            If opcion_fecha.Text = "Datos por Fecha Inicio OT" Then
                fecha_not = "n.fecha"
            ElseIf opcion_fecha.Text = "Datos por Fecha Fin OT" Then
                fecha_not = "n.fecha_fin"
            ElseIf opcion_fecha.Text = "Datos por Fecha de Trabajo" Then
                fecha_not = "p.fecha"
            End If
            fecha_not_2 = ""
        Else
            rfecha_cert = " AND c1.fecha >= " & fecha_desde & " and c1.fecha <= " & fecha_hasta & " "
            rfecha_prod = " And p1.fecha >= " & fecha_desde & " And p1.fecha <= " & fecha_hasta & " "
            If opcion_fecha.Text = "Datos por Fecha Inicio OT" Then
                fecha_not = "n.fecha"
                fecha_not_2 = " AND n.fecha >= " & fecha_desde & " AND n.fecha <= " & fecha_hasta
            ElseIf opcion_fecha.Text = "Datos por Fecha Fin OT" Then
                fecha_not = "n.fecha_fin"
                fecha_not_2 = " AND n.fecha_fin >= " & fecha_desde & " AND n.fecha_fin <= " & fecha_hasta
            ElseIf opcion_fecha.Text = "Datos por Fecha de Trabajo" Then
                fecha_not = "p.fecha"
                fecha_not_2 = " AND p.fecha >= " & fecha_desde & " AND p.fecha <= " & fecha_hasta
            End If
        End If

        ' "Hr" sums the hr column over all production rows; the other option sums hcl and keeps
        ' only rows with grabar_cliente = 'S', applied in both production joins.
        Dim opcion_horas As RadioButton = Panel16.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If opcion_horas.Text = "Hr" Then
            rhr_hcl = ""
            hora_facturar = "hr"
            rhr_hcl2 = ""
        Else
            rhr_hcl = " AND p1.grabar_cliente = 'S'"
            hora_facturar = "hcl"
            rhr_hcl2 = " AND p.grabar_cliente = 'S'"
        End If

        ' Each grouping adds a nombre column from its own join and an extra key (campo1) in the
        ' w-level GROUP BY, so one work order can give several rows, one per subasunto, supervisor
        ' or team leader.
        Dim opcion_agrupar As RadioButton = TabPage4.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If opcion_agrupar.Text = "General" Then
            group_by_2 = "GROUP BY w._ANO, w._MES "
            lt_1 = ""
            campos = ""
            rsubasnos = ""
            campo1 = ""
        ElseIf opcion_agrupar.Text = "Subasuntos" Then
            group_by_2 = "GROUP BY w.nombre, w._ANO, w._MES "
            lt_1 = ", s.nombre_subasunto AS nombre "
            campos = ", w.nombre "
            rsubasnos = "LEFT JOIN subasuntos as s on s.id_subasunto=p1.id_subasunto "
            campo1 = ", p1.id_subasunto"
        ElseIf opcion_agrupar.Text = "Supervisores" Then
            group_by_2 = "GROUP BY w.nombre, w._ANO, w._MES "
            lt_1 = ", s.cod_supervisor AS nombre "
            campos = ", w.nombre "
            ' Supervisors belong to the work order, so the order table is joined again on y.id_not
            ' rather than reached through the production row.
            rsubasnos = "LEFT JOIN gstpr_prod_not as n1 on n1.id_not=y.id_not 
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n1.id_supervisor "
            campo1 = ", n1.id_supervisor"
        ElseIf opcion_agrupar.Text = "Jefes Equipo" Then
            group_by_2 = "GROUP BY w.nombre, w._ANO, w._MES "
            lt_1 = ", s.nombre_completo AS nombre "
            campos = ", w.nombre "
            rsubasnos = "LEFT JOIN empleados as s on s.cod_empleado=p1.id_jefeequipo "
            campo1 = ", p1.id_jefeequipo"
        ElseIf opcion_agrupar.Text = "Improductivos" Then
            group_by_2 = "GROUP BY w.nombre, w._ANO, w._MES "
            lt_1 = ", '' AS nombre "
            campos = ", w.nombre "
            rsubasnos = ""
            rsubasnos = ""
            campo1 = ""
        ElseIf opcion_agrupar.Text = "Carga Trabajo" Then
            group_by_2 = "GROUP BY w.nombre, w._ANO, w._MES "
            lt_1 = ", '' AS nombre "
            campos = ", w.nombre "
            rsubasnos = ""
            campo1 = ""
        End If

        If Not cn.isOpen Then
            cn.abrirConexion()
        End If

        ' Level x gives one row per work order with its period and the hours of the listed hour
        ' types. It is limited to orders that have a non-deleted row in the chosen table for this
        ' matter. Level y adds certificado as the sum of quantity times unit price. Level w
        ' spreads that amount by hour share: certif_je = certificado × horas_f / horas. For
        ' example, 1000 certified over 40 hours gives a group with 10 hours 250. The outer level
        ' sums per period and, where set, per nombre.
        Dim SQLconsulta As String = "SELECT
w._ANO, w._MES, w.PERIODO,
SUM(w.horas_f) as horas,
sum(w.certif_je) as certificado,
sum(w.certif_je)/SUM(w.horas_f) as Precio_medio
" & campos & tablas_not & " 
FROM(
SELECT
y.*,
sum(p1." & hora_facturar & ") as horas_f,
y.certificado*(sum(p1." & hora_facturar & ")/y.horas) as certif_je
" & lt_1 & "
FROM(
SELECT
x.*,
SUM(c1.cantidad*pc.precio_unitario) AS certificado
FROM
(SELECT
YEAR(" & fecha_not & ") AS _ANO,
MONTH(" & fecha_not & ") AS _MES,
CONCAT(YEAR(" & fecha_not & "), '-', MONTH(" & fecha_not & ")) as PERIODO,
n.id_not,
SUM(IF(p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p." & hora_facturar & ", NULL)) AS horas,
n.not_nueva
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL " & rhr_hcl2 & "
 WHERE n.id_asunto= " & id_asunto_ & " AND n.fecha_eliminacion IS NULL " & rejcer & fecha_not_2 & "
AND n.id_not IN (SELECT c.id_not FROM " & tabla & " AS c WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & id_asunto_ & ")
GROUP BY n.id_not) AS x
LEFT JOIN " & tabla & " AS c1 ON c1.id_not=x.id_not AND c1.fecha_eliminacion IS NULL " & rfecha_cert & "
LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_preciario=c1.linea
GROUP BY x.id_not) as y
LEFT JOIN gstpr_prod_produccion AS p1 ON p1.id_not=y.id_not and p1.fecha_elimina IS NULL " & rhr_hcl & rfecha_prod & rsubasnos & " 
GROUP BY y.id_not " & campo1 & ") as w " & group_by_2 & ordenar

        Dim conjunto = cn.conectionString
        Dim datos As New MySqlDataAdapter 'Accedemos a los datos
        Dim tabla_datos As New BindingSource
        datos = New MySqlDataAdapter(SQLconsulta, conjunto)

        Dim MyCommandBuilder3 As New MySqlCommandBuilder(datos)
        table04.Locale = CultureInfo.InvariantCulture
        ' Clearing first keeps rows from an earlier run from piling up in the shared table, since
        ' Fill adds to what is already there.
        table04.Clear()
        datos.Fill(table04)
        tabla_datos.DataSource = table04 'llenamos los datos del grid desde nuestra consulta

        DataGridView4.DataSource = tabla_datos 'Pasamos los datos desde nuestro binding al datagridview

        cn.cerrarConexion()

        ' An empty result only shows a message; the grid is still rebound, but the total text
        ' boxes keep their previous values.
        If table04.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")
        Else
            'Establecemos las configuraciones de estilos:
            DataGridView4.Columns("_ANO").Width = 60
            DataGridView4.Columns("_MES").Width = 60
            DataGridView4.Columns("PERIODO").Width = 60
            DataGridView4.Columns("certificado").Width = 75
            DataGridView4.Columns("horas").Width = 70
            DataGridView4.Columns("Precio_medio").Width = 70

            'Configuramos algunas columnas como sólo lectura:
            DataGridView4.Columns("PERIODO").ReadOnly = True
            DataGridView4.Columns("certificado").ReadOnly = True
            DataGridView4.Columns("horas").ReadOnly = True
            DataGridView4.Columns("Precio_medio").ReadOnly = True
            ' "C2" shows currency with two decimals using the current culture.
            DataGridView4.Columns("certificado").DefaultCellStyle.Format = "C2"
            DataGridView4.Columns("Precio_medio").DefaultCellStyle.Format = "C2"

            'Configuramos el acceso al datagridview
            DataGridView4.AllowUserToAddRows = False

            'Bucle para recorrer las filas desde la 0 de un grid y sumar el valor en cada una del campo que quieras
            Dim totalCertificado = 0.00
            ' Totals are taken from the grid rows, where cell 3 is horas and cell 4 is certificado
            ' by the select order; the nombre and not_nueva columns come after, so these indices
            ' hold for every grouping. Null cells count as 0.
            Dim totalhoras = 0.00
            For Each fila1 As DataGridViewRow In DataGridView4.Rows
                totalCertificado += IIf(IsDBNull(fila1.Cells(4).Value), 0, fila1.Cells(4).Value)
                totalhoras += IIf(IsDBNull(fila1.Cells(3).Value), 0, fila1.Cells(3).Value)
            Next
            ' The average is recomputed from the totals rather than averaging the Precio_medio
            ' column, e.g. 250 over 10 hours gives 25; zero hours yields 0 instead of dividing by
            ' zero.
            Dim pmedio = If(totalhoras = 0, 0.0, totalCertificado / totalhoras)
            'Mostramos el resultado
            TextBox51.Text = Format(Decimal.Parse(totalCertificado), "N") & " €"
            TextBox52.Text = Format(Decimal.Parse(totalhoras), "N")
            TextBox56.Text = Format(Decimal.Parse(pmedio), "N") & " €"
        End If

    End Sub

End Class
