' Lets the user add new catalogue values straight from the text typed into a combo box, and then
' rebuilds and colours the quality grid for welded joints. Each add handler follows one pattern:
' build a query object and an insert object from the same four form ids, insert the combo text,
' reload the list into both a form field and the combo, then reselect the new id. The shared
' btn_seleccionado field decides whether a handler acts and, in Button36, which kind of record it
' creates. dibujar_TLP_uniones replaces whatever sits in TableLayoutPanel9 with a new grid, and
' dgv_CellFormatting_calidad colours that grid as it is painted.
Imports Renci.SshNet
Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' btn_seleccionado must be 1 to add a line. InsertNorlalorWeldingBook returns the new id, or -1
    ''' when nothing was added.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        If btn_seleccionado = 1 Then
            ' Both objects receive the same four ids, so any change to how the scope is passed
            ' must be made in both calls here and in every sibling handler below.
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

            Dim lin As Integer = inserts.NuevoLinea(ComboBox6.Text)

            todosLinea = consultas.GetLinea
            consultas.cargar_combobox(ComboBox6, todosLinea)

            ' With -1 the selection is left as the reload left it; otherwise the new id is matched
            ' against the combo's values.
            If Not lin = -1 Then
                ComboBox6.SelectedValue = lin
            End If
        End If
    End Sub
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        If btn_seleccionado = 1 Then
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

            Dim hoj As Integer = inserts.NuevoHoja(ComboBox7.Text)

            todosHoja = consultas.GetHoja
            consultas.cargar_combobox(ComboBox7, todosHoja)

            If Not hoj = -1 Then
                ComboBox7.SelectedValue = hoj
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for categories in ComboBox8.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        If btn_seleccionado = 1 Then
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

            Dim cat As Integer = inserts.NuevoCategoria(ComboBox8.Text)

            todosCategoria = consultas.GetCategoria
            consultas.cargar_combobox(ComboBox8, todosCategoria)

            If Not cat = -1 Then
                ComboBox8.SelectedValue = cat
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for services in ComboBox12.
    ''' </summary>
    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        If btn_seleccionado = 1 Then
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

            Dim serv As Integer = inserts.NuevoServicio(ComboBox12.Text)

            todosServicio = consultas.GetServicio
            consultas.cargar_combobox(ComboBox12, todosServicio)

            If Not serv = -1 Then
                ComboBox12.SelectedValue = serv
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike its siblings this handler does not check btn_seleccionado, so a material is inserted
    ''' from ComboBox11 in any mode.
    ''' </summary>
    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim mat As Integer = inserts.NuevoMaterial(ComboBox11.Text)

        todosMaterial = consultas.GetMaterial
        consultas.cargar_combobox(ComboBox11, todosMaterial)

        If Not mat = -1 Then
            ComboBox11.SelectedValue = mat
        End If
    End Sub
    ''' <summary>
    ''' In mode 1 ComboBox10 holds specifications; in mode 2 the same combo holds piece types and
    ''' ComboBox11 a second piece list. So the kind of record created depends on btn_seleccionado,
    ''' and any other value does nothing.
    ''' </summary>
    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        If btn_seleccionado = 1 Then
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

            Dim esp As Integer = inserts.NuevoEspecificacion(ComboBox10.Text)

            todosEspecificacion = consultas.GetEspecificacion
            consultas.cargar_combobox(ComboBox10, todosEspecificacion)

            If Not esp = -1 Then
                ComboBox10.SelectedValue = esp
            End If

        ElseIf btn_seleccionado = 2 Then
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

            Dim pz As Integer = inserts.NuevoTipoPieza(ComboBox10.Text)

            ' Both piece lists are refetched and rebound after one insert, keeping ComboBox10 and
            ' ComboBox11 in step; only ComboBox10 is given the new id.
            todosPiezas1 = consultas.GetPiezasMateriales1
            todosPiezas2 = consultas.GetPiezasMateriales2

            consultas.cargar_combobox(ComboBox10, todosPiezas1)
            consultas.cargar_combobox(ComboBox11, todosPiezas2)

            If Not pz = -1 Then
                ComboBox10.SelectedValue = pz
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for insulation types in ComboBox1.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If btn_seleccionado = 1 Then

            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)


            Dim tipo_ais As Integer = inserts.NuevoTipoAislamiento(ComboBox1.Text)

            todosTipoAislamiento = consultas.GetTipoAislamiento
            consultas.cargar_combobox(ComboBox1, todosTipoAislamiento)

            If Not tipo_ais = -1 Then
                ComboBox1.SelectedValue = tipo_ais
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same pattern for insulation thicknesses in ComboBox9.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If btn_seleccionado = 1 Then
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

            Dim esp_ais As Integer = inserts.NuevoEspesorAislamiento(ComboBox9.Text)

            todosEspesorAislamiento = consultas.GetEspesorAislamiento
            consultas.cargar_combobox(ComboBox9, todosEspesorAislamiento)

            If Not esp_ais = -1 Then
                ComboBox9.SelectedValue = esp_ais
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for execution sequences in ComboBox14.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        If btn_seleccionado = 1 Then
            Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)


            Dim sec_eje As Integer = inserts.NuevoSecEjecucion(ComboBox14.Text)

            todosSecEjecucion = consultas.GetSecEjecucion
            consultas.cargar_combobox(ComboBox14, todosSecEjecucion)

            If Not sec_eje = -1 Then
                ComboBox14.SelectedValue = sec_eje
            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates a heat batch from a combo that sits next to the clicked button. The button's parent
    ''' container is searched for combos by exact name, so the handler depends on those names and on
    ''' the combos sharing the button's parent. The form field pr_coladamaporte selects the kind: 1
    ''' means filler material, any other value means weld material.
    ''' </summary>
    Private Sub crear_colada(sender As Button, e As EventArgs)
        Dim consultas = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim inserts = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim cmb_colada1 As ComboBox
        Dim cmb_colada2 As ComboBox
        Dim cmb_coladamaporte As ComboBox
        Dim coladamaporte_testing As Integer = 0

        If pr_coladamaporte = 1 Then
            coladamaporte_testing = 1
        End If

        ' Only a Yes answer continues; No, Cancel or closing the box returns before anything is
        ' inserted.
        If coladamaporte_testing = 0 Then
            If Not MsgBox("Va a crear una remesa de materiales para soldar, continuar?",
                            MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then Return
        Else
            If Not MsgBox("Va a crear una remesa de material de aporte, continuar?",
                            MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then Return
        End If

        ' Only direct children of the parent are searched; a combo nested inside another container
        ' on that parent is not found.
        For Each ctl As Control In sender.Parent.Controls ' me fijo los combobox donde se encuentran las colads

            If TypeOf ctl Is ComboBox Then

                Dim cmbo As ComboBox = CType(ctl, ComboBox)
                If cmbo.Name = "cb_produccion_Colada1" Then
                    cmb_colada1 = cmbo
                End If
                If cmbo.Name = "cb_produccion_Colada2" Then
                    cmb_colada2 = cmbo
                End If

                If cmbo.Name = "cb_produccion_Coladamaporte" Then
                    cmb_coladamaporte = cmbo
                End If
            End If

        Next


        ' Weld-material batches take their text from cb_produccion_Colada1, filler batches from
        ' cb_produccion_Coladamaporte. The flag tells the insert which kind it is.
        Dim result = inserts.NuevoColada(If(coladamaporte_testing = 0, cmb_colada1, cmb_coladamaporte).Text, coladamaporte_testing)


        ' On -1 no list is reloaded or selected; the closing message is shown in either case.
        If Not result = -1 Then


            ' For weld material both lists are reloaded from their own queries, and the new id is
            ' selected in both Colada1 and Colada2.
            If coladamaporte_testing = 0 Then
                todosColadas1 = consultas.GetColadas1
                todosColadas2 = consultas.GetColadas2

                consultas.cargar_combobox(cmb_colada1, todosColadas1)
                consultas.cargar_combobox(cmb_colada2, todosColadas2)

                cmb_colada1.SelectedValue = result
                cmb_colada2.SelectedValue = result

            Else
                todosColadasMaporte = consultas.GetColadasMaporte

                consultas.cargar_combobox(cmb_coladamaporte, todosColadasMaporte)

                cmb_coladamaporte.SelectedValue = result

            End If
        End If

        MsgBox("la colada se ha añadido")

    End Sub

    ''' <summary>
    ''' Rebuilds the quality grid in TableLayoutPanel9 from consulta_dgv_end, filtered by material,
    ''' joint type, work zone and batch plus the number read from TextBox4. CInt throws if TextBox4
    ''' is empty or not numeric, before anything on the panel is touched.
    ''' </summary>
    Private Sub dibujar_TLP_uniones(id_material As Integer, id_tipo_union As Integer, id_zona_trabajo As Integer, remesa As Integer)

        Dim consulta = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim dt_end As New DataTable

        dt_end = consulta.consulta_dgv_end(CInt(TextBox4.Text), id_material, id_tipo_union, id_zona_trabajo, remesa)

        ' Borrar DGV del TLP
        Dim i As Integer
        ' Walks backwards because each Remove shifts the later indices down, and a forward loop
        ' would skip controls. Grids are passed to Quitar_rejilla before removal and disposed
        ' afterwards, while other controls are only removed.
        For i = TableLayoutPanel9.Controls.Count - 1 To 0 Step -1
            Dim control As Control = TableLayoutPanel9.Controls(i)

            Dim dtg As DataGridView

            If TypeOf control Is DataGridView Then
                dtg = CType(control, DataGridView)
                Formulario_Acceso.Quitar_rejilla(dtg)
            End If
            TableLayoutPanel9.Controls.Remove(control)
            If TypeOf control Is DataGridView Then control.Dispose()
        Next


        'dibujar dtg en el TLP

        Dim dtg_calidad As New DataGridView

        dtg_calidad.DataSource = Nothing
        dtg_calidad.Columns.Clear() 'clear the columns
        ' Automatic column generation is off because every column is built by hand below from the
        ' DataTable's ordinals.
        dtg_calidad.AutoGenerateColumns = False

        dtg_calidad.Dock = DockStyle.Fill 'hace que se amplie para llenar todo el dtg

        Dim bs As New BindingSource()
        bs.DataSource = dt_end

        dtg_calidad.Name = "dtg_isometrico_calidad"
        dtg_calidad.DataSource = bs

        ' Placed in the panel's first cell and made to span two rows, so it fills the area the old
        ' controls occupied.
        TableLayoutPanel9.Controls.Add(dtg_calidad, 0, 0) 'agrego el datagridview al TLP
        TableLayoutPanel9.SetRowSpan(dtg_calidad, 2) 'hago que ocupe 2 filas

        'llenar dtg con columnas del dt

        Formulario_Acceso.Al_pulsar_celda(dtg_calidad, AddressOf añadir_evento_dgv_calidad)
        AddHandler dtg_calidad.CellFormatting, AddressOf dgv_CellFormatting_calidad


        ' Columns split on ordinal: 0 to 19 become visible button columns bound by
        ' DataPropertyName, and 20 and above become hidden text columns that still carry data for
        ' the formatter, for example index 47, which it reads for "Anulada". A 50-column table
        ' yields 20 buttons and 30 hidden columns.
        For Each column As DataColumn In dt_end.Columns
            'visibles:
            If column.Ordinal < 20 Then 'encabezados del 0 al 19
                Dim dataGridViewButtonColumn As New DataGridViewButtonColumn()
                dataGridViewButtonColumn.HeaderText = column.ColumnName
                dataGridViewButtonColumn.UseColumnTextForButtonValue = False
                dataGridViewButtonColumn.DataPropertyName = column.ColumnName
                dataGridViewButtonColumn.Text = dataGridViewButtonColumn.Name.Split("_"c)(0)


                ' Ordinals 0 and 1 keep the default raised button look; from 2 on the buttons are
                ' flat, matching the range the formatter colours.
                If Not column.Ordinal <= 1 Then


                    dataGridViewButtonColumn.FlatStyle = FlatStyle.Flat

                End If

                dtg_calidad.Columns.Add(dataGridViewButtonColumn)
            End If

            'invisibles:
            If column.Ordinal >= 20 Then
                Dim dgv As New DataGridViewTextBoxColumn
                dgv.HeaderText = column.ColumnName
                dgv.Visible = False
                dgv.DataPropertyName = column.ColumnName
                dtg_calidad.Columns.Add(dgv)
            End If

        Next

        ' Turned off so the grid shows no blank new row at the bottom.
        dtg_calidad.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Colours status cells, and sizes and freezes columns, each time any cell is formatted. It
    ''' reads column indexes up to 47, so the bound table needs at least 48 columns.
    ''' </summary>
    Private Sub dgv_CellFormatting_calidad(sender As Object, e As DataGridViewCellFormattingEventArgs)


        ' cambia los colores de las celdas del dgv
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim cell_actual As DataGridViewCell

        cell_actual = dgv.Item(e.ColumnIndex, e.RowIndex)

        ' Only status columns 2 to 19 are coloured, and DBNull is tested first so the string
        ' comparisons below only see real values. For example, "Requerido" turns pale goldenrod,
        ' "Realizado" pale green, a value such as "A_2" pale turquoise, and any other text pale
        ' violet red.
        If e.ColumnIndex > 1 And e.ColumnIndex < 20 Then
            If IsDBNull(cell_actual.Value) Then

                cell_actual.Style.BackColor = SystemColors.Control

            ElseIf cell_actual.Value = "No Req" Then

                cell_actual.Style.BackColor = SystemColors.Control

            ElseIf cell_actual.Value = "Requerido" Then

                cell_actual.Style.BackColor = Color.PaleGoldenrod

            ElseIf cell_actual.Value = "Realizado" Then

                cell_actual.Style.BackColor = Color.PaleGreen
            ElseIf cell_actual.Value.ToString.Contains("_") Then

                cell_actual.Style.BackColor = Color.PaleTurquoise

            Else
                cell_actual.Style.BackColor = Color.PaleVioletRed
            End If

        End If

        ' Widths are reapplied on every formatting call: 150 for column 0 and 75 for columns 1 to
        ' 19.
        dgv.Columns(0).Width = 150

        For i As Integer = 1 To 19
            dgv.Columns(i).Width = 75
        Next

        ' A row whose column 47 holds "Anulada" gets a pale violet red default style. Cell styles
        ' set above take precedence over it, so that row's status cells keep their own colours.
        For Each dgvr As DataGridViewRow In dgv.Rows
            If dgvr.Cells(47).Value = "Anulada" Then
                dgvr.DefaultCellStyle.BackColor = Color.PaleVioletRed
            End If
        Next

        ' Freezing the first two columns keeps them in view while the status columns scroll
        ' horizontally.
        dgv.Columns(0).Frozen = True
        dgv.Columns(1).Frozen = True

    End Sub

End Class
