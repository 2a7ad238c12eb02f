' Button handlers on the Rendimientos form pick a comparison dimension and an economic query mode.
' Each choice is stored in shared form fields: on/off flags, a selection code and SQL fragments.
' The handlers then fill DataGridView2 with the candidate records for the current id_asunto_, or
' fill DataGridView1 with the tabla_base result. The query functions read those fields plus
' rdto_btn_periodo, f_inicio and f_fin to build MySQL statements over gstpr_prod_produccion. They
' either fill shared DataTables through MySqlDataAdapter or, with ver_sql = 0, store the SQL text
' with the dates written in. consulta_economica must run before any id_not-filtered query, because
' those queries read their id list from ConsultaEconomica.
Imports MySqlConnector
Imports System.Runtime.InteropServices

Partial Public Class Rendimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the first click, while comp_btn_empleado is 0, clears the grids, resets the previous
    ''' comparison and records selection code 1 with its three SQL fragments. Every click, including
    ''' repeats, reloads the list of employees into DataGridView2.
    ''' </summary>
    Private Sub comp_empleado(sender As Button, e As EventArgs) Handles Button14.Click
        If comp_btn_empleado = 0 Then
            GetVaciarDataGridView(DataGridView2)
            GetVaciarDataGridView(DataGridView3)
            resetear_comparados()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            comp_btn_empleado = 1
            comp_btn_seleccionado = 1
            ' The three fragments are the grouping column, the select expression for the display
            ' name and the join target with its key. Later comparison queries use them together,
            ' so they must stay consistent with each other.
            cnslt_comparar = "id_empleado"
            cnslt_comparar2 = "e.nombre_completo as empleado"
            cnslt_comparar3 = " empleados as e on e.cod_empleado "
        End If
        Dim dt_t As New DataTable
        dt_t.Columns.Clear()
        dt_t.Reset()

        ' The list is limited to employees whose cod_empleado appears as id_empleado in
        ' non-deleted production rows of the current id_asunto_. The extra clause refers to the
        ' looked-up table by the alias t.
        dt_t = registros_unicos_tablas("empleados", "nombre_completo", "cod_empleado", " WHERE t.cod_empleado IN (SELECT id_empleado FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        GetLlenarDataGridView(DataGridView2, dt_t)
    End Sub

    ''' <summary>
    ''' Same flow as comp_empleado, using selection code 2. Candidates come from the id_jefeequipo
    ''' column, but names are still read from the empleados table.
    ''' </summary>
    Private Sub comp_jefeequipo(sender As Button, e As EventArgs) Handles Button15.Click
        If comp_btn_jefeequipo = 0 Then
            GetVaciarDataGridView(DataGridView2)
            GetVaciarDataGridView(DataGridView3)
            resetear_comparados()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            comp_btn_jefeequipo = 1
            comp_btn_seleccionado = 2
            cnslt_comparar = "id_jefeequipo"
            cnslt_comparar2 = "e.nombre_completo as jefe_equipo"
            cnslt_comparar3 = " empleados as e on e.cod_empleado "
        End If
        Dim dt_t As New DataTable
        dt_t.Columns.Clear()
        dt_t.Reset()

        dt_t = registros_unicos_tablas("empleados", "nombre_completo", "cod_empleado", " WHERE t.cod_empleado IN (SELECT id_jefeequipo FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        GetLlenarDataGridView(DataGridView2, dt_t)
    End Sub

    ''' <summary>
    ''' Supervisors are not stored on production rows. Both the grouping column (n.id_supervisor)
    ''' and the candidate list therefore go through gstpr_prod_not.
    ''' </summary>
    Private Sub comp_supervisor(sender As Button, e As EventArgs) Handles Button16.Click
        If comp_btn_supervisor = 0 Then
            GetVaciarDataGridView(DataGridView2)
            GetVaciarDataGridView(DataGridView3)
            resetear_comparados()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            comp_btn_supervisor = 1
            comp_btn_seleccionado = 3
            cnslt_comparar = "n.id_supervisor"
            cnslt_comparar2 = "e.cod_supervisor as supervisor"
            cnslt_comparar3 = " gstpr_prod_supervisores as e on e.id_supervisor "
        End If
        Dim dt_t As New DataTable
        dt_t.Columns.Clear()
        dt_t.Reset()

        ' A supervisor is listed when one of its gstpr_prod_not rows has an id_not used by
        ' non-deleted production of the current id_asunto_.
        dt_t = registros_unicos_tablas("gstpr_prod_supervisores", "cod_supervisor", "id_supervisor", " LEFT JOIN gstpr_prod_not as n on n.id_supervisor=t.id_supervisor WHERE n.id_not IN (SELECT id_not FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        GetLlenarDataGridView(DataGridView2, dt_t)
    End Sub

    ''' <summary>
    ''' Same flow as the other comparison buttons, using selection code 4. Names come from
    ''' nombre_subasunto.
    ''' </summary>
    Private Sub comp_subasunto(sender As Button, e As EventArgs) Handles Button17.Click
        If comp_btn_subasunto = 0 Then
            GetVaciarDataGridView(DataGridView2)
            GetVaciarDataGridView(DataGridView3)
            resetear_comparados()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            comp_btn_subasunto = 1
            comp_btn_seleccionado = 4
            cnslt_comparar = "id_subasunto"
            cnslt_comparar2 = "e.nombre_subasunto as subasunto"
            cnslt_comparar3 = " subasuntos as e on e.id_subasunto "
        End If
        Dim dt_t As New DataTable
        dt_t.Columns.Clear()
        dt_t.Reset()

        dt_t = registros_unicos_tablas("subasuntos", "nombre_subasunto", "id_subasunto", " WHERE t.id_subasunto IN (SELECT id_subasunto FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        GetLlenarDataGridView(DataGridView2, dt_t)
    End Sub

    ''' <summary>
    ''' Only the first click acts. It highlights this button and restores Button14–Button17 to
    ''' default colours, zeroing comparison flags, but it leaves comp_btn_seleccionado and the SQL
    ''' fragments as they were.
    ''' </summary>
    Private Sub comp_periodo(sender As Button, e As EventArgs) Handles Button18.Click
        If comp_btn_periodo = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            comp_btn_periodo = 1

            Button14.BackColor = SystemColors.Control
            Button14.ForeColor = SystemColors.ControlText
            comp_btn_jefeequipo = 0
            Button15.BackColor = SystemColors.Control
            Button15.ForeColor = SystemColors.ControlText
            comp_btn_supervisor = 0
            Button16.BackColor = SystemColors.Control
            Button16.ForeColor = SystemColors.ControlText
            comp_btn_subasunto = 0
            Button17.BackColor = SystemColors.Control
            Button17.ForeColor = SystemColors.ControlText
            comp_btn_empleado = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns the five result-mode buttons to default colours and zeroes their flags. It also
    ''' zeroes rdto_btn_consultaEconomica and empties the cnslt_cert_ejec, cnslt_porOT and
    ''' cnslt_porOT1 fragments. The mode handlers call it before highlighting their own button, so
    ''' only one mode is shown as active.
    ''' </summary>
    Private Sub resetear_rdto_cert_ejec()
        Button26.BackColor = SystemColors.Control
        Button26.ForeColor = SystemColors.ControlText
        rdto_btn_certificado = 0
        Button27.BackColor = SystemColors.Control
        Button27.ForeColor = SystemColors.ControlText
        rdto_btn_ejecutado = 0
        Button28.BackColor = SystemColors.Control
        Button28.ForeColor = SystemColors.ControlText
        rdto_btn_combinado = 0
        Button29.BackColor = SystemColors.Control
        Button29.ForeColor = SystemColors.ControlText
        rdto_btn_comparado = 0
        Button30.BackColor = SystemColors.Control
        Button30.ForeColor = SystemColors.ControlText
        rdto_btn_otro = 0
        rdto_btn_consultaEconomica = 0
        cnslt_cert_ejec = ""
        cnslt_porOT = ""
        cnslt_porOT1 = ""
    End Sub

    ''' <summary>
    ''' Does nothing unless comprobar_selecciona_compararcon returns True.
    ''' </summary>
    Private Sub rdto_certificado(sender As Button, e As EventArgs) Handles Button26.Click
        If Not comprobar_selecciona_compararcon() Then
            Exit Sub
        End If

        ' On the first click the handler switches to the certificate-only mode. It records
        ' economic mode 1 and the table name gstpr_prod_certificado, which later queries read from
        ' cnslt_cert_ejec.
        If rdto_btn_certificado = 0 Then


            GetVaciarDataGridView(DataGridView3)
            GetVaciarDataGridView(DataGridView2)
            resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_certificado = 1
            rdto_btn_consultaEconomica = 1
            cnslt_cert_ejec = "gstpr_prod_certificado"
        End If
        ' Runs on every click, so a repeated click re-queries with the current settings. The
        ' result is kept in tb_resultado for other methods to reuse.
        tb_resultado = tabla_base()
        GetLlenarDataGridView(DataGridView1, tb_resultado)

    End Sub

    ''' <summary>
    ''' Mirrors rdto_certificado, but uses economic mode 2 and the table gstpr_prod_ejecutado.
    ''' </summary>
    Private Sub rdto_ejecutado(sender As Button, e As EventArgs) Handles Button27.Click
        If Not comprobar_selecciona_compararcon() Then
            Exit Sub
        End If

        If rdto_btn_ejecutado = 0 Then

            GetVaciarDataGridView(DataGridView2)
            GetVaciarDataGridView(DataGridView3)
            resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_ejecutado = 1
            rdto_btn_consultaEconomica = 2
            cnslt_cert_ejec = "gstpr_prod_ejecutado"
        End If
        tb_resultado = tabla_base()
        GetLlenarDataGridView(DataGridView1, tb_resultado)

    End Sub

    ''' <summary>
    ''' The first click records economic mode 3 without setting cnslt_cert_ejec. Because
    ''' resetear_rdto_cert_ejec has just emptied it, the fragment is left empty.
    ''' </summary>
    Private Sub rdto_combinado(sender As Button, e As EventArgs) Handles Button28.Click
        If Not comprobar_selecciona_compararcon() Then
            Exit Sub
        End If

        If rdto_btn_combinado = 0 Then

            GetVaciarDataGridView(DataGridView3)
            resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_combinado = 1
            rdto_btn_consultaEconomica = 3
        End If
        Dim str As String = ot_cert_ejec()

        tb_resultado.Columns.Clear()

        Dim cantidad_columnas_no_sumar As Integer = 0

        Dim dt_t As New DataTable
        dt_t = tabla_base()
        GetLlenarDataGridView(DataGridView1, tb_resultado)


    End Sub

    ''' <summary>
    ''' Applies the same guard and single-highlight reset as the other mode buttons. It records only
    ''' its own flag.
    ''' </summary>
    Private Sub rdto_comparado(sender As Button, e As EventArgs) Handles Button29.Click
        If Not comprobar_selecciona_compararcon() Then
            Exit Sub
        End If

        If rdto_btn_comparado = 0 Then

            GetVaciarDataGridView(DataGridView3)
            resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_comparado = 1

        End If
    End Sub

    ''' <summary>
    ''' The first click highlights this button and clears the other four mode buttons and their
    ''' flags. Unlike resetear_rdto_cert_ejec, it does not touch rdto_btn_consultaEconomica or the
    ''' query fragments.
    ''' </summary>
    Private Sub rdto_otro(sender As Button, e As EventArgs) Handles Button30.Click
        If rdto_btn_otro = 0 Then

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_otro = 1

            Button27.BackColor = SystemColors.Control
            Button27.ForeColor = SystemColors.ControlText
            rdto_btn_ejecutado = 0
            Button28.BackColor = SystemColors.Control
            Button28.ForeColor = SystemColors.ControlText
            rdto_btn_combinado = 0
            Button29.BackColor = SystemColors.Control
            Button29.ForeColor = SystemColors.ControlText
            rdto_btn_comparado = 0
            Button26.BackColor = SystemColors.Control
            Button26.ForeColor = SystemColors.ControlText
            rdto_btn_certificado = 0

        End If
    End Sub

    ''' <summary>
    ''' Maps the economic mode (1, 2 or 3) to the label string that Getconsulta_lineas_contrato
    ''' expects. The result is stored in ConsultaEconomica, whose first column later supplies the
    ''' id_not list for the filtered queries.
    ''' </summary>
    Public Function consulta_economica() As DataTable
        Dim tipo_consulta_economica As String
        If rdto_btn_consultaEconomica = 1 Then
            tipo_consulta_economica = "Solo Certificado"
        ElseIf rdto_btn_consultaEconomica = 2 Then
            tipo_consulta_economica = "Solo Ejecutado"
        ElseIf rdto_btn_consultaEconomica = 3 Then
            tipo_consulta_economica = "Combinar Certificado y Ejecutado"
        End If

        ' The helper is built from the current id_asunto_, _auth_id and id_cliente_, and is passed
        ' the active period flag and date range.
        Dim objeto As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente_)
        ConsultaEconomica = objeto.Getconsulta_lineas_contrato(1, rdto_btn_periodo, f_inicio, f_fin, "#", "#", "Sí", "Hr", tipo_consulta_economica, 0)
        Return ConsultaEconomica
    End Function

    ''' <summary>
    ''' Builds one summary row per comparison code: name, first and last production date, and summed
    ''' hr and hcl. With ver_sql = 0 it only stores the SQL text in texto_sql_consulta_seleccionada
    ''' and returns Nothing. With ver_sql = 1 it fills and returns ConsultaGetSeleccionada.
    ''' </summary>
    Private Function GetConsultaSeleccionada(ver_sql As Integer, ByVal ot_consulta As Integer) As DataTable
        Dim codigo, tablas_union, columnas, join_on, periodo, consulta_OT As String
        consulta_OT = Nothing
        ' Each case supplies four matching pieces: the grouping column, the name join, the name
        ' column and the condition that links production rows back to each code. Case 3 reaches
        ' production through gstpr_prod_not instead of a direct column.
        Select Case rdto_btn_seleccionado
            Case 1
                codigo = " p.id_empleado "
                tablas_union = " LEFT JOIN empleados as e on e.cod_empleado=z.codigo "
                columnas = " e.nombre_completo as nombre, "
                join_on = " p.id_empleado = z.codigo "

            Case 2
                codigo = " p.id_jefeequipo "
                tablas_union = " LEFT JOIN empleados as e on e.cod_empleado=z.codigo "
                columnas = " e.nombre_completo as nombre, "
                join_on = " p.id_jefeequipo = z.codigo "

            Case 3
                codigo = " n.id_supervisor "
                tablas_union = " LEFT JOIN gstpr_prod_supervisores as e on e.id_supervisor=z.codigo 
LEFT JOIN gstpr_prod_not as n on n.id_supervisor=e.id_supervisor "
                columnas = " e.supervisor as nombre, "
                join_on = " p.id_not  = n.id_not "

            Case 4
                codigo = " p.id_subasunto "
                tablas_union = " LEFT JOIN subasuntos as e on e.id_subasunto=z.codigo "
                columnas = " e.nombre_subasunto as nombre, "
                join_on = " p.id_subasunto = z.codigo "
        End Select

        ' With period mode 1, the date bounds are added as named parameters. They are bound only
        ' in the ver_sql = 1 branch, and written in as literals in the text-only branch.
        If rdto_btn_periodo = 0 Then
            periodo = ""
        ElseIf rdto_btn_periodo = 1 Then
            periodo = " AND p.fecha >= @f_inicio AND p.fecha <= @f_fin"
        End If

        ' When ot_consulta is 0, both levels of the query are limited to the id_not values in
        ' ConsultaEconomica. Example: rows 12, 2, 12 give " AND p.id_not IN (12, 2) ". An empty
        ' table gives IN (NULL), which matches no rows.
        If ot_consulta = 0 Then
            Dim listar As String = listar_registros_unicos(ConsultaEconomica, 0)
            consulta_OT = " AND p.id_not IN (" & If(listar, "NULL") & ") "
        End If

        Dim db As New Conexion
        If Not db.isOpen Then
            db.abrirConexion()
        End If
        ' The inner query z collects the distinct codes of the asunto without the period filter.
        ' The outer join then sums only rows inside the period. HAVING drops codes whose hr and
        ' hcl are both 0 or NULL for that range.
        Dim texto_sql As String = "SELECT
z.codigo,
 " & columnas & " 
MIN(p.fecha) as inicio,
MAX(p.fecha) as fin,
sum(p.hr) as hr,
sum(p.hcl) as hcl
FROM
(SELECT 
DISTINCT " & codigo & " AS codigo
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE p.id_asunto = " & id_asunto_ & " and p.fecha_elimina is null " & consulta_OT & " 
GROUP BY " & codigo & ") as z
" & tablas_union & "
LEFT JOIN gstpr_prod_produccion as p on  " & join_on & " 
WHERE p.id_asunto = " & id_asunto_ & " and p.fecha_elimina is null " & periodo & consulta_OT & " 
GROUP BY z.codigo HAVING hr>0 or hcl>0"

        Try
            ' This branch inlines quoted, escaped dates so the stored SQL can be shown or run as
            ' plain text. No database call is made.
            If ver_sql = 0 Then
                texto_sql_consulta_seleccionada = texto_sql.Replace("@f_inicio", literal_fecha(f_inicio)).Replace("@f_fin", literal_fecha(f_fin))
            ElseIf ver_sql = 1 Then
                ' ConsultaGetSeleccionada is cleared before Fill so rows from an earlier run do
                ' not accumulate. The Finally block closes the connection even when Fill throws.
                Dim db_comand As New MySqlDataAdapter(texto_sql, db.conexion)
                If rdto_btn_periodo = 1 Then
                    db_comand.SelectCommand.Parameters.AddWithValue("@f_inicio", f_inicio)
                    db_comand.SelectCommand.Parameters.AddWithValue("@f_fin", f_fin)
                End If
                ConsultaGetSeleccionada.Clear()
                db_comand.Fill(ConsultaGetSeleccionada)
                Return ConsultaGetSeleccionada
            End If
        Finally
            db.cerrarConexion()
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per comparison code and id_not. Each row carries the hours booked, the hours
    ''' that have an improductive code, the dates of that gstpr_prod_not record and z.h_improd_t.
    ''' The last value is the improductive total of that id_not across every producer.
    ''' </summary>
    Private Function datos_ot_intervenidas(ver_sql As Integer, ByVal ot_consulta As Integer) As DataTable
        Dim codigo, consulta_OT As String
        consulta_OT = Nothing
        Select Case rdto_btn_seleccionado
            Case 1
                codigo = " p.id_empleado"
            Case 2
                codigo = " p.id_jefeequipo"
            Case 3
                codigo = " n.id_supervisor"
            Case 4
                codigo = " p.id_subasunto"
        End Select

        Dim periodo As String
        If rdto_btn_periodo = 0 Then
            periodo = ""
        ElseIf rdto_btn_periodo = 1 Then
            periodo = " AND p.fecha >= @f_inicio AND p.fecha <= @f_fin"
        End If

        ' This list is inserted without the NULL fallback used in GetConsultaSeleccionada. The
        ' same period and id filter is applied both inside subquery z and in the outer WHERE.
        If ot_consulta = 0 Then
            Dim listar As String = listar_registros_unicos(ConsultaEconomica, 0)
            consulta_OT = " AND n.id_not IN (" & listar & ") "
        End If
        Dim db As New Conexion
        If Not db.isOpen Then
            db.abrirConexion()
        End If

        ' The grouping column is selected under the alias taken from codigo. The column set
        ' therefore depends on the active selection code.
        Dim texto_sql As String = "SELECT " & codigo & ", 
