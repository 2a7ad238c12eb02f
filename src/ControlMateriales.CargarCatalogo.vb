' Handles the material-list side of the materials control form: it checks input and adds an
' element to the selected material list, reloads and colors that list, builds the editable
' materials catalog grid, and switches between two views that share DataGridView23. Button
' handlers set shared fields such as estado_suministro, limite_entrega, estado_fabricacion and
' bloqueo_acciones, which other code reads later. For example, añadir_elementos_MTO sends whatever
' supply state was last chosen. Each data call creates a new Materiales_Produccion or
' ConsultasNorlalorWeldingBook object from id_asunto, _auth_id and id_cliente. The isometric and
' spool combos keep idisometrico and idspool current and show an inch figure in one of two modes
' chosen by toggle buttons.
Imports MySqlConnector
Imports Renci.SshNet
Imports System.Math

Partial Public Class ControlMateriales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads quantity and unit cost, runs the checks in order and stops at the first failure with a
    ''' message. If all pass, it sends the element and reloads the grid from the database. An empty
    ''' box counts as 0. Text that is not a number makes Decimal.Parse throw here, before the Try
    ''' block.
    ''' </summary>
    Private Sub añadir_elementos_MTO()
        Dim cantidad As Decimal
        If TextBox69.Text = "" Then
            cantidad = Math.Round(Decimal.Parse(0), 2)
        Else
            ' Math.Round on a Decimal rounds halves to even: 2.345 becomes 2.34 and 2.355 becomes
            ' 2.36.
            cantidad = Math.Round(Decimal.Parse(TextBox69.Text), 2)
        End If

        Dim coste_unit As Decimal
        If TextBox5.Text = "" Then
            coste_unit = Math.Round(Decimal.Parse(0), 2)
        Else
            coste_unit = Math.Round(Decimal.Parse(TextBox5.Text), 2)

        End If

        ' The shared field is set before any check runs, so it changes even when the add is
        ' rejected below.
        fecha_limite_lista_seleccionada = DateTimePicker2.Value

        ' Nothing here assigns this variable, so it keeps the Integer default of 0, and 0 is the
        ' value passed to the insert.
        Dim mecanizado As Integer

        ' Only the date parts are compared, so a deadline for today is accepted whatever the
        ' time of day.
        If DateTimePicker2.Value.Date < Today Then
            MsgBox("La fecha limite tiene que ser mayor o igual que la fecha de solicitud")
            Exit Sub
        End If

        If id_material_base_datos = -1 Then
            MsgBox("Falta introducir material")
            Exit Sub
        End If

        ' The check runs after rounding, so a quantity such as 0.004 becomes 0.00 and is rejected
        ' here.
        If cantidad = 0 Then
            MsgBox("Falta introducir cantidad")
            Exit Sub
        End If

        If DateTimePicker1.Text = "" Then
            MsgBox("seleccione una fecha")
            Exit Sub
        End If

        If mecanizado = -1 Then
            MsgBox("Falta introducir colada")
            Exit Sub
        End If

        Try
            Dim get_metodos As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
            ' The arguments are, in order: list id, material id, rounded quantity, deadline, the
            ' supply state set by Button2 to Button6, mecanizado and the rounded unit cost.
            get_metodos.GetanadirElementoLista(id_lista_material_nivel1, id_material_base_datos, cantidad, fecha_limite_lista_seleccionada, estado_suministro, mecanizado, coste_unit)

            ' The reload runs only after the insert returns. If the insert throws, both the reload
            ' and the success message are skipped and control goes to the Catch.
            rellenar_tabla_lista_materiales()


            MsgBox("Se ha añadido un nuevo elemento a la lista de material")


        Catch ex As Exception
            ' Exceptions from the insert or the reload are shown with the application title as
            ' caption, and the method then ends.
            MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the grid's data with the elements of list id_lista_material_nivel1, then sets the
    ''' layout by column name. Every name used below must exist in the returned data: Columns(name)
    ''' gives Nothing for a missing name, and setting a property on it throws.
    ''' </summary>
    Private Sub rellenar_tabla_lista_materiales()
        Dim get_metodos As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        todosRellenarListaMateriales = get_metodos.Get_rellenar_lista_materiales(id_lista_material_nivel1)
        bindingsource4.DataSource = todosRellenarListaMateriales

        DataGridView23.DataSource = bindingsource4

        DataGridView23.Columns("id_elementos_lista").Visible = True
        DataGridView23.Columns("id_elementos_lista").ReadOnly = True


        ' The column is hidden, but it stays bound, so its value is still there for code that
        ' reads the row.
        DataGridView23.Columns("id_material").Visible = False
        DataGridView23.Columns("Material").Width = 450
        DataGridView23.Columns("cantidad").Width = 100
        DataGridView23.Columns("colada").Width = 100

        DataGridView23.Columns("fecha_limite").Width = 100
        DataGridView23.Columns("Solicitado").Width = 100
        DataGridView23.Columns("Prevision_entrega").Width = 100
        DataGridView23.Columns("reclamado").Width = 100
        DataGridView23.Columns("Recepcionado").Width = 100

        DataGridView23.Columns("estado_fabricacion").Width = 100

        ' All the data columns are read-only, so the grid shows data but cannot be used to edit
        ' it.
        DataGridView23.Columns("Material").ReadOnly = True
        DataGridView23.Columns("cantidad").ReadOnly = True
        DataGridView23.Columns("colada").ReadOnly = True

        DataGridView23.Columns("fecha_limite").ReadOnly = True
        DataGridView23.Columns("Solicitado").ReadOnly = True
        DataGridView23.Columns("Prevision_entrega").ReadOnly = True
        DataGridView23.Columns("reclamado").ReadOnly = True
        DataGridView23.Columns("Recepcionado").ReadOnly = True

        DataGridView23.Columns("estado_fabricacion").ReadOnly = True

        ' Removes the blank new-row line at the end of the grid.
        DataGridView23.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' Colors rows by comparing cells by position, not by name, so it depends on the column order
    ''' of the bound data. Each call walks every row, not only the cell being formatted. Example:
    ''' cell 3 = 10 and cell 4 = 4 gives PaleVioletRed. Cell 4 = 10 with a non-empty cell 10 gives
    ''' PaleGreen. An empty cell 4 with a non-empty cell 10 also gives PaleGreen.
    ''' </summary>
    Private Sub dgv_CellFormatting_estado_materiales(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' No branch resets BackColor, so a row whose values stop matching keeps the color it was
        ' given earlier.
        For Each row As DataGridViewRow In dgv.Rows
            If Not IsDBNull(row.Cells(4).Value) Then
                If row.Cells(4).Value < row.Cells(3).Value Then
                    row.DefaultCellStyle.BackColor = Color.PaleVioletRed
                ElseIf row.Cells(4).Value = row.Cells(3).Value And row.Cells(10).Value <> "" Then
                    row.DefaultCellStyle.BackColor = Color.PaleGreen
                End If
            Else
                If row.Cells(10).Value <> "" Then
                    row.DefaultCellStyle.BackColor = Color.PaleGreen
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggles the shared bloqueo_acciones flag between 0 and 1 and shows a closed or open padlock
    ''' to match. Any other value of the flag is left unchanged.
    ''' </summary>
    Private Sub Button108_Click(sender As Button, e As EventArgs) Handles Button108.Click
        If bloqueo_acciones = 0 Then
            bloqueo_acciones = 1
            sender.BackgroundImage = My.Resources.candado_cerrado
        ElseIf bloqueo_acciones = 1 Then
            bloqueo_acciones = 0
            sender.BackgroundImage = My.Resources.candado_abierto
        End If
    End Sub

    ''' <summary>
    ''' On every tick the lock button's back color is set back to transparent, which undoes any
    ''' color set elsewhere.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Button108.BackColor <> Color.Transparent Then
            Button108.BackColor = Color.Transparent
        End If

    End Sub

    Private Sub TextBox66_Enter(sender As Object, e As EventArgs) Handles TextBox66.Enter

        Dim get_metodos As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        todosproveedores = get_metodos.Getproveedores(id_asunto)
        Dim get_listbox As Integer
        get_listbox = get_metodos.Get_Listbox(TextBox66, todosproveedores)

    End Sub
    Private Sub Button118_Click(sender As Object, e As EventArgs)


    End Sub


    ''' <summary>
    ''' Rebuilds the catalog grid from scratch on every click. Clearing the source and the columns
    ''' first stops repeated clicks from stacking duplicate columns. Every lookup list is fetched
    ''' again before the material list itself is loaded.
    ''' </summary>
    Private Sub Button100_Click_1(sender As Object, e As EventArgs) Handles Button100.Click

        Dim get_metodos As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        DataGridView22.DataSource = Nothing
        DataGridView22.Columns.Clear()
        ' With this set to False, binding the material list adds no generated columns beside the
        ' ones defined below.
        DataGridView22.AutoGenerateColumns = False

        todosTipoMaterialesCliente = get_metodos.GetTipo_materialesCliente

        ' Each lookup list gets its own BindingSource, so the combo columns do not share a current
        ' position.
        Dim bindingsourceTM As New BindingSource()
        bindingsourceTM.DataSource = todosTipoMaterialesCliente

        todosTipoUnion = get_metodos.GetTipoUnion()
        Dim bindingsourceTU As New BindingSource()
        bindingsourceTU.DataSource = todosTipoUnion

        todosDiametro = get_metodos.GetDiametro()
        Dim bindingsourceDIA As New BindingSource()
        bindingsourceDIA.DataSource = todosDiametro

        todosDiametro2 = get_metodos.GetDiametro2()
        Dim bindingsourceDIA_menor As New BindingSource()
        bindingsourceDIA_menor.DataSource = todosDiametro2

        todosSchedule = get_metodos.GetSchedule
        Dim bindingsourceSchedule As New BindingSource()
        bindingsourceSchedule.DataSource = todosSchedule

        todosRating = get_metodos.GetRating
        Dim bindingsourceRating As New BindingSource()
        bindingsourceRating.DataSource = todosRating

        todosClasesMateriales = get_metodos.GetClasesMateriales
        Dim bindingsourceMaterial As New BindingSource()
        bindingsourceMaterial.DataSource = todosClasesMateriales

        todosUnidadesMedida = get_metodos.GetUnidadesMedida
        Dim bindingsourceUM As New BindingSource()
        bindingsourceUM.DataSource = todosUnidadesMedida

        Dim idcolumn As New DataGridViewTextBoxColumn()
        With idcolumn
            .Name = "id_material"
            .DataPropertyName = "id_material"
            .Width = 50
            .Visible = False
        End With
        DataGridView22.Columns.Add(idcolumn)

        Dim Cod_clienteColumn As New DataGridViewTextBoxColumn()
        With Cod_clienteColumn
            .Name = "Cod_cliente"
            .DataPropertyName = "Cod_cliente"
            .Width = 120
            .Visible = True
        End With
        DataGridView22.Columns.Add(Cod_clienteColumn)

        Dim descColumn As New DataGridViewTextBoxColumn()
        With descColumn
            .Name = "Descripcion"
            .DataPropertyName = "Descripcion"
            .Width = 475
            .Visible = True
        End With
        DataGridView22.Columns.Add(descColumn)

        Dim ClienteColumn As New DataGridViewTextBoxColumn()
        With ClienteColumn
            .Name = "Cliente"
            .DataPropertyName = "Cliente"
            .Width = 50
            .Visible = False
        End With
        DataGridView22.Columns.Add(ClienteColumn)

        Dim Material_SolvirelColumn As New DataGridViewTextBoxColumn()
        With Material_SolvirelColumn
            .Name = "Material_Solvirel"
            .DataPropertyName = "Material_Solvirel"
            .Width = 350
            .ReadOnly = True
        End With
        DataGridView22.Columns.Add(Material_SolvirelColumn)

        Dim tipoColumn As New DataGridViewComboBoxColumn()
        With tipoColumn
            .Name = "Tipo"
            .DataPropertyName = "Tipo"
            .AutoComplete = True
            ' Tipo and Unidad_medida show and store the same "tipo" text. The other combo columns
            ' show "nombre" but store "codigo". A stored value that is not in the lookup list
            ' raises the grid's DataError event.
            .DataSource = bindingsourceTM
            .DisplayMember = "tipo"
            .ValueMember = "tipo"
            .Width = 100
        End With
        DataGridView22.Columns.Add(tipoColumn)

        Dim tipo_unionColumn As New DataGridViewComboBoxColumn()
        With tipo_unionColumn
            .Name = "tipo_union"
            .DataPropertyName = "tipo_union"
            .AutoComplete = True
            .DataSource = bindingsourceTU
            .DisplayMember = "nombre"
            .ValueMember = "codigo"
            .Width = 75
        End With
        DataGridView22.Columns.Add(tipo_unionColumn)

        Dim DiametroColumn As New DataGridViewComboBoxColumn()
        With DiametroColumn
            .Name = "Diametro"
            .DataPropertyName = "Diametro"
            .AutoComplete = True
            .DataSource = bindingsourceDIA
            .DisplayMember = "nombre"
            .ValueMember = "codigo"
            .Width = 75
        End With
        DataGridView22.Columns.Add(DiametroColumn)

        Dim Diametro_menorColumn As New DataGridViewComboBoxColumn()
        With Diametro_menorColumn
            .Name = "Diametro_menor"
            .DataPropertyName = "Diametro_memor"
            .AutoComplete = True
            .DataSource = bindingsourceDIA_menor
            .DisplayMember = "nombre"
            .ValueMember = "codigo"
            .Width = 75
        End With
        DataGridView22.Columns.Add(Diametro_menorColumn)

        Dim ScheduleColumn As New DataGridViewComboBoxColumn()
        With ScheduleColumn
            .Name = "Schedule"
            .DataPropertyName = "Schedule"
            .AutoComplete = True
            .DataSource = bindingsourceSchedule
            .DisplayMember = "nombre"
            .ValueMember = "codigo"
            .Width = 75
        End With
        DataGridView22.Columns.Add(ScheduleColumn)

        Dim RatingColumn As New DataGridViewComboBoxColumn()
        With RatingColumn
            .Name = "Rating"
            .DataPropertyName = "Rating"
            .AutoComplete = True
            .DataSource = bindingsourceRating
            .DisplayMember = "nombre"
            .ValueMember = "codigo"
            .Width = 75
        End With
        DataGridView22.Columns.Add(RatingColumn)

        Dim MaterialColumn As New DataGridViewComboBoxColumn()
        With MaterialColumn
            .Name = "Material"
            .DataPropertyName = "Material"
            .AutoComplete = True
            .DataSource = bindingsourceMaterial
            .DisplayMember = "nombre"
            .ValueMember = "codigo"
            .Width = 100
        End With
        DataGridView22.Columns.Add(MaterialColumn)

        Dim StandarColumn As New DataGridViewTextBoxColumn()
        With StandarColumn
            .Name = "Standar"
            .DataPropertyName = "Standar"
            .Width = 75
        End With
        DataGridView22.Columns.Add(StandarColumn)

        Dim Unidad_medidaColumn As New DataGridViewComboBoxColumn()
        With Unidad_medidaColumn
            .Name = "Unidad_medida"
            .DataPropertyName = "Unidad_medida"
            .AutoComplete = True
            .DataSource = bindingsourceUM
            .DisplayMember = "tipo"
            .ValueMember = "tipo"
            .Width = 75
        End With
        DataGridView22.Columns.Add(Unidad_medidaColumn)

        ' The list is bound only after all data columns exist, so its values fill those columns
        ' through their DataPropertyName.
        todoslistaMateriales = get_metodos.GetMateriales()
        bindingsource1.DataSource = todoslistaMateriales

        DataGridView22.DataSource = bindingsource1

        ' The button columns are added after binding and have no DataPropertyName. The 14 data
        ' columns above take display positions 0 to 13, so DisplayIndex 14 to 17 puts the four
        ' buttons at the right end.
        Dim modificarColumn As New DataGridViewButtonColumn()
        With modificarColumn
            .Name = "Añadir"
            .HeaderText = "+"
            .Text = "+"
            .DisplayIndex = 14
            .Width = 25
            .Visible = True
            .UseColumnTextForButtonValue = True
            .DefaultCellStyle.BackColor = Color.Green
        End With
        DataGridView22.Columns.Add(modificarColumn)

        Dim CopiarColumn As New DataGridViewButtonColumn()
        With CopiarColumn
            .Name = "Modificar"
            .HeaderText = "M"
            .Text = "M"
            .DisplayIndex = 15
            .Width = 25
            .Visible = True
            .UseColumnTextForButtonValue = True
            .DefaultCellStyle.BackColor = Color.Yellow
        End With
        DataGridView22.Columns.Add(CopiarColumn)

        Dim eliminarColumn As New DataGridViewButtonColumn()
        With eliminarColumn
            .Name = "Eliminar"
            .HeaderText = "-"
            .Text = "-"
            .DisplayIndex = 16
            .Width = 25
            .Visible = True
            .UseColumnTextForButtonValue = True
            .DefaultCellStyle.BackColor = Color.Red
        End With
        DataGridView22.Columns.Add(eliminarColumn)

        Dim bloquearColumn As New DataGridViewButtonColumn()
        With bloquearColumn
            .Name = "bloquear"
            .HeaderText = "B"
            .Text = "B"
            .DisplayIndex = 17
            .Width = 25
            .Visible = True
            .UseColumnTextForButtonValue = True
        End With
        DataGridView22.Columns.Add(bloquearColumn)

        DataGridView22.AllowUserToAddRows = False

    End Sub

    Private Sub Button19_Click(sender As Button, e As EventArgs) Handles Button19.Click

        ' The two views share DataGridView23, so its columns and its binding are dropped when
        ' switching: under Mono a grid given the same source again makes no columns. The hidden
        ' panel is undocked so the visible one can fill the space.
        Formulario_Acceso.Vaciar_columnas(DataGridView23)
        DataGridView23.DataSource = Nothing
        sender.BackColor = Color.PaleGreen
        Button20.BackColor = SystemColors.Control
        ' These two flags are always set opposite to each other: 1 and 0 here, 0 and 1 in
        ' Button20_Click.
        seleccion_MTO = 1
        seleccion_LISTA = 0

        TableLayoutPanel4.Visible = True
        TableLayoutPanel4.Dock = DockStyle.Fill

        SplitContainer4.Visible = False
        SplitContainer4.Dock = DockStyle.None

        TableLayoutPanel2.Visible = False


    End Sub

    ''' <summary>
    ''' Works like Button19_Click in reverse: it empties DataGridView23, shows SplitContainer4 and
    ''' TableLayoutPanel2, and hides and undocks TableLayoutPanel4.
    ''' </summary>
    Private Sub Button20_Click(sender As Button, e As EventArgs) Handles Button20.Click
        Formulario_Acceso.Vaciar_columnas(DataGridView23)
        DataGridView23.DataSource = Nothing
        sender.BackColor = Color.PaleGreen
        Button19.BackColor = SystemColors.Control
        seleccion_MTO = 0
        seleccion_LISTA = 1

        TableLayoutPanel4.Visible = False
        TableLayoutPanel4.Dock = DockStyle.None

        SplitContainer4.Visible = True
        SplitContainer4.Dock = DockStyle.Fill

        TableLayoutPanel2.Visible = True

    End Sub


    ''' <summary>
    ''' Button2 to Button6 act as one radio group: the pressed button turns PaleGreen and the others
    ''' go back to the system color. Button2 sets limite_entrega to 1 and estado_suministro to 0.
    ''' Button3 to Button6 set estado_suministro to 1, 2, 3 or 4 and clear limite_entrega.
    ''' </summary>
    Private Sub Button2_Click(sender As Button, e As EventArgs) Handles Button2.Click
        sender.BackColor = Color.PaleGreen
        Button3.BackColor = SystemColors.Control
        Button4.BackColor = SystemColors.Control
        Button5.BackColor = SystemColors.Control
        Button6.BackColor = SystemColors.Control
        limite_entrega = 1
        estado_suministro = 0
    End Sub

    Private Sub Button3_Click(sender As Button, e As EventArgs) Handles Button3.Click

        sender.BackColor = Color.PaleGreen
        Button2.BackColor = SystemColors.Control
        Button4.BackColor = SystemColors.Control
        Button5.BackColor = SystemColors.Control
        Button6.BackColor = SystemColors.Control
        estado_suministro = 1
        limite_entrega = 0
    End Sub

    Private Sub Button4_Click(sender As Button, e As EventArgs) Handles Button4.Click
        sender.BackColor = Color.PaleGreen
        Button2.BackColor = SystemColors.Control
        Button3.BackColor = SystemColors.Control
        Button5.BackColor = SystemColors.Control
        Button6.BackColor = SystemColors.Control
        estado_suministro = 2
        limite_entrega = 0
    End Sub

    Private Sub Button5_Click(sender As Button, e As EventArgs) Handles Button5.Click
        sender.BackColor = Color.PaleGreen
        Button2.BackColor = SystemColors.Control
        Button3.BackColor = SystemColors.Control
        Button4.BackColor = SystemColors.Control
        Button6.BackColor = SystemColors.Control
        estado_suministro = 3
        limite_entrega = 0
    End Sub


    Private Sub Button6_Click(sender As Button, e As EventArgs) Handles Button6.Click
        sender.BackColor = Color.PaleGreen
        Button2.BackColor = SystemColors.Control
        Button3.BackColor = SystemColors.Control
        Button4.BackColor = SystemColors.Control
        Button5.BackColor = SystemColors.Control
        estado_suministro = 4
        limite_entrega = 0
    End Sub

    ''' <summary>
    ''' Button7 to Button9 form a second group that sets estado_fabricacion to 5, 6 or 7. Buttons
    ''' that are not selected are DarkGray rather than the system color.
    ''' </summary>
    Private Sub Button7_Click(sender As Button, e As EventArgs) Handles Button7.Click
        sender.BackColor = Color.PaleGreen
        Button8.BackColor = Color.DarkGray
        Button9.BackColor = Color.DarkGray
        estado_fabricacion = 5

    End Sub

    Private Sub Button8_Click(sender As Button, e As EventArgs) Handles Button8.Click
        sender.BackColor = Color.PaleGreen
        Button7.BackColor = Color.DarkGray
        Button9.BackColor = Color.DarkGray
        estado_fabricacion = 6
    End Sub

    Private Sub Button9_Click(sender As Button, e As EventArgs) Handles Button9.Click
        sender.BackColor = Color.PaleGreen
        Button7.BackColor = Color.DarkGray
        Button8.BackColor = Color.DarkGray
        estado_fabricacion = 7

    End Sub

    ''' <summary>
    ''' Pressing Ctrl+Q while any of Button2 to Button9 has focus clears both groups, setting
    ''' estado_suministro and estado_fabricacion to 0. limite_entrega keeps whatever value it had.
    ''' </summary>
    Private Sub quitar_seleccion_filtro_estado_fabricacion_suministro(ByVal sender As Button, e As System.Windows.Forms.KeyEventArgs) Handles Button9.KeyDown, Button8.KeyDown, Button7.KeyDown, Button6.KeyDown, Button5.KeyDown, Button4.KeyDown, Button3.KeyDown, Button2.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.Q Then
            Button2.BackColor = SystemColors.Control
            Button3.BackColor = SystemColors.Control
            Button4.BackColor = SystemColors.Control
            Button5.BackColor = SystemColors.Control
            Button6.BackColor = SystemColors.Control
            estado_suministro = 0
            Button7.BackColor = Color.DarkGray
            Button8.BackColor = Color.DarkGray
            Button9.BackColor = Color.DarkGray
            estado_fabricacion = 0
        End If
    End Sub

    ''' <summary>
    ''' Selecting an isometric loads its spools into ComboBox3, stores the spool that binding
    ''' selects in idspool, and shows the isometric's inch figure in TextBox8.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        idisometrico = ComboBox1.SelectedValue

        ' Clears the old spool text before the new list is bound.
        ComboBox3.ResetText()

        Dim getmetodos As New ConsultasNorlalorWeldingBook(id_asunto, _auth_id, id_cliente, _obra_generica)

        TodosSpool = getmetodos.GetSpool(idisometrico)
        ' Cargar los datos en el ComboBox
        ComboBox3.DataSource = TodosSpool
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"

        idspool = ComboBox3.SelectedValue

        ' Removing before adding keeps the handler attached exactly once, however often this runs.
        ' A delegate for the same method on the same form is equal to the one wired by the Handles
        ' clause.
        RemoveHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged
        AddHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged

        If Button22.Text = "PULG. Ø" Then
            ' The label picks the mode: "PULG. Ø" passes 0 and any other label passes 1. Here the
            ' first argument is 0 and the spool id is -1. The spool handler passes 1 with -1 for
            ' the isometric instead. The result must parse as a Decimal, or this line throws.
            TextBox8.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(0, idisometrico, -1, 0))
        Else
            TextBox8.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(0, idisometrico, -1, 1))
        End If

    End Sub


    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged

        Dim getmetodos As New ConsultasNorlalorWeldingBook(id_asunto, _auth_id, id_cliente, _obra_generica)
        idspool = ComboBox3.SelectedValue

        ' The mode here is taken from Button22's label; Button24's own label is not read.
        If Button22.Text = "PULG. Ø" Then
            TextBox9.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(1, -1, idspool, 0))
        Else
            TextBox9.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(1, -1, idspool, 1))
        End If

    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        iddelegacion = ComboBox6.SelectedValue
    End Sub


    ''' <summary>
    ''' Switches the label and recomputes TextBox8 with the mode of the new label. Changing to
    ''' "PULG. Eq" passes 1 and changing back passes 0, the same rule as in
    ''' ComboBox1_SelectedIndexChanged.
    ''' </summary>
    Private Sub Button22_Click(sender As Button, e As EventArgs) Handles Button22.Click

        Dim getmetodos As New ConsultasNorlalorWeldingBook(id_asunto, _auth_id, id_cliente, _obra_generica)
        If sender.Text = "PULG. Ø" Then
            sender.Text = "PULG. Eq"
            TextBox8.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(0, idisometrico, -1, 1))
        Else
            sender.Text = "PULG. Ø"
            TextBox8.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(0, idisometrico, -1, 0))
        End If

    End Sub

    ''' <summary>
    ''' Does the same toggle for the spool figure in TextBox9, using the current idspool.
    ''' </summary>
    Private Sub Button24_Click(sender As Button, e As EventArgs) Handles Button24.Click

        Dim getmetodos As New ConsultasNorlalorWeldingBook(id_asunto, _auth_id, id_cliente, _obra_generica)
        If sender.Text = "PULG. Ø" Then
            sender.Text = "PULG. Eq"
            TextBox9.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(1, -1, idspool, 1))
        Else
            sender.Text = "PULG. Ø"
            TextBox9.Text = Decimal.Parse(getmetodos.CalculoPulgEquivalentes(1, -1, idspool, 0))
        End If

    End Sub

    Private Sub TextBox69_TextChanged(sender As TextBox, e As EventArgs) Handles TextBox69.TextChanged
        Dim coste_valor As Decimal
        Dim cantidad_valor As Decimal
        ' TryParse returns False for text such as letters, so the total is left as it was instead
        ' of throwing.
        If TextBox69.Text <> "" And TextBox5.Text <> "" AndAlso Decimal.TryParse(TextBox5.Text, coste_valor) AndAlso Decimal.TryParse(TextBox69.Text, cantidad_valor) Then
            ' Both factors are rounded before multiplying. For example, 1.005 × 3 becomes 1.00 × 3
            ' = 3.00. The total updates only when the quantity text changes and both boxes hold
            ' numbers.
            TextBox1.Text = Math.Round(coste_valor, 2) * Math.Round(cantidad_valor, 2)
        End If

    End Sub


End Class
