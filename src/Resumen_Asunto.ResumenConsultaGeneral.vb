' Builds the per-matter ("asunto") summary: SQL text is assembled from the state of radio buttons,
' a checkbox and `id_asunto_`, and the result fills a shared DataTable. The table then drives a
' row of read-only TextBoxes in `Panel3` and pie charts in `Chart1` and `Chart2`. `graficos` runs
' a fixed per-supervisor query for the selected employee into `tabla04` and rebinds `Chart1` to
' it. Both button handlers call `consulta_general` before anything else. Button9 then redraws the
' summary. Button7 then hands `id_asunto_`, `_auth_id` and `id_cliente` to `Exportar` for
' printing.
Imports MySqlConnector
Imports NorlaLor.Funciones

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    '*************************************************************************************    
    '*********************  DECLARACION DE VARIABLES  ************************************
    '*************************************************************************************

#Region "CARGAR TABLA RESUMEN NUEVO"
    ''' <summary>
    ''' Query text is built in pieces, each chosen by one control, then run once. Each row of
    ''' `tabla05` becomes one column of TextBoxes in `Panel3`. A radio button must be checked in
    ''' `Panel16`, `Panel215` and `TabPage4`, because the `.Text` of each `FirstOrDefault` result is
    ''' read directly.
    ''' </summary>
    Private Sub resumen_consulta_general()
        Dim c As Conexion = New Conexion

        Dim opcion As String

        'AGRUPACION OPCIONES
        Dim rb_horas As RadioButton = Panel16.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim groupBy_ As String

        ' "Hr" sums `p.hr` over all production rows. Any other choice sums `p.hcl` and keeps only
        ' rows with `grabar_cliente = 'S'`.
        If rb_horas.Text = "Hr" Then
            groupBy_ = "hr"
            opcion = ""
        Else
            groupBy_ = "hcl"
            opcion = " AND p.grabar_cliente = 'S'"
        End If


        'TIME CONSULTA CERTIFICADO
        Dim rb_certificado As RadioButton = Panel215.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim tabla_cetificacion As String
        Dim opcion_tabla_certificacion As String


        ' Picks which certification table feeds quantities and lines. "Certificado" also requires
        ' the notice to have a `fecha_fin`.
        If rb_certificado.Text = "Ejecutado" Then
            tabla_cetificacion = "gstpr_prod_ejecutado"
            opcion_tabla_certificacion = ""
        ElseIf rb_certificado.Text = "Certificado" Then
            tabla_cetificacion = "gstpr_prod_certificado"
            opcion_tabla_certificacion = " AND n.fecha_fin IS NOT NULL "
        End If

        'CONSULTA MOD EMPLEADO
        Dim mod_empleado As String
        Dim join_empleado As String

        ' With the checkbox set, production hours are limited to the employee in `ComboBox1`. The
        ' outer select also gains the employee's hours and an hour-weighted price. Example:
        ' notices at 100 and 50 per hour, with the employee on 2 h and 6 h, give (200+300)/8 =
        ' 62.50.
        If CheckBox1.Checked = True Then
            mod_empleado = ",
ROUND(sum(z.hcl_empleado*z.precio_hora)/sum(z.hcl_empleado),2) AS precio_medio_empleado,
sum(z.hcl_empleado) AS hcl_empleado "
            join_empleado = " LEFT JOIN gstpr_prod_produccion as pp on pp.id_not=y.id_not AND pp.fecha_elimina IS NULL AND pp.id_empleado= @id_empleado"
        Else
            mod_empleado = ""
            join_empleado = " LEFT JOIN gstpr_prod_produccion as pp on pp.id_not=y.id_not AND pp.fecha_elimina IS NULL "
        End If

        'CONSULTA MOD CONTRATO  
        Dim su_select1 As String
        Dim su_select2 As String

        ' These two fragments go together. `su_select2` creates `mod_contrato` in the middle
        ' query, and `su_select1` reads `z.mod_contrato` from it. Each notice's share is
        ' `(mod_contrato/hcl)*hcl_empleado`, or 0 when the employee has no hours. Example: 20
        ' estimated, 10 hcl, 4 employee hours gives 8.00.
        If id_asunto_ = 10504 Then

            su_select1 = ",
sum(if(z.hcl_empleado IS NULL, 0, ROUND((z.mod_contrato/z.hcl)*z.hcl_empleado,2))) as mod_contrato"

            su_select2 = ",
