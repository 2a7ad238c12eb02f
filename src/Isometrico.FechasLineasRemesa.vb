' Manages welding-joint quality-test batches on the form. calculo_de_fechas reads a joint's test,
' assembly and welding dates into form fields. Other handlers fill combo boxes and a grid from
' lookup queries, and build a panel of checkboxes for a batch's tests. They also create
' subcircuits and material lists. Most methods share the cnx helper: they open its connection if
' it is closed, run their SQL, then close it, and several reuse form-level DataTables that are
' cleared before each fill.
Imports MySqlConnector
Imports System.Globalization
Imports System.ComponentModel

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    Dim cliente As Integer

    ''' <summary>
    ''' Sets fecha_ensayo, fecha_armado and fecha_soldado for one joint. A repeticion of -1 selects
    ''' rows with no repetition code, and a tipo_ensayo of 0 is replaced by test type 100. For union
    ''' 57, repeticion -1 and tipo 0, the WHERE clause becomes "dr.id_union= 57 AND
    ''' ISNULL(dr.id_cod_repeticion) AND dr.id_tipo_ensayo= 100".
    ''' </summary>
    Sub calculo_de_fechas(ByVal union As Integer, ByVal repeticion As Integer, ByVal tipo_ensayo As Integer)
        Dim vardefinida As String
        If tipo_ensayo = 0 Then
            vardefinida = " AND dr.id_tipo_ensayo= 100"
        Else
            vardefinida = " AND dr.id_tipo_ensayo= " & tipo_ensayo
        End If

        Try
            If Not cnx.isOpen() Then cnx.abrirConexion()
            ' The read runs inside a transaction. On any exception it is rolled back without a
            ' message, and the date fields keep whatever values had been assigned before the
            ' failure.
            cnx.mytrans = cnx.conexion.BeginTransaction()

            Dim rep As String
            ' IIf evaluates both branches, so the concatenation is built even when -1 picks the
            ' ISNULL form.
            rep = IIf(repeticion = -1, " AND ISNULL(dr.id_cod_repeticion)", " AND dr.id_cod_repeticion= " & repeticion)

            ' The test type is always filtered and the rows are grouped by it, so the result has
            ' at most one row. When that row has no test date, or there is no row, fecha_ensayo
            ' stays at the 2050 starting value.
            Dim cadena_r As String = "SELECT