p.id_not,
sum(p.hr) as horas,
sum(if(p.id_codigo_improductivo is not null, p.hr, 0)) as h_improd,
n.fecha,
n.fecha_fin,
z.h_improd_t
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion is null
LEFT JOIN(
SELECT
n.id_not,
sum(if(p.id_codigo_improductivo is not null, p.hr, 0)) as h_improd_t
FROM  gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion as p on n.id_not=p.id_not and p.fecha_elimina is null
WHERE n.fecha_eliminacion is null " & periodo & consulta_OT & " GROUP BY p.id_not) as z on z.id_not=p.id_not
WHERE p.fecha_elimina is null and n.id_asunto= " & id_asunto_ & periodo & consulta_OT & " GROUP BY " & codigo & ", p.id_not"

        Try
            If ver_sql = 0 Then
                texto_sql_datos_ot_intervenida = texto_sql.Replace("@f_inicio", literal_fecha(f_inicio)).Replace("@f_fin", literal_fecha(f_fin))
            ElseIf ver_sql = 1 Then
                Dim db_comand As New MySqlDataAdapter(texto_sql, db.conexion)
                If rdto_btn_periodo = 1 Then
                    db_comand.SelectCommand.Parameters.AddWithValue("@f_inicio", f_inicio)
                    db_comand.SelectCommand.Parameters.AddWithValue("@f_fin", f_fin)
                End If
                DatosOtIntervenidas.Clear()
                ' Columns are cleared as well as rows, because the first output column changes
                ' with the selection code between runs.
                DatosOtIntervenidas.Columns.Clear()
                db_comand.Fill(DatosOtIntervenidas)
                Return DatosOtIntervenidas
            End If
        Finally
            db.cerrarConexion()
        End Try

    End Function

    ''' <summary>
    ''' Wraps a value in single quotes after MySQL escaping. Nothing becomes an empty literal.
    ''' </summary>
    Private Function literal_fecha(valor As String) As String
        Return "'" & MySqlHelper.EscapeString(If(valor, "")) & "'"
    End Function

    ''' <summary>
    ''' Joins column orden of all rows into a comma-separated list of distinct values, keeping
    ''' first-seen order. An empty table returns Nothing.
    ''' </summary>
    Private Function listar_registros_unicos(dt As DataTable, orden As Integer) As String
        Dim resultado As String
        For filas As Integer = 0 To (dt.Rows.Count - 1)
            If filas = 0 Then
                resultado = dt.Rows(filas)(orden)
            Else
                ' Both the list and the candidate are padded with ", " so that only whole items
                ' match. For example, 2 is not taken as a duplicate just because 12 is already in
                ' "12".
                If Not (", " & resultado & ", ").Contains(", " & CStr(dt.Rows(filas)(orden)) & ", ") Then
                    resultado = resultado & ", " & dt.Rows(filas)(orden)
                End If
            End If
        Next filas
        Return resultado
    End Function

    ''' <summary>
    ''' Counts distinct working dates per category for one entity, chosen by codigo (1–4) and id
    ''' within the current asunto and optional period. The result fills and returns the shared
    ''' ConsultaGetDatosenDias table.
    ''' </summary>
    Private Function GetDatosenDias(ByVal codigo As Integer, ByVal id As Integer) As DataTable
        Dim funcion_codigo As String
        Select Case codigo
            Case 1
                funcion_codigo = " p.id_empleado = " & id
            Case 2
                funcion_codigo = " p.id_jefeequipo = " & id
            Case 3
                funcion_codigo = " n.id_supervisor = " & id
            Case 4
                funcion_codigo = " p.id_subasunto = " & id
        End Select
        Dim periodo As String
        If rdto_btn_periodo = 0 Then
            periodo = ""
        ElseIf rdto_btn_periodo = 1 Then
            periodo = " AND p.fecha >= @f_inicio AND p.fecha <= @f_fin"
        End If

        Dim db As New Conexion
        If Not db.isOpen Then
            db.abrirConexion()
        End If
        Dim texto_sql As String
        ' The inner query collapses rows to unique date, hour-type, night and festive
        ' combinations. The outer COUNT(DISTINCT) counts each date once per category. MySQL
        ' WEEKDAY is 0 for Monday, so WEEKDAY + 1 <= 5 means Monday to Friday and >= 6 means the
        ' weekend.
        texto_sql = "