SUM(x.cantidad*x.tiempo_estimado_dorranix) AS mod_contrato"

        Else

            su_select1 = ""
            su_select2 = ""

        End If

        'CONSULTA_TABLA
        Dim selecion As String
        Dim sub_agrupado1 As String
        Dim sub_agrupado2 As String

        Dim rb_tabla As RadioButton = TabPage4.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        ' The choice sets the label column and the grouping key. `sub_agrupado1` adds the key to
        ' the innermost select, and `x.*`, `y.*` and `z.*` carry it up to the outer `GROUP BY`. It
        ' ends in a comma because it is placed just before `SUM(...)`.
        If rb_tabla.Text = "General" Then

            selecion = "'' AS nombre,"
            sub_agrupado1 = ""
            sub_agrupado2 = ""

        ElseIf rb_tabla.Text = "Subasuntos" Then

            selecion = " s.nombre_subasunto AS nombre, "
            sub_agrupado1 = "p.id_subasunto,"
            sub_agrupado2 = "LEFT JOIN subasuntos as s on s.id_subasunto=z.id_subasunto
GROUP BY z.id_subasunto"

        ElseIf rb_tabla.Text = "Supervisores" Then

            selecion = " s.cod_supervisor AS nombre, "
            sub_agrupado1 = "n.id_supervisor,"
            sub_agrupado2 = "LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=z.id_supervisor
GROUP BY z.id_supervisor"

        ElseIf rb_tabla.Text = "Jefes Equipo" Then

            selecion = " s.apellidos AS nombre, "
            sub_agrupado1 = "p.id_jefeequipo,"
            sub_agrupado2 = "LEFT JOIN empleados as s on s.cod_empleado=z.id_jefeequipo
GROUP BY z.id_jefeequipo"

        ElseIf rb_tabla.Text = "Improductivos" Then

            ' "Improductivos" and "Carga Trabajo" produce the same text as "General". With no
            ' `GROUP BY` the outer aggregate returns a single row.
            selecion = "'' AS nombre,"
            sub_agrupado1 = ""
            sub_agrupado2 = ""

        ElseIf rb_tabla.Text = "Carga Trabajo" Then

            selecion = "'' AS nombre,"
            sub_agrupado1 = ""
            sub_agrupado2 = ""

        End If

        If c.isOpen = False Then
            c.abrirConexion()
        End If

        ' The query runs in layers. `x` gives one row per notice and price line, with summed
        ' hours. `y` groups by notice, giving `certificado` = Σ cantidad·precio_unitario and
        ' `precio_hora` = certificado/hcl. `z` adds `hcl_empleado` from production per notice. The
        ' outer level averages again. Example: 1000 over 10 h plus 500 over 5 h gives 1500/15 =
        ' 100.00.
        Dim sql_segmentacion As String = "SELECT
