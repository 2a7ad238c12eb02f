Imports System.Collections.Generic
Imports DataGridViewAutoFilter
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Drawing.Imaging


Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers must set btn_seleccionado first, and in mode 2 TextBox4 is read too, so its value
    ''' must already be in place. A previous call's buttons are destroyed at the top, and the
    ''' handlers attached to them go with them, so repeated calls do not stack buttons or duplicate
    ''' subscriptions.
    ''' </summary>
    Private Sub etiquetas_datos_individuales()

        ' Only direct children of TableLayoutPanel2 are visited, and every one is hidden. Such a
        ' control left visible by an earlier mode therefore stays hidden unless the case chosen
        ' below turns it on again.
        For Each bt As Control In TableLayoutPanel2.Controls
            bt.Visible = False
            If TypeOf bt Is SplitContainer Then
                ' The TypeOf test just above guarantees this implicit conversion from Control
                ' succeeds.
                Dim spl As SplitContainer = bt
                ' Panel2 is walked from the last index down because disposing a WinForms control
                ' also removes it from its parent's collection. A forward loop, with its bound
                ' fixed at the start, would index past the shrinking collection; with two buttons,
                ' Controls(1) would no longer exist after index 0 was disposed.
                For j As Integer = spl.Panel2.Controls.Count - 1 To 0 Step -1
                    spl.Panel2.Controls(j).Dispose()
                Next
                ' After the loop Panel2 is already empty, and Clear keeps it so before the chosen
                ' case adds its single caption button.
                spl.Panel2.Controls.Clear()
            End If

            ' Only TextBox and ComboBox controls sitting directly in TableLayoutPanel2 have their
            ' text emptied. Inputs nested inside a SplitContainer are not reached by this test,
            ' and a ComboBox keeps its item list because only its text is reset.
            If TypeOf bt Is TextBox Or TypeOf bt Is ComboBox Then
                bt.ResetText()
            End If
        Next
        ' The bottom action panel is emptied the same way, last index first, with each control
        ' removed before it is disposed. This frees the cells that cases 2 and 5 fill by explicit
        ' column and row, and drops the handlers attached to the old buttons and text boxes.
        For i As Integer = TableLayoutPanel11.Controls.Count - 1 To 0 Step -1
            Dim bt As Control = TableLayoutPanel11.Controls(i)
            TableLayoutPanel11.Controls.Remove(bt)
            bt.Dispose()
        Next


        ' A new query object is made on each call from id_asunto_, _auth_id, id_cliente_ and
        ' id_ObraGenerica, so every list below is fetched again whenever the layout is rebuilt.
        Dim consultas_pdb As New NorlaLor.ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        ' There is no Case Else. Modes 3 and 4 have empty branches, and any other value also
        ' leaves the grid fully hidden with TableLayoutPanel11 empty.
        Select Case btn_seleccionado
            Case 1 'PARA ROVISIONES DE ISOMÉTRICOS
                ' No caption button in this mode gets a Click handler, so each one only labels the
                ' input shown beside it. Every block follows the same order: show the
                ' SplitContainer, add the caption to its Panel2, then load or show the paired
                ' input.
                SplitContainer14.Visible = True
                Dim btn_Cod_Isometrico As New Button
                btn_Cod_Isometrico.Name = "Cod_Isometrico"
                btn_Cod_Isometrico.Text = "Cód Isométrico"
                btn_Cod_Isometrico.Dock = DockStyle.Fill
                btn_Cod_Isometrico.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer14.Panel2.Controls.Add(btn_Cod_Isometrico)

                ' TextBox5 takes the code as free text, so no list is loaded for it.
                TextBox5.Visible = True
                SplitContainer15.Visible = True
                Dim btn_Diametro As New Button
                btn_Diametro.Name = "btn_diametro"
                btn_Diametro.Text = "Cód diámetro"
                btn_Diametro.Dock = DockStyle.Fill
                btn_Diametro.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer15.Panel2.Controls.Add(btn_Diametro)
                ' The list goes into a form field rather than a local, so it outlives this call,
                ' and each rebuild replaces the previous value.
                todosDiametro = consultas_pdb.GetDiametro()
                consultas_pdb.cargar_combobox(ComboBox2, todosDiametro)
                ComboBox2.Visible = True

                SplitContainer16.Visible = True
                Dim btn_P_d_system As New Button
                btn_P_d_system.Name = "btn_p_d_system"
                btn_P_d_system.Text = "P & Id System"
                btn_P_d_system.Dock = DockStyle.Fill
                btn_P_d_system.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer16.Panel2.Controls.Add(btn_P_d_system)
                todosSystem = consultas_pdb.GetSystem()
                consultas_pdb.cargar_combobox(ComboBox3, todosSystem)
                ComboBox3.Visible = True

                SplitContainer17.Visible = True
                Dim btn_unidad As New Button
                btn_unidad.Name = "btn_unidad"
                btn_unidad.Text = "Unidad"
                btn_unidad.Dock = DockStyle.Fill
                btn_unidad.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer17.Panel2.Controls.Add(btn_unidad)
                todosUnidad = consultas_pdb.GetUnidad()
                consultas_pdb.cargar_combobox(ComboBox4, todosUnidad)
                ComboBox4.Visible = True

                SplitContainer18.Visible = True
                Dim btn_modulo As New Button
                btn_modulo.Name = "Mdulo"
                btn_modulo.Text = "Módulo"
                btn_modulo.Dock = DockStyle.Fill
                btn_modulo.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer18.Panel2.Controls.Add(btn_modulo)
                todosModulo = consultas_pdb.GetModulo()
                consultas_pdb.cargar_combobox(ComboBox5, todosModulo)
                ComboBox5.Visible = True

                SplitContainer19.Visible = True
                Dim btn_linea As New Button
                btn_linea.Name = "btn_linea"
                btn_linea.Text = "Línea"
                btn_linea.Dock = DockStyle.Fill
                btn_linea.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer19.Panel2.Controls.Add(btn_linea)
                todosLinea = consultas_pdb.GetLinea()
                consultas_pdb.cargar_combobox(ComboBox6, todosLinea)
                ComboBox6.Visible = True

                SplitContainer20.Visible = True
                Dim btn_Hoja As New Button
                btn_Hoja.Name = "btn_Hoja"
                btn_Hoja.Text = "Hoja"
                btn_Hoja.Dock = DockStyle.Fill
                btn_Hoja.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer20.Panel2.Controls.Add(btn_Hoja)
                todosHoja = consultas_pdb.GetHoja()
                consultas_pdb.cargar_combobox(ComboBox7, todosHoja)
                ComboBox7.Visible = True

                SplitContainer21.Visible = True
                Dim btn_Categoria As New Button
                btn_Categoria.Name = "btn_Categoria"
                btn_Categoria.Text = "Categoría"
                btn_Categoria.Dock = DockStyle.Fill
                btn_Categoria.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer21.Panel2.Controls.Add(btn_Categoria)
                todosCategoria = consultas_pdb.GetCategoria()
                consultas_pdb.cargar_combobox(ComboBox8, todosCategoria)
                ComboBox8.Visible = True

                ' From here the combo box numbers stop tracking the split containers:
                ' SplitContainer23 pairs with ComboBox10, 24 with ComboBox11 and 25 with
                ' ComboBox12, and later 31 with ComboBox1 and 32 with ComboBox9. SplitContainer22
                ' is not shown in this mode.
                SplitContainer23.Visible = True
                Dim btn_Especificacion As New Button
                btn_Especificacion.Name = "btn_Especificacion"
                btn_Especificacion.Text = "Especificación"
                btn_Especificacion.Dock = DockStyle.Fill
                btn_Especificacion.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer23.Panel2.Controls.Add(btn_Especificacion)
                todosEspecificacion = consultas_pdb.GetEspecificacion()
                consultas_pdb.cargar_combobox(ComboBox10, todosEspecificacion)
                ComboBox10.Visible = True

                SplitContainer24.Visible = True
                Dim btn_Material As New Button
                btn_Material.Name = "btn_Material"
                btn_Material.Text = "Material"
                btn_Material.Dock = DockStyle.Fill
                btn_Material.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer24.Panel2.Controls.Add(btn_Material)
                todosMaterial = consultas_pdb.GetMaterial()
                consultas_pdb.cargar_combobox(ComboBox11, todosMaterial)
                ComboBox11.Visible = True

                SplitContainer25.Visible = True
                Dim btn_Servicio As New Button
                btn_Servicio.Name = "btn_Servicio"
                btn_Servicio.Text = "Servicio"
                btn_Servicio.Dock = DockStyle.Fill
                btn_Servicio.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer25.Panel2.Controls.Add(btn_Servicio)
                todosServicio = consultas_pdb.GetServicio()
                consultas_pdb.cargar_combobox(ComboBox12, todosServicio)
                ComboBox12.Visible = True

                ' Observaciones, Plano, Última Revisión and ID take free text in TextBox7,
                ' TextBox9, TextBox8 and TextBox6, so no query runs for these four fields.
                SplitContainer26.Visible = True
                Dim btn_Observaciones As New Button
                btn_Observaciones.Name = "btn_Observaciones"
                btn_Observaciones.Text = "Observaciones"
                btn_Observaciones.Dock = DockStyle.Fill
                btn_Observaciones.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer26.Panel2.Controls.Add(btn_Observaciones)
                TextBox7.Visible = True

                SplitContainer27.Visible = True
                Dim btn_Plano As New Button
                btn_Plano.Name = "btn_Plano"
                btn_Plano.Text = "Plano"
                btn_Plano.Dock = DockStyle.Fill
                btn_Plano.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer27.Panel2.Controls.Add(btn_Plano)
                TextBox9.Visible = True

                SplitContainer28.Visible = True
                Dim btn_ultima_revision As New Button
                btn_ultima_revision.Name = "btn_UltRevision"
                btn_ultima_revision.Text = "Última Revisión"
                btn_ultima_revision.Dock = DockStyle.Fill
                btn_ultima_revision.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer28.Panel2.Controls.Add(btn_ultima_revision)
                TextBox8.Visible = True

                SplitContainer29.Visible = True
                Dim btn_ID_Iso As New Button
                btn_ID_Iso.Name = "btn_ID"
                btn_ID_Iso.Text = "ID"
                btn_ID_Iso.Dock = DockStyle.Fill
                btn_ID_Iso.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer29.Panel2.Controls.Add(btn_ID_Iso)
                TextBox6.Visible = True

                SplitContainer31.Visible = True
                Dim btn_Tipo_Aislamiento As New Button
                btn_Tipo_Aislamiento.Name = "Tipo_Aislamiento"
                btn_Tipo_Aislamiento.Text = "Tipo Aislamiento"
                btn_Tipo_Aislamiento.Dock = DockStyle.Fill
                btn_Tipo_Aislamiento.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer31.Panel2.Controls.Add(btn_Tipo_Aislamiento)
                ' ComboBox1 and ComboBox9 hold the insulation type and thickness lists here. Mode
                ' 2 reloads the same two boxes with other lists, so their contents depend on the
                ' last mode built.
                todosTipoAislamiento = consultas_pdb.GetTipoAislamiento()
                consultas_pdb.cargar_combobox(ComboBox1, todosTipoAislamiento)
                ComboBox1.Visible = True

                SplitContainer32.Visible = True
                Dim btn_Espesor_Aislamiento As New Button
                btn_Espesor_Aislamiento.Name = "Espesor_Aislamiento"
                btn_Espesor_Aislamiento.Text = "Espesor Aislam."
                btn_Espesor_Aislamiento.Dock = DockStyle.Fill
                btn_Espesor_Aislamiento.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer32.Panel2.Controls.Add(btn_Espesor_Aislamiento)
                todosEspesorAislamiento = consultas_pdb.GetEspesorAislamiento()
                consultas_pdb.cargar_combobox(ComboBox9, todosEspesorAislamiento)
                ComboBox9.Visible = True

                SplitContainer33.Visible = True
                Dim btn_Espec_Tuberia As New Button
                btn_Espec_Tuberia.Name = "Espec_Tuberia"
                btn_Espec_Tuberia.Text = "Espec Tubería"
                btn_Espec_Tuberia.Dock = DockStyle.Fill
                btn_Espec_Tuberia.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer33.Panel2.Controls.Add(btn_Espec_Tuberia)
                ' No query runs for ComboBox13 in this method, so it shows whatever items it
                ' already held; only its visibility changes.
                ComboBox13.Visible = True

                SplitContainer34.Visible = True
                Dim btn_Sec_Ejecucion As New Button
                btn_Sec_Ejecucion.Name = "Sec_Ejecucion"
                btn_Sec_Ejecucion.Text = "Sec Ejecución"
                btn_Sec_Ejecucion.Dock = DockStyle.Fill
                btn_Sec_Ejecucion.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer34.Panel2.Controls.Add(btn_Sec_Ejecucion)
                todosSecEjecucion = consultas_pdb.GetSecEjecucion()
                consultas_pdb.cargar_combobox(ComboBox14, todosSecEjecucion)
                ComboBox14.Visible = True


            ' In joint-editing mode most captions are clickable, and every caption name wired to a
            ' handler ends in _0. The first caption, "Cód Unión / Guardar", both labels TextBox5
            ' and triggers Botones_Configurar_Guardar_Click.
            Case 2 'PARA EDICIÓN DE UNIONES DE ISOMÉTRICOS

                SplitContainer14.Visible = True
                Dim btn_cod_union As New Button
                btn_cod_union.Name = "btn_cod_union"
                btn_cod_union.Text = "Cód Unión / Guardar"
                btn_cod_union.Dock = DockStyle.Fill
                btn_cod_union.Margin = New System.Windows.Forms.Padding(1)
                ' The handler is attached to this new instance only. The next call disposes the
                ' button, so subscriptions do not pile up across rebuilds.
                AddHandler btn_cod_union.Click, AddressOf Botones_Configurar_Guardar_Click
                SplitContainer14.Panel2.Controls.Add(btn_cod_union)


                TextBox5.Visible = True

                SplitContainer15.Visible = True
                Dim btn_diametro As New Button
                btn_diametro.Name = "Configurar_Uniones_diametro_0"
                btn_diametro.Text = "Diámetro"
                btn_diametro.Dock = DockStyle.Fill
                btn_diametro.Margin = New System.Windows.Forms.Padding(1)
                ' Every caption in this mode shares Botones_crear_uniones_Click, except the first,
                ' "Pulgadas Equivalentes" and "ID". The shared handler receives the clicked button
                ' as sender, and the Name values of these buttons are all distinct.
                AddHandler btn_diametro.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer15.Panel2.Controls.Add(btn_diametro)
                todosDiametro = consultas_pdb.GetDiametro()
                consultas_pdb.cargar_combobox(ComboBox2, todosDiametro)
                ComboBox2.Visible = True

                SplitContainer16.Visible = True
                Dim btn_ubicacion_taller As New Button
                btn_ubicacion_taller.Name = "Configurar_Uniones_ubicacion_0"
                btn_ubicacion_taller.Text = "Taller/Campo"
                btn_ubicacion_taller.Dock = DockStyle.Fill
                btn_ubicacion_taller.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_ubicacion_taller.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer16.Panel2.Controls.Add(btn_ubicacion_taller)
                ' In this mode ComboBox3 gets the work-zone list for Taller/Campo instead of the P
                ' & Id system list that mode 1 puts in it.
                todoszona_trabajo = consultas_pdb.GetZona_trabajo()
                consultas_pdb.cargar_combobox(ComboBox3, todoszona_trabajo)
                ComboBox3.Visible = True

                SplitContainer17.Visible = True
                Dim btn_v As New Button
                btn_v.Name = "Configurar_Uniones_tipounion_0"
                btn_v.Text = "Tipo Unión"
                btn_v.Dock = DockStyle.Fill
                btn_v.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_v.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer17.Panel2.Controls.Add(btn_v)
                todosTipoUnion = consultas_pdb.GetTipoUnion()
                consultas_pdb.cargar_combobox(ComboBox4, todosTipoUnion)
                ComboBox4.Visible = True

                SplitContainer18.Visible = True
                Dim btn_circuito As New Button
                btn_circuito.Name = "Configurar_Uniones_circuito_0"
                btn_circuito.Text = "Circuito"
                btn_circuito.Dock = DockStyle.Fill
                btn_circuito.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_circuito.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer18.Panel2.Controls.Add(btn_circuito)
                todosCircuito = consultas_pdb.GetCircuito()
                consultas_pdb.cargar_combobox(ComboBox5, todosCircuito)
                ComboBox5.Visible = True


                SplitContainer19.Visible = True
                Dim btn_spool As New Button
                btn_spool.Name = "Configurar_Uniones_spool_0"
                btn_spool.Text = "Spool"
                btn_spool.Dock = DockStyle.Fill
                btn_spool.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_spool.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer19.Panel2.Controls.Add(btn_spool)
                ' An empty TextBox4 (a project with no drawing) gives 0, so no spool is listed. A
                ' decimal value is rounded to the nearest whole number before it is passed to GetSpool.
                todosSpool = consultas_pdb.GetSpool(CInt(Val(TextBox4.Text)))
                consultas_pdb.cargar_combobox(ComboBox6, todosSpool)
                ComboBox6.Visible = True

                SplitContainer20.Visible = True
                Dim btn_schedule As New Button
                btn_schedule.Name = "Configurar_Uniones_schedule_0"
                btn_schedule.Text = "Schedule"
                btn_schedule.Dock = DockStyle.Fill
                btn_schedule.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_schedule.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer20.Panel2.Controls.Add(btn_schedule)
                todosSchedule = consultas_pdb.GetSchedule()
                consultas_pdb.cargar_combobox(ComboBox7, todosSchedule)
                ComboBox7.Visible = True

                SplitContainer21.Visible = True
                Dim btn_rating As New Button
                btn_rating.Name = "Configurar_Uniones_rating_0"
                btn_rating.Text = "Rating"
                btn_rating.Dock = DockStyle.Fill
                btn_rating.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_rating.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer21.Panel2.Controls.Add(btn_rating)
                todosRating = consultas_pdb.GetRating()
                consultas_pdb.cargar_combobox(ComboBox8, todosRating)
                ComboBox8.Visible = True

                SplitContainer23.Visible = True
                Dim btn_pieza1 As New Button
                btn_pieza1.Name = "btn_pieza1_0"
                btn_pieza1.Text = "Pieza 1"
                btn_pieza1.Dock = DockStyle.Fill
                btn_pieza1.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_pieza1.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer23.Panel2.Controls.Add(btn_pieza1)
                ' The two piece boxes are loaded by separate queries: GetPiezasMateriales1 fills
                ' ComboBox10 and GetPiezasMateriales2 fills ComboBox11.
                todosPiezas1 = consultas_pdb.GetPiezasMateriales1()
                consultas_pdb.cargar_combobox(ComboBox10, todosPiezas1)
                ComboBox10.Visible = True

                SplitContainer24.Visible = True
                Dim btn_pieza2 As New Button
                btn_pieza2.Name = "btn_pieza2_0"
                btn_pieza2.Text = "Pieza 2"
                btn_pieza2.Dock = DockStyle.Fill
                btn_pieza2.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_pieza2.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer24.Panel2.Controls.Add(btn_pieza2)
                todosPiezas2 = consultas_pdb.GetPiezasMateriales2()
                consultas_pdb.cargar_combobox(ComboBox11, todosPiezas2)
                ComboBox11.Visible = True

                SplitContainer25.Visible = True
                Dim btn_material As New Button
                btn_material.Name = "Configurar_Uniones_material_0"
                btn_material.Text = "Material"
                btn_material.Dock = DockStyle.Fill
                btn_material.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_material.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer25.Panel2.Controls.Add(btn_material)
                todosMaterial = consultas_pdb.GetMaterial()
                consultas_pdb.cargar_combobox(ComboBox12, todosMaterial)
                ComboBox12.Visible = True

                SplitContainer26.Visible = True
                Dim btn_observaacion As New Button
                btn_observaacion.Name = "btn_Observaciones_0"
                btn_observaacion.Text = "Observaciones"
                btn_observaacion.Dock = DockStyle.Fill
                btn_observaacion.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_observaacion.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer26.Panel2.Controls.Add(btn_observaacion)
                TextBox7.Visible = True

                SplitContainer27.Visible = True
                Dim btn_tie_in As New Button
                btn_tie_in.Name = "Configurar_Uniones_Tie_in_0"
                btn_tie_in.Text = "Tie_in"
                btn_tie_in.Dock = DockStyle.Fill
                btn_tie_in.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_tie_in.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer27.Panel2.Controls.Add(btn_tie_in)
                TextBox9.Visible = True

                SplitContainer28.Visible = True
                Dim btn_pulg_equiv As New Button
                btn_pulg_equiv.Name = "btn_pulg_equiv"
                btn_pulg_equiv.Text = "Pulgadas Equivalentes"
                btn_pulg_equiv.Dock = DockStyle.Fill
                btn_pulg_equiv.Margin = New System.Windows.Forms.Padding(1)
                ' Unlike its neighbours in this mode, this caption gets no Click handler, so it
                ' only labels TextBox8.
                SplitContainer28.Panel2.Controls.Add(btn_pulg_equiv)
                TextBox8.Visible = True

                SplitContainer29.Visible = True
                Dim btn_id As New Button
                btn_id.Name = "btn_ID"
                btn_id.Text = "ID"
                btn_id.Dock = DockStyle.Fill
                btn_id.Margin = New System.Windows.Forms.Padding(1)
                ' The ID caption is wired to Datos_union rather than to the shared caption
                ' handler.
                AddHandler btn_id.Click, AddressOf Datos_union
                SplitContainer29.Panel2.Controls.Add(btn_id)
                TextBox6.Visible = True

                '-------------------BOTONES ABAJO
                TableLayoutPanel11.Visible = True

                ' Multiline is set so the docked TextBox can grow to the height of its table cell.
                ' A single-line TextBox keeps a height fixed by its font.
                Dim tb_cantidad_uniones_a_crear As New TextBox
                tb_cantidad_uniones_a_crear.Name = "uniones_a_crear"
                tb_cantidad_uniones_a_crear.TextAlign = HorizontalAlignment.Center
                tb_cantidad_uniones_a_crear.Dock = DockStyle.Fill
                tb_cantidad_uniones_a_crear.Margin = New System.Windows.Forms.Padding(1)
                tb_cantidad_uniones_a_crear.Multiline = True
                ' The handler named ..._TextChanged is attached to LostFocus, so it runs when the
                ' user leaves the box, not on each keystroke. Both bottom text boxes share it.
                AddHandler tb_cantidad_uniones_a_crear.LostFocus, AddressOf tb_cantidad_uniones_a_crear_TextChanged
                ' This Add overload takes the column, then the row. The quantity and start-number
                ' boxes fill column 0, rows 0 and 1, and the two action buttons fill column 1,
                ' which is why the panel has to be empty before these adds.
                TableLayoutPanel11.Controls.Add(tb_cantidad_uniones_a_crear, 0, 0)

                Dim tb_num_inicial_a_crear As New TextBox
                tb_num_inicial_a_crear.Name = "num_inicial"
                ' The starting number defaults to "1" on each rebuild, while the quantity box
                ' starts empty.
                tb_num_inicial_a_crear.Text = "1"
                tb_num_inicial_a_crear.TextAlign = HorizontalAlignment.Center
                tb_num_inicial_a_crear.Dock = DockStyle.Fill
                tb_num_inicial_a_crear.Margin = New System.Windows.Forms.Padding(1)
                tb_num_inicial_a_crear.Multiline = True
                AddHandler tb_num_inicial_a_crear.LostFocus, AddressOf tb_cantidad_uniones_a_crear_TextChanged
                TableLayoutPanel11.Controls.Add(tb_num_inicial_a_crear, 0, 1)

                Dim btn_crear_uniones As New Button
                btn_crear_uniones.Name = "Crear_Uniones"
                btn_crear_uniones.Text = "Crear Uniones"
                btn_crear_uniones.Dock = DockStyle.Fill
                btn_crear_uniones.Margin = New System.Windows.Forms.Padding(1)
                ' Column 1 holds the two actions. This one goes to Boton_crear_union_Click; the
                ' next, captioned "Reset Etiquetas" but named Configurar_Uniones, goes to
                ' Boton_configurar_union_Click.
                AddHandler btn_crear_uniones.Click, AddressOf Boton_crear_union_Click
                TableLayoutPanel11.Controls.Add(btn_crear_uniones, 1, 0)

                Dim btn_Configurar As New Button
                btn_Configurar.Name = "Configurar_Uniones"
                btn_Configurar.Text = "Reset Etiquetas"
                btn_Configurar.Dock = DockStyle.Fill
                btn_Configurar.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_Configurar.Click, AddressOf Boton_configurar_union_Click
                TableLayoutPanel11.Controls.Add(btn_Configurar, 1, 1)

                'OTRAS CAJAS CON TEXTO

                SplitContainer31.Visible = True
                ' The last two captions also use the shared handler. They reuse ComboBox1 and
                ' ComboBox9, loading connection-type and critical-joint lists where mode 1 loads
                ' insulation lists.
                Dim btn_Tipo_ConexionUnion As New Button
                btn_Tipo_ConexionUnion.Name = "Tipo_ConexionUnion_0"
                btn_Tipo_ConexionUnion.Text = "Tipo Conexion Union"
                btn_Tipo_ConexionUnion.Dock = DockStyle.Fill
                btn_Tipo_ConexionUnion.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_Tipo_ConexionUnion.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer31.Panel2.Controls.Add(btn_Tipo_ConexionUnion)
                todosTipoConexionUnion = consultas_pdb.GetTipoConexionUnion()
                consultas_pdb.cargar_combobox(ComboBox1, todosTipoConexionUnion)
                ComboBox1.Visible = True

                SplitContainer32.Visible = True
                Dim btn_Union_critica As New Button
                btn_Union_critica.Name = "UnionCritica_0"
                btn_Union_critica.Text = "Unión Critica"
                btn_Union_critica.Dock = DockStyle.Fill
                btn_Union_critica.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_Union_critica.Click, AddressOf Botones_crear_uniones_Click
                SplitContainer32.Panel2.Controls.Add(btn_Union_critica)
                todosUnionCritica = consultas_pdb.GetUnionCritica()
                consultas_pdb.cargar_combobox(ComboBox9, todosUnionCritica)
                ComboBox9.Visible = True


            ' Choosing mode 3 or 4 still runs the clearing at the top, so the grid ends fully
            ' hidden and the bottom panel empty.
            Case 3 'PARA RECEPCIONES DE PIEZAS

            Case 4


            Case 5 'Pruebas Hidro
                ' In hydro-test mode none of the caption buttons gets a Click handler; only the
                ' two result buttons in the bottom panel act.
                SplitContainer14.Visible = True
                Dim btn_cod_circuito As New Button
                btn_cod_circuito.Name = "btn_codcircuito"
                btn_cod_circuito.Text = "Cód Circuito"
                btn_cod_circuito.Dock = DockStyle.Fill
                btn_cod_circuito.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer14.Panel2.Controls.Add(btn_cod_circuito)

                TextBox5.Visible = True
                SplitContainer15.Visible = True
                Dim btn_tipo_prueba As New Button
                btn_tipo_prueba.Name = "btn_tipoPrueba"
                btn_tipo_prueba.Text = "Tipo de Prueba"
                btn_tipo_prueba.Dock = DockStyle.Fill
                btn_tipo_prueba.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer15.Panel2.Controls.Add(btn_tipo_prueba)
                TodosPruebaCircuitos = consultas_pdb.GetTiposPruebas()
                consultas_pdb.cargar_combobox(ComboBox2, TodosPruebaCircuitos)
                ComboBox2.Visible = True

                SplitContainer16.Visible = True
                Dim btn_circuito_juntos1 As New Button
                btn_circuito_juntos1.Name = "btn_agrupacion1"
                btn_circuito_juntos1.Text = "Agrupación 1"
                btn_circuito_juntos1.Dock = DockStyle.Fill
                btn_circuito_juntos1.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer16.Panel2.Controls.Add(btn_circuito_juntos1)
                todosCircuito = consultas_pdb.GetCircuito()
                consultas_pdb.cargar_combobox(ComboBox3, todosCircuito)
                ComboBox3.Visible = True

                SplitContainer20.Visible = True
                Dim btn_circuito_juntos2 As New Button
                btn_circuito_juntos2.Name = "btn_agrupacion2"
                btn_circuito_juntos2.Text = "Agrupación 2"
                btn_circuito_juntos2.Dock = DockStyle.Fill
                btn_circuito_juntos2.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer20.Panel2.Controls.Add(btn_circuito_juntos2)
                todosCircuito = consultas_pdb.GetCircuito()
                consultas_pdb.cargar_combobox(ComboBox7, todosCircuito)
                ComboBox7.Visible = True

                SplitContainer22.Visible = True
                ' The variable btn_Spool here carries the caption "Fecha Prueba" for
                ' DateTimePicker3. SplitContainer22 is shown only in this mode.
                Dim btn_Spool As New Button
                btn_Spool.Name = "btn_fechaprueba"
                btn_Spool.Text = "Fecha Prueba"
                btn_Spool.Dock = DockStyle.Fill
                btn_Spool.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer22.Panel2.Controls.Add(btn_Spool)
                DateTimePicker3.Visible = True

                SplitContainer26.Visible = True
                Dim btn_Observaciones As New Button
                btn_Observaciones.Name = "btn_Observaciones"
                btn_Observaciones.Text = "Observaciones"
                btn_Observaciones.Dock = DockStyle.Fill
                btn_Observaciones.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer26.Panel2.Controls.Add(btn_Observaciones)
                TextBox7.Visible = True

                SplitContainer27.Visible = True
                Dim btn_temp_prueba As New Button
                ' Presión is typed as free text in TextBox9, the same box that holds Plano in mode
                ' 1 and Tie_in in mode 2.
                btn_temp_prueba.Name = "btn_Presion"
                btn_temp_prueba.Text = "Presión"
                btn_temp_prueba.Dock = DockStyle.Fill
                btn_temp_prueba.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer27.Panel2.Controls.Add(btn_temp_prueba)
                TextBox9.Visible = True

                SplitContainer29.Visible = True
                Dim btn_ID As New Button
                btn_ID.Name = "btn_ID"
                btn_ID.Text = "ID"
                btn_ID.Dock = DockStyle.Fill
                btn_ID.Margin = New System.Windows.Forms.Padding(1)
                SplitContainer29.Panel2.Controls.Add(btn_ID)
                TextBox6.Visible = True

                '-------------------BOTONES ABAJO
                TableLayoutPanel11.Visible = True

                ' Both result buttons share Boton_crear_aceptar_prueba_circuito and differ only in
                ' Name, Text and row.
                Dim btn_aceptar_prueba As New Button
                btn_aceptar_prueba.Name = "btn_prueba_pasada"
                btn_aceptar_prueba.Text = "Aceptada"
                btn_aceptar_prueba.Dock = DockStyle.Fill
                btn_aceptar_prueba.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_aceptar_prueba.Click, AddressOf Boton_crear_aceptar_prueba_circuito
                TableLayoutPanel11.Controls.Add(btn_aceptar_prueba, 0, 0)
                ' Spanning two columns makes each result button take a whole row, "Aceptada" in
                ' row 0 and "No Aceptada" in row 1, leaving no free cell in column 1.
                TableLayoutPanel11.SetColumnSpan(btn_aceptar_prueba, 2)

                Dim btn_no_aceptar_prueba As New Button
                btn_no_aceptar_prueba.Name = "btn_prueba_Nopasada"
                btn_no_aceptar_prueba.Text = "No Aceptada"
                btn_no_aceptar_prueba.Dock = DockStyle.Fill
                btn_no_aceptar_prueba.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn_no_aceptar_prueba.Click, AddressOf Boton_crear_aceptar_prueba_circuito
                TableLayoutPanel11.Controls.Add(btn_no_aceptar_prueba, 0, 1)
                TableLayoutPanel11.SetColumnSpan(btn_no_aceptar_prueba, 2)

        End Select

    End Sub


End Class
