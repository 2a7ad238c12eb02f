' Builds and refreshes the editing panel for manufacturing orders inside the tab of TCInicio that
' is currently selected. Orden_Fabricacion opens or reuses a tab named after the BT_asunto code
' and the label for tag 7, fills its grid, then rebuilds the left panel as a two-column form of
' labels, inputs and action buttons. Changing that form's date picker triggers
' cargar_empleados_por_fecha, which reloads the "empl" combo for that date.
' cargar_soldadores_por_fecha reloads welder and pipe-fitter combos from an order's date and then
' moves the date pickers to it. Both refresh methods find their controls through ObtenerControles,
' which searches Panel1 of the selected tab's SplitContainer.
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Text is the asunto code used in the tab name, and its Tag is the asunto id used for the
    ''' query and the page tag.
    ''' </summary>
    Friend WithEvents BT_asunto As Button

    ''' <summary>
    ''' Reloads every ComboBox tagged "empl" in the selected tab's left panel with the employees
    ''' valid on the picker's date, keeping the prior choice where there was one.
    ''' </summary>
    Private Sub cargar_empleados_por_fecha(sender As DateTimePicker, e As EventArgs)
        Dim class_ow As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(CStr(id_asunto_), _auth_id, CStr(id_cliente_), CStr(id_ObraGenerica))
        ' Only the page whose TabIndex equals TCInicio.SelectedIndex is processed; every other
        ' page is skipped.
        For Each pg As TabPage In Me.TCInicio.TabPages
            Select Case pg.TabIndex
                Case Is = Me.TCInicio.SelectedIndex
                    For Each ct As Control In pg.Controls
                        If TypeOf ct Is SplitContainer Then
                            Dim sp_aux As SplitContainer = ct
                            For Each ctr As Control In ObtenerControles(Of ComboBox)(sp_aux.Panel1)
                                ' The "empl" tag is set on the responsible combo in
                                ' Orden_Fabricacion, so other combos in the panel are left
                                ' untouched.
                                If ctr.Tag = "empl" Then
                                    Dim cm As ComboBox = ctr
                                    ' A previous value below 1, or no value, is recorded as -1 and
                                    ' treated as "no earlier choice" below.
                                    Dim selected_value As Integer = IIf(IsNothing(cm.SelectedValue) Or cm.SelectedValue < 1, -1, cm.SelectedValue)
                                    Dim dt_empleado_new As System.Data.DataTable = New Data.DataTable
                                    dt_empleado_new = class_ow.GetEmpleados1(sender.Value.ToString("yyyy-MM-dd"))
                                    cargar_combobox(cm, dt_empleado_new)
                                    ' With no earlier choice, the second column of the first row
                                    ' is selected, when the query returns at least one row for
                                    ' the date.
                                    If selected_value <> -1 Then
                                        ' Rebinding replaces the combo's list, so the saved id is
                                        ' put back after cargar_combobox.
                                        cm.SelectedValue = selected_value
                                    ElseIf dt_empleado_new.Rows.Count > 0 Then
                                        cm.SelectedValue = dt_empleado_new.Rows(0).Item(1).ToString
                                    End If
                                End If
                            Next
                        End If
                    Next
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Takes the order chosen in the sending combo, asks for that order's date, and reloads the
    ''' welder and pipe-fitter combos with staff for that date, keeping each combo's current
    ''' selection.
    ''' </summary>
    Private Sub cargar_soldadores_por_fecha(sender As ComboBox, e As EventArgs)
        Dim class_ow As Consultas_OrdenFabricacion = New Consultas_OrdenFabricacion(CStr(id_asunto_), _auth_id, CStr(id_cliente_), CStr(id_ObraGenerica))
        ' The selected value of the sending combo is the order key passed to
        ' wm_FechaOrdenFabricacion; the returned string is used both for the staff queries and for
        ' the date pickers below.
        Dim fecha As String = class_ow.wm_FechaOrdenFabricacion(sender.SelectedValue)
        For Each pg As TabPage In Me.TCInicio.TabPages
            Select Case pg.TabIndex
                Case Is = Me.TCInicio.SelectedIndex
                    For Each ct As Control In pg.Controls
                        If TypeOf ct Is SplitContainer Then
                            Dim sp_aux As SplitContainer = ct
                            For Each ctr As Control In ObtenerControles(Of ComboBox)(sp_aux.Panel1)
                                Dim cm As ComboBox = ctr
                                Dim dt_soldador As DataTable = New DataTable
                                dt_soldador = class_ow.wm_GetSoldadores(fecha)
                                Dim dt_tuberos As DataTable = New DataTable
                                dt_tuberos = class_ow.wm_GetTuberos(fecha)
                                ' Matching uses Contains on the control name, so any combo whose
                                ' name holds "soldador1" is treated as the first welder.
                                If cm.Name.Contains("soldador1") Then
                                    Dim selected_value As Integer = cm.SelectedValue
                                    Dim dt_soldador_new As DataTable = New DataTable
                                    ' Each combo gets its own copy of the table, so two combos are
                                    ' not bound to the same DataTable and do not share a selection
                                    ' position.
                                    dt_soldador_new = dt_soldador.Copy
                                    cargar_combobox(cm, dt_soldador_new)
                                    cm.SelectedValue = selected_value
                                End If
                                If cm.Name.Contains("soldador2") Then
                                    Dim selected_value As Integer = cm.SelectedValue
                                    Dim dt_soldador_new As DataTable = New DataTable
                                    dt_soldador_new = dt_soldador.Copy
                                    cargar_combobox(cm, dt_soldador_new)
                                    cm.SelectedValue = selected_value
                                End If
                                If cm.Name.Contains("tubero1") Then
                                    Dim selected_value As Integer = cm.SelectedValue
                                    Dim dt_tubero1_new As DataTable = New DataTable
                                    dt_tubero1_new = dt_tuberos.Copy
                                    cargar_combobox(cm, dt_tubero1_new)
                                    cm.SelectedValue = selected_value
                                End If
                                If cm.Name.Contains("tubero2") Then
                                    Dim selected_value As Integer = cm.SelectedValue
                                    Dim dt_tubero2_new As DataTable = New DataTable
                                    dt_tubero2_new = dt_tuberos.Copy
                                    cargar_combobox(cm, dt_tubero2_new)
                                    cm.SelectedValue = selected_value
                                End If
                            Next
                            ' Every DateTimePicker in the panel is moved to the order's date; the
                            ' string is converted implicitly to a Date. When the value actually
                            ' changes, a picker wired to cargar_empleados_por_fecha raises
                            ' ValueChanged and reloads its employee combo as well.
                            For Each ctr As Control In ObtenerControles(Of DateTimePicker)(sp_aux.Panel1)
                                Dim dtp As DateTimePicker = ctr
                                dtp.Value = fecha
                            Next
                        End If
                    Next
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Returns every control of type T below contenedor, searching depth first. A match is added
    ''' before its own children, and non-matching controls are still searched. For a SplitContainer
    ''' whose Panel1 holds combo A and whose Panel2 holds combo B, the result is [A, B].
    ''' </summary>
    Public Function ObtenerControles(Of T As Control)(ByVal contenedor As Control) As List(Of T)
        Dim lista As List(Of T) = New List(Of T)

        ' Mono lists a SplitContainer's Panel2 before its Panel1; the callers take Panel1 first.
        For Each c As Control In contenedor.Controls.Cast(Of Control)().OrderBy(Function(h) If(TypeOf contenedor Is SplitContainer AndAlso h Is CType(contenedor, SplitContainer).Panel2, 1, 0))
            ' OrderBy is stable, so apart from moving Panel2 last, children keep their collection
            ' order.
            If TypeOf c Is T Then
                lista.Add(CType(c, T))
            End If
            lista.AddRange(ObtenerControles(Of T)(c))
        Next

        Return lista
    End Function
    ''' <summary>
    ''' Builds the manufacturing-order view for the asunto on BT_asunto: it creates or selects its
    ''' tab, loads the order grid and replaces the left panel's contents with the editing form.
    ''' </summary>
    Private Sub Orden_Fabricacion()
        Dim sp_ As SplitContainer = New SplitContainer
        For Each pg As TabPage In TCInicio.TabPages
            Dim page_ As TabPage = pg
            Select Case page_.TabIndex
                Case Is = TCInicio.SelectedIndex
                    For Each c As Control In page_.Controls
                        If TypeOf c Is SplitContainer Then
                            sp_ = CType(c, SplitContainer)
                            ' A SplitContainer tagged 10 in the selected tab ends the method
                            ' before any tab is opened or built.
                            If sp_.Tag = 10 Then
                                Exit Sub
                            End If
                        End If
                    Next
            End Select
        Next
        ' The value 7 is used for the tab label lookup, the page tag, the page check below and the
        ' action buttons' tags.
        Dim tag_ As Integer = 7
        Dim class_ow As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(CStr(id_asunto_), _auth_id, CStr(id_cliente_), CStr(id_ObraGenerica))
        Dim cod_asunto As String = BT_asunto.Text
        Dim id_asunto As Integer = BT_asunto.Tag()
        Dim cod_orden As String = class_ow.Gettag_texto(tag_)
        Dim nombre_pestaña As String = cod_asunto + " " + cod_orden
        Dim page_tag As String = id_asunto.ToString & " " & tag_.ToString
        ' A result of 0 means no tab with this name exists yet; any other value selects the
        ' existing tab and leaves.
        Dim no_iguales As Integer = existe_pestaña(nombre_pestaña)
        Dim split_control As SplitContainer = New SplitContainer()
        If no_iguales = 0 Then
            Dim dtt_ As DataTable = New DataTable
            dtt_ = class_ow.wm_orden_fabricacion_por_asunto(CInt(id_asunto))
            split_control = añadir_pestaña_tabcontrol(nombre_pestaña, page_tag, tag_)
            ' Fills the new tab's grid with the orders of this asunto.
            llenar_datagridview(dtt_, split_control, page_tag, 1)
        Else
            For Each pg As TabPage In TCInicio.TabPages
                If pg.Text = cod_asunto + " " + cod_orden Then
                    Dim index As String = pg.TabIndex
                    TCInicio.SelectedIndex = CInt(index)
                    Exit Sub
                End If
            Next
        End If
        For Each pg As TabPage In TCInicio.TabPages
            Dim page_ As TabPage = pg
            Select Case page_.TabIndex
                Case Is = TCInicio.SelectedIndex
                    For Each c As Control In page_.Controls
                        ' Building continues only when the selected page's Tag equals 7; any other
                        ' page ends the method here.
                        If page_.Tag <> tag_ Then
                            Exit Sub
                        End If
                        If TypeOf c Is SplitContainer Then
                            split_control = CType(c, SplitContainer)
                            ' Sets the left panel to 375 pixels for the form.
                            split_control.SplitterDistance = 375
                        End If
                    Next
            End Select
        Next

        Dim var_tag As Integer = tag_
        split_control.Panel1Collapsed = False
        ' Controls are removed from last to first so each removal does not shift the index of the
        ' ones still to be removed.
        For contador_ As Integer = split_control.Panel1.Controls.Count - 1 To 0 Step -1
            Dim ctrl As Control = split_control.Panel1.Controls(contador_)
            split_control.Panel1.Controls.Remove(ctrl)
        Next
        Dim sp_root As SplitContainer = New SplitContainer
        sp_root.Name = split_control.Name + "editar"
        sp_root.Dock = DockStyle.Fill
        sp_root.Width = split_control.Panel1.Width
        sp_root.Height = split_control.Panel1.Height
        sp_root.Orientation = Orientation.Horizontal
        ' Puts the splitter at about a third of the height. A height of 300 gives 300 * 0.99 / 3 =
        ' 99.
        sp_root.SplitterDistance = sp_root.Height * 0.99 / (3)
        split_control.Panel1.Controls.Add(sp_root)
        Dim table_aux As New TableLayoutPanel
        table_aux.Location = New System.Drawing.Point(1, 1)
        table_aux.Name = "tlp_" + split_control.Name
        table_aux.ColumnCount = 2
        table_aux.RowCount = 6
        table_aux.AutoSizeMode = AutoSizeMode.GrowAndShrink
        table_aux.AutoSize = AutoSize
        For j2 As Integer = 0 To table_aux.ColumnCount - 1
            ' Two equal absolute columns; a Panel1 width of 400 gives 200 each.
            table_aux.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, sp_root.Panel1.Width / (table_aux.ColumnCount)))
        Next

        For j2 As Integer = 0 To table_aux.RowCount - 1
            ' Row height is the panel height split across six rows and rounded to an Integer. A
            ' height of 100 gives 16.67, stored as 17.
            Dim h_perc As Integer = sp_root.Panel1.Height / table_aux.RowCount
            table_aux.RowStyles.Add(New RowStyle(SizeType.Absolute, (h_perc)))
        Next
        table_aux.Dock = DockStyle.Fill
        sp_root.Panel1.Controls.Add(table_aux)
        Dim btn_nombre As New Button
        ' Going by how the results are used here, the first argument selects the control kind: 5
        ' for buttons, 2 for the text box, 3 for the date picker and 1 for the combo.
        btn_nombre = crear_cuadro_herramienta(5, "btNombre", "Nombre", 0, 1)
        btn_nombre.Dock = DockStyle.Fill
        AddHandler btn_nombre.Click, AddressOf seleccionar_boton
        ' The grid is row 0 name, row 1 date, row 2 responsible, rows 3 to 5 paired action
        ' buttons.
        table_aux.Controls.Add(btn_nombre, 0, 0)

        Dim tb_nombre_orden As New TextBox
        tb_nombre_orden = crear_cuadro_herramienta(2, "tb_nombre_orden", "Introduce codigo Orden Fabric.", 0, 1)
        tb_nombre_orden.Dock = DockStyle.Bottom
        table_aux.Controls.Add(tb_nombre_orden, 1, 0)

        Dim btn_Fecha_Fabricacion As New Button
        btn_Fecha_Fabricacion = crear_cuadro_herramienta(5, "btFecha_Fabricacion", "Fecha_Fabricacion", 0, 1)
        btn_Fecha_Fabricacion.Dock = DockStyle.Fill
        AddHandler btn_Fecha_Fabricacion.Click, AddressOf seleccionar_boton
        table_aux.Controls.Add(btn_Fecha_Fabricacion, 0, 1)

        Dim dtp_Fecha_Fabricacion As New DateTimePicker
        dtp_Fecha_Fabricacion = crear_cuadro_herramienta(3, "dtFecha_Fabricacion", "Fecha_Fabricacion", 0, 1)
        dtp_Fecha_Fabricacion.Dock = DockStyle.Fill
        ' Changing the fabrication date reloads the responsible combo with employees valid on that
        ' date.
        AddHandler dtp_Fecha_Fabricacion.ValueChanged, AddressOf cargar_empleados_por_fecha
        table_aux.Controls.Add(dtp_Fecha_Fabricacion, 1, 1)

        Dim btn_responsable As New Button
        btn_responsable = crear_cuadro_herramienta(5, "btResponsable_Fabricacion", "Responsable_Fabricacion", 0, 1)
        btn_responsable.Dock = DockStyle.Fill
        AddHandler btn_responsable.Click, AddressOf seleccionar_boton
        table_aux.Controls.Add(btn_responsable, 0, 2)


        Dim cb_Responsable_Fabricacion As New ComboBox
        cb_Responsable_Fabricacion = crear_cuadro_herramienta(1, "cbResponsable_Fabricacion", "", 0, 1)
        cb_Responsable_Fabricacion.Dock = DockStyle.Fill
        ' This tag is the only marker cargar_empleados_por_fecha uses to find the combo.
        cb_Responsable_Fabricacion.Tag = "empl"
        table_aux.Controls.Add(cb_Responsable_Fabricacion, 1, 2)

        Dim btAdd As New Button
        ' The action buttons pass 7 as the fourth argument, while the label buttons above pass 0.
        btAdd = crear_cuadro_herramienta(5, "btn_nuevo", "AÑADIR", var_tag, 1)
        table_aux.Controls.Add(btAdd, 0, 3)
        AddHandler btAdd.Click, AddressOf bt_añadir

        Dim btn_modificar As New Button
        btn_modificar = crear_cuadro_herramienta(5, "btn_modificar", "MODIFICAR", var_tag, 1)
        table_aux.Controls.Add(btn_modificar, 1, 3)
        AddHandler btn_modificar.Click, AddressOf bt_modificar

        Dim btn_anular As New Button
        btn_anular = crear_cuadro_herramienta(5, "btn_anular", "ANULAR", var_tag, 1)
        table_aux.Controls.Add(btn_anular, 0, 4)
        AddHandler btn_anular.Click, AddressOf bt_anular

        Dim btn_eliminar As New Button
        btn_eliminar = crear_cuadro_herramienta(5, "btn_eliminar", "ELIMINAR", var_tag, 1)
        table_aux.Controls.Add(btn_eliminar, 1, 4)
        AddHandler btn_eliminar.Click, AddressOf bt_eliminar

        Dim btn_quitar_anulado As New Button
        btn_quitar_anulado = crear_cuadro_herramienta(5, "btn_quitar_anulado", "QUITAR ANULADO", var_tag, 1)
        table_aux.Controls.Add(btn_quitar_anulado, 0, 5)
        AddHandler btn_quitar_anulado.Click, AddressOf bt_quitaranulado

        Dim btCerrar As New Button
        btCerrar = crear_cuadro_herramienta(5, "btn_cerrar_editar", "CERRAR", var_tag, 1)
        ' CERRAR is wired to cerrar_editar and shares the last row with QUITAR ANULADO.
        AddHandler btCerrar.Click, AddressOf cerrar_editar
        table_aux.Controls.Add(btCerrar, 1, 5)
    End Sub

End Class