" & selecion & " ROUND(sum(z.certificado)/sum(z.hcl),2) AS Precio_medio_contrato, 
sum(z.hcl) AS hcl_contrato" & mod_empleado & su_select1 & " FROM
(SELECT
y.*,
SUM(pp.hcl) as hcl_empleado
FROM
(SELECT
x.*,
COUNT(DISTINCT x.id_not) AS Total_OT,
SUM(x.cantidad*x.precio_unitario) AS certificado,
SUM(x.cantidad*x.precio_unitario)/x.hcl AS precio_hora " & su_select2 & " FROM
(SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot1,
n.id_not,
c1.cantidad,
p1.precio_unitario,
p1.tiempo_estimado_dorranix,
" & sub_agrupado1 & " SUM(p." & groupBy_ & ") AS hcl
FROM
gstpr_prod_not AS n
LEFT JOIN " & tabla_cetificacion & " AS c1 ON c1.id_not=n.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not" & opcion & " AND p.fecha_elimina IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea AND c1.asunto= @id_asunto
WHERE n.fecha_eliminacion IS NULL " & opcion_tabla_certificacion & " AND n.certificacion IS NOT NULL 
AND n.id_not IN (SELECT c.id_not FROM " & tabla_cetificacion & " AS c WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)
GROUP BY n.id_not, p1.id_preciario) AS x
GROUP BY x.id_not) as y " & join_empleado & " GROUP BY y.id_not) as z " & sub_agrupado2

        Dim adapter_segmentacion As MySqlDataAdapter = New MySqlDataAdapter(sql_segmentacion, c.conexion)
        ' `@id_empleado` is added only when the checkbox is set, and `join_empleado` references it
        ' only in that case.
        adapter_segmentacion.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)
        If CheckBox1.Checked = True Then
            adapter_segmentacion.SelectCommand.Parameters.AddWithValue("@id_empleado", ComboBox1.SelectedValue)
        End If
        ' Cleared first so that a repeated click replaces the rows rather than appending to them.
        tabla05.Clear()
        adapter_segmentacion.Fill(tabla05)
        c.cerrarConexion()

        ' Left edge of the current column. It starts at 10 and moves 110 per row, so 100-wide
        ' boxes sit at 10, 120, 230… with a 10-pixel gap.
        Dim x = 10
        Panel3.Controls.Clear()

        For Each dtr In tabla05.Rows

            'CREAR CABECERAS 

            Dim Encabezado As New TextBox
            ' A NULL label, such as a group with no matching subasunto, shows as "Vacío". The
            ' other boxes are named from `x`, so their names stay distinct per column.
            Encabezado.Name = "Encabezado_" & IIf(IsDBNull(dtr("nombre")), "Vacío", dtr("nombre"))
            Encabezado.Text = IIf(IsDBNull(dtr("nombre")), "Vacío", dtr("nombre"))
            Encabezado.Height = 20
            Encabezado.Width = 100
            Encabezado.Location = New Point(x, 5)
            Encabezado.Visible = True
            Encabezado.ReadOnly = True
            Encabezado.TextAlign = HorizontalAlignment.Center
            Panel3.Controls.Add(Encabezado)


            Dim hcl As New TextBox
            hcl.Name = "Hcl_contrato" & x
            ' NULL becomes 0 before parsing. The "N" format adds group separators and two decimals
            ' in the current culture.
            hcl.Text = Format(Decimal.Parse(If(IsDBNull(dtr("hcl_contrato")), 0, dtr("hcl_contrato"))), "N")
            hcl.Height = 20
            hcl.Width = 100
            hcl.Location = New Point(x, 30)
            hcl.Visible = True
            hcl.ReadOnly = True
            hcl.TextAlign = HorizontalAlignment.Right
            Panel3.Controls.Add(hcl)


            Dim Producción As New TextBox
            Producción.Name = "precio_medio_contrato_" & x
            Producción.Text = Format(Decimal.Parse(IIf(IsDBNull(dtr("Precio_medio_contrato")), 0, dtr("Precio_medio_contrato"))), "N") & " €"
            Producción.Height = 20
            Producción.Width = 100
            Producción.Location = New Point(x, 55)
            Producción.Visible = True
            Producción.ReadOnly = True
            Producción.TextAlign = HorizontalAlignment.Right
            Panel3.Controls.Add(Producción)


            ' Reads `hcl_empleado` and `precio_medio_empleado` only when the checkbox is set,
            ' because the SQL selects those columns only then. `mod_contrato` below follows the
            ' same condition as `su_select1`.
            If CheckBox1.Checked = True Then

                Dim hcl_empleado As New TextBox
                hcl_empleado.Name = "Hcl_empleado" & x
                hcl_empleado.Text = Format(Decimal.Parse(If(IsDBNull(dtr("hcl_empleado")), 0, dtr("hcl_empleado"))), "N")
                hcl_empleado.Height = 20
                hcl_empleado.Width = 100
                hcl_empleado.Location = New Point(x, 85)
                hcl_empleado.Visible = True
                hcl_empleado.ReadOnly = True
                hcl_empleado.TextAlign = HorizontalAlignment.Right
                Panel3.Controls.Add(hcl_empleado)

                Dim precio_medio As New TextBox
                precio_medio.Name = "precio_medio_empleado_" & x
                precio_medio.Text = Format(Decimal.Parse(IIf(IsDBNull(dtr("precio_medio_empleado")), 0, dtr("precio_medio_empleado"))), "N") & " €"
                precio_medio.Height = 20
                precio_medio.Width = 100
                precio_medio.Location = New Point(x, 110)
                precio_medio.Visible = True
                precio_medio.ReadOnly = True
                precio_medio.TextAlign = HorizontalAlignment.Right
                Panel3.Controls.Add(precio_medio)

                If id_asunto_ = 10504 Then

                    Dim txt_mod_empleado As New TextBox
                    txt_mod_empleado.Name = "MOD_empleado" & x
                    txt_mod_empleado.Text = Format(Decimal.Parse(If(IsDBNull(dtr("mod_contrato")), 0, dtr("mod_contrato"))), "N")
                    txt_mod_empleado.Height = 20
                    txt_mod_empleado.Width = 100
                    txt_mod_empleado.Location = New Point(x, 135)
                    txt_mod_empleado.Visible = True
                    txt_mod_empleado.ReadOnly = True
                    txt_mod_empleado.TextAlign = HorizontalAlignment.Right
                    Panel3.Controls.Add(txt_mod_empleado)

                End If

            End If

            ' Moves to the next column for the next result row.
            x = x + 110
        Next

        ' Pie of contract hours per label, bound to the same table as the TextBoxes. `#VALY` shows
        ' each slice's value on hover.
        With Chart1
            .DataSource = tabla05
            .Series(0).Points.Clear()
            .Series(0).IsValueShownAsLabel = False
            .Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Pie
            .Series(0).Color = Color.RoyalBlue
            .ChartAreas(0).Area3DStyle.Enable3D = True
            .Series(0).XValueMember = "nombre"
            .Series(0).YValueMembers = "hcl_contrato"
            .Series(0).ToolTip = "#VALY"

        End With

        ' `Chart2` is rebound only when the employee columns exist in `tabla05`.
        If CheckBox1.Checked = True Then

            With Chart2
                .DataSource = tabla05
                .Series(0).Points.Clear()
                .Series(0).IsValueShownAsLabel = False
                .Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Pie
                .Series(0).Color = Color.RoyalBlue
                .ChartAreas(0).Area3DStyle.Enable3D = True
                .Series(0).XValueMember = "nombre"
                .Series(0).YValueMembers = "hcl_empleado"
                .Series(0).ToolTip = "hcl_empleado"

            End With

        End If

    End Sub
