Imports System.Security

Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports System.Data
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.ComponentModel

Imports DataGridViewAutoFilter

Imports System.Net.Mail
Imports System.Net.Mime.MediaTypeNames

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form


    'REPOSITORIO DE DATAGRIDVIEWS
    Public Function seleccinar_datagridview_activo() As DataGridView
        ' The lookup starts from a new, unparented SplitContainer, so when no tab page matches,
        ' the method returns an empty DataGridView instead of Nothing.
        Dim splitc_activo As New SplitContainer

        ' A tab page counts as active when its TabIndex property equals TCInicio.SelectedIndex.
        ' The pages are matched by that property value, not by their position in the TabPages
        ' collection.
        For Each tab_page As TabPage In TCInicio.TabPages
            With tab_page
                If .TabIndex = TCInicio.SelectedIndex Then
                    ' Only direct children of the active page are checked. If the page holds
                    ' several SplitContainers, each match overwrites the previous one, so the last
                    ' one in Controls order wins.
                    For Each splitc As Control In .Controls

                        If TypeOf splitc Is SplitContainer Then
                            splitc_activo = splitc
                        End If

                    Next

                End If
            End With
        Next

        Dim data_activo As New DataGridView
        ' Only direct children of Panel2 are searched, and the last DataGridView found wins. A
        ' grid nested deeper inside Panel2 is not found.
        For Each tablae As Control In splitc_activo.Panel2.Controls
            If TypeOf tablae Is DataGridView Then
                data_activo = tablae
            End If
        Next

        ' When nothing matched, the result is a fresh grid with no rows. Callers that loop over
        ' its SelectedRows then do nothing.
        Return data_activo

    End Function
    'REPOSITORIO DE SPLITCONTAINERS
    Public Function seleccinar_splitcontainer_activo() As SplitContainer

        ' The search is the same as the first half of seleccinar_datagridview_activo. If no
        ' SplitContainer is found, a new unparented one is returned, and writes to it affect
        ' nothing on screen.
        Dim splitc_activo As New SplitContainer
        For Each tab_page As TabPage In TCInicio.TabPages
            With tab_page
                If .TabIndex = TCInicio.SelectedIndex Then
                    For Each tab_cont As Control In .Controls

                        If TypeOf tab_cont Is SplitContainer Then
                            splitc_activo = tab_cont
                        End If
                    Next
                End If
            End With
        Next
        Return splitc_activo

    End Function
    '#####################################################  ##################################################################
    '#####################################################ENDS##################################################################
    '#####################################################  ##################################################################

    Public Sub Marcar_end()
        ' The query object is built from the form-level ids. Here it is used only to load the list
        ' of tests that becomes the button grid.
        Dim query As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim splitc_principal_activo As New SplitContainer

        splitc_principal_activo = seleccinar_splitcontainer_activo()
        ' The splitter distance is set before the Tag check, so the active split container gets it
        ' even when the method exits early.
        splitc_principal_activo.SplitterDistance = 375

        Dim pesta_vacio As Integer = splitc_principal_activo.Tag
        ' The side panel is only built for a split container whose Tag is 3. For any other Tag the
        ' method leaves right after moving the splitter.
        If splitc_principal_activo.Tag <> 3 Then
            Exit Sub
        End If

        ' Panel1 is expanded before it is rebuilt, so the new controls are visible. The widths and
        ' heights read from Panel1 below come from the expanded panel.
        splitc_principal_activo.Panel1Collapsed = False
        Dim n_panel1 = splitc_principal_activo.Controls.Count

        '##################################################################################################################
        '#                           L I M P I A R   C O N T R O L E S   P A N E L   L A T E R A L   I Z Q U I                #
        '##################################################################################################################
        For f As Integer = splitc_principal_activo.Panel1.Controls.Count - 1 To 0 Step -1
            ' Controls are removed from the last index down to 0. This keeps the remaining indices
            ' valid while the collection shrinks.
            Dim elemt As Control = splitc_principal_activo.Panel1.Controls(f)
            splitc_principal_activo.Panel1.Controls.Remove(elemt)
        Next
        '##################################################################################################################
        '# S P L I T - C O N T A I N E R   '1'                                                                              #
        '##################################################################################################################
        Dim splitc_marcar_end = New SplitContainer
        ' The name ends in "_marcar_end", and the test grid below is named "tlp_" plus this name.
        ' button_marcar and button_desmarcar find that grid by looking for "marcar_end" in control
        ' names.
        splitc_marcar_end.Name = (splitc_principal_activo.Name + "_marcar_end")
        splitc_marcar_end.Dock = DockStyle.Fill
        ' Width and Height are copied from Panel1 before the control is parented. This lets the
        ' SplitterDistance below be computed from a known height.
        splitc_marcar_end.Width = splitc_principal_activo.Panel1.Width
        splitc_marcar_end.Height = splitc_principal_activo.Panel1.Height
        splitc_marcar_end.Orientation = Orientation.Horizontal
        ' The top panel gets about a third of the height. For example, a height of 600 gives 600 *
        ' 0.99 / 3 = 198.
        splitc_marcar_end.SplitterDistance = (splitc_marcar_end.Height * 0.99) / 3
        splitc_principal_activo.Panel1.Controls.Add(splitc_marcar_end)

        '###Table_layout_panel para ensayos
        Dim endq As New DataTable
        ' Every row of gstpr_wm_end becomes one button; no filter is applied.
        endq = query.consulta_datatable("SELECT * FROM gstpr_wm_end ")

        'Crear Table layout panel
        Dim tlp_end As TableLayoutPanel = New TableLayoutPanel
        tlp_end.Location = New System.Drawing.Point(1, 1)
        tlp_end.Name = ("tlp_" + splitc_marcar_end.Name)
        tlp_end.ColumnCount = 4
        ' Rows are floor(n / 4) + 1. For 10 tests that is floor(2.5) + 1 = 3 rows, which holds 4 +
        ' 4 + 2 buttons. For 8 tests it is also 3, leaving the last row empty, and with no tests
        ' there is still 1 row.
        tlp_end.RowCount = Math.Floor((endq.Rows.Count / tlp_end.ColumnCount)) + 1
        tlp_end.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ' The unqualified AutoSize on the right-hand side resolves to the form's own property, so
        ' the panel takes the form's AutoSize value.
        tlp_end.AutoSize = AutoSize

        '#agregar a col y row controles col= tlp_end.ColumnCount y row= tlp_end.RowCount
        For col As Integer = 0 To tlp_end.ColumnCount - 1
            'Se calcula aprox el columnstyle es de solo lectura
            tlp_end.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, splitc_marcar_end.Panel1.Width / tlp_end.ColumnCount))
            '=splitcontainer achura dividido por cantidad de columnas a agregar
        Next
        '#agregar a col y row controles
        For row As Integer = 0 To tlp_end.RowCount - 1
            Dim alt_div_tlp_end As Integer
            ' Each row gets an equal absolute share of Panel1's height, rounded on assignment to
            ' Integer. For example, a height of 198 over 3 rows gives 66 per row.
            alt_div_tlp_end = splitc_marcar_end.Panel1.Height / tlp_end.RowCount
            tlp_end.RowStyles.Add(New RowStyle(SizeType.Absolute, alt_div_tlp_end))
        Next

        ' The column widths were fixed from Panel1's width before docking. Filling the panel
        ' afterwards does not recompute them; for example, a width of 372 gives four columns of
        ' 93.
        tlp_end.Dock = DockStyle.Fill
        splitc_marcar_end.Panel1.Controls.Add(tlp_end)

        '#agregar botones
        Dim cont_end = 0
        Dim cont_col = 0

        For Each ens_ As DataRow In endq.Rows
            ' crear_cuadro_herramienta supplies the button that replaces this new one. The button
            ' is named "bt" plus id_end, and the marcar and desmarcar methods read that id back
            ' out of the name.
            Dim bt_end As New Button
            '#se crea elboton
            bt_end = (crear_cuadro_herramienta(5, "bt" & ens_.Item("id_end"), (ens_.Item("cod_end")), 0, 1))
            '### agregar el button a la celda de la tlp
            AddHandler bt_end.Click, AddressOf seleccionar_boton
            ' Each button goes into the cell at its current column and row before the counters
            ' advance.
            tlp_end.Controls.Add(bt_end, cont_col, cont_end)
            ' Once column 3 is filled, the column resets to 0 and the row advances. For example,
            ' the fifth button (index 4) lands in column 0, row 1.
            If cont_col < tlp_end.ColumnCount - 1 Then
                cont_col = cont_col + 1
                cont_end = cont_end
            Else
                cont_col = 0
                cont_end = cont_end + 1
            End If
            '_________________________________________________

        Next

        '##################################################################################################################
        '# S P L I T - C O N T A I N E R   '2'                                                                              #
        '##################################################################################################################
        '##################################################################################################################
        '################### LIMPIAR CONTROLES PANEL LATERAL IZQUIERDO ####################################################
        '##################################################################################################################

        For f As Integer = splitc_marcar_end.Panel2.Controls.Count - 1 To 0 Step -1
            Dim elemt As Control = splitc_marcar_end.Panel2.Controls(f)
            splitc_marcar_end.Panel2.Controls.Remove(elemt)
        Next

        '###############################################################################################################################
        Dim splitc_marcar_2end = New SplitContainer
        ' This name ends in "_marcar_2end", which does not contain "marcar_end". Because of that,
        ' the lookups in button_marcar and button_desmarcar never pick the action-button grid
        ' instead of the test grid.
        splitc_marcar_2end.Name = (splitc_principal_activo.Name + "_marcar_2end")
        splitc_marcar_2end.Dock = DockStyle.Fill
        ' The size is taken from the principal Panel1, not from the Panel2 that hosts it. For a
        ' height of 600 the splitter lands at 600 * 0.99 / 5 = 118.8, which becomes 119 as an
        ' Integer.
        splitc_marcar_2end.Width = splitc_principal_activo.Panel1.Width
        splitc_marcar_2end.Height = splitc_principal_activo.Panel1.Height
        splitc_marcar_2end.Orientation = Orientation.Horizontal
        splitc_marcar_2end.SplitterDistance = (splitc_marcar_2end.Height * 0.99) / 5
        splitc_marcar_end.Panel2.Controls.Add(splitc_marcar_2end)

        '###Table_layout_panel para botones de marcar y desmarcar
        '-###################################
        Dim tlp_botones_ene As TableLayoutPanel = New TableLayoutPanel
        tlp_botones_ene.Location = New System.Drawing.Point(1, 1)
        tlp_botones_ene.Name = ("tlp_" + splitc_marcar_2end.Name)
        ' The layout is one row of three equal columns, one for each action button added below.
        tlp_botones_ene.ColumnCount = 3
        tlp_botones_ene.RowCount = 1
        tlp_botones_ene.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tlp_botones_ene.AutoSize = AutoSize

        '#agregar a col y row controles col= tlp_botones_ene.ColumnCount y row= tlp_botones_ene.RowCount
        For col As Integer = 0 To tlp_botones_ene.ColumnCount - 1
            'Se calcula aprox el columnstyle es de solo lectura
            tlp_botones_ene.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, splitc_marcar_2end.Panel1.Width / tlp_botones_ene.ColumnCount))
            '=splitcontainer achura dividido por cantidad de columnas a agregar
        Next
        '#agregar a col y row controles
        For row As Integer = 0 To tlp_botones_ene.RowCount - 1
            Dim alt_div_tlp_botones_ene As Integer
            alt_div_tlp_botones_ene = splitc_marcar_2end.Panel1.Height / tlp_botones_ene.RowCount
            tlp_botones_ene.RowStyles.Add(New RowStyle(SizeType.Absolute, alt_div_tlp_botones_ene))
        Next
        tlp_botones_ene.Dock = DockStyle.Fill
        splitc_marcar_2end.Panel1.Controls.Add(tlp_botones_ene)
        '########################
        Dim boton_marcar_ene = New Button
        ' These action buttons are named "btbt_..." and live outside the test grid, so the id
        ' parsing in button_marcar never sees them.
        boton_marcar_ene = (crear_cuadro_herramienta(5, "btbt_marcar", "MARCAR", 0, 1))
        AddHandler boton_marcar_ene.Click, AddressOf button_marcar
        tlp_botones_ene.Controls.Add(boton_marcar_ene, 0, 0)

        Dim boton_desmarcar_ene = New Button
        boton_desmarcar_ene = (crear_cuadro_herramienta(5, "btbt_desmarcar", "DESMARCAR", 0, 1))
        AddHandler boton_desmarcar_ene.Click, AddressOf button_desmarcar
        tlp_botones_ene.Controls.Add(boton_desmarcar_ene, 1, 0)

        Dim boton_resetear_parametros = New Button
        boton_resetear_parametros = (crear_cuadro_herramienta(5, "btn_reset_parametros", "RESETEAR PARAMETROS", 0, 1))
        ' The reset button is wired to limpiar_parametros_marcar_end.
        AddHandler boton_resetear_parametros.Click, AddressOf limpiar_parametros_marcar_end
        tlp_botones_ene.Controls.Add(boton_resetear_parametros, 2, 0)
        '########################

    End Sub
    '#####################################################  ##################################################################
    '#####################################################   ##################################################################

    '#################################################################################################################################################################################################################################################
    '#################################################################################################################################################################################################################################################
    '#################################################################################################################################################################################################################################################
    '#################################################################################################################################################################################################################################################
    Public Sub button_marcar()

        ' query is used for the block and state lookups, and insert for the writes.
        Dim query As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Try

            Dim id_tramo, id_end As Integer
            Dim tlp_end_marcar As New TableLayoutPanel

            ' The controls of the selected tab are scanned, and the last TableLayoutPanel whose
            ' name contains "marcar_end" is kept. If none is found, the empty new panel has no
            ' buttons, so nothing is inserted.
            For Each tb As TableLayoutPanel In ObtenerControles(Of TableLayoutPanel)(TCInicio.TabPages(TCInicio.SelectedIndex))
                If TypeOf tb Is TableLayoutPanel And tb.Name.Contains("marcar_end") Then tlp_end_marcar = tb
            Next

            Dim dtg_activo_marcar As New DataGridView
            ' The grid comes from Panel2 of the active split container; its selected rows are the
            ' joints to mark.
            dtg_activo_marcar = seleccinar_datagridview_activo()

            ' This starts at 0 and remembers only the last joint whose parent state was refreshed.
            ' It prevents estado_padre_end from running once per inserted test of the same joint.
            Dim id_tramo_padre_actualizado As Integer

            ' Each selected row is handled separately, and its id comes from the id_union cell.
            For Each celda In dtg_activo_marcar.SelectedRows
                '###################################################################################
                '###################################################################################       
                '#REQUE1
                id_tramo = dtg_activo_marcar.Rows(celda.Index).Cells("id_union").Value
                Dim bloqueo_req1, bloq_10 As String


                ' Bloque ENSAYOS
                bloqueo_req1 = ConsultaBloqueo(3, id_tramo, 2, "gstpr_wm_estados_ensayos", "id_estado_ensayo")
                If bloqueo_req1 <> "" Then
                    MsgBox(bloqueo_req1, , "ACCION CANCELADA POR BLOQUEO")
                Else

                    ' Every test button whose Tag is 1 is applied to every joint. For example, 2
                    ' selected rows and 3 tagged buttons can give up to 6 inserts.
                    For Each boton_act In ObtenerControles(Of Button)(tlp_end_marcar)
                        If TypeOf boton_act Is Button And boton_act.Tag = 1 Then
                            Dim sus_boton_act As Button = boton_act
                            ' A name such as "bt12" splits on "t" into {"b", "12"}. Element 1
                            ' becomes id_end through the conversion to Integer.
                            id_end = (sus_boton_act.Name.Split("t")(1))


                            ' A result of 0 from existe_requerido means the joint does not yet
                            ' require this test. Existing pairs are skipped with no message.
                            If existe_requerido(id_tramo, id_end) = 0 Then
                                Dim id_end_requerido As Integer
                                ' The value returned by ejecutar_insert is used as the new
                                ' requirement's id for the state and block calls that follow.
                                id_end_requerido = insert.ejecutar_insert("INSERT INTO gstpr_wm_end_requeridos (id_union, id_end, f_crear, e_crear) VALUES (" & id_tramo & ", " & id_end & ", Now(), " & _auth_id & ");", "gstpr_wm_end_requeridos")


                                ' REPORTE
                                bloq_10 = ConsultaBloqueo(15, id_end_requerido, 2, "gstpr_wm_estados_end_requerido", "id_estado_end_requerido")
                                If bloq_10 = "" Then

                                    insert.wm_anadir_estado_secundario(15, id_end_requerido, 2, 0)
                                    ' Because only the last refreshed joint is remembered, a
                                    ' joint's parent state is recomputed once after its first
                                    ' successful insert.
                                    If id_tramo <> id_tramo_padre_actualizado Then
                                        query.estado_padre_end(id_tramo)
                                        id_tramo_padre_actualizado = id_tramo
                                    End If
                                Else
                                    ' When the requirement is blocked, its inserted row stays in
                                    ' place but gets no secondary state, and the message is shown.
                                    MsgBox(bloq_10, , "ACCION CANCELADA POR BLOQUEO")
                                End If

                            End If

                        End If

                    Next

                End If

                '###################################################################################
                '###################################################################################

            Next
            ' The grid is reloaded once after all rows, using the selected tab's Tag, Text and
            ' Name.
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)

        Catch ex As Exception

            ' Any exception stops the remaining rows. Inserts already executed stay in the
            ' database, and the message is built from the VB Err object.
            MsgBox("Error numero: " + Err.Number.ToString + Err.Description)
        End Try

    End Sub

    Public Sub button_desmarcar()
        ' This method follows the same lookup of the test grid and active data grid as
        ' button_marcar, but it removes requirements instead of adding them.
        Dim query As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Try

            Dim id_tramo, id_end As Integer
            Dim tlp_end_marcar As New TableLayoutPanel

            For Each tb As TableLayoutPanel In ObtenerControles(Of TableLayoutPanel)(TCInicio.TabPages(TCInicio.SelectedIndex))
                If TypeOf tb Is TableLayoutPanel And tb.Name.Contains("marcar_end") Then tlp_end_marcar = tb
            Next

            Dim dtg_activo_marcar As New DataGridView
            dtg_activo_marcar = seleccinar_datagridview_activo()

            For Each celda In dtg_activo_marcar.SelectedRows
                '###################################################################################
                '###################################################################################       
                '#REQUE1
                id_tramo = dtg_activo_marcar.Rows(celda.Index).Cells("id_union").Value

                For Each boton_act In ObtenerControles(Of Button)(tlp_end_marcar)
                    If TypeOf boton_act Is Button And boton_act.Tag = 1 Then
                        Dim sus_boton_act As Button = boton_act
                        ' The test id is parsed from the button name in the same way as in
                        ' button_marcar, for example "bt7" gives 7.
                        id_end = (sus_boton_act.Name.Split("t")(1))


                        ' The value is used below as an id_end_requerido, so a non-zero result
                        ' names the existing requirement for this joint and test.
                        Dim existe_req = existe_requerido(id_tramo, id_end)
                        If existe_req <> 0 Then

                            Dim estado_id As Integer
                            ' The state id is fetched as a string and converted to Integer on
                            ' assignment.
                            estado_id = query.consulta_string("SELECT id_estado_end_requerido FROM gstpr_wm_datos_estados_end_requerido 
WHERE id_end_requerido = " & existe_req & ";", "id_estado_end_requerido")
                            ' A state above 3 stops the whole method, not just this pair. Soft
                            ' deletes already done for earlier rows or buttons remain, and the
                            ' parent state and grid are refreshed before leaving.
                            If estado_id > 3 Then
                                MsgBox("El ensayo esta realizado, no se puede eliminar.Proceso Cancelado")
                                query.estado_padre_end(id_tramo)
                                actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
                                Exit Sub
                            End If

                            ' eliminar end
                            insert.ejecutar_update("UPDATE gstpr_wm_end_requeridos SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE id_end_requerido = " & existe_req & "; 
UPDATE gstpr_wm_datos_estados_end_requerido SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE id_end_requerido = " & existe_req & ";")

                        End If


                    End If
                Next

                ' The parent state is recomputed for every selected joint, even when none of its
                ' tests were removed.
                query.estado_padre_end(id_tramo)


            Next
            ' After the loop, the grid is reloaded from the selected tab's Tag, Text and Name.
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)

        Catch ex As Exception

            MsgBox("Error numero: " + Err.Number.ToString + Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' The handler reads the record type from the parent container's Tag and takes the record name
    ''' from that container's combo box. It creates the record if it does not exist, then stores the
    ''' active characteristics against it.
    ''' </summary>
    Public Sub crear_remesa_end(sender As System.Windows.Forms.Button, e As System.EventArgs)

        '# guarda el *id_elemento_general, al pertenecer el boton a un table_layout_panel y estos a un control entonces utiliza el siguietne codigo pra obtener el control al q pertenece
        Dim id_elemento_general As Integer = sender.Parent.Tag
        '## se instancia objeto tipo consulsa
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' Besides this query object, insert is used for every write the method makes.
        Dim query As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' captar el id elemento general" q identifica el formulario q se desea crear. de la tabla 
        Dim dt_elemento_general As DataTable = query.consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales" & " WHERE id_elemento_general = " & id_elemento_general)
        'el tag del boton de asunto tiene el id de asunto
        Dim id_asunto As Integer = BT_asunto.Tag
        'VARIABLES dt_elemento_general
        Dim tabla_e_general, tabla_campo_id, tabla_campo_cod_id As String
        Dim id_ As Integer

        For Each ee As DataRow In dt_elemento_general.Rows
            tabla_e_general = ee.Item("tabla_elemento_general")
            tabla_campo_id = ee.Item("campo_id")
            ' The code column name is derived from the id column by replacing "id_" with "cod_".
            ' For example, "id_x" becomes "cod_x", and every "id_" occurrence in the name is
            ' replaced.
            tabla_campo_cod_id = ee.Item("campo_id").ToString.Replace("id_", "cod_")
        Next

        'VARIABLES NuevoNombre
        Dim cmb As ComboBox = Nothing
        Dim NuevoNombre As String
        '#- Obtener controles
        For Each cstxt As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            If cstxt.Name.Contains("Nombre") Then
                cmb = cstxt
                NuevoNombre = cmb.Text
                If cmb.SelectedText = "0" Or cmb.Text = "" Then
                    MsgBox("Seleccione Nombre. Proceso cancelado")
                    Exit Sub
                End If

                ' SelectedValue is taken as the existing record's id. Text typed without a
                ' matching list item leaves SelectedValue as Nothing, which converts to 0.
                id_ = cmb.SelectedValue
            End If
        Next

        'Consultas de características
        Dim caract_general As New DataTable
        ' The characteristics are loaded before branching because both the new-record and
        ' existing-record paths store them.
        caract_general = query.GetCaracteristicas(id_elemento_general, "1,2,3,4,5,6")

        '#si no existe el codigo (id_, id_asunto, id_elemento_general) se crea uno nuevo
        If existe_cod(id_, id_asunto, id_elemento_general) = False Then

            ' Only Yes continues; No and Cancel leave without inserting anything.
            If MsgBox("Es correcto el Nombre de la remesa, " + NuevoNombre + ")", MsgBoxStyle.YesNoCancel, vbNullString) = MsgBoxResult.Yes Then

                ' Backslashes are doubled and single quotes doubled so the name fits a MySQL
                ' string literal. For example, O'Neil\A becomes O''Neil\\A.
                Dim nombre_sql As String = Replace(Replace(NuevoNombre, "\", "\\"), "'", "''")

                '@@ INSERT SI ELNOMBRE ES NUEVO
                id_ = insert.ejecutar_insert("INSERT " + tabla_e_general + " (" + tabla_campo_cod_id + ", id_asunto, f_crear, e_crear) VALUES ('" & nombre_sql & "', " & id_asunto & ", Now(), " & _auth_id & ");", tabla_e_general)

                ' The combo box is reloaded with the non-deleted records of this asunto, so the
                ' new record can be selected by its id on the next line.
                cargar_combobox(cmb, query.consulta_datatable("SELECT l." & tabla_campo_id & " as codigo, l." & tabla_campo_cod_id & " as nombre FROM " & tabla_e_general & " as l WHERE l.f_eliminar IS NULL AND l.id_asunto = " & id_asunto))
                cmb.SelectedValue = id_


            Else
                Exit Sub
            End If

            'Agregar Carateristicas
            For Each esp_carac As DataRow In caract_general.Rows
                Dim id_caracteristica As Integer = esp_carac.Item("id_caracteristica")
                ' caracteristicas_activadas returns an "a_b" string whose two parts are stored. An
                ' empty string or a bare "_" is skipped, and "5_x" is passed as "5" and "x".
                Dim valor_c = caracteristicas_activadas(esp_carac.Item("cod_caracteristica"), "crear_panel")
                Dim id_tipo_as As Integer = esp_carac.Item("id_tipo_caracteristica")
                If valor_c <> "" And valor_c <> "_" Then
                    insert.wm_anadir_caracteristicas(id_elemento_general, id_, id_caracteristica, valor_c.Split("_")(0), valor_c.Split("_")(1), id_tipo_as)
                End If

            Next

        Else
            ' For an existing record, the same characteristics are stored against the combo box's
            ' id with no confirmation prompt.
            For Each esp_carac As DataRow In caract_general.Rows
                Dim id_caracteristica As Integer = esp_carac.Item("id_caracteristica")
                Dim valor_c = caracteristicas_activadas(esp_carac.Item("cod_caracteristica"), "crear_panel")
                Dim id_tipo_as As Integer = esp_carac.Item("id_tipo_caracteristica")
                If valor_c <> "" And valor_c <> "_" Then
                    insert.wm_anadir_caracteristicas(id_elemento_general, id_, id_caracteristica, valor_c.Split("_")(0), valor_c.Split("_")(1), id_tipo_as)
                End If

            Next

        End If

        ' The reference is cleared at the end of the handler.
        caract_general = Nothing

    End Sub

End Class