dr.id_tipo_ensayo,
dr.id_cod_repeticion,
p.fecha_armado,
p.fecha_soldado,
r.fecha_ensayo
FROM gstpr_calidad_datos_remesa as dr
LEFT JOIN gstpr_calidad_remesas AS r ON r.id_remesa=dr.remesa
LEFT JOIN gstpr_iso_produccion AS p ON p.id_union=dr.id_union 
WHERE dr.id_union= " & union & rep & vardefinida & " GROUP BY dr.id_tipo_ensayo"
            Dim tbl As New MySqlDataAdapter(cadena_r, cnx.conexion)
            ' Clearing first keeps rows from a previously computed joint out of the result.
            tabla48.Clear()
            tbl.Fill(tabla48)

            ' Starts far in the future so the loop keeps the earliest test date among the dated rows;
            ' "01/01" reads the same whether the culture puts day or month first.
            fecha_ensayo = CDate("01/01/2050")
            For Each row In tabla48.Rows
                If Not IsDBNull(row("fecha_ensayo")) AndAlso row("fecha_ensayo") < fecha_ensayo Then
                    fecha_ensayo = row("fecha_ensayo")
                End If
            Next

            ' Only the first row is read: every row shares the same joint and so the same
            ' production join. A missing date, or no row at all, becomes 01/01/2000.
            fecha_armado = If(tabla48.Rows.Count = 0 OrElse IsDBNull(tabla48.Rows(0).Item("fecha_armado")), CDate("01/01/2000"), tabla48.Rows(0).Item("fecha_armado"))
            fecha_soldado = If(tabla48.Rows.Count = 0 OrElse IsDBNull(tabla48.Rows(0).Item("fecha_soldado")), CDate("01/01/2000"), tabla48.Rows(0).Item("fecha_soldado"))

            cnx.mytrans.Commit()
            cnx.cerrarConexion()
        Catch ex As Exception
            cnx.mytrans.Rollback()
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the joint marks only when the first tab is the selected one at click time.
    ''' </summary>
    Private Sub TabControl2_Click(sender As Object, e As EventArgs) Handles TabControl2.Click
        If TabControl2.SelectedIndex = 0 Then
            marcar_uniones_remesa()
        End If
    End Sub

    ''' <summary>
    ''' Loops over every radio button in GroupBox10, not just the three handled ones, so exactly the
    ''' checked button is highlighted. CheckedChanged also fires on the button losing its check, and
    ''' the loop gives the same result either way.
    ''' </summary>
    Private Sub RadioButtonUbicacion_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton7.CheckedChanged, RadioButton8.CheckedChanged, RadioButton9.CheckedChanged
        For Each ctrl As Control In GroupBox10.Controls

            If TypeOf ctrl Is RadioButton Then
                Dim radioBtn As RadioButton = ctrl

                If radioBtn.Checked Then
                    radioBtn.BackColor = Color.Yellow
                Else
                    radioBtn.BackColor = DefaultBackColor
                End If
            End If

        Next
        activar_ubicacion = 1
    End Sub

    ''' <summary>
    ''' Creates the subcircuit typed in ComboBox40 under the circuit chosen in ComboBox35 when that
    ''' name does not exist yet. It then reloads both subcircuit combos and selects id_subcircuito,
    ''' which is assigned only on the insert path.
    ''' </summary>
    Private Sub Label146_Click(sender As Object, e As EventArgs) Handles Label146.Click
        Dim sc As String = ComboBox40.Text
        Dim circuito As Integer = ComboBox35.SelectedValue
        Dim id_subcircuito As Integer
        If ComboBox35.Text = "" Then
            MsgBox("Seleccione un circuito")
            Exit Sub
        Else
            If Not cnx.isOpen() Then cnx.abrirConexion()
            Dim consulta1 As String = "SELECT id_subcircuito FROM gstpr_calidad_subcircuitos
WHERE subcircuito = '" & MySqlHelper.EscapeString(sc) & "' AND id_circuito = " & circuito
            lect = cnx.consulta(consulta1)
            ' The reader is closed before the INSERT because the connection cannot run another
            ' command while a reader is still open on it.
            If Not lect.HasRows Then
                lect.Close()
                If Not cnx.isOpen() Then cnx.abrirConexion()
                Dim consulta As String = "INSERT INTO gstpr_calidad_subcircuitos (subcircuito, id_circuito) VALUES ('" & MySqlHelper.EscapeString(sc) & "', " & circuito & ")"
                cnx.manipuladorDatos(consulta)
                ' ultimo_id is read right after the insert, while the connection is still open.
                id_subcircuito = cnx.ultimo_id("gstpr_calidad_subcircuitos")
                cnx.cerrarConexion()
            End If

            cnx.cerrarConexion()
            cargar_subcircuito(ComboBox40, tabla49, circuito)
            cargar_subcircuito(ComboBox41, tabla49_1, circuito)
            ComboBox40.SelectedValue = id_subcircuito
        End If
    End Sub

    ''' <summary>
    ''' Val(Convert.ToString(...)) turns a Nothing selection into Val("") = 0. A DataRowView value
    ''' becomes its type name, which Val also reads as 0. This avoids an exception while the combo
    ''' is still binding.
    ''' </summary>
    Private Sub ComboBox38_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox38.SelectedIndexChanged
        ' The subcircuits of the target circuit, which Button21 reads.
        cargar_subcircuito(ComboBox25, New DataTable, Val(Convert.ToString(ComboBox38.SelectedValue)))
        cargar_subcircuito(ComboBox24, New DataTable, Val(Convert.ToString(ComboBox38.SelectedValue)))
    End Sub

    ''' <summary>
    ''' Chooses the grid query from the exact Text of the checked radio button in GroupBox19. Each
    ''' branch aliases its columns as codigo and nombre, so the column setup at the end works for
    ''' every choice.
    ''' </summary>
    Private Sub RB_isometrico_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RB_general.CheckedChanged, RB_circuito.CheckedChanged, RB_asunto.CheckedChanged, RB_isometrico.CheckedChanged
        Dim todos As IEnumerable(Of RadioButton) = GroupBox19.Controls.OfType(Of RadioButton)()
        Dim boton As RadioButton = todos.FirstOrDefault(Function(r) r.Checked())
        Dim seleccionado As String = boton.Text
        Dim consulta As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        If seleccionado = "Isometrico" Then
            consulta = "SELECT id_isometrico AS codigo, cod_isometrico AS nombre FROM gstpr_iso_isometricos
WHERE id_asunto = " & ComboBox23.SelectedValue
        ElseIf seleccionado = "Circuito" Then
            consulta = "SELECT id_circuito AS codigo, numero_circuito AS nombre FROM gstpr_calidad_circuitos
WHERE id_asunto = " & ComboBox23.SelectedValue
        ElseIf seleccionado = "Asunto" Then
            consulta = "SELECT o.id_asunto AS codigo, a.asunto AS nombre FROM gstpr_prod_contrato_cliente AS o
LEFT JOIN asuntos AS a ON a.id_asunto=o.id_asunto
WHERE o.obra_generica = " & ComboBox30.SelectedValue
        ElseIf seleccionado = "Obra" Then
            consulta = "SELECT id_obra_generica AS codigo, obra_generica AS nombre FROM gstpr_prod_obra_generica"
        ElseIf seleccionado = "General" Then
            consulta = "SELECT o.id_asunto AS codigo, a.asunto AS nombre FROM gstpr_prod_contrato_cliente AS o
LEFT JOIN asuntos AS a ON a.id_asunto=o.id_asunto"
        End If
        ' The adapter is built from the connection string and opens its own connection for Fill,
        ' so the surrounding open and close of cnx do not affect it.
        Dim cadena_conexion As String = cnx.conectionString
        Dim tbl As New MySqlDataAdapter
        Dim bs As New BindingSource
        tbl = New MySqlDataAdapter(consulta, cadena_conexion)
        ' The command builder derives insert, update and delete commands for the adapter from the
        ' SELECT.
        Dim cmb As New MySqlCommandBuilder(tbl)
        Dim dt As New DataTable
        dt.Locale = CultureInfo.InvariantCulture
        tbl.Fill(dt)
        bs.DataSource = dt
        DataGridView2.DataSource = bs
        cnx.cerrarConexion()

        ' The id column stays in the data for lookups but is hidden from view.
        DataGridView2.Columns("codigo").Visible = False
        DataGridView2.Columns("nombre").Width = 200
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        actualizar_conceptos()
    End Sub

    ''' <summary>
    ''' Rebuilds Panel4 for the batch chosen in ComboBox22. Each test gets a blue header, each
    ''' isometric a checkbox, and each joint an indented checkbox. Controls are stacked from y = 16
    ''' in steps of 30 pixels, in the order the query returns rows.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        Panel4.VerticalScroll.Visible = True
        Panel4.Controls.Clear()

        ' GroupBox names are collected first and removed afterwards, because removing controls
        ' while enumerating TabPage8.Controls would alter the collection being walked.
        Dim colrem3 As New ArrayList
        For Each cntr As Control In TabPage8.Controls
            If TypeOf cntr Is GroupBox Then
                colrem3.Add(cntr.Name)
            End If
        Next
        For Each De As Object In colrem3
            TabPage8.Controls.RemoveByKey(De)
        Next

        Dim iso As Integer = ComboBox22.SelectedValue
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Dim consulta As String = "SELECT dr.id_tipo_ensayo, m.material, te.orden, te.nombre_ensayo, i.id_isometrico, u.id_union, u.id_tipo_union, cr.cod_repeticion, i.cod_isometrico, u.cod_union, t.tipo_union, d.diametro_pulgadas, rr.cod_repeticion AS id_cod_repeticion, r.fecha_ensayo, dr.id_ensayo_union, r.id_remesa, d.placas FROM gstpr_calidad_datos_remesa AS dr
LEFT JOIN gstpr_calidad_remesas AS r ON r.id_remesa=dr.remesa
LEFT JOIN gstpr_iso_union AS u ON u.id_union=dr.id_union
LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
LEFT JOIN gstpr_calidad_tipos_ensayos AS te ON te.id_ensayo=dr.id_tipo_ensayo
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union=u.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=rr.cod_repeticion
WHERE dr.remesa= " & iso
        Dim tbl As New MySqlDataAdapter(consulta, cnx.conexion)
        tabla40.Clear()
        tbl.Fill(tabla40)

        Dim y As Integer = 16
        Dim rowant As Integer = -1
        Dim isoant As Integer = -1
        Dim isom As Integer = -1

        Dim chkbx As New CheckBox
        For Each row In tabla40.Rows
            Dim ensayo As String = row("nombre_ensayo")
            Dim id_orden As Integer = row("orden")
            ' A header is added whenever the test order differs from the previous joint row. The
            ' union block below always runs in that case, so rowant follows every header.
            If id_orden <> rowant Then
                Dim l As New Label
                l.Name = "ensayo_resultado_" & row("orden")
                l.Text = ensayo
                l.Height = 20
                l.BackColor = Color.Blue
                l.ForeColor = Color.White
                l.Location = New System.Drawing.Point(16, y)
                l.Visible = True
                Panel4.Controls.Add(l)
                y = y + 30
            End If

            ' The isometric id and test order are joined as text and then converted, so isometric
            ' 12 with order 3 gives 123. The isometric checkbox therefore reappears under each
            ' test header.
            Dim idiso As Integer = row("id_isometrico") & row("orden")
            If idiso <> isoant Then
                Dim chbx As New CheckBox
                chbx.Name = "circckbox_" & row("id_isometrico") & "_iso_Panel4"
                chbx.Text = row("cod_isometrico")
                chbx.Height = 20
                chbx.Width = 250
                chbx.Location = New System.Drawing.Point(16, y)
                chbx.Visible = True
                AddHandler chbx.Click, AddressOf seleccionar_uniones_del_isometrico_panel4
                Panel4.Controls.Add(chbx)
                y = y + 30
            End If

            Dim idud As Integer = row("id_union")
            ' A joint gets a checkbox when it changes, or when the same joint appears under a new
            ' test order. Its name carries the union id, the test-union id and the isometric id
            ' for datos_union.
            If idud <> isom Or (idud = isom And id_orden <> rowant) Then

                Dim chbx As New CheckBox
                chbx.Name = "circckbox_" & row("id_union") & "_union_" & row("id_ensayo_union") & "_" & row("id_isometrico")
                chbx.Text = row("tipo_union") & " - " & row("cod_union") & row("cod_repeticion") & " -Ø " & row("diametro_pulgadas") & " - " & row("material")
                chbx.Height = 20
                chbx.Width = 150
                chbx.Location = New System.Drawing.Point(46, y)
                chbx.Visible = True
                AddHandler chbx.Click, AddressOf datos_union
                Panel4.Controls.Add(chbx)
                y = y + 30

                rowant = id_orden
                isoant = idiso
                isom = idud

            End If
        Next

        lect.Close()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Loads the material lists of the asunto in ComboBox23 into the given combo. The passed table
    ''' is cleared and refilled so the same instance can be reused. ResetText leaves no item shown
    ''' as selected.
    ''' </summary>
    Private Sub cargar_listas_material(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Dim consulta As String = "SELECT id_lista_mat AS codigo, lista_materiales AS nombre FROM gstpr_prod_list_listademateriales WHERE id_asunto= " & ComboBox23.SelectedValue & " ORDER BY nombre"
        Dim tbl2 As New MySqlDataAdapter(consulta, cnx.conexion)
        tbl.Clear()
        tbl2.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Same pattern as cargar_listas_material, but lists the client's materials for id_cliente,
    ''' with code and description joined.
    ''' </summary>
    Private Sub cargar_materiales_lista(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Dim consulta As String = "SELECT id_material AS codigo, CONCAT(cod_material_cliente, ' - ', descripcion) AS nombre FROM gstpr_prod_list_material_cliente WHERE cliente= " & id_cliente & " ORDER BY nombre"
        Dim tbl2 As New MySqlDataAdapter(consulta, cnx.conexion)
        tbl.Clear()
        tbl2.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Same as cargar_materiales_lista but shows only the client material code.
    ''' </summary>
    Private Sub cargar_materiales_lista_sin_descripcion(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Dim consulta As String = "SELECT id_material AS codigo, cod_material_cliente AS nombre FROM gstpr_prod_list_material_cliente WHERE cliente= " & id_cliente & " ORDER BY nombre"
        Dim tbl2 As New MySqlDataAdapter(consulta, cnx.conexion)
        tbl.Clear()
        tbl2.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Creates a material list for the isometric in ComboBox1 and the asunto in ComboBox23. A
    ''' missing selection in either combo becomes -1, which stops with a message before anything is
    ''' written.
    ''' </summary>
    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click
        Dim nom_lista As String = ComboBox44.Text
        Dim id_iso As Integer = IIf(IsNothing(ComboBox1.SelectedValue), -1, ComboBox1.SelectedValue)

        If id_iso = -1 Then
            MsgBox("No ha seleccionado ningún isometrico, seleccione uno")
            Exit Sub
        Else
            Dim id_asunto As Integer = IIf(IsNothing(ComboBox23.SelectedValue), -1, ComboBox23.SelectedValue)
            If (id_asunto = -1) Then
                MsgBox("El asunto no existe, seleccione uno")
                Exit Sub
            Else
                Try
                    If Not cnx.isOpen() Then cnx.abrirConexion()
                    ' The limit date is written with ToShortDateString and parsed by MySQL as
                    ' %d/%m/%Y. The stored value is only right when the current culture formats
                    ' short dates as day/month/year.
                    Dim consulta As String = "INSERT INTO gstpr_prod_list_listademateriales (lista_materiales, id_usuario, fecha_limite, id_asunto, fecha_creacion, id_isometrico) VALUES ('" & MySqlHelper.EscapeString(nom_lista) & "', " & _auth_id & ", STR_TO_DATE('" & DateTimePicker12.Value.ToShortDateString() & "', '%d/%m/%Y'), " & id_asunto & ", Now(), " & id_iso & ")"
                    cnx.manipuladorDatos(consulta)

                    cnx.cerrarConexion()

                    ' Reloading ComboBox44 makes the new list available for selection at once.
                    cargar_listas_material(ComboBox44, tabla51)
                    MsgBox("Se ha creado una nueva lista")
                Catch ex As Exception
                    MsgBox("Error numero: ", Err.Number, Err.Description)
                End Try
            End If
        End If
    End Sub
End Class
