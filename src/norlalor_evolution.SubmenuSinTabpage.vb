Imports DataGridViewAutoFilter

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a submenu button whose Tag holds an id_elemento_general. It loads that element's
    ''' row, its characteristics and its action buttons, finds the SplitContainer on the selected
    ''' tab, and rebuilds Panel1 as a horizontal split. The top half is a two-column table: a
    ''' caption button and an input control for each characteristic, then the action buttons. The
    ''' bottom half is a grid filled by a repository method whose name is read from the element's
    ''' row.
    ''' </summary>
    Sub asignar_evento_dinamico_submenu_sin_tabpage(sender As Button, e As EventArgs)
        ' The Tag is converted implicitly to Int32, so a Tag that is not numeric throws here
        ' before anything is queried.
        Dim id_elemento_general As Int32 = sender.Tag

        Dim Repository_OF As Consultas_OrdenFabricacion = New Consultas_OrdenFabricacion(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim NorlalorWeldingBookRepositoryConsultas As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim datatable_elemento_general As DataTable = NorlalorWeldingBookRepositoryConsultas.consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento_general)
        Dim dt_cuadro_herr As DataTable = NorlalorWeldingBookRepositoryConsultas.GetCaracteristicas(id_elemento_general, "1,2,3,4,5,6")
        Dim datatable_buttons As DataTable = NorlalorWeldingBookRepositoryConsultas.consulta_datatable("SELECT * FROM gstpr_wm_button WHERE id_elemento_general = " & id_elemento_general)
        Dim id_elemento_general_secundario As Int32
        ' Only the last row is kept. If the query returns no rows, the secondary id stays 0.
        For Each fila In datatable_elemento_general.Rows
            id_elemento_general_secundario = fila.item("id_elemento_general_del_secundario")
        Next
        Dim filas_bt As Int32 = 0
        ' Takes the highest "fila" value among the buttons, and the +1 turns that zero-based row
        ' index into a row count. For example, buttons in fila 0 and 2 give 3. With no buttons the
        ' count is still 1, so the table always gets one spare row.
        For Each fila In datatable_buttons.Rows
            filas_bt = IIf(fila("fila") > filas_bt, fila("fila"), filas_bt)
        Next
        filas_bt = filas_bt + 1


        ' Starts as a new, unattached container, so if no tab matches, its Tag is Nothing and the
        ' check below decides whether the method goes on.
        Dim sc_elemento_general As SplitContainer = New SplitContainer
        For Each tp As TabPage In Me.TCInicio.TabPages
            ' A tab is matched by comparing its TabIndex with the selected position. If a tab
            ' holds several SplitContainers, the last one wins, and each of them gets
            ' SplitterDistance 375.
            Select Case tp.TabIndex
                Case Me.TCInicio.SelectedIndex
                    For Each sc_actual As Control In tp.Controls
                        If TypeOf (sc_actual) Is SplitContainer Then
                            sc_elemento_general = sc_actual
                            sc_elemento_general.SplitterDistance = 375
                        End If
                    Next
            End Select
        Next

        ' Stops unless the target container's Tag equals the element's secondary id, so a submenu
        ' only rebuilds the panel of the element it belongs to.
        If Not sc_elemento_general.Tag = id_elemento_general_secundario Then Exit Sub

        sc_elemento_general.Panel1Collapsed = False

        Dim cont_controles As Int32 = sc_elemento_general.Controls.Count
        ' Walks backwards because each Remove shifts the later indexes down. Dispose releases the
        ' old controls' window handles.
        For c = sc_elemento_general.Panel1.Controls.Count - 1 To 0 Step -1
            Dim objeto = sc_elemento_general.Panel1.Controls(c)
            sc_elemento_general.Panel1.Controls.Remove(objeto)
            objeto.Dispose()
        Next

        Dim spl_crear_panel As SplitContainer = New SplitContainer
        spl_crear_panel.Name = sc_elemento_general.Name & "crear_panel"
        spl_crear_panel.Dock = DockStyle.Fill
        spl_crear_panel.Width = sc_elemento_general.Panel1.Width
        spl_crear_panel.Height = sc_elemento_general.Panel1.Height
        spl_crear_panel.Orientation = Orientation.Horizontal
        ' Half of 99% of the outer container's height. For example, a height of 800 gives a split
        ' at 396.
        spl_crear_panel.SplitterDistance = sc_elemento_general.Height * 0.99 / 2

        sc_elemento_general.Panel1.Controls.Add(spl_crear_panel)
        '4. END spl_crear_panel

        '5. TLP_cuadro_herr
        Dim tlp_crear_panel_sc As TableLayoutPanel = New TableLayoutPanel

        tlp_crear_panel_sc.Location = New Point(1, 1)
        tlp_crear_panel_sc.Name = "tlp_" & sc_elemento_general.Name

        tlp_crear_panel_sc.ColumnCount = 2
        ' One row per characteristic plus filas_bt rows for the action buttons, which are placed
        ' after them.
        tlp_crear_panel_sc.RowCount = dt_cuadro_herr.Rows.Count + filas_bt

        tlp_crear_panel_sc.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tlp_crear_panel_sc.AutoSize = AutoSize

        tlp_crear_panel_sc.Tag = id_elemento_general

        For c = 0 To tlp_crear_panel_sc.ColumnCount - 1
            ' Each of the two columns gets half of the top panel's width, fixed at the time this
            ' line runs.
            tlp_crear_panel_sc.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, spl_crear_panel.Panel1.Width / tlp_crear_panel_sc.ColumnCount))
        Next
        For f = 0 To tlp_crear_panel_sc.RowCount - 1
            ' Row height is the panel height divided by the row count, rounded to Int32 with a
            ' minimum of 25. For example, 396 / 20 = 19.8, which rounds to 20 and is raised to 25.
            ' When the minimum applies, scrolling is turned on and right padding equal to the
            ' scrollbar width keeps the scrollbar off column 1.
            Dim altura_fila As Int32 = spl_crear_panel.Panel1.Height / tlp_crear_panel_sc.RowCount
            If altura_fila < 25 Then
                altura_fila = 25
                tlp_crear_panel_sc.AutoScroll = True
                tlp_crear_panel_sc.Padding = New Padding(0, 0, SystemInformation.VerticalScrollBarWidth, 0)
            End If
            tlp_crear_panel_sc.RowStyles.Add(New RowStyle(SizeType.Absolute, altura_fila))
        Next
        tlp_crear_panel_sc.Dock = DockStyle.Fill
        spl_crear_panel.Panel1.Controls.Add(tlp_crear_panel_sc)

        ' c1 is the table row for each characteristic. After the loop it equals the number of
        ' characteristics, which is where the button rows start.
        Dim c1 As Int32 = 0
        For Each fila In dt_cuadro_herr.Rows
            Dim bt_cuadro_herr As Button = New Button
            ' Column 0 gets a caption button. The last argument is 1 when the type id's text is a
            ' substring of "1,5,6": 1, 5 and 6 match, while 10 does not.
            bt_cuadro_herr = crear_cuadro_herramienta(5, "bt" & fila("cod_caracteristica"), fila("cod_caracteristica"), 0, IIf("1,5,6".Contains(fila("id_tipo_caracteristica")), 1, 0))
            AddHandler bt_cuadro_herr.Click, AddressOf seleccionar_boton
            tlp_crear_panel_sc.Controls.Add(bt_cuadro_herr, 0, c1)

            Dim obj_actual = New Object
            ' The input control's kind comes from id_cuadro_herramienta. A null addhandler is
            ' passed as "0", which the Tag checks below treat as "no handler".
            obj_actual = crear_cuadro_herramienta(fila("id_cuadro_herramienta"), "cb" & fila("cod_caracteristica"), fila("cod_caracteristica"), IIf(IsDBNull(fila("addhandler")), "0", fila("addhandler")), IIf("1,5,6".Contains(fila("id_tipo_caracteristica")), 1, 0))
            If TypeOf (obj_actual) Is ComboBox Then

                Dim dt_cb As DataTable = New DataTable
                ' A combo box is only filled when the characteristic names a lookup table. The
                ' first space-separated word of the container's name is passed along with the
                ' filter fields.
                If Not IsDBNull(fila("tabla_caracteristica")) Then
                    Dim cb As ComboBox = obj_actual
                    dt_cb = datatable_caracteristicas(fila("tabla_caracteristica"), fila("campoid"), fila("campo_nombre"), fila("filtro_asunto"), sc_elemento_general.Name.Split(" ")(0), fila("filtro_isometrico"), -1)
                    cargar_combobox(cb, dt_cb)
                    ' The change handler is attached only when the control's Tag is not "0". The
                    ' same rule applies to the date picker and text box branches.
                    If cb.Tag <> "0" Then AddHandler cb.SelectedIndexChanged, AddressOf asignar_evento_dinamico_combobox
                    obj_actual = cb
                End If
            ElseIf TypeOf (obj_actual) Is DateTimePicker Then
                Dim dtp As DateTimePicker = obj_actual
                If dtp.Tag <> "0" Then AddHandler dtp.ValueChanged, AddressOf asignar_evento_dinamico_datetimepicker
                obj_actual = dtp
            ElseIf TypeOf (obj_actual) Is TextBox Then
                Dim txt As TextBox = obj_actual
                If txt.Tag <> "0" Then AddHandler txt.TextChanged, AddressOf asignar_evento_dinamico_textbox
                obj_actual = txt
            End If

            ' The input control sits beside its caption in column 1, on the same row.
            tlp_crear_panel_sc.Controls.Add(obj_actual, 1, c1)
            c1 = c1 + 1
        Next
        ' Called with the same "crear_panel" key that remesa_pintura and
        ' remesa_tratamiento_termico later pass to caracteristicas_activadas.
        reset_parametros("crear_panel")

        '5.2 Usar botones para buttons
        For Each fila In datatable_buttons.Rows
            Dim bt_cuadro_herr As Button = New Button
            ' For action buttons, the Tag is overwritten with the row's addhandler value right
            ' after creation, and asignar_evento_dinamico_button receives the click. Position is
            ' the row's own column at c1 + fila: with 4 characteristics, a button at fila 1 lands
            ' in row 5.
            bt_cuadro_herr = crear_cuadro_herramienta(5, fila("name_button"), fila("cod_button"), id_elemento_general, 1)
            bt_cuadro_herr.Tag = fila("addhandler")
            AddHandler bt_cuadro_herr.Click, AddressOf asignar_evento_dinamico_button
            tlp_crear_panel_sc.Controls.Add(bt_cuadro_herr, fila("columna"), c1 + fila("fila"))
        Next

        '5.2 DTG DATA
        Dim DtB_clase_secundario As DataTable = New DataTable
        For Each fila In datatable_elemento_general.Rows
            Dim NorlalorWeldingBookRepositoryConsultas_hijo As ConsultasNorlalorWeldingBook = NorlalorWeldingBookRepositoryConsultas
            ' CallByName invokes the repository method named in addhandler_clase, passing
            ' BT_asunto.Tag, and consulta_datatable runs its result. With several element rows,
            ' only the last result is kept.
            DtB_clase_secundario = NorlalorWeldingBookRepositoryConsultas_hijo.consulta_datatable(CallByName(NorlalorWeldingBookRepositoryConsultas, fila("addhandler_clase"), CallType.Method, BT_asunto.Tag))
        Next

        For i As Int32 = spl_crear_panel.Panel2.Controls.Count - 1 To 0 Step -1
            Dim objeto = spl_crear_panel.Panel2.Controls(i)
            spl_crear_panel.Panel2.Controls.Remove(objeto)
        Next
        ' The grid binds through a BindingSource rather than straight to the table.
        Dim bs_clase_secundario As BindingSource = New BindingSource
        bs_clase_secundario.DataSource = DtB_clase_secundario

        Dim dt_clase_principal As DataGridView = New DataGridView
        dt_clase_principal.Name = "dtg" & spl_crear_panel.Name
        dt_clase_principal.Tag = spl_crear_panel.Tag
        Dim formato_dtg_clase As Int32
        ' The last element row decides the format code that formato_dtg applies to the grid.
        For Each fila In datatable_elemento_general.Rows
            formato_dtg_clase = fila("formato_dtg_clase")
        Next
        formato_dtg(formato_dtg_clase, dt_clase_principal)

        ' Each column of the result becomes an auto-filter text box column bound by name through
        ' DataPropertyName.
        For Each columna As DataColumn In DtB_clase_secundario.Columns
            Dim dgvAutoFilterColumn = New DataGridViewAutoFilter.DataGridViewAutoFilterTextBoxColumn
            dgvAutoFilterColumn.DataPropertyName = columna.ColumnName
            dgvAutoFilterColumn.Name = columna.ColumnName
            dgvAutoFilterColumn.HeaderText = columna.ColumnName
            ' Hides any column whose name is a substring of "Nombre", so "Nombre" is hidden and so
            ' is a column named "Nom".
            If "Nombre".Contains(columna.ColumnName) Then dgvAutoFilterColumn.Visible = False

            dt_clase_principal.Columns.AddRange(dgvAutoFilterColumn)
        Next

        ' The data source is set after the columns are added, so the rows fill the auto-filter
        ' columns.
        dt_clase_principal.DataSource = bs_clase_secundario
        spl_crear_panel.Panel2.Controls.Add(dt_clase_principal)

        dt_clase_principal.Dock = DockStyle.Fill
        dt_clase_principal.BorderStyle = BorderStyle.Fixed3D
        dt_clase_principal.AllowUserToResizeColumns = True
        dt_clase_principal.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dt_clase_principal.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Handles the paint batch button. It reads the "Nombre" combo box among the ComboBoxes under
    ''' the button's parent, inserts a new paint record for the current asunto if the name does not
    ''' exist yet, and then stores the characteristics activated in the panel against that paint id,
    ''' using element general 11.
    ''' </summary>
    Sub remesa_pintura(sender As Button, e As EventArgs)
        Dim NorlalorWeldingBookRepositoryInsert As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim NorlalorWeldingBookRepositoryConsulta As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_asunto_actual As Int32 = BT_asunto.Tag
        Dim nombre_pintura As String
        Dim id_pintura As Int32
        Dim cb_nombre_pintura As ComboBox
        ' If several combo boxes have "Nombre" in their name, the last one sets the name and id.
        ' If none do, both stay unset.
        For Each objeto In Me.ObtenerControles(Of ComboBox)(sender.Parent)
            If objeto.Name.Contains("Nombre") Then
                cb_nombre_pintura = objeto
                nombre_pintura = cb_nombre_pintura.Text
                ' Cancels with a message when the combo box text is empty or its selected text is
                ' "0".
                If cb_nombre_pintura.SelectedText = "0" Or cb_nombre_pintura.Text = "" Then
                    MsgBox("Seleccione " & "Nombre" & ". Proceso cancelado")
                    Exit Sub
                Else
                    ' SelectedValue is converted implicitly to Int32. This id is used when the
                    ' name already exists.
                    id_pintura = cb_nombre_pintura.SelectedValue
                End If
            End If
        Next

        If Not existe_remesa_pintura(nombre_pintura, id_asunto_actual) Then
            ' Doubles backslashes first and then single quotes, so the name fits inside a quoted
            ' SQL literal: a'b\c becomes a''b\\c.
            Dim nombre_pintura_sql As String = Replace(Replace(nombre_pintura, "\", "\\"), "'", "''")
            ' ejecutar_insert returns the new row's id, which replaces the id read from the combo
            ' box.
            id_pintura = NorlalorWeldingBookRepositoryInsert.ejecutar_insert("INSERT INTO gstpr_wm_pintura (cod_pintura, id_asunto, f_crear, e_crear) VALUES ('" & nombre_pintura_sql & "', " & id_asunto_actual & ", Now(), " & _auth_id & ");", "gstpr_wm_pintura")
            ' Reloads the combo box so the new record is listed, then selects it by that id.
            cargar_combobox(cb_nombre_pintura, NorlalorWeldingBookRepositoryConsulta.consulta_datatable("SELECT id_pintura as codigo, cod_pintura as nombre FROM gstpr_wm_pintura WHERE f_eliminar IS NULL AND id_asunto = " & id_asunto_actual))
            cb_nombre_pintura.SelectedValue = id_pintura
        End If

        Dim dt_cuadro_herr As DataTable = New DataTable
        ' Reads the characteristic list of element general 11, the same element whose controls
        ' carry these cod_caracteristica names.
        dt_cuadro_herr = NorlalorWeldingBookRepositoryConsulta.GetCaracteristicas(11, "1,2,3,4,5,6")
        For Each fila In dt_cuadro_herr.Rows
            Dim id_carac As Int32 = fila("id_caracteristica")
            ' The "crear_panel" key matches the one passed to reset_parametros when the panel was
            ' built. The value is expected as first_second. An empty value or "_" means nothing
            ' was set, and the two halves are passed as separate arguments; for example, "3_x"
            ' gives "3" and "x".
            Dim acti As String = caracteristicas_activadas(fila("cod_caracteristica"), "crear_panel")
            Dim tipo_caracteristica As Int32 = fila("id_tipo_caracteristica")
            If acti <> "" And acti <> "_" Then NorlalorWeldingBookRepositoryInsert.wm_anadir_caracteristicas(11, id_pintura, id_carac, acti.Split("_")(0), acti.Split("_")(1), tipo_caracteristica)
        Next
        dt_cuadro_herr = Nothing
    End Sub
    ''' <summary>
    ''' Same flow as remesa_pintura, but for heat treatment records. It uses table
    ''' gstpr_wm_tratamiento_termico and element general 12.
    ''' </summary>
    Sub remesa_tratamiento_termico(sender As Button, e As EventArgs)
        Dim NorlalorWeldingBookRepositoryInsert As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim NorlalorWeldingBookRepositoryConsulta As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_asunto_actual As Int32 = BT_asunto.Tag
        Dim nombre_tratamiento_termico As String
        Dim id_tratamiento_termico As Int32
        Dim cb_nombre_tratamiento_termico As ComboBox
        For Each objeto In Me.ObtenerControles(Of ComboBox)(sender.Parent)
            If objeto.Name.Contains("Nombre") Then
                cb_nombre_tratamiento_termico = objeto
                nombre_tratamiento_termico = cb_nombre_tratamiento_termico.Text
                ' Cancels with a message when the combo box text is empty or its selected text is
                ' "0".
                If cb_nombre_tratamiento_termico.SelectedText = "0" Or cb_nombre_tratamiento_termico.Text = "" Then
                    MsgBox("Seleccione " & "Nombre" & ". Proceso cancelado")
                    Exit Sub
                Else
                    id_tratamiento_termico = cb_nombre_tratamiento_termico.SelectedValue
                End If
            End If
        Next

        If Not existe_remesa_tratamiento_termico(nombre_tratamiento_termico, id_asunto_actual) Then
            ' Escapes backslashes and then single quotes for the quoted SQL literal, as in
            ' remesa_pintura.
            Dim nombre_tratamiento_termico_sql As String = Replace(Replace(nombre_tratamiento_termico, "\", "\\"), "'", "''")
            id_tratamiento_termico = NorlalorWeldingBookRepositoryInsert.ejecutar_insert("INSERT INTO gstpr_wm_tratamiento_termico (cod_tratamiento_termico, id_asunto, f_crear, e_crear) VALUES ('" & nombre_tratamiento_termico_sql & "', " & id_asunto_actual & ", Now(), " & _auth_id & ");", "gstpr_wm_tratamiento_termico")
            cargar_combobox(cb_nombre_tratamiento_termico, NorlalorWeldingBookRepositoryConsulta.consulta_datatable("SELECT id_tratamiento_termico as codigo, cod_tratamiento_termico as nombre FROM gstpr_wm_tratamiento_termico WHERE f_eliminar IS NULL AND id_asunto = " & id_asunto_actual))
            cb_nombre_tratamiento_termico.SelectedValue = id_tratamiento_termico
        End If

        Dim dt_cuadro_herr As DataTable = New DataTable
        dt_cuadro_herr = NorlalorWeldingBookRepositoryConsulta.GetCaracteristicas(12, "1,2,3,4,5,6")
        For Each fila In dt_cuadro_herr.Rows
            Dim id_carac As Int32 = fila("id_caracteristica")
            Dim acti As String = caracteristicas_activadas(fila("cod_caracteristica"), "crear_panel")
            Dim tipo_caracteristica As Int32 = fila("id_tipo_caracteristica")
            ' Stores each characteristic whose activation value is neither empty nor "_", split at
            ' the underscore into its two parts.
            If acti <> "" And acti <> "_" Then NorlalorWeldingBookRepositoryInsert.wm_anadir_caracteristicas(12, id_tratamiento_termico, id_carac, acti.Split("_")(0), acti.Split("_")(1), tipo_caracteristica)
        Next
        dt_cuadro_herr = Nothing
    End Sub
End Class
