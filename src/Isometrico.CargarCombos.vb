' Runs the Isometrico form's startup sequence and fills its combo boxes, a grid combo column and a
' list box from MySQL lookup tables. Most loaders follow one pattern. They open the shared cnx if
' it is closed and run a query, usually with columns aliased to nombre and codigo. Then they clear
' and refill a DataTable, bind it with nombre shown and codigo as the value, blank the text and
' call cnx.cerrarConexion. Many loaders filter by ComboBox23.SelectedValue as the project id, and
' cargar_spool, cargar_uniones and cargar_uniones_listbox filter by ComboBox1.SelectedValue as the
' isometric id, so those combos must hold a value first. The Load handler detaches selection
' handlers while it fills and preselects combos, then reattaches them.
Imports MySqlConnector
Imports System.ComponentModel
Imports System.Math
Imports DataGridViewAutoFilter
Imports System.Data.Common


Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here. The project list is loaded and its value set before any loader that
    ''' reads ComboBox23.SelectedValue. Each handler detached at the top is reattached only after
    ''' the combos it watches are bound and blanked. Binding a DataSource or setting SelectedValue
    ''' raises SelectedIndexChanged, so with the handlers attached each load would run their logic
    ''' against half-filled lists.
    ''' </summary>
    Private Sub Isometrico_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Maximized
        ' ComboBox23's handler comes back only after the revision lookup, so assigning the project
        ' below does not run it.
        RemoveHandler ComboBox23.SelectedIndexChanged, AddressOf ComboBox23_SelectedIndexChanged
        cargar_obra_generica(ComboBox30)
        cargar_asunto(ComboBox23)
        ' This must come before the cargar_hoja, cargar_linea, cargar_modulo, cargar_system and
        ' cargar_circuito calls below, which filter by this project id. The list comes back blanked on
        ' its first item, so the project is picked from no item for its name to show.
        ComboBox23.SelectedIndex = -1
        ' The project id comes from the _asunto field; with the handler detached, this only moves
        ' the selection.
        ComboBox23.SelectedValue = _asunto
        ComboBox30.SelectedValue = _obra_generica
        ' ComboBox15, 16, 18 and 19 share one handler; it stays detached until the very end, after
        ' their lists are bound and ComboBox19 is given a diameter.
        RemoveHandler ComboBox19.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged
        RemoveHandler ComboBox18.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged
        RemoveHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged
        RemoveHandler ComboBox15.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged
        RemoveHandler ComboBox26.SelectedIndexChanged, AddressOf ComboBox26_SelectedIndexChanged
        RemoveHandler ComboBox54.SelectedIndexChanged, AddressOf ComboBox54_SelectedIndexChanged
        RemoveHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged
        RemoveHandler RadioButton34.CheckedChanged, AddressOf RadioButton34_CheckedChanged
        RemoveHandler RadioButton37.CheckedChanged, AddressOf RadioButton34_CheckedChanged
        ' RadioButton34 is checked while both radio handlers are detached, so the choice is set
        ' without running RadioButton34_CheckedChanged.
        TabPage19.Select()
        RadioButton34.Checked = True
        ' ComboBox2 and ComboBox19 both show diameters but get separate tables (tabla2 and
        ' tabla2_1). Combos bound to one DataTable share a CurrencyManager through the form's
        ' BindingContext, so picking in one would move the other. The same holds for the second
        ' material and circuit combos further down.
        cargar_diametro(ComboBox2, tabla2)
        cargar_hoja(ComboBox6)
        cargar_linea(ComboBox7, tabla4)
        cargar_modulo(ComboBox4)
        cargar_system(ComboBox3, tabla8)
        cargar_unidad(ComboBox5)
        ' Circuits are filtered by the project in ComboBox23, as are the sheets, lines, modules
        ' and systems loaded just above.
        cargar_circuito(ComboBox26, tabla29)
        TabPage4.Enabled = False
        TabPage10.Enabled = False
        ' Blanks the shown text of the six search combos; for ComboBox7 this is the only reset, as
        ' cargar_linea does not call ResetText.
        ComboBox2.ResetText()
        ComboBox3.ResetText()
        ComboBox4.ResetText()
        ComboBox5.ResetText()
        ComboBox6.ResetText()
        ComboBox7.ResetText()

        ' With no isometric selected the revision box shows 0; otherwise it shows the highest
        ' revision stored for that isometric id.
        If IsNothing(ComboBox1.SelectedValue) Then
            TextBox1.Text = "0"

        Else
            Dim querry As String
            Dim reader As MySqlDataReader

            If Not cnx.isOpen() Then cnx.abrirConexion()
            ' MAX is an aggregate, so the query returns exactly one row and the loop below runs
            ' once. The id is written straight into the SQL text rather than passed as a
            ' parameter.
            querry = "SELECT max(revision) AS revis FROM gstpr_iso_revision WHERE id_isometrico= " & ComboBox1.SelectedValue
            reader = cnx.consulta(querry)
            Dim cuenta As Integer = 0

            While reader.Read()

                TextBox1.Text = reader("revis")


            End While
            reader.Close()
            cnx.cerrarConexion()

        End If

        ' Reattached only now, after every project-filtered list is loaded, so loading never
        ' triggers the project or circuit handlers.
        AddHandler ComboBox23.SelectedIndexChanged, AddressOf ComboBox23_SelectedIndexChanged
        AddHandler ComboBox26.SelectedIndexChanged, AddressOf ComboBox26_SelectedIndexChanged
        AddHandler RadioButton34.CheckedChanged, AddressOf RadioButton34_CheckedChanged
        AddHandler RadioButton37.CheckedChanged, AddressOf RadioButton34_CheckedChanged

        ' The rating, schedule, joint-type and diameter combos are bound while their shared
        ' handler is still detached.
        cargar_rating(ComboBox15, tabla6)
        cargar_schedule(ComboBox16, tabla7)
        cargar_tipo_union(ComboBox18, tabla9)
        cargar_diametro(ComboBox19, tabla2_1)
        cargar_ubicacion(ComboBox17, tabla12)
        cargar_categoria(ComboBox58, tabla25)
        cargar_servicio(ComboBox55, tabla26)
        cargar_especificacion(ComboBox57, tabla27)
        cargar_material(ComboBox56, tabla28)

        ' The second material and circuit combos each get their own table, so they select
        ' independently of ComboBox56 and ComboBox26.
        cargar_material(ComboBox59, tabla28_1)
        cargar_circuito(ComboBox20, tabla29_1)

        ' Copies ComboBox2's diameter id into ComboBox19 while its handler is detached; the
        ' ResetText calls that follow then blank the shown text of these five combos.
        ComboBox19.SelectedValue = ComboBox2.SelectedValue
        ComboBox15.ResetText()
        ComboBox16.ResetText()
        ComboBox17.ResetText()
        ComboBox18.ResetText()
        ComboBox19.ResetText()
        ' Handlers reattached last, once every list they react to is bound and blanked.
        AddHandler ComboBox54.SelectedIndexChanged, AddressOf ComboBox54_SelectedIndexChanged
        AddHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged
        AddHandler ComboBox19.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged
        AddHandler ComboBox18.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged
        AddHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged
        AddHandler ComboBox15.SelectedIndexChanged, AddressOf ComboBox19_ValueMemberChanged


    End Sub

    ''' <summary>
    ''' Binds a grid combo column to a table with nombre and codigo columns, the shape every
    ''' nombre/codigo loader query produces. ValueType String makes the column hold its cell values
    ''' as strings. A binding error is shown with its number in the message and its description as
    ''' the box title, and then goes no further.
    ''' </summary>
    Private Sub cargar_combo_datagrid(sender As DataGridViewComboBoxColumn, tabla As DataTable)
        Try
            sender.DataSource = tabla
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
            sender.ValueType = GetType(String)
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number, , Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Lists every employee by full name with cod_empleado as the value; apellidos is fetched but
    ''' not bound. The table is cleared first because Fill appends rows, so a reload would otherwise
    ''' duplicate the list.
    ''' </summary>
    Private Sub cargar_empleados_varias_tablas(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT apellidos, cod_empleado, nombre_completo FROM empleados ORDER BY nombre_completo"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre_completo"
        sender.ValueMember = "cod_empleado"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Only employees with a welder code are listed. The shown text is the welder code, ' - ' and
    ''' the full name, aliased to nombre_completo so the binding matches
    ''' cargar_empleados_varias_tablas. MySQL resolves ORDER BY to that alias, so the list sorts by
    ''' the combined text, e.g. code '10' before code '9'.
    ''' </summary>
    Private Sub cargar_soldadores_varias_tablas(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT apellidos, cod_empleado, CONCAT(cod_soldador,  ' - ', nombre_completo) AS nombre_completo FROM empleados WHERE NOT ISNULL(cod_soldador) ORDER BY nombre_completo"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre_completo"
        sender.ValueMember = "cod_empleado"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Isometrics of the project in ComboBox23, sorted by code; unlike cargar_isometricos_like it
    ''' does not filter on fecha_eliminar. Display and value members are set before DataSource, so
    ''' the combo binds with them already in place.
    ''' </summary>
    Private Sub cargar_isometricos(sender1 As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT id_isometrico, cod_isometrico FROM gstpr_iso_isometricos WHERE id_asunto= @asunto ORDER BY cod_isometrico"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        consulta.SelectCommand.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
        tbl.Clear()
        consulta.Fill(tbl)

        sender1.DisplayMember = "cod_isometrico"
        sender1.ValueMember = "id_isometrico"
        sender1.DataSource = tbl
        sender1.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Narrows the current project's isometric list by any of ten search combos. Each combo with
    ''' text adds one AND clause on its id column. All ten parameters are always added, and those
    ''' not named in the query go unused. When every combo is empty, the full project list from
    ''' cargar_isometricos is loaded instead.
    ''' </summary>
    Private Sub cargar_isometricos_like(sender As ComboBox, tbl As DataTable)
        Dim query As String
        Dim busqueda, condicion1, condicion2, condicion3, condicion4, condicion5, condicion6, condicion8, condicion10, condicion11, condicion12 As String


        ' Joins the ten texts with '$' as separator. E.g. only ComboBox2 = '2' and ComboBox5 =
        ' 'U1' gives '2$$$U1$$$$$$', and the query gains ' AND id_diametro = @diametro AND
        ' id_unidad = @unidad'.
        busqueda = ComboBox2.Text + "$" + ComboBox4.Text + "$" + ComboBox3.Text + "$" + ComboBox5.Text + "$" + ComboBox6.Text + "$" + ComboBox7.Text + "$" + ComboBox55.Text + "$" + ComboBox56.Text + "$" + ComboBox57.Text + "$" + ComboBox58.Text
        condicion1 = IIf(ComboBox2.Text = "", "", " AND id_diametro = @diametro")
        condicion2 = IIf(ComboBox3.Text = "", "", " AND id_system = @system")
        condicion3 = IIf(ComboBox5.Text = "", "", " AND id_unidad = @unidad")
        condicion4 = IIf(ComboBox4.Text = "", "", " AND id_modulo = @modulo")
        condicion5 = IIf(ComboBox7.Text = "", "", " AND id_linea = @linea")
        condicion6 = IIf(ComboBox6.Text = "", "", " AND id_hoja = @hoja")
        condicion10 = IIf(ComboBox58.Text = "", "", " AND id_categoria = @categoria")
        condicion11 = IIf(ComboBox57.Text = "", "", " AND id_especificacion = @especificacion")
        condicion12 = IIf(ComboBox55.Text = "", "", " AND id_servicio = @servicio")
        condicion8 = IIf(ComboBox56.Text = "", "", " AND id_material = @material")


        ' The project id is converted to Integer here and concatenated into the query text; only
        ' the search filters travel as parameters.
        Dim isometrico As Integer = ComboBox23.SelectedValue
        Dim ok As Integer = 0


        ' Nine separators and no text means every search combo is empty.
        If busqueda = "$$$$$$$$$" Then
            ok = 1
        Else
            ok = 0
        End If


        ' Button1's click handler stays detached until the end of this method.
        RemoveHandler Button1.Click, AddressOf Button1_Click

        ' Uses its own Conexion rather than the shared cnx; in the fallback branch
        ' cargar_isometricos opens and closes cnx while this one is still open.
        Dim conexion_nueva As New Conexion()
        If Not conexion_nueva.isOpen() Then conexion_nueva.abrirConexion()


        If ok = 0 Then
            query = "SELECT id_isometrico, cod_isometrico FROM gstpr_iso_isometricos
            WHERE id_asunto = " & isometrico & " AND fecha_eliminar IS NULL" & condicion1 & condicion2 & condicion3 & condicion4 & condicion5 & condicion6 & condicion10 & condicion11 & condicion12 & condicion8



            Dim consulta As New MySqlDataAdapter(query, conexion_nueva.conexion)
            consulta.SelectCommand.Parameters.AddWithValue("@diametro", ComboBox2.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@system", ComboBox3.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@unidad", ComboBox5.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@modulo", ComboBox4.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@linea", ComboBox7.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@hoja", ComboBox6.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@categoria", ComboBox58.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@especificacion", ComboBox57.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@servicio", ComboBox55.SelectedValue)
            consulta.SelectCommand.Parameters.AddWithValue("@material", ComboBox56.SelectedValue)


            tbl.Clear()
            consulta.Fill(tbl)

            ' No match leaves the combo's binding untouched. If it is bound to tbl it now shows an
            ' empty list, since tbl was cleared. If it is bound to another table, such as tabla24
            ' from the fallback, it keeps showing that older list.
            If tbl.Rows.Count = 0 Then

            Else


                sender.DataSource = tbl
                sender.DisplayMember = "cod_isometrico"
                sender.ValueMember = "id_isometrico"
            End If
        ElseIf ok = 1 Then
            ' The fallback fills tabla24, not tbl, and binds sender to it.
            cargar_isometricos(sender, tabla24)
        End If

        conexion_nueva.cerrarConexion()


        AddHandler Button1.Click, AddressOf Button1_Click

    End Sub

    ''' <summary>
    ''' Remesas of the project in ComboBox23, with the name shown and id_remesa as the value.
    ''' </summary>
    Private Sub cargar_remesas(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT remesa AS nombre, id_remesa AS codigo FROM gstpr_calidad_remesas WHERE id_asunto= @asunto"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        consulta.SelectCommand.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Runs only when ComboBox1 shows text; otherwise the connection is opened and closed with no
    ''' query and the combo keeps its current list.
    ''' </summary>
    Private Sub cargar_spool(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        If Not ComboBox1.Text = "" Then
            query = "SELECT spool AS nombre, id_spool AS codigo FROM gstpr_iso_spool WHERE id_isometrico= @isometrico"
            Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
            consulta.SelectCommand.Parameters.AddWithValue("@isometrico", ComboBox1.SelectedValue)
            tbl.Clear()
            consulta.Fill(tbl)

            sender.DataSource = tbl
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
            sender.ResetText()
        End If
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Unfiltered lookup with no ORDER BY, so categories appear in whatever order the server
    ''' returns them.
    ''' </summary>
    Private Sub cargar_categoria(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT categoria AS nombre, id_categoria AS codigo FROM gstpr_iso_categoria"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Circuits of the project in ComboBox23; the Load handler calls this for ComboBox26 and
    ''' ComboBox20 with separate tables.
    ''' </summary>
    Private Sub cargar_circuito(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT numero_circuito AS nombre, id_circuito AS codigo FROM gstpr_calidad_circuitos WHERE id_asunto= @asunto"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        consulta.SelectCommand.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_servicio(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT servicio AS nombre, id_servicio AS codigo FROM gstpr_iso_servicio"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_especificacion(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT especificacion AS nombre, id_especificacion AS codigo FROM gstpr_iso_especificacion"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_material(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT material AS nombre, id_material AS codigo FROM gstpr_iso_material"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Always fills the form's tabla18 rather than taking a table, so every combo loaded through it
    ''' shares that table and its selection.
    ''' </summary>
    Private Sub cargar_obra_generica(sender As ComboBox)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT obra_generica AS nombre, id_obra_generica AS codigo FROM gstpr_prod_obra_generica"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tabla18.Clear()
        consulta.Fill(tabla18)

        sender.DataSource = tabla18
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Subcircuits of the given circuit id, which is concatenated into the SQL text as a number.
    ''' </summary>
    Private Sub cargar_subcircuito(sender As ComboBox, tbl As DataTable, circuito As Integer)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT subcircuito AS nombre, id_subcircuito AS codigo FROM gstpr_calidad_subcircuitos WHERE id_circuito= " & circuito
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Lists every project into tabla19, unfiltered; the Load handler calls it before any
    ''' project-filtered loader.
    ''' </summary>
    Private Sub cargar_asunto(sender As ComboBox)

        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT asunto AS nombre, id_asunto AS codigo FROM asuntos"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tabla19.Clear()
        consulta.Fill(tabla19)

        sender.DataSource = tabla19
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()


    End Sub

    ''' <summary>
    ''' Lists the isometric's unions that have no fecha_eliminar, sorted by code, into tabla10. Any
    ''' error closes cnx and shows the error number and description instead of propagating.
    ''' </summary>
    Private Sub cargar_uniones(sender As ComboBox)
        Try
            If IsNothing(ComboBox1.Text) Then

            Else
                Dim query As String
                If Not cnx.isOpen() Then cnx.abrirConexion()
                query = "SELECT u.cod_union AS nombre, u.id_union AS codigo FROM gstpr_iso_union as u WHERE u.id_isometrico = @isometrico AND u.fecha_eliminar IS NULL ORDER BY nombre"
                Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
                consulta.SelectCommand.Parameters.AddWithValue("@isometrico", ComboBox1.SelectedValue)
                tabla10.Clear()
                consulta.Fill(tabla10)

                sender.DataSource = tabla10
                sender.DisplayMember = "nombre"
                sender.ValueMember = "codigo"
                sender.ResetText()
                cnx.cerrarConexion()

            End If
        Catch ex As Exception
            cnx.cerrarConexion()
            MsgBox("Error numero: " & Err.Number, , Err.Description)
        End Try


    End Sub

    ''' <summary>
    ''' Fills a list box with one entry per result row: union code, repetition code, '_' and joint
    ''' type. E.g. union 'W1', repetition 'R1' and type 'BW' give 'W1R1_BW'. Because of the LEFT
    ''' JOIN to repetitions, a union with several repetition rows appears once per row. Items are
    ''' cleared first, so a reload replaces them.
    ''' </summary>
    Private Sub cargar_uniones_listbox(sender As ListBox)
        Dim querry As String
        Dim reader As MySqlDataReader
        If Not cnx.isOpen() Then cnx.abrirConexion()
        querry = "SELECT u.cod_union AS nombre, u.id_union AS codigo, t.tipo_union as tipo, cr.cod_repeticion FROM gstpr_iso_union as u
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union = u.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion = rr.cod_repeticion 
WHERE u.id_isometrico = " & ComboBox1.SelectedValue & " AND u.fecha_eliminar IS NULL"
        sender.Items.Clear()
        reader = cnx.consulta(querry)
        While reader.Read()
            sender.Items.Add(reader("nombre") & reader("cod_repeticion") & "_" & reader("tipo"))
        End While
        reader.Close()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' All laboratories, with no filter and no ORDER BY.
    ''' </summary>
    Private Sub cargar_laboratorios(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT laboratorio AS nombre, id_laboratorio AS codigo FROM gstpr_calidad_laboratorios"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()


    End Sub

    ''' <summary>
    ''' Shows the diameter in inches and keeps id_diametro as the value; the Load handler binds it
    ''' twice, to ComboBox2 and ComboBox19, with different tables.
    ''' </summary>
    Private Sub cargar_diametro(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT diametro_pulgadas AS nombre, id_diametro AS codigo FROM gstpr_iso_diametros"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Sheets of the current project, always into tabla3.
    ''' </summary>
    Private Sub cargar_hoja(sender As ComboBox)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT hoja AS nombre, id_hoja AS codigo FROM gstpr_iso_hoja WHERE id_asunto= @asunto"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        consulta.SelectCommand.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
        tabla3.Clear()
        consulta.Fill(tabla3)

        sender.DataSource = tabla3
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Lines of the current project. Unlike the other loaders it does not call ResetText, so after
    ''' binding the first line stays shown until the caller blanks it.
    ''' </summary>
    Private Sub cargar_linea(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT linea AS nombre, id_linea AS codigo FROM gstpr_iso_linea WHERE id_asunto= @asunto"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        consulta.SelectCommand.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Modules of the current project, always into tabla5.
    ''' </summary>
    Private Sub cargar_modulo(sender As ComboBox)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT modulo AS nombre, id_modulo AS codigo FROM gstpr_iso_modulo WHERE id_asunto= @asunto"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        consulta.SelectCommand.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
        tabla5.Clear()
        consulta.Fill(tabla5)

        sender.DataSource = tabla5
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Unfiltered rating list; the Load handler binds it to ComboBox15 while that combo's handler
    ''' is detached.
    ''' </summary>
    Private Sub cargar_rating(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT rating AS nombre, id_rating AS codigo FROM gstpr_iso_rating"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Unfiltered schedule list, bound by the Load handler to ComboBox16 under the same detached
    ''' handler.
    ''' </summary>
    Private Sub cargar_schedule(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT schedule AS nombre, id_schedule AS codigo FROM gstpr_iso_schedule"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Systems of the current project, filtered by ComboBox23 like sheets, lines and modules.
    ''' </summary>
    Private Sub cargar_system(sender As ComboBox, tbl As DataTable)
        Dim query As String
        If Not cnx.isOpen() Then cnx.abrirConexion()
        query = "SELECT system AS nombre, id_system AS codigo FROM gstpr_iso_system WHERE id_asunto= @asunto"
        Dim consulta As New MySqlDataAdapter(query, cnx.conexion)
        consulta.SelectCommand.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
        tbl.Clear()
        consulta.Fill(tbl)

        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub


End Class
