' Drives the filter side of the performance form. On load it stores the date range and attaches
' one shared cell formatter to three grids. Four selector buttons (employee, team lead,
' supervisor, sub-matter) are mutually exclusive. Each one resets the others, records a selection
' code and three SQL fragments in shared fields, then fills DataGridView1 with the distinct
' matching entities that have non-deleted production rows for id_asunto_. A period toggle and a
' reset for the comparison buttons complete the selection state that
' comprobar_selecciona_compararcon checks.
Imports MySqlConnector
Imports System.Linq.Expressions
Partial Public Class Rendimientos
    Inherits System.Windows.Forms.Form

    Private Sub Rendimientos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Dates are kept as yyyy-MM-dd strings, a form MySQL accepts as a date literal; they are
        ' captured here once, at load.
        f_inicio = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        f_fin = DateTimePicker2.Value.ToString("yyyy-MM-dd")

        ' All three grids share one formatting handler, so any per-cell rule applies to each of
        ' them alike.
        AddHandler DataGridView1.CellFormatting, AddressOf dgv_CellFormatting_selecciona
        AddHandler DataGridView2.CellFormatting, AddressOf dgv_CellFormatting_selecciona
        AddHandler DataGridView3.CellFormatting, AddressOf dgv_CellFormatting_selecciona
    End Sub

    ''' <summary>
    ''' Reads the generic work code for a matter. If several rows match, the loop leaves the last
    ''' row's value in the shared field obragenerica. If no row matches, the function returns
    ''' whatever that field already held.
    ''' </summary>
    Private Function GetObraGenerica(ByVal id_asunto As Integer) As Integer

        Dim conexion As New Conexion
        Dim sqlcon As String
        If Not conexion.isOpen Then conexion.abrirConexion()

        sqlcon = "SELECT obra_generica as codigo FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto
        Dim mySqlCmd As MySqlDataAdapter = New MySqlDataAdapter(sqlcon, conexion.conexion)
        Dim reader As MySqlDataReader = Nothing
        Try
            reader = conexion.consulta(sqlcon)
            While reader.Read
                obragenerica = reader.Item("codigo")
            End While
        Finally
            ' The Finally block closes the reader and the connection even when Read or the item
            ' conversion throws.
            If reader IsNot Nothing Then reader.Close()
            conexion.cerrarConexion()
        End Try
        Return obragenerica
    End Function
    ''' <summary>
    ''' The three helpers run first, and the SQL texts are then read from the texto_sql_* fields
    ''' right after them. Reordering these steps would read texts that those calls have not yet
    ''' produced.
    ''' </summary>
    Private Sub ejecutar_consultas()
        Call GetConsultaSeleccionada(0, 0)
        Call datos_ot_intervenidas(0, 0)
        Call cuenta_ot(0, 0)

        Dim sql_consulta_seleccionada As String = texto_sql_consulta_seleccionada
        Dim sql_datos_ot_intervenida As String = texto_sql_datos_ot_intervenida
        Dim sql_cuenta_ot As String = texto_sql_cuenta_ot

        Dim dt As New DataTable
        dt.Columns.Clear()
        dt = formar_sql(sql_consulta_seleccionada, sql_datos_ot_intervenida, sql_cuenta_ot)

        Call GetLlenarDataGridView(DataGridView1, dt)
    End Sub
    ''' <summary>
    ''' Returns a two-column table aliased id and nombre whatever the source table is, so callers
    ''' can bind any entity list the same way. For example, with tabla "empleados", campo
    ''' "nombre_completo" and id "cod_empleado", it selects t.cod_empleado AS id and
    ''' t.nombre_completo AS nombre. The condicion text is appended verbatim after alias t, so it
    ''' must refer to t and may start with a JOIN before its WHERE.
    ''' </summary>
    Private Function registros_unicos_tablas(ByVal tabla As String, ByVal campo As String, ByVal id As String, ByVal condicion As String) As DataTable
        Dim conexion As New Conexion
        Dim sqlcon As String
        If Not conexion.isOpen Then conexion.abrirConexion()

        sqlcon = "SELECT DISTINCT t." & id & " AS id, t." & campo & " AS nombre FROM " & tabla & " AS t " & condicion

        Dim da_unicos As New MySqlDataAdapter(sqlcon, conexion.conexion)
        Dim dt_ As New DataTable

        dt_.Clear()
        da_unicos.Fill(dt_)

        conexion.cerrarConexion()

        Return dt_
    End Function
    ''' <summary>
    ''' Only the value -1 counts as "nothing chosen"; any other value of either selector passes.
    ''' </summary>
    Private Function comprobar_selecciona_compararcon() As Boolean
        If rdto_btn_seleccionado = -1 Or comp_btn_seleccionado = -1 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Restores all four selector buttons to default colours, clears their flags and empties the
    ''' three SQL fragments, leaving rdto_btn_seleccionado at 0.
    ''' </summary>
    Private Sub resetear_rdto_filtros()
        Button2.BackColor = SystemColors.Control
        Button2.ForeColor = SystemColors.ControlText
        rdto_btn_empleado = 0

        Button3.BackColor = SystemColors.Control
        Button3.ForeColor = SystemColors.ControlText
        rdto_btn_jefeequipo = 0

        Button4.BackColor = SystemColors.Control
        Button4.ForeColor = SystemColors.ControlText
        rdto_btn_supervisor = 0

        Button5.BackColor = SystemColors.Control
        Button5.ForeColor = SystemColors.ControlText
        rdto_btn_subasunto = 0

        rdto_btn_seleccionado = 0

        cnslt_filtro = ""
        cnslt_filtro2 = ""
        cnslt_filtro3 = ""
    End Sub
    ''' <summary>
    ''' The reset block runs only when this button is not already active. A repeat click skips the
    ''' reset but still reloads the list below.
    ''' </summary>
    Private Sub rdto_empleado(sender As Button, e As EventArgs) Handles Button2.Click
        If rdto_btn_empleado = 0 Then

            Call GetVaciarDataGridView(DataGridView1)
            Call GetVaciarDataGridView(DataGridView3)

            Call resetear_rdto_filtros()
            Call resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_empleado = 1
            rdto_btn_seleccionado = 1
            ' The fragments describe the chosen dimension: cnslt_filtro is the grouping column on
            ' the production alias p, cnslt_filtro2 the display column, and cnslt_filtro3 a join
            ' clause that ends with its join key.
            cnslt_filtro = "p.id_empleado"
            cnslt_filtro2 = "nombre_completo"
            cnslt_filtro3 = " empleados as e on e.cod_empleado "
        End If

        Dim dt_ As New DataTable
        dt_.Columns.Clear()
        dt_.Reset()

        ' Lists only employees who appear as id_empleado in production rows that are not deleted
        ' (fecha_elimina IS NULL) for the current matter.
        dt_ = registros_unicos_tablas("empleados", "nombre_completo", "cod_empleado",
                                      " WHERE t.cod_empleado IN (SELECT id_empleado FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        Call GetLlenarDataGridView(DataGridView1, dt_)
    End Sub
    Private Sub rdto_jefeequipo(sender As Button, e As EventArgs) Handles Button3.Click
        If rdto_btn_jefeequipo = 0 Then

            Call GetVaciarDataGridView(DataGridView1)
            Call GetVaciarDataGridView(DataGridView3)

            Call resetear_rdto_filtros()
            Call resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_jefeequipo = 1
            ' Selection code 2 marks team lead; the list is drawn from the same employees table,
            ' but matched through id_jefeequipo.
            rdto_btn_seleccionado = 2
            cnslt_filtro = "p.id_jefeequipo"
            cnslt_filtro2 = "nombre_completo"
            cnslt_filtro3 = " empleados as e on e.cod_empleado "
        End If

        Dim dt_ As New DataTable
        dt_.Columns.Clear()
        dt_.Reset()

        dt_ = registros_unicos_tablas("empleados", "nombre_completo", "cod_empleado",
                                      " WHERE t.cod_empleado IN (SELECT id_jefeequipo FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        Call GetLlenarDataGridView(DataGridView1, dt_)
    End Sub
    Private Sub rdto_supervisor(sender As Button, e As EventArgs) Handles Button4.Click
        If rdto_btn_supervisor = 0 Then

            Call GetVaciarDataGridView(DataGridView1)
            Call GetVaciarDataGridView(DataGridView3)

            Call resetear_rdto_filtros()
            Call resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_supervisor = 1
            rdto_btn_seleccionado = 3
            ' Unlike the other selectors, this grouping column uses alias n, the gstpr_prod_not
            ' table, rather than the production alias p.
            cnslt_filtro = "n.id_supervisor"
            cnslt_filtro2 = "cod_supervisor"
            cnslt_filtro3 = " gstpr_prod_supervisores as e on e.id_supervisor "
        End If

        Dim dt_ As New DataTable
        dt_.Columns.Clear()
        dt_.Reset()

        ' Supervisors are reached through notes: a supervisor qualifies when one of its notes
        ' (id_not) appears in non-deleted production for the matter.
        dt_ = registros_unicos_tablas("gstpr_prod_supervisores", "cod_supervisor", "id_supervisor",
                                      " LEFT JOIN gstpr_prod_not as n on n.id_supervisor=t.id_supervisor WHERE n.id_not IN (SELECT id_not FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        Call GetLlenarDataGridView(DataGridView1, dt_)

    End Sub
    Private Sub rdto_subasunto(sender As Button, e As EventArgs) Handles Button5.Click
        If rdto_btn_subasunto = 0 Then

            Call GetVaciarDataGridView(DataGridView1)
            Call GetVaciarDataGridView(DataGridView3)

            Call resetear_rdto_filtros()
            Call resetear_rdto_cert_ejec()

            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_subasunto = 1
            ' Selection code 4; codes 1 to 4 map to employee, team lead, supervisor and sub-matter
            ' in that order.
            rdto_btn_seleccionado = 4
            cnslt_filtro = "p.id_subasunto"
            cnslt_filtro2 = "nombre_subasunto"
            cnslt_filtro3 = " subasuntos as e on e.id_subasunto "
        End If

        Dim dt_ As New DataTable
        dt_.Columns.Clear()
        dt_.Reset()

        dt_ = registros_unicos_tablas("subasuntos", "nombre_subasunto", "id_subasunto",
                                      " WHERE t.id_subasunto IN (SELECT id_subasunto FROM gstpr_prod_produccion WHERE fecha_elimina IS NULL AND id_asunto = " & id_asunto_ & ")")
        Call GetLlenarDataGridView(DataGridView1, dt_)
    End Sub

    ''' <summary>
    ''' The period toggle flips between 0 and 1 on each click. It neither resets the other selectors
    ''' nor changes rdto_btn_seleccionado, so it combines with any of them.
    ''' </summary>
    Private Sub rdto_periodo(sender As Button, e As EventArgs) Handles Button6.Click
        If rdto_btn_periodo = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_periodo = 1
        ElseIf rdto_btn_periodo = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            rdto_btn_periodo = 0
        End If
    End Sub
    ''' <summary>
    ''' Clears all five comparison buttons, period included, and sets comp_btn_seleccionado to 0.
    ''' </summary>
    Private Sub resetear_comparados()
        Button14.BackColor = SystemColors.Control
        Button14.ForeColor = SystemColors.ControlText
        comp_btn_empleado = 0

        Button15.BackColor = SystemColors.Control
        Button15.ForeColor = SystemColors.ControlText
        comp_btn_jefeequipo = 0

        Button16.BackColor = SystemColors.Control
        Button16.ForeColor = SystemColors.ControlText
        comp_btn_supervisor = 0

        Button17.BackColor = SystemColors.Control
        Button17.ForeColor = SystemColors.ControlText
        comp_btn_subasunto = 0

        Button18.BackColor = SystemColors.Control
        Button18.ForeColor = SystemColors.ControlText
        comp_btn_periodo = 0

        comp_btn_seleccionado = 0
    End Sub
End Class
