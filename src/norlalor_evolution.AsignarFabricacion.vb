' Restores rows of the current tab to the active state, reloads a tab's grid, and builds the
' fabrication-assignment panel, all working on TCInicio's selected page. Each tab carries its
' context in its properties: the Name holds the element id (the text before the first space, or
' after the first underscore), and a Tag holds a numeric kind code that picks the column or query.
' bt_quitaranulado writes state changes through InsertNorlalorWeldingBook and then calls
' actualizar_grid_iso_circ_unio_tramo. That method picks a ConsultasNorlalorWeldingBook query by
' kind code and passes the table to llenar_datagridview inside the SplitContainer named after the
' tab. Asignar_Fabricacion replaces Panel1 of the tab's SplitContainer with an input table and a
' grid of fabrication orders.
Imports System.Math
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography.X509Certificates
Imports DataGridViewAutoFilter
Imports MySqlConnector
Imports NorlaLor.ModuleConexiones
Imports NorlaLor.extension
Imports NorlaLor.PermisosdeEmpleados
Imports System.Runtime.InteropServices

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each selected row in the current tab's grid, calls wm_anadir_estado with state 1 and -1
    ''' for the remaining three arguments. For kinds 1, 2 and 9 it then writes the same state to
    ''' every id_union row that wm_caracteristicas_de_uniones returns for that element. The grid is
    ''' reloaded once, at the end.
    ''' </summary>
    Private Sub bt_quitaranulado(sender As Button, e As EventArgs)
        Dim insert = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim dtgg = New DataGridView()
        ' Only the last DataGridView found is kept. If the tab has none, dtgg stays a new, empty
        ' grid whose Nothing Tag converts to 0 and which has no selected rows, so the "nothing
        ' selected" message appears.
        For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf control Is DataGridView Then
                dtgg = CType(control, DataGridView)
            End If
        Next
        Dim ID_elemento_general As Integer = dtgg.Tag
        Dim columna As String = String.Empty
        ' Only these five kind codes map to an id column. Any other Tag leaves columna empty, so
        ' the cell lookup by name further down has no column to find.
        Select Case ID_elemento_general
            Case 1 : columna = "id_isometrico"
            Case 2 : columna = "id_circuito"
            Case 3 : columna = "id_union"
            Case 7 : columna = "id_orden_fabricacion"
            Case 9 : columna = "id_tramo"
        End Select
        If dtgg.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado nada para quitar anulado. proceso cancelado")
        Else
            For Each dtr In dtgg.SelectedRows
                ' For union rows the parent id is the text after the first underscore in the tab
                ' Name, e.g. "u_42" gives 42. Any id_estado_activo other than 1 on the parent's
                ' non-deleted state row returns before any state is written and without
                ' refreshing. This check runs before the first insert and gives the same answer
                ' for every row, so either all rows are processed or none.
                If ID_elemento_general = 3 Then
                    Dim id_iso As Integer
                    id_iso = CInt(TCInicio.TabPages(TCInicio.SelectedIndex).Name.Split("_")(1))
                    ' id_iso is an Integer, so the concatenated SQL can only receive digits here.
                    Dim consulta_string = "SELECT id_estado_activo FROM gstpr_wm_datos_estados_isometrico WHERE f_eliminar IS NULL AND id_isometrico = " & id_iso
                    Dim resp As Integer = consulta.consulta_string(consulta_string, "id_estado_activo")
                    If resp <> 1 Then
                        MsgBox("Mientras el isometrico esté anulado, sus uniones permanecen anuladas. Proceso cancelado")
                        Return
                    End If
                End If

                ' The row is read through its Index in the full Rows collection, using the id
                ' column chosen from the grid's Tag.
                Dim id_elemento As Integer = CInt(dtgg.Rows(dtr.Index).Cells(columna).Value)
                insert.wm_anadir_estado(ID_elemento_general, id_elemento, 1, -1, -1, -1)
                ' Only kinds 1, 2 and 9 cascade to their unions, each with the same call. Kind 3
                ' and kind 7 rows change only their own state.
                If ID_elemento_general = 1 Then
                    Dim dtt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(ID_elemento_general, id_elemento))
                    For Each dtrr In dtt.Rows
                        insert.wm_anadir_estado(3, dtrr("id_union"), 1, -1, -1, -1)
                    Next
                ElseIf ID_elemento_general = 2 Then
                    Dim dtt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(ID_elemento_general, id_elemento))
                    For Each dtrr In dtt.Rows

                        insert.wm_anadir_estado(3, dtrr("id_union"), 1, -1, -1, -1)
                    Next
                ElseIf ID_elemento_general = 9 Then
                    Dim dtt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(ID_elemento_general, id_elemento))
                    For Each dtrr In dtt.Rows

                        insert.wm_anadir_estado(3, dtrr("id_union"), 1, -1, -1, -1)
                    Next
                End If

            Next
            ' The current page's Text and Name are passed so the reload can find the matching
            ' SplitContainer and parse the id again.
            actualizar_grid_iso_circ_unio_tramo(ID_elemento_general, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        End If
    End Sub
    ''' <summary>
    ''' Same reload as after bt_quitaranulado, but the kind code comes from the tab page's Tag
    ''' instead of the grid's Tag.
    ''' </summary>
    Private Sub refresh()
        actualizar_grid_iso_circ_unio_tramo(CInt(TCInicio.TabPages(TCInicio.SelectedIndex).Tag), TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
    End Sub

    ''' <summary>
    ''' Looks among the current tab's SplitContainers for the one whose Name equals pestaña_num. If
    ''' none matches, a new SplitContainer that is on no form is passed to llenar_datagridview. The
    ''' display mode passed as the last argument is 1 for kinds 1 to 12 and 2 for kinds 13 to 17.
    ''' Any kind code without a branch loads nothing.
    ''' </summary>
    Private Sub actualizar_grid_iso_circ_unio_tramo(id_elemento_general As Integer, pestaña_text As String, pestaña_num As String)

        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultasW As New Consultas_OrdenFabricacion(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim list_spcs = ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
        Dim split = New SplitContainer
        For Each x_spc As Control In list_spcs
            If x_spc.Name = pestaña_num Then
                split = CType(x_spc, SplitContainer)
            End If
        Next
        Dim dt = New DataTable
        Dim id_elemento As Integer
        Dim id_elemento_fabricacion As Integer
        If id_elemento_general <> 10 Then

            ' For every kind except 10, the id is the text before the first space, e.g. Name "42
            ' ..." gives 42. Kind 10 uses the number after the first underscore, e.g. "of_42"
            ' gives 42. Integer.Parse throws if that part is not numeric.
            id_elemento = Integer.Parse(pestaña_num.Split(" ")(0))
        Else
            id_elemento_fabricacion = Integer.Parse(pestaña_num.Split("_")(1))
        End If

        If id_elemento_general = 1 Then
            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_isometricos(id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 1)

        ElseIf id_elemento_general = 2 Then
            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_circuitos(id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 1)
        ElseIf id_elemento_general = 3 Then
            ' Union tabs keep the parent's label as the last word of the tab Text and the parent
            ' id after the underscore in the Name. The isometric check runs first, then the
            ' circuit check, and anything else is queried as kind 9.
            Dim lista_pest As String() = pestaña_text.Split(" ")
            Dim pest_con_texto As String = lista_pest(lista_pest.Count - 1)
            Dim id_padre As Integer = CInt(pestaña_num.Split("_")(1))
            Dim es_iso As Boolean = consulta.Getexiste_isometrico(id_padre, pest_con_texto)

            If es_iso = True Then


                dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(1, id_padre))
            Else

                Dim es_circ As Boolean = consulta.Getexiste_circuito(id_padre, pest_con_texto)

                If es_circ = True Then

                    dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(2, id_padre))
                Else


                    dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(9, id_padre)) ' ESTA LINEA PARA TRAER LAS UNIONES RELACIONADAS CON TRAMOS

                End If
            End If

            llenar_datagridview(dt, split, pestaña_num, 1)

        ElseIf id_elemento_general = 4 Then
            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_materiales(id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 1)
        ElseIf id_elemento_general = 7 Then
            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_ordenes_fabricacion(id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 1)
        ElseIf id_elemento_general = 9 Then
            ' Kinds 9, 11 and 12 run the identical query, always passing 9 as the kind.
            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_tramos(9, id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 1)
        ElseIf id_elemento_general = 10 Then
            dt = consultasW.wm_GetDatosOrdenFabricacion(id_elemento_fabricacion)
            llenar_datagridview(dt, split, pestaña_num, 1)
        ElseIf id_elemento_general = 11 Then

            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_tramos(9, id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 1)
        ElseIf id_elemento_general = 12 Then

            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_tramos(9, id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 1)
        ElseIf id_elemento_general = 13 Then
            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_ddcc(id_elemento))
            ' Kinds 13 to 17 pass 2 as the last argument instead of 1.
            llenar_datagridview(dt, split, pestaña_num, 2)
        ElseIf id_elemento_general = 14 Then
            dt = consulta.consulta_datatable(consulta.wm_caracteristicas_de_Listas_ddcc(id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 2)
        ElseIf id_elemento_general = 15 Then
            dt = consulta.consulta_datatable(consulta.wm_datos_requeridos(id_elemento))
            llenar_datagridview(dt, split, pestaña_num, 2)
        ElseIf id_elemento_general = 16 Then
            'esta parte lo utilizare para traer los datos requeridos pero pendientes (los que no tengan un informe asociado)
            dt = consulta.consulta_datatable(consulta.wm_datos_requeridos(id_elemento).Replace(";", " AND id_end_informe IS NULL;"))
            llenar_datagridview(dt, split, pestaña_num, 2)
        ElseIf id_elemento_general = 17 Then
            ' Replace puts the extra condition before every semicolon in the SQL text, e.g. "...
            ' WHERE a = 5;" becomes "... WHERE a = 5 AND id_end_informe IS NULL;". It relies on
            ' the query ending in a WHERE clause with a single trailing semicolon.
            dt = consulta.consulta_datatable(consulta.wm_datos_remesas(id_elemento).Replace(";", " AND id_end_informe IS NULL;"))
            llenar_datagridview(dt, split, pestaña_num, 2)
        End If
    End Sub
    ''' <summary>
    ''' Finds the SplitContainer on the tab page whose TabIndex equals TCInicio.SelectedIndex, and
    ''' sets the splitter to 375 on each one found, so the last one wins. For kinds 7 and 10 it
    ''' stops there. Otherwise it clears Panel1 and fills it with a horizontal split: the top holds
    ''' a 2x10 TableLayoutPanel of buttons and inputs, and the bottom holds an auto-filter grid of
    ''' the fabrication orders for BT_asunto.Tag.
    ''' </summary>
    Private Sub Asignar_Fabricacion()
        Dim consulta = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas = New Consultas_OrdenFabricacion(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim half_up_split = New SplitContainer
        For Each page As TabPage In TCInicio.TabPages
            If page.TabIndex = TCInicio.SelectedIndex Then
                For Each control As Control In page.Controls
                    If TypeOf control Is SplitContainer Then
                        half_up_split = CType(control, SplitContainer)
                        half_up_split.SplitterDistance = 375
                    End If
                Next
            End If
        Next

        Dim ID_elemento_general As Integer = half_up_split.Tag
        ' The splitter distance is already set when kinds 7 and 10 return here. Panel1 is shown
        ' and rebuilt only for the other kinds.
        If half_up_split.Tag = 7 Or half_up_split.Tag = 10 Then Return
        half_up_split.Panel1Collapsed = False
        Dim ST_Panel2_controls = half_up_split.Controls.Count
        ' Removal runs backwards so that removing an item does not shift the indices still to be
        ' visited.
        For control = half_up_split.Panel1.Controls.Count - 1 To 0 Step -1 'esto es para limpiar el freezepanal ispara dejarlo en blanco antes de ingresar una nueva tabla
            Dim remover = half_up_split.Panel1.Controls.Item(control)
            half_up_split.Panel1.Controls.Remove(remover)
        Next
        Dim split_asignacion = New SplitContainer
        split_asignacion.Name = half_up_split.Name & "asignar_fabr"
        split_asignacion.Dock = DockStyle.Fill
        split_asignacion.Width = half_up_split.Panel1.Width 'esto siempre es necesario, porque si no al hacer la prueba de ciclo de vida el programa se vuelve inestable
        split_asignacion.Height = half_up_split.Panel1.Height
        split_asignacion.Orientation = Orientation.Horizontal
        ' For example, a Panel1 height of 400 gives (400 * 0.99) / 2 = 198 pixels for the upper
        ' panel.
        split_asignacion.SplitterDistance = (split_asignacion.Height * 0.99) / 2 'ESTA ES LA PARTE QUE DETERMINA EL TAMAÑO DEL GRID (LA ALTURA) EN LA PEST. ()
        half_up_split.Panel1.Controls.Add(split_asignacion)

        Dim border_esquinas = 1
        Dim tlp = New TableLayoutPanel
        tlp.Location = New Point(border_esquinas, border_esquinas)
        tlp.Name = "tlp_" & half_up_split.Name
        tlp.ColumnCount = 2
        tlp.RowCount = 10


        tlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        tlp.AutoSize = Me.AutoSize

        ' Column 0 gets a third of the upper panel's width and column 1 two thirds, e.g. 600
        ' pixels gives 200 and 400. The division is floating-point, so fractions are kept.
        For hb = 0 To tlp.ColumnCount - 1
            If hb = 0 Then
                Dim Missing_Percent = CInt(split_asignacion.Panel1.Width * 1) / 3
                tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, Missing_Percent))
            ElseIf hb = 1 Then
                Dim Missing_Percent = CInt(split_asignacion.Panel1.Width * 2) / 3
                tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, Missing_Percent))
            End If
        Next

        For i = 0 To tlp.RowCount - 1
            Dim RowHeight as integer
            ' Each of the 10 rows gets an equal share of the upper panel height, rounded by CInt,
            ' e.g. 198 / 10 = 19.8 gives 20.
            RowHeight = CInt(split_asignacion.Panel1.Height / tlp.RowCount)

            tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, RowHeight))

        Next
        tlp.Dock = DockStyle.Fill
        split_asignacion.Panel1.Controls.Add(tlp)
        Dim bt_orden_fabricacion = New Button
        ' Layout: column 0 holds the caption buttons in rows 0 to 7, column 1 the matching inputs
        ' in the same rows, row 8 stays empty, and row 9 has Limpiar at column 0 and Guardar at
        ' column 1. Every caption button shares the seleccionar_boton handler.
        bt_orden_fabricacion = crear_cuadro_herramienta(5, "btorden_fabricacion", "Orden Fabricacion", "0", 1)
        AddHandler bt_orden_fabricacion.Click, AddressOf seleccionar_boton

        tlp.Controls.Add(bt_orden_fabricacion, 0, 1)

        Dim bt_tubero1 = New Button
        bt_tubero1 = crear_cuadro_herramienta(5, "bttubero1", "Tubero 1", "0", 1)
        AddHandler bt_tubero1.Click, AddressOf seleccionar_boton


        tlp.Controls.Add(bt_tubero1, 0, 2)

        Dim bt_tubero2 = New Button
        bt_tubero2 = crear_cuadro_herramienta(5, "bttubero2", "Tubero 2", "0", 1)
        AddHandler bt_tubero2.Click, AddressOf seleccionar_boton


        tlp.Controls.Add(bt_tubero2, 0, 3)


        Dim bt_soldador1 = New Button
        bt_soldador1 = crear_cuadro_herramienta(5, "btsoldador1", "Soldador 1", "0", 1)
        AddHandler bt_soldador1.Click, AddressOf seleccionar_boton


        tlp.Controls.Add(bt_soldador1, 0, 4)

        Dim bt_soldador2 = New Button
        bt_soldador2 = crear_cuadro_herramienta(5, "btsoldador2", "Soldador 2", "0", 1)
        AddHandler bt_soldador2.Click, AddressOf seleccionar_boton


        tlp.Controls.Add(bt_soldador2, 0, 5)

        Dim bt_material_aporte = New Button
        bt_material_aporte = crear_cuadro_herramienta(5, "btmaterial_aporte", "Material Aporte", "0", 1)
        AddHandler bt_material_aporte.Click, AddressOf seleccionar_boton


        tlp.Controls.Add(bt_material_aporte, 0, 6)

        Dim bt_wps = New Button
        bt_wps = crear_cuadro_herramienta(5, "btwps", "W P S", "0", 1)
        AddHandler bt_wps.Click, AddressOf seleccionar_boton


        tlp.Controls.Add(bt_wps, 0, 7)
        Dim bt_fecha_fabricacion = New Button
        bt_fecha_fabricacion = crear_cuadro_herramienta(5, "btfecha_fabricacion", "Fecha Fabricacion", "0", 0)
        AddHandler bt_fecha_fabricacion.Click, AddressOf seleccionar_boton


        tlp.Controls.Add(bt_fecha_fabricacion, 0, 0)
        Dim bt_guardar = New Button
        bt_guardar = crear_cuadro_herramienta(5, "btguardar", "Guardar", "0", 1)
        ' Only Guardar and Limpiar have their own handlers: asignar_prefabricacion and
        ' limpiar_parametros_editar.
        AddHandler bt_guardar.Click, AddressOf asignar_prefabricacion


        tlp.Controls.Add(bt_guardar, 1, 9)


        Dim bt_limpiar = New Button
        bt_limpiar = crear_cuadro_herramienta(5, "btlimpiar", "Limpiar", "0", 1)
        AddHandler bt_limpiar.Click, AddressOf limpiar_parametros_editar


        tlp.Controls.Add(bt_limpiar, 0, 9)
        Dim cb_orden_fabricacion = New ComboBox 'con esta empiezo a introducir los parametros en el tlp
        cb_orden_fabricacion = crear_cuadro_herramienta(tipos.combobox, "cborden_fabricacion", "Orden_Fabricacion", "0", 1)
        Dim dt_ordenes = New DataTable
        ' The order list is keyed by the number before the first space of the new split's name,
        ' which is half_up_split.Name plus "asignar_fabr". For example, "42 Tramo" becomes "42
        ' Tramoasignar_fabr" and gives 42. Integer.Parse throws if the name does not start with a
        ' number.
        dt_ordenes = consultas.wm_GetOrdenFabricacion(Integer.Parse(split_asignacion.Name.Split(" ")(0)))
        cargar_combobox(cb_orden_fabricacion, dt_ordenes)
        tlp.Controls.Add(cb_orden_fabricacion, 1, 1)
        ' The handler is attached after cargar_combobox, so filling the list does not fire it. The
        ' direct call further down handles the initial selection.
        AddHandler cb_orden_fabricacion.SelectedValueChanged, AddressOf cargar_soldadores_por_fecha

        Dim cb_tubero1 = New ComboBox
        cb_tubero1 = crear_cuadro_herramienta(tipos.combobox, "emp_cbtubero1", "", "0", 1)
        ' The four staff combos get no data source in this method. They share the Tag "empl" and
        ' the emp_ name prefix.
        cb_tubero1.Tag = "empl"
        tlp.Controls.Add(cb_tubero1, 1, 2)
        Dim cb_tubero2 = New ComboBox
        cb_tubero2 = crear_cuadro_herramienta(tipos.combobox, "emp_cbtubero2", "", "0", 1)
        cb_tubero2.Tag = "empl"
        tlp.Controls.Add(cb_tubero2, 1, 3)
        Dim cb_soldador1 = New ComboBox
        cb_soldador1 = crear_cuadro_herramienta(tipos.combobox, "emp_cbsoldador1", "", "0", 1)
        cb_soldador1.Tag = "empl"
        tlp.Controls.Add(cb_soldador1, 1, 4)
        Dim cb_soldador2 = New ComboBox
        cb_soldador2 = crear_cuadro_herramienta(tipos.combobox, "emp_cbsoldador2", "", "0", 1)
        cb_soldador2.Tag = "empl"
        tlp.Controls.Add(cb_soldador2, 1, 5)
        Dim cb_colada_material_aporte = New ComboBox
        cb_colada_material_aporte = crear_cuadro_herramienta(tipos.combobox, "cbmaterialaporte", "material aporte", "0", 1)
        Dim dt_coladas = New DataTable
        dt_coladas = consultas.GetColadasMaporte
        cargar_combobox(cb_colada_material_aporte, dt_coladas) ' este es el procedimiento que llena los cuadros combinados.
        tlp.Controls.Add(cb_colada_material_aporte, 1, 6)
        Dim cb_wps = New ComboBox
        cb_wps = crear_cuadro_herramienta(tipos.combobox, "cbwps", "wps", "0", 1)
        Dim dt_wps = New DataTable
        dt_wps = consultas.wm_GetWPS
        cargar_combobox(cb_wps, dt_wps)
        tlp.Controls.Add(cb_wps, 1, 7)
        Dim dtp_fecha_fabricacion = New DateTimePicker
        dtp_fecha_fabricacion = crear_cuadro_herramienta(tipos.datetimepicker, "dtpf_fabricacion", "", "0", 1)
        tlp.Controls.Add(dtp_fecha_fabricacion, 1, 0)
        ' Under Mono the order the list starts on raises no SelectedValueChanged, so with one open order no staff was ever loaded: load that order's staff now.
        If cb_orden_fabricacion.SelectedIndex >= 0 Then cargar_soldadores_por_fecha(cb_orden_fabricacion, EventArgs.Empty)

        'el tlp es el lugar donde se introducen los controles para asignar en la prefabricacion


        '----------------------------------------below here, the datagridview-------------------------------------------------------------------------
        Dim dt = New DataTable
        ' The grid lists the fabrication orders for the value held in BT_asunto.Tag.
        dt = consulta.wm_orden_fabricacion_por_asunto(BT_asunto.Tag)

        For control = split_asignacion.Panel2.Controls.Count - 1 To 0 Step - 1 'esto es para limpiar el freezepanal ispara dejarlo en blanco antes de ingresar una nueva tabla
            Dim remover = split_asignacion.Panel2.Controls.Item(control)
            split_asignacion.Panel2.Controls.Remove(remover)
        Next
        Dim bs As New BindingSource()
        Dim dtt = New DataTable
        ' DataTable.Copy gives the grid its own copy of the rows and schema, so binding and
        ' filtering act on dtt rather than on the table returned by the query.
        dtt = dt.Copy

        bs.DataSource = dtt

        Dim dtg_actividades_gfic As New DataGridView
        dtg_actividades_gfic.Name = "dtg" & split_asignacion.Name
        dtg_actividades_gfic.Tag = split_asignacion.Tag

        For Each col As DataColumn In dtt.Columns

            ' One auto-filter column is created per data column and bound by DataPropertyName.
            ' Visibility uses a substring test on the joined list, so any column whose name
            ' appears inside that text (e.g. "Fecha") also stays visible, and all others are
            ' hidden.
            Dim column As New DataGridViewAutoFilter.DataGridViewAutoFilterTextBoxColumn()
            column.DataPropertyName = col.ColumnName
            column.Name = col.ColumnName
            column.HeaderText = col.ColumnName
            If Not "cod_orden_fabricacion, Fecha_Fabricacion, Responsable_Fabricacion".Contains(col.ColumnName) Then column.Visible = False
            dtg_actividades_gfic.Columns.AddRange(column)

        Next
        ' The handler is added before DataSource is set, so it also runs for the first binding.
        AddHandler dtg_actividades_gfic.DataBindingComplete, AddressOf dgv_DataBindingComplete
        dtg_actividades_gfic.DataSource = bs
        split_asignacion.Panel2.Controls.Add(dtg_actividades_gfic)

        dtg_actividades_gfic.Dock = DockStyle.Fill
        dtg_actividades_gfic.BorderStyle = BorderStyle.Fixed3D
        dtg_actividades_gfic.AllowUserToResizeColumns = True
        dtg_actividades_gfic.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        dtg_actividades_gfic.AllowUserToAddRows = False


    End Sub
End Class
