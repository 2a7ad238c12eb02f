' Handlers for action buttons that record state changes on the rows selected in the active tab's
' grid, plus one that builds a check-control questionnaire in the lower panel of SplitContainer2.
' The two action handlers follow the same path: find the grid on the selected TCInicio page, read
' a batch name and id from a sibling ComboBox whose name contains "Nombre", map the clicked
' button's Name to a numeric state, ask ConsultaBloqueo whether the change is blocked, write the
' state through InsertNorlalorWeldingBook, and refresh the child grid. Each handler builds fresh
' InsertNorlalorWeldingBook and ConsultasNorlalorWeldingBook instances from the form's id_asunto_,
' _auth_id, id_cliente_ and id_ObraGenerica fields. check_control clears Panel2, resolves the
' button's text to an id_button and then to a check control, and lays out one toolbar per question
' plus a final row of result buttons.
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Heat-treatment handler under parent state 12: for each selected row it reads id_tramo, adds
    ''' the secondary state chosen by the button and puts every union of that section into state 6.
    ''' </summary>
    Public Sub acciones_tratamiento_termico(sender As Button, e As EventArgs)
        Dim valor As Integer
        Dim nombre_remesa As String
        Dim _newConnector As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim _newConnector_s As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' Starts as an empty grid, so SelectedRows is empty when the tab holds no DataGridView; if
        ' the tab holds several grids, the last one enumerated is used.
        Dim grid As DataGridView = New DataGridView()
        For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf control Is DataGridView Then
                grid = CType(control, DataGridView)
            End If
        Next
        Dim id_estado_padre As Integer = 12

        Dim id_registro As Integer
        Dim id_local As Integer
        ' The work id comes from BT_asunto's Tag, converted implicitly to Integer, and scopes the
        ' batch-name check below.
        Dim id_obra As Integer = BT_asunto.Tag

        ' Takes the text and SelectedValue of a ComboBox among the button's siblings whose name
        ' contains "Nombre"; with several matches the last one wins, and with none nombre_remesa
        ' stays Nothing.
        For Each control As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            If control.Name.Contains("Nombre") Then
                Dim _Combo As ComboBox = CType(control, ComboBox)
                nombre_remesa = _Combo.Text
                id_local = _Combo.SelectedValue
            End If
        Next
        Try
            ' The batch name must exist for this work before any row is touched; otherwise the
            ' action stops without writing anything.
            If existe_remesa_tratamiento_termico(nombre_remesa, id_obra) = False Then
                MsgBox("No ha indicado un nombre válido. Proceso Cancelado")
                Exit Sub
            End If
            For Each fila As Object In grid.SelectedRows
                ' fila is late-bound, so .index resolves at run time to the row's Index; the
                ' id_tramo cell of that row is the record that receives the state.
                id_registro = grid.Rows(fila.index).Cells("id_tramo").Value
                Dim tabla As String = "gstpr_wm_estados_tratamiento_termico"
                Dim key As String = "id_estado_tratamiento_termico"
                ' Button names map to secondary states: enviar_a_tratamiento_termico gives 3,
                ' recogido_tratamiento_termico gives 4 and tratar_en_obra gives 5.
                Select Case sender.Name
                    Case "enviar_a_tratamiento_termico"
                        valor = 3
                    Case "recogido_tratamiento_termico"
                        valor = 4
                    Case "tratar_en_obra"
                        valor = 5
                    Case "retratamiento"
                End Select
                ' ConsultaBloqueo gets the parent state, record, target state, state table and key
                ' column; an empty string lets the change go ahead, and any other text is the
                ' blocking reason, shown before moving on to the next row.
                Dim verificarbloqueo As String = ConsultaBloqueo(id_estado_padre, id_registro, valor, tabla, key)
                If verificarbloqueo = "" Then
                    'Añadimos el estado secundario
                    _newConnector.wm_anadir_estado_secundario(12, id_registro, valor, 0)
                    'Para tramos con levantados, añadimos el estado 6 a las uniones pendientes de soldar y levantadas, dejándolos bloqueados. Se añade en solapes soldados y en brida solada.
                    Dim tabla_uniones As DataTable = _newConnector_s.consulta_datatable("SELECT DISTINCT id_union FROM gstpr_wm_uniones WHERE f_eliminar IS NULL AND id_tramo = " & id_registro)
                    ' count is the 1-based position of the current union, so the parent-state
                    ' calls run once, on the last union; with 3 unions they fire when count
                    ' reaches 3.
                    Dim count As Integer = 1
                    For Each line As Object In tabla_uniones.Rows
                        ' Every union of the section gets state 6 under parent 3, with the
                        ' remaining arguments passed as -1.
                        _newConnector.wm_anadir_estado(3, line("id_union"), -1, 6, -1, -1) 'Cambio de 2 a 3
                        If count = tabla_uniones.Rows.Count Then
                            _newConnector_s.estado_padre_union(line("id_union"), 1, 0, 0)     'El 1 porque no ha tocado aún solape pendiente
                            _newConnector_s.estado_padre_union(line("id_union"), 2, 0, 0)     'El 2 porque no ha tocado aún soldada
                            _newConnector_s.estado_padre_union(line("id_union"), 7, 0, 0)
                            _newConnector_s.estado_padre_union(line("id_union"), 9, 0, 0)
                        End If
                        count += 1
                    Next
                Else
                    MsgBox(verificarbloqueo, , "ACCION CANCELADA POR BLOQUEO")
                End If
            Next
            'Se actualiza el grid hijo.
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            ' An exception skips the remaining rows and the grid refresh, while rows already
            ' processed keep their written states; the text comes from the legacy Err object,
            ' which holds the caught exception's number and description.
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Same flow as the heat-treatment handler, but for parent state 13 on the id_ddcc column: each
    ''' state button first requires its companion buttons to carry Tag 1, and after a state is
    ''' written, characteristics are added to the record.
    ''' </summary>
    Public Sub acciones_ddcc(sender As Button, e As EventArgs)
        Dim valor As Integer
        Dim _newConnector As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim _newConnector_s As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim grid As DataGridView = New DataGridView()
        For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            ' Only a grid whose Name equals the selected tab page's Name is taken, unlike the
            ' heat-treatment handler.
            If TypeOf control Is DataGridView And control.Name = TCInicio.TabPages(TCInicio.SelectedIndex).Name Then
                grid = CType(control, DataGridView)
            End If
        Next
        Dim id_estado_padre As Integer = 13
        Dim id_registro As Integer
        Dim nombre_remesa As String
        Dim id_local As Integer
        Dim id_obra As Integer = BT_asunto.Tag

        For Each control As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            If control.Name.Contains("Nombre") Then
                Dim _Combo As ComboBox = CType(control, ComboBox)
                nombre_remesa = _Combo.Text
                id_local = _Combo.SelectedValue
            End If
        Next
        'que se solicitan por rutina pero  hay que impedir que se registren si no se han cumplimentado todos los datos necesarios
        Try
            For Each fila As Object In grid.SelectedRows
                id_registro = grid.Rows(fila.index).Cells("id_ddcc").Value
                Dim tabla As String = "gstpr_wm_estados_ddcc"
                Dim key As String = "id_estado_ddcc"
                ' Button names map to states: ddcc_autorizado_colocacion gives 2, ddcc_colocado 3,
                ' ddcc_autorizado_retirada 4 and ddcc_retirado 5.
                Select Case sender.Name
                    Case "ddcc_autorizado_colocacion"
                        ' Any listed companion button whose Tag is not 1 has not been filled in,
                        ' so the whole handler exits; remaining rows and the grid refresh are
                        ' skipped, and rows processed earlier keep their states.
                        For Each control As Control In ObtenerControles(Of Button)(sender.Parent)
                            Dim bt_colocacion As Button = CType(control, Button)
                            If control.Name = "btFecha_autoriza_colocacion" Or control.Name = "btSupervisor_autoriza_colocacion" Then
                                ' Tag is Object, so the comparison is late-bound; an unset Tag
                                ' compares as not equal to 1 and counts as missing.
                                If Not bt_colocacion.Tag = 1 Then
                                    MsgBox("Indicar fecha y supervisor que autoriza la colocacion de los ddcc")
                                    Exit Sub
                                End If
                            End If
                        Next
                        valor = 2
                    Case "ddcc_colocado"
                        For Each control As Control In ObtenerControles(Of Button)(sender.Parent)
                            Dim bt_colocacion As Button = CType(control, Button)
                            ' The blasting button is matched by the literal name "btChorreo
                            ' (S/N)", with its spaces and slash included.
                            If control.Name = "btEjecutante_coloca" Or control.Name = "btSupervisor_colocacion" Or control.Name = "btChorreo (S/N)" Then
                                If Not bt_colocacion.Tag = 1 Then
                                    MsgBox("Indicar empleado, chorreo y supervisor que coloca los ddcc")
                                    Exit Sub
                                End If
                            End If
                        Next
                        valor = 3
                    Case "ddcc_autorizado_retirada"
                        For Each control As Control In ObtenerControles(Of Button)(sender.Parent)
                            Dim bt_retirada As Button = CType(control, Button)
                            If control.Name = "btFecha_autoriza_retirada" Or control.Name = "btSupervisor_autoriza_retirada_ddcc" Then
                                If Not bt_retirada.Tag = 1 Then
                                    MsgBox("Indicar fecha y supervisor que autoriza la retirada de los ddcc")
                                    Exit Sub
                                End If
                            End If
                        Next
                        valor = 4
                    Case "ddcc_retirado"
                        For Each control As Control In ObtenerControles(Of Button)(sender.Parent)
                            Dim bt_retirada As Button = CType(control, Button)
                            If control.Name = "btEjecutante_retira" Or control.Name = "btSupervisor_retirada" Then
                                If Not bt_retirada.Tag = 1 Then
                                    MsgBox("Indicar empleado y supervisor que retira los ddcc")
                                    Exit Sub
                                End If
                            End If
                        Next
                        valor = 5

                End Select
                Dim verificarbloqueo As String = ConsultaBloqueo(id_estado_padre, id_registro, valor, tabla, key)
                If verificarbloqueo = "" Then
                    ' The secondary state is written under parent 13 before the characteristics
                    ' below are created for the same record.
                    _newConnector.wm_anadir_estado_secundario(id_estado_padre, id_registro, valor, 0)
                    'al añadir un estado secundario hay que actualizar el árbol
                    Dim datatable_remesas_en_proceso As New DataTable
                    ' Characteristics of parent 13 are fetched for states 1 to 6; each one's
                    ' cod_caracteristica is passed to caracteristicas_activadas to obtain the
                    ' crear_panel text.
                    datatable_remesas_en_proceso = _newConnector_s.GetCaracteristicas(13, "1,2,3,4,5,6")
                    For Each row As Object In datatable_remesas_en_proceso.Rows
                        Dim id_caracteristica As Integer = row("id_caracteristica")
                        Dim crear_panel As String = caracteristicas_activadas(row("cod_caracteristica"), "crear_panel")
                        Dim id_tipo_caracteristica As Integer = row("id_tipo_caracteristica")
                        ' Empty text and a lone "_" both mean nothing to create; otherwise the
                        ' first two pieces split on "_" become two arguments, so "x_y" passes "x"
                        ' and "y".
                        If crear_panel <> "" And crear_panel <> "_" Then
                            _newConnector.wm_anadir_caracteristicas(13, id_registro, id_caracteristica, crear_panel.Split("_")(0), crear_panel.Split("_")(1), id_tipo_caracteristica)
                        End If
                    Next
                    datatable_remesas_en_proceso = Nothing
                Else
                    MsgBox(verificarbloqueo, , "ACCION CANCELADA POR BLOQUEO")
                End If
            Next
            'Se actualiza el grid hijo.
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the check-control questionnaire for the clicked button in SplitContainer2.Panel2,
    ''' finding the check control through the button's Text.
    ''' </summary>
    Public Sub check_control(sender As Button, e As EventArgs)
        Dim _newConnector As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim _newConnector_s As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim spc As SplitContainer = Me.SplitContainer2
        ' The parent's Tag is converted to Integer here, so that Tag must hold a numeric value.
        Dim tag_padre As Integer = sender.Parent.Tag
        spc.Panel2Collapsed = False
        'primero hay que borrar todos los controles que están contenidos en el panel2
        Dim i As Integer
        ' Removes children from the last index down, so removing one never shifts the indexes
        ' still to be visited; each removed control is disposed to free its window handle.
        For control As Integer = spc.Panel2.Controls.Count - 1 To 0 Step -1
            Dim c = spc.Panel2.Controls(control)
            spc.Panel2.Controls.Remove(c)
            c.Dispose()
        Next
        'Antes de cargar las preguntas del check control hay que averiguar cuál es el check control vinculado al botón
        Dim id_button As Integer = Integer.Parse(_newConnector_s.consulta_string("SELECT id_button FROM gstpr_wm_button WHERE cod_button = '" & sender.Text.Replace("\", "\\").Replace("'", "''") & "'", "id_button"))
        'tenemos el id_button y el capítulo, con estos datos hay que obtener el check_control
        Dim id_check_control As String = _newConnector_s.consulta_string("SELECT id_check_control FROM gstpr_wm_check_control WHERE id_button = " & id_button, "id_check_control")
        ' An empty result means no check control is linked to this button, so the panel is
        ' collapsed again.
        If id_check_control = "" Then
            MsgBox("No hay check_control vinculado. Proceso cancelado")
            spc.Panel2Collapsed = True
        Else
            'filtro la consulta
            Dim num_check_control As Integer = Integer.Parse(id_check_control)
            'Obtenemos las preguntas del check_control
            Dim datatable_preguntas As DataTable = New DataTable
            ' Questions are ordered by chapter and then question id, which fixes their row order;
            ' because WHERE filters on c, the LEFT JOIN keeps only questions whose chapter
            ' matches.
            datatable_preguntas = _newConnector_s.consulta_datatable("SELECT c.cod_capitulo_check_control, c.id_check_control, p.* FROM gstpr_wm_check_control_preguntas AS p 
LEFT JOIN gstpr_wm_check_control_capitulos AS c ON c.id_capitulo_check_control = p.id_capitulo_check_control WHERE c.id_check_control = 
" & num_check_control & " ORDER BY p.id_capitulo_check_control, p.id_pregunta_check_control;")
            'Definimos medidas del panel para el tablelayotpanel
            'Creamos un TableLayoutpanel1 con los checks,chorreos y no
            Dim tlp As New TableLayoutPanel
            tlp.Location = New Point(1, 1)
            tlp.Name = "tlp_" & spc.Name
            tlp.ColumnCount = 1
            ' One extra row is reserved for the save toolbar added after the questions; 4
            ' questions give 5 rows.
            tlp.RowCount = datatable_preguntas.Rows.Count + 1
            tlp.AutoSizeMode = AutoSizeMode.GrowAndShrink
            tlp.BorderStyle = BorderStyle.Fixed3D
            tlp.CellBorderStyle = TableLayoutPanelCellBorderStyle.Inset
            tlp.AutoSize = AutoSize
            For x = 0 To tlp.ColumnCount - 1
                ' With a single column, that column takes the full panel width.
                tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, spc.Panel2.Width / tlp.ColumnCount))
            Next
            For y = 0 To tlp.RowCount - 1
                ' Every row gets the same absolute height, the panel height minus 50 divided by
                ' the row count; a 550-pixel panel with 5 rows gives 100 each, with the Double
                ' quotient rounded on assignment to Integer.
                Dim rowheight As Integer = (spc.Panel2.Height - 50) / tlp.RowCount
                tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, rowheight))
            Next
            tlp.Height = spc.Panel2.Height - 15
            tlp.Width = spc.Panel2.Width - 2

            spc.Panel2.Controls.Add(tlp)


            ' i is the layout row for the next toolbar; after the loop it equals the question
            ' count, which is the reserved last row.
            i = 0
            For Each pregunta_check_control As Object In datatable_preguntas.Rows
                Dim tsp_pre As New ToolStrip
                ' The toolbar is named ts plus the question id, and the label and both buttons
                ' derive their names from it, so every question's items have distinct names.
                tsp_pre = crear_cuadro_herramienta(7, "ts" & pregunta_check_control("id_pregunta_check_control"), "", pregunta_check_control("id_check_control"), 1)
                tlp.Controls.Add(tsp_pre, 0, i)
                Dim lb As New ToolStripLabel
                lb.Name = "lb" & tsp_pre.Name
                lb.Margin = New Padding(1)
                lb.Width = tsp_pre.Width - 2
                lb.Height = tsp_pre.Height - 2
                lb.TextAlign = System.Drawing.ContentAlignment.TopLeft
                lb.ImageScaling = ToolStripItemImageScaling.SizeToFit
                lb.Tag = Me.Tag
                lb.Enabled = True
                lb.Text = pregunta_check_control("cod_pregunta_check_control")
                Dim btok As New ToolStripButton
                btok.Name = "btok" & tsp_pre.Name
                btok.Margin = New Padding(1)
                btok.Width = tsp_pre.Height - 2
                btok.Height = tsp_pre.Height - 2
                btok.Tag = Me.Tag
                btok.Enabled = True
                btok.Image = My.Resources.Resources.checkverde
                btok.ImageScaling = ToolStripItemImageScaling.SizeToFit
                ' The ok and no buttons are wired to check_list_ok and check_list_no; like the
                ' label, both carry the form's Tag.
                AddHandler btok.Click, AddressOf Me.check_list_ok
                Dim btno As New ToolStripButton
                btno.Name = "btno" & tsp_pre.Name
                btno.Margin = New Padding(1)
                btno.Width = tsp_pre.Height - 2
                btno.Height = tsp_pre.Height - 2
                btno.Tag = Me.Tag
                btno.Enabled = True
                btno.Image = My.Resources.Resources.cerrar
                btno.ImageScaling = ToolStripItemImageScaling.SizeToFit
                AddHandler btno.Click, AddressOf Me.check_list_no
                tsp_pre.Items.Add(lb)
                tsp_pre.Items.Add(btok)
                tsp_pre.Items.Add(btno)
                i += 1
            Next
            'Creamos el definitivo
            Dim tsp_definitivo As New ToolStrip
            ' The final toolbar goes into row i, the extra row reserved after the questions.
            tsp_definitivo = crear_cuadro_herramienta(7, "ts_guardar", "", "botonera guardar", 1)
            tlp.Controls.Add(tsp_definitivo, 0, i)
            ' The three result buttons get no Click handler in this method.
            Dim btnsuperado As New ToolStripButton
            btnsuperado.Name = "bt_No_superado"
            btnsuperado.Margin = New Padding(1)
            btnsuperado.Margin = New Padding(1)
            btnsuperado.Text = "No superado"
            btnsuperado.Height = tsp_definitivo.Height - 2
            btnsuperado.Enabled = True

            Dim btok_final As New ToolStripButton
            btok_final.Name = "bt_Ok"
            btok_final.Text = "Ok"
            btok_final.Margin = New Padding(1)
            btok_final.Width = tsp_definitivo.Height - 2
            btok_final.Height = tsp_definitivo.Height - 2
            btok_final.Enabled = True
            Dim btforzar_Ok As New ToolStripButton
            btforzar_Ok.Name = "bt_forzarOk"
            btforzar_Ok.Text = "forzar Ok"
            btforzar_Ok.Margin = New Padding(1)
            btforzar_Ok.Width = tsp_definitivo.Height - 2
            btforzar_Ok.Height = tsp_definitivo.Height - 2
            btforzar_Ok.Enabled = True
            tsp_definitivo.Items.Add(btok_final)
            tsp_definitivo.Items.Add(btnsuperado)
            tsp_definitivo.Items.Add(btforzar_Ok)
        End If
    End Sub
End Class