SELECT
COUNT(DISTINCT z.fecha) as dias_trabajados,
COUNT(DISTINCT if(z.id_tipohora IN (1, 2, 4, 5, 6, 9, 17) and (WEEKDAY(z.fecha) + 1) <= 5, z.fecha, NULL)) AS dias_normales,
COUNT(DISTINCT if(z.id_tipohora IN (2, 4) and (WEEKDAY(z.fecha) + 1) <= 5, z.fecha, NULL)) AS dias_con_extras,
COUNT(DISTINCT if(z.Nocturno = 1, z.fecha, NULL)) as dias_nocturno,
COUNT(DISTINCT if(z.festiva = 1 or (WEEKDAY(z.fecha) + 1) >= 6, z.fecha, NULL)) AS dias_festiva,
COUNT(DISTINCT if(z.id_tipohora = 7, z.fecha, NULL)) AS dias_IT,
COUNT(DISTINCT if(z.id_tipohora = 9, z.fecha, NULL)) AS dias_DC,
COUNT(DISTINCT if(z.id_tipohora IN(8, 14, 15), z.fecha, NULL)) AS dias_V
FROM
(SELECT
p.fecha,
p.Nocturno,
p.festiva,
p.id_tipohora
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE p.fecha_elimina is NULL and p.id_asunto = " & id_asunto_ & " and " & funcion_codigo & periodo & " 
GROUP BY p.fecha, p.id_tipohora, p.Nocturno, p.festiva) AS z"
        Dim db_comand As New MySqlDataAdapter(texto_sql, db.conexion)
        If rdto_btn_periodo = 1 Then
            db_comand.SelectCommand.Parameters.AddWithValue("@f_inicio", f_inicio)
            db_comand.SelectCommand.Parameters.AddWithValue("@f_fin", f_fin)
        End If
        ConsultaGetDatosenDias.Clear()
        db_comand.Fill(ConsultaGetDatosenDias)
        db.cerrarConexion()
        Return ConsultaGetDatosenDias
    End Function

    ''' <summary>
    ''' Sums hours per hour-type category for one entity, using the same selection of codigo, id and
    ''' period as GetDatosenDias. Returns the shared ConsultaGetDatosenHoras table.
    ''' </summary>
    Private Function GetDatosenHoras(codigo As Integer, id As Integer) As DataTable
        Dim funcion_codigo As String
        Select Case codigo
            Case 1
                funcion_codigo = " p.id_empleado = " & id
            Case 2
                funcion_codigo = " p.id_jefeequipo = " & id
            Case 3
                funcion_codigo = " n.id_supervisor = " & id
            Case 4
                funcion_codigo = " p.id_subasunto = " & id
        End Select
        Dim periodo As String
        If rdto_btn_periodo = 0 Then
            periodo = ""
        ElseIf rdto_btn_periodo = 1 Then
            periodo = " AND p.fecha >= @f_inicio AND p.fecha <= @f_fin"
        End If

        Dim db As New Conexion
        If Not db.isOpen Then
            db.abrirConexion()
        End If
        ' horas_con_extras subtracts the same expression that produces horas_festiva. For example,
        ' 10 h of types 2 and 4 with 3 festive or weekend hours yields 7.
        Dim texto_sql As String = "SELECT
