Imports System.ComponentModel
Imports NorlaLor.FormatDataGridViewPV


Partial Public Class OrdenFabricacionIsometrico
    Inherits Form

    Public Sub dibujar_DTG_uniones_asignar()

        Dim c As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        ' Walks backwards so removing a control does not shift the indexes still to be visited.
        ' Every control leaves the panel, but only grids are disposed.
        For i As Integer = SplitContainer6.Panel2.Controls.Count - 1 To 0 Step -1
            Dim _cntr As Control = SplitContainer6.Panel2.Controls(i)
            If TypeOf _cntr Is DataGridView Then
                Dim use As DataGridView = _cntr
                ' Mono paints the grid once more after its columns are cleared, at the column it was
                ' scrolled to, and fails. A hidden grid is not painted.
                use.Visible = False
                use.Columns.Clear()
            End If
            SplitContainer6.Panel2.Controls.Remove(_cntr)
            If TypeOf _cntr Is DataGridView Then _cntr.Dispose()
        Next
        Dim bs As New BindingSource
        bs.DataSource = todosUnion

        Dim dtg As New DataGridView()
        dtg.DataSource = Nothing
        dtg.Columns.Clear()
        dtg.AutoGenerateColumns = False

        dtg.Dock = DockStyle.Fill
        dtg.Name = "dtg_orden_fabricacion"

        SplitContainer6.Panel2.Controls.Add(dtg)
        'DATAGRIDVIEW COLUMN
        For Each dc As DataColumn In todosUnion.Columns
            Dim dgc As New DataGridViewButtonColumn()
            dgc.HeaderText = dc.ColumnName
            ' With this False, each button cell shows the bound value of its row rather than one
            ' fixed caption.
            dgc.UseColumnTextForButtonValue = False
            dgc.DataPropertyName = dc.ColumnName
            dgc.Text = dgc.Name.Split("_")(0)
            dgc.ReadOnly = True
            dgc.FlatStyle = FlatStyle.Popup
            dgc.DefaultCellStyle.BackColor = Color.Transparent
            dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgc.DefaultCellStyle.SelectionBackColor = Color.Black
            dtg.Columns.Add(dgc)
        Next

        ' Columns are added before binding, and AutoGenerateColumns is off, so binding adds no
        ' extra columns. The loop below then works on exactly the columns built here.
        dtg.DataSource = bs
        'DATAGRIDVIEW COLUMN
        For Each row As Object In dtg.Columns
            Select Case row.DataPropertyName
                Case "id_union"
                    row.Visible = False
                Case "id_isometrico"
                    row.Visible = False
                Case "spool"
                    row.Visible = False
                Case "id_material1"
                    row.Visible = False
                Case "id_material2"
                    row.Visible = False
                Case "id_tubero1"
                    row.Visible = False
                Case "id_tubero2"
                    row.Visible = False
                Case "id_soldador1"
                    row.Visible = False
                Case "id_soldador2"
                    row.Visible = False
                Case "id_produccion_iso"
                    row.Visible = False
                Case "orden_fabricacion"
                    row.Visible = False
                Case "cod_union"
                    row.Width = 70
                    row.DefaultCellStyle.Alignment = ContentAlignment.MiddleCenter
                Case "tubero1"
                    row.Width = 100
                Case "tubero2"
                    row.Width = 100
                Case "soldador1"
                    row.Width = 100
                Case "soldador2"
                    row.Width = 100
                Case "id_wps"
                    row.Width = 80
                Case "material_aporte"
                    row.Width = 100
                Case "material1"
                    row.Width = 280
                Case "material2"
                    row.Width = 280
                Case "estado"
                    row.Width = 100
                    row.DefaultCellStyle.Alignment = ContentAlignment.MiddleCenter

            End Select
        Next
        Dim mp As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        ' The grid is rebound to the filtered table. When ver_orden_fabricacion is 1 it shows only
        ' the rows whose orden_fabricacion matches the order chosen in ComboBox6. When it is 0 the
        ' filter value is "#". Any other value leaves the grid on bs.
        If ver_orden_fabricacion = 1 Then
            dtg.DataSource = mp.GetFiltroDatagrid_uncampo("or", todosUnion, ComboBox6.SelectedValue, "orden_fabricacion")
        ElseIf ver_orden_fabricacion = 0 Then
            dtg.DataSource = mp.GetFiltroDatagrid_uncampo("or", todosUnion, "#", "orden_fabricacion")
        End If
        dtg.AllowUserToAddRows = False

        ' The handlers are attached to this new grid only. The old grids were disposed above.
        AddHandler dtg.CellFormatting, AddressOf dgv_CellFormatting_asignar_uniones
        AddHandler dtg.CellClick, AddressOf dgv_click_abrir_form

    End Sub
    ''' <summary>
    ''' Each formatting event recolours every row, not just the cell being formatted, from the
    ''' status text in column index 9. For example, "RESERVADO" gives PaleVioletRed. A status not
    ''' listed keeps the row's current colour.
    ''' </summary>
    Private Sub dgv_CellFormatting_asignar_uniones(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)

        Dim _dtg_soldador As DataGridView = sender
        For Each row As DataGridViewRow In _dtg_soldador.Rows
            If row.Cells(9).Value = "FABRICADO" Then
                row.DefaultCellStyle.BackColor = Color.DeepSkyBlue
            ElseIf row.Cells(9).Value = "PTE. O FABRIC" Then
                row.DefaultCellStyle.BackColor = Color.PaleGreen
            ElseIf row.Cells(9).Value = "RESERVADO" Then
                row.DefaultCellStyle.BackColor = Color.PaleVioletRed
            ElseIf row.Cells(9).Value = "SIN ASIGNAR" Then
                row.DefaultCellStyle.BackColor = Color.PaleGoldenrod
            ElseIf row.Cells(9).Value = "EN FABRICACION" Then
                row.DefaultCellStyle.BackColor = Color.PaleTurquoise
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clicks on header cells (row index -1) are ignored. For any other row, the value at cell
    ''' index 12 becomes id_union and the value at index 9 becomes estado. The joint's data is then
    ''' fetched. Only a click in the first column also shows it in CompararDatosUnion.
    ''' </summary>
    Private Sub dgv_click_abrir_form(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim dtg As DataGridView = sender
        If e.RowIndex < 0 Then Exit Sub
        id_union = dtg.Rows(e.RowIndex).Cells(12).Value
        Dim c As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        estado = dtg.Rows(e.RowIndex).Cells(9).Value
        ' A fabricated joint only gets a notice. Execution goes on and its data is still fetched.
        If estado = "FABRICADO" Then
            MsgBox("La union está fabricada y no tiene indicado rechazo por calidad. No se puede cambiar su estado.")

        Else

        End If

        Me.obtener_datos_fabricacion_por_union()
        If e.ColumnIndex = 0 Then
            id_union = dtg.Rows(e.RowIndex).Cells(12).Value
            Me.pasar_datos_fabricacion_por_union()
        End If
    End Sub
    ''' <summary>
    ''' Each table is cleared, then the field is pointed at the new table the query returns for
    ''' id_union. The selection query is filtered by the current sel_* values.
    ''' </summary>
    Public Sub obtener_datos_fabricacion_por_union()
        Dim c As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        todosDatosFabricacionPorUnion.Clear()
        todosDatosFabricacionPorUnion = c.GetDatosFabricacionPorUnion(id_union)
        todosDatosSeleccionadosPorUnion.Clear()
        todosDatosSeleccionadosPorUnion = c.GetDatosSeleccionadosPorUnion(id_union, sel_tubero1, sel_tubero2, sel_soldador1, sel_soldador2, sel_material1, sel_material2, sel_wps, sel_material_aporte, sel_colada_mat_aporte)
    End Sub
    ''' <summary>
    ''' Any CompararDatosUnion form already in the panel is closed with its Closed handler detached,
    ''' so closing it here does not run CompararDatosUnion_Closed. The handler is attached again so
    ''' a later close does run it.
    ''' </summary>
    Public Sub pasar_datos_fabricacion_por_union()
        SplitContainer9.Panel2Collapsed = False
        SplitContainer9.Panel2Collapsed = False
        For Each f As Form In SplitContainer9.Panel2.Controls
            If f.Name = "CompararDatosUnion" Then
                RemoveHandler f.Closed, AddressOf CompararDatosUnion.CompararDatosUnion_Closed
                f.Close()
                AddHandler f.Closed, AddressOf CompararDatosUnion.CompararDatosUnion_Closed
            End If
        Next

        ' A form has to stop being top-level before it can be added as a child control of the
        ' panel.
        CompararDatosUnion.TopLevel = False
        CompararDatosUnion.todosDatosFabricacionPorUnion.Clear()
        ' The form is given the same table objects held by this form, plus the clicked joint's
        ' status, the user id, the subject and the permissions.
        CompararDatosUnion.todosDatosFabricacionPorUnion = todosDatosFabricacionPorUnion
        CompararDatosUnion.todosDatosSeleccionadosPorUnion.Clear()
        CompararDatosUnion.todosDatosSeleccionadosPorUnion = todosDatosSeleccionadosPorUnion
        CompararDatosUnion.estado = estado
        CompararDatosUnion._auth_id = _auth_id
        CompararDatosUnion.asunto = id_asunto
        CompararDatosUnion._permisos = _permisos
        CompararDatosUnion.Show()
        SplitContainer9.Panel2.Controls.Add(CompararDatosUnion)

    End Sub

    ''' <summary>
    ''' Needs a responsible chosen in ComboBox13. Mode 0 creates an order, passing -1 as the order
    ''' id. Any other mode modifies the order chosen in ComboBox6. The date is sent as yyyy-MM-dd
    ''' text.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Dim c As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        If ComboBox13.Text = "" Or IsNothing(ComboBox13.SelectedValue) Then
            MsgBox("seleccione un responsable de la orden de fabricacion. No olvide seleccionar una fecha")
        Else
            Dim id_fabricador As Integer = ComboBox13.SelectedValue
            Dim responsable = ComboBox13.Text
            Dim asunto = c.Nombre_Asunto(id_asunto)
            Dim id_of As Integer
            If ver_orden_fabricacion = 0 Then
                If MsgBox("Va a crear una nueva orden de trabajo." + vbCrLf +
                          "Responsable: " + responsable + vbCrLf + "Asunto: " + asunto + vbCrLf + "¿Es correcto?", MsgBoxStyle.YesNoCancel) _
                          = MsgBoxResult.Yes Then
                    id_of = c.Crear_OrdenFabricacion(id_fabricador, ver_orden_fabricacion, -1, DateTimePicker1.Value.ToString("yyyy-MM-dd"))
                End If

            Else
                If MsgBox("Va a modifcar una nueva orden de trabajo." + vbCrLf +
                          "Responsable: " + responsable + vbCrLf + "Asunto: " + asunto + vbCrLf + "¿Es correcto?", MsgBoxStyle.YesNoCancel) _
                          = MsgBoxResult.Yes Then
                    id_of = c.Crear_OrdenFabricacion(id_fabricador, ver_orden_fabricacion, ComboBox6.SelectedValue, DateTimePicker1.Value.ToString("yyyy-MM-dd"))
                End If
            End If

            ' Runs even when the user does not answer Yes. In that case id_of keeps its default of
            ' 0, and 0 is set as the selected value of the reloaded order list.
            todosOrdenFabricacion = c.GetOrdenFabricacion
            ComboBox6.DataSource = todosOrdenFabricacion
            ComboBox6.DisplayMember = "nombre"
            ComboBox6.ValueMember = "codigo"
            ComboBox6.SelectedValue = id_of

        End If
    End Sub
    ''' <summary>
    ''' Deletes the order chosen in ComboBox6. The combo and the grid are not reloaded here.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Dim c As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        Dim id_of As Integer = ComboBox6.SelectedValue
        c.Eliminar_OrdenFabricacion(id_of)
    End Sub
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click

        Dim c As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        Dim id_orden_fabricacion As Integer = ComboBox6.SelectedValue
        Dim fecha = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        Dim _marcar_fabricado As Integer = 1
        ' A checked radio button whose caption contains "Armado" sends 0, which marks the joints as
        ' assembled. Any other checked button sends 1, which marks them as fabricated.
        Dim rb = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        If rb.Text.Contains("Armado") Then
            _marcar_fabricado = 0
        End If
        c.Marcar_Fabricado_Orden_Completa(id_orden_fabricacion, fecha, _marcar_fabricado)
        Me.obtener_todosUnion()
    End Sub

    ''' <summary>
    ''' Same marking as Button12, but only for the rows selected in the grid in Panel2. Each
    ''' selected row's id_union is read from cell index 12 and sent to the database one call at a
    ''' time.
    ''' </summary>
    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        Dim c As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        Dim id_orden_fabricacion As Integer = ComboBox6.SelectedValue
        Dim fecha = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        Dim _marcar_fabricado As Integer = 1
        Dim rb = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        If rb.Text.Contains("Armado") Then
            _marcar_fabricado = 0
        End If
        For i As Integer = SplitContainer6.Panel2.Controls.Count - 1 To 0 Step -1
            Dim _cntr As Control = SplitContainer6.Panel2.Controls(i)
            If TypeOf _cntr Is DataGridView Then
                Dim dtg As DataGridView = _cntr
                ' With nothing selected, a notice is shown, the loop stops, and nothing is sent or
                ' reloaded.
                If dtg.SelectedRows.Count = 0 Then
                    MsgBox("Selecciona las uniones que quieres marcar como fabricadas")
                    Exit For
                Else
                    For Each fila In dtg.SelectedRows
                        id_union = dtg.Rows(fila.index).Cells(12).Value
                        c.Marcar_Fabricado_Union(id_orden_fabricacion, fecha, id_union, _marcar_fabricado)

                    Next
                    Me.obtener_todosUnion()

                End If

            End If
        Next


    End Sub
End Class