#End Region

#Region "GRAFICOS RESUMEN ASUNTO"
    ''' <summary>
    ''' Fixed variant of the summary query. It always uses the certificate table, `hcl` with
    ''' `grabar_cliente = 'S'`, and notices with a `fecha_fin`. The INNER JOIN keeps only notices
    ''' where the selected employee has production.
    ''' </summary>
    Private Sub graficos()
        Dim c As Conexion = New Conexion

        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim empleado_grafica As Integer = CInt(ComboBox1.SelectedValue)
        ' Groups the employee's certified amount, hours and weighted price by supervisor, ordered
        ' by year and month of the notice date.
        Dim sql_segmentacion As String = "SELECT
z.PERIODO,
z.id_supervisor,
round(sum(z.hcl_empleado*z.precio_hora),2) as certificado_empleado,
sum(z.hcl_empleado) as hcl_empleado,
ROUND(sum(z.hcl_empleado*z.precio_hora)/sum(z.hcl_empleado),2) AS precio_medio
FROM
(SELECT
y.*,
SUM(pp.hcl) as hcl_empleado
FROM
(SELECT
x.*,
COUNT(DISTINCT x.id_not) AS Total_OT,
SUM(x.cantidad*x.precio_unitario) AS certificado,
SUM(x.cantidad*x.precio_unitario)/x.hcl AS precio_hora
FROM
(SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot1,
n.id_not,
c1.cantidad,
p1.precio_unitario,
n.id_supervisor,
SUM(p.hcl) AS hcl
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=n.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.grabar_cliente = 'S' AND p.fecha_elimina IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea AND c1.asunto=  @id_asunto  WHERE n.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT c.id_not FROM gstpr_prod_certificado AS c WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)
GROUP BY n.id_not, p1.id_preciario) AS x
GROUP BY x.id_not)as y
INNER JOIN gstpr_prod_produccion as pp on pp.id_not=y.id_not AND pp.fecha_elimina IS NULL AND pp.id_empleado= @id_empleado GROUP BY y.id_not)as z
GROUP BY z.id_supervisor ORDER BY z._AÑO, z._MES"

        Dim adapter_segmentacion As MySqlDataAdapter = New MySqlDataAdapter(sql_segmentacion, c.conexion)
        adapter_segmentacion.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)
        adapter_segmentacion.SelectCommand.Parameters.AddWithValue("@id_empleado", empleado_grafica)
        ' Cleared before `Fill` so earlier results do not remain in `tabla04`.
        tabla04.Clear()
        adapter_segmentacion.Fill(tabla04)
        c.cerrarConexion()


        ' Replaces whatever `resumen_consulta_general` bound to `Chart1`. Slices are labelled with
        ' the employee's hours per supervisor.
        With Chart1
            .DataSource = tabla04
            .Series(0).Points.Clear()
            .Series(0).IsValueShownAsLabel = True
            .Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Pie
            .Series(0).Color = Color.RoyalBlue
            .ChartAreas(0).Area3DStyle.Enable3D = True
            .Series(0).XValueMember = "id_supervisor"
            .Series(0).YValueMembers = "hcl_empleado"
        End With

    End Sub
#End Region

#Region "BOTONES TABLA RESUMEN NUEVO"
    ''' <summary>
    ''' `consulta_general` runs before the summary is rebuilt.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        consulta_general()
        resumen_consulta_general()

    End Sub
#End Region

    ''' <summary>
    ''' Same first step as Button9; printing is then left to `Exportar`, built from the matter,
    ''' `_auth_id` and client ids.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        consulta_general()
        Dim i As Exportar = New Exportar(id_asunto_, _auth_id, id_cliente)
        i.imprimir_resumen_consulta_general()
    End Sub

End Class