SUM(if(p.id_tipohora IN (1, 2, 3, 4, 5, 6, 9, 16, 17), p.hr, 0)) as horas_trabajadas,
SUM(if(p.id_tipohora IN (1, 9), p.hr, 0)) AS horas_normales,
SUM(if(p.id_tipohora IN (2, 4), p.hr, 0)) - SUM(if((p.festiva = 1 or WEEKDAY(p.fecha) + 1 > 5) or p.id_tipohora IN (3, 16), p.hr, 0)) AS horas_con_extras,
SUM(if(p.id_tipohora IN (5, 6, 17), p.hr, 0)) as horas_nocturno,
SUM(if((p.festiva = 1 or WEEKDAY(p.fecha) + 1 > 5) or p.id_tipohora IN (3, 16), p.hr, 0)) AS horas_festiva,
SUM(if(p.id_tipohora = 7, p.hr, 0)) AS horas_IT,
SUM(if(p.id_tipohora = 9, p.hr, 0)) AS horas_DC,
SUM(if(p.id_tipohora IN(8, 14, 15), p.hr, 0)) AS horas_V
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE p.fecha_elimina is NULL and p.id_asunto = " & id_asunto_ & " and " & funcion_codigo & periodo

        Dim db_comand As New MySqlDataAdapter(texto_sql, db.conexion)
        If rdto_btn_periodo = 1 Then
            db_comand.SelectCommand.Parameters.AddWithValue("@f_inicio", f_inicio)
            db_comand.SelectCommand.Parameters.AddWithValue("@f_fin", f_fin)
        End If
        ConsultaGetDatosenHoras.Clear()
        db_comand.Fill(ConsultaGetDatosenHoras)
        db.cerrarConexion()
        Return ConsultaGetDatosenHoras
    End Function

    ''' <summary>
    ''' Clone copies only the schema, and ImportRow copies each matching row with its values. The
    ''' source table is therefore left unchanged. The filter uses DataTable.Select expression
    ''' syntax.
    ''' </summary>
    Private Function seleccionarDentroTabla(selectFilter As String, sourceDataTable As DataTable) As DataTable
        Dim filteredTable As DataTable = sourceDataTable.Clone()
        Dim rows As DataRow() = sourceDataTable.[Select](selectFilter)
        Dim row As DataRow
        For Each row In rows
            filteredTable.ImportRow(row)
        Next

        Return filteredTable
    End Function

    ''' <summary>
    ''' Searches the container for a control with the given name and returns Nothing when none
    ''' matches. A direct child that matches is assigned even after an earlier match. Descendants
    ''' are searched depth-first only while nothing has been found.
    ''' </summary>
    Public Function BuscaControl(ByVal Nombre As String, ByVal Contenedor As Control) As Control
        Dim ControlBuscado As Control = Nothing

        For Each c As Control In Contenedor.Controls
            If c.Name = Nombre Then
                ControlBuscado = c
            Else
                If c.HasChildren Then
                    For Each hijo As Control In c.Controls
                        If IsNothing(ControlBuscado) Then
                            ' A child is checked by name first, and the search then recurses into
                            ' its own children.
                            ControlBuscado = If(hijo.Name = Nombre, hijo, BuscaControl(Nombre, hijo))
                        End If
                    Next
                End If
            End If
        Next
        Return ControlBuscado
    End Function

    ''' <summary>
    ''' Binds dt1 through a new BindingSource to the grid found by name under SplitContainer1. If no
    ''' DataGridView with that name exists there, nothing happens.
    ''' </summary>
    Public Sub GetLlenarDataGridView(sender As DataGridView, dt1 As DataTable)

        Dim sBinding As New BindingSource
        Dim control_encontrado As Control = BuscaControl(sender.Name, SplitContainer1)

        If TypeOf (control_encontrado) Is DataGridView Then

            Dim dbg As DataGridView = control_encontrado

            Formulario_Acceso.Vaciar_columnas(dbg)
            ' The old data source is detached before the new binding is assigned. Turning off
            ' AllowUserToAddRows hides the blank new-row line.
            dbg.DataSource = Nothing
            sBinding.DataSource = dt1
            dbg.DataSource = sBinding
            dbg.AllowUserToAddRows = False
        End If
    End Sub
    Public Sub GetVaciarDataGridView(sender As DataGridView)
    End Sub

End Class
