' Builds and refreshes parts of the welding-book form: grids of isometrics and of their joints
' loaded through ConsultasNorlalorWeldingBook, toggle buttons whose colour or name holds the state
' of a circuit test or of a joint attribute to configure, and button panels for the selected main
' section. The grids put their query result in the shared fields cons_isometr or
' DesgloseIsometricos and place themselves in a cell of a TableLayoutPanel given by the caller.
' Double-clicking a grid row hands control to datos_individuales_union or desplegar_datos_zona2.
' Many paths read btn_seleccionado, the selected main section, and TextBox4, the selected
' isometric id, so both must be set first. Joint creation relies on the TextChanged handler having
' already stored cantidad and inicial.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.IO.Ports
Imports System.Net.Mail


Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shared by the pass and fail buttons of a circuit test; a name containing "_Nopasada" marks
    ''' the fail button. resultado_prueba_circuito becomes 0 for fail and 1 for pass. It becomes -1
    ''' when a button that is already coloured is clicked again, which also clears that button back
    ''' to the system colour. The button's own colour is the toggle state, and the other button's
    ''' colour is never touched here. Nothing happens while TextBox6 is empty.
    ''' </summary>
    Private Sub Boton_crear_aceptar_prueba_circuito(sender As System.Windows.Forms.Button, e As System.EventArgs)
        If TextBox6.Text = "" Then
            MsgBox("Seleccione un circuito")
        Else
            If sender.Name.Contains("_Nopasada") Then
                If sender.BackColor = Color.PaleVioletRed Then
                    resultado_prueba_circuito = -1
                    sender.BackColor = SystemColors.Control
                Else
                    resultado_prueba_circuito = 0
                    sender.BackColor = Color.PaleVioletRed
                End If
            Else
                If sender.BackColor = Color.PaleGreen Then
                    resultado_prueba_circuito = -1
                    sender.BackColor = SystemColors.Control
                Else
                    resultado_prueba_circuito = 1
                    sender.BackColor = Color.PaleGreen
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the joint grid for one isometric, or for a circuit when id_circuito is not -1, at
    ''' cell (columna, fila) of tlp spanning filas_spam rows; columnas_spam is not used. Every data
    ''' column is created hidden as an auto-filter column, then a fixed set is shown in a fixed
    ''' order.
    ''' </summary>
    Private Sub dtg_resumen_iso_por_uniones(id_isometrico As Integer, id_circuito As Integer, tlp As TableLayoutPanel, fila As Integer, columna As Integer, filas_spam As Integer, columnas_spam As Integer)
        Dim consulta_dtg_isometrico As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' The result is kept in the shared cons_isometr field, so other handlers can read the same
        ' table that the grid shows.
        cons_isometr = consulta_dtg_isometrico.consulta_completa_isometrico(id_isometrico, id_circuito, "*")

        Dim bindingsource As New BindingSource()
        bindingsource.DataSource = cons_isometr

        Dim dtg_isometrico As New DataGridView()
        dtg_isometrico.Name = "dtg_resumen_iso_por_uniones"
        ' Columns are created before binding so that they use the auto-filter textbox type. Each
        ' one's DataPropertyName equals the table column name, which ties it to that field of the
        ' bound table.
        For Each column As DataColumn In cons_isometr.Columns
            Dim dataGridViewColumn_x As New DataGridViewAutoFilter.DataGridViewAutoFilterTextBoxColumn() ' Crear un tipo de columna (ajusta según tus necesidades)
            dataGridViewColumn_x.DataPropertyName = column.ColumnName
            dataGridViewColumn_x.Name = column.ColumnName
            dataGridViewColumn_x.HeaderText = column.ColumnName
            dataGridViewColumn_x.Visible = False ' Ajusta según tus necesidades
            dtg_isometrico.Columns.AddRange(New DataGridViewColumn() {dataGridViewColumn_x})
        Next
        dtg_isometrico.DataSource = bindingsource

        ' Cód Unión / Guardar leaves the old joint grid in its cell, and the panel then puts the new
        ' one in the next free cell, below it.
        tlp.Controls.RemoveByKey(dtg_isometrico.Name)
        tlp.Controls.Add(dtg_isometrico, columna, fila)
        tlp.SetRowSpan(dtg_isometrico, filas_spam)
        dtg_isometrico.Dock = DockStyle.Fill

        'Eventos
        AddHandler dtg_isometrico.CellMouseDoubleClick, AddressOf datos_individuales_union

        'apariencia
        dtg_isometrico.AllowUserToResizeColumns = True
        dtg_isometrico.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dtg_isometrico.AllowUserToAddRows = False

        Dim ajuste As Integer = 0
        ' With a circuit, the grid can list joints of several isometrics, so cod_isometrico is
        ' shown frozen in first place and ajuste shifts every later index by one. Example: with a
        ' circuit, cod_union gets index 1 and end_liberados gets 7; with -1 they get 0 and 6.
        If id_circuito <> -1 Then
            dtg_isometrico.Columns("cod_isometrico").Visible = True
            dtg_isometrico.Columns("cod_isometrico").Frozen = True
            dtg_isometrico.Columns("cod_isometrico").DisplayIndex = 0
            ajuste = 1
        End If

        ' Each name below must be a column of the query result: Columns("name") gives Nothing for
        ' an unknown name, and setting a property on it then throws.
        dtg_isometrico.Columns("cod_union").Visible = True
        dtg_isometrico.Columns("cod_union").DisplayIndex = 0 + ajuste
        dtg_isometrico.Columns("fecha_armado").Visible = True
        dtg_isometrico.Columns("fecha_armado").DisplayIndex = 1 + ajuste
        dtg_isometrico.Columns("fecha_soldado").Visible = True
        dtg_isometrico.Columns("fecha_soldado").DisplayIndex = 2 + ajuste
        dtg_isometrico.Columns("total_placas").Visible = True
        dtg_isometrico.Columns("total_placas").DisplayIndex = 3 + ajuste
        dtg_isometrico.Columns("end_marcados").Visible = True
        dtg_isometrico.Columns("end_marcados").DisplayIndex = 4 + ajuste
        dtg_isometrico.Columns("end_realizados").Visible = True
        dtg_isometrico.Columns("end_realizados").DisplayIndex = 5 + ajuste
        dtg_isometrico.Columns("end_liberados").Visible = True
        dtg_isometrico.Columns("end_liberados").DisplayIndex = 6 + ajuste
        ' id_union stays in the grid, hidden, so each row keeps its joint key.
        dtg_isometrico.Columns("id_union").Visible = False

        ' Freezing a column also freezes every column displayed to its left, so cod_union and,
        ' with a circuit, cod_isometrico stay in view while scrolling sideways.
        dtg_isometrico.Columns("cod_union").Frozen = True
    End Sub

    ''' <summary>
    ''' Fuller joint grid that shows dimensional and material attributes instead of dates and test
    ''' counts. Unlike the other variant, its columns are generated by binding and then hidden in a
    ''' loop. It uses the same grid name and double-click handler.
    ''' </summary>
    Private Sub dtg_resumen_iso_por_uniones_vista_completa(id_isometrico As Integer, id_circuito As Integer, tlp As TableLayoutPanel, fila As Integer, columna As Integer, filas_spam As Integer, columnas_spam As Integer)
        Dim consulta_dtg_isometrico As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        cons_isometr = consulta_dtg_isometrico.consulta_completa_isometrico(id_isometrico, id_circuito, "*")

        Dim bindingsource As New BindingSource()
        bindingsource.DataSource = cons_isometr

        Dim dtg_isometrico As New DataGridView()
        dtg_isometrico.Name = "dtg_resumen_iso_por_uniones"
        dtg_isometrico.DataSource = bindingsource

        tlp.Controls.Add(dtg_isometrico, columna, fila)
        tlp.SetRowSpan(dtg_isometrico, filas_spam)
        dtg_isometrico.Dock = DockStyle.Fill

        'Eventos
        AddHandler dtg_isometrico.CellMouseDoubleClick, AddressOf datos_individuales_union

        'apariencia
        dtg_isometrico.AllowUserToResizeColumns = True
        dtg_isometrico.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dtg_isometrico.AllowUserToAddRows = False

        ' Runs after binding, so the columns generated from the table exist and are all hidden
        ' before the chosen ones are shown.
        For Each columna_original_deesconder As DataGridViewColumn In dtg_isometrico.Columns
            columna_original_deesconder.Visible = False
        Next

        Dim ajuste As Integer = 0
        ' Same shift as in the other variant. Example: Pieza2 gets index 11 with a circuit and 10
        ' without one.
        If id_circuito <> -1 Then
            dtg_isometrico.Columns("cod_isometrico").Visible = True
            dtg_isometrico.Columns("cod_isometrico").Frozen = True
            dtg_isometrico.Columns("cod_isometrico").DisplayIndex = 0
            ajuste = 1
        End If

        dtg_isometrico.Columns("cod_union").Visible = True
        dtg_isometrico.Columns("cod_union").Frozen = True
        dtg_isometrico.Columns("cod_union").DisplayIndex = 0 + ajuste
        dtg_isometrico.Columns("diametro_pulgadas").Visible = True
        dtg_isometrico.Columns("diametro_pulgadas").DisplayIndex = 1 + ajuste
        dtg_isometrico.Columns("tipo_union").Visible = True
        dtg_isometrico.Columns("tipo_union").DisplayIndex = 2 + ajuste
        dtg_isometrico.Columns("zona_trabajo").Visible = True
        dtg_isometrico.Columns("zona_trabajo").DisplayIndex = 3 + ajuste
        dtg_isometrico.Columns("schedule").Visible = True
        dtg_isometrico.Columns("schedule").DisplayIndex = 4 + ajuste
        dtg_isometrico.Columns("rating").Visible = True
        dtg_isometrico.Columns("rating").DisplayIndex = 5 + ajuste
        dtg_isometrico.Columns("material").Visible = True
        dtg_isometrico.Columns("material").DisplayIndex = 6 + ajuste
        dtg_isometrico.Columns("numero_circuito").Visible = True
        dtg_isometrico.Columns("numero_circuito").DisplayIndex = 7 + ajuste
        dtg_isometrico.Columns("spool").Visible = True
        dtg_isometrico.Columns("spool").DisplayIndex = 8 + ajuste
        dtg_isometrico.Columns("Pieza1").Visible = True
        dtg_isometrico.Columns("Pieza1").DisplayIndex = 9 + ajuste
        dtg_isometrico.Columns("Pieza2").Visible = True
        dtg_isometrico.Columns("Pieza2").DisplayIndex = 10 + ajuste
    End Sub

    ''' <summary>
    ''' Lists the items of the selected section from GetDesgloseIsometricos and stores the table in
    ''' DesgloseIsometricos. Each row is coloured by estado_lib_end, and a double-click on a row
    ''' goes to desplegar_datos_zona2.
    ''' </summary>
    Private Sub dtg_resumen_iso_por_asunto(tlp As TableLayoutPanel, fila As Integer, columna As Integer, filas_spam As Integer, columnas_spam As Integer)
        Dim consulta_dtg_isometrico As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        DesgloseIsometricos = consulta_dtg_isometrico.GetDesgloseIsometricos(id_asunto_, btn_seleccionado)

        Dim bindingsource As New BindingSource()
        bindingsource.DataSource = DesgloseIsometricos

        Dim dtg_isometrico As New DataGridView()
        dtg_isometrico.Name = "dtg_isometrico"
        dtg_isometrico.DataSource = bindingsource

        ' Callers such as Anular, Desanular and Crear Uniones leave the old list in its cell, and
        ' the panel then puts the new one in the next free cell, below it.
        tlp.Controls.RemoveByKey(dtg_isometrico.Name)
        tlp.Controls.Add(dtg_isometrico, columna, fila)
        tlp.SetRowSpan(dtg_isometrico, filas_spam)
        dtg_isometrico.Dock = DockStyle.Fill

        'Evento
        AddHandler dtg_isometrico.CellMouseDoubleClick, AddressOf desplegar_datos_zona2

        'apariencia
        dtg_isometrico.AllowUserToResizeColumns = True
        dtg_isometrico.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dtg_isometrico.AllowUserToAddRows = False
        ' Which id column is hidden depends on the section: id_isometrico for sections 1 and 2,
        ' id_circuito for 5. Other sections hide neither, and the named column must exist in that
        ' section's result.
        If btn_seleccionado = 1 Or btn_seleccionado = 2 Then
            dtg_isometrico.Columns("id_isometrico").Visible = False
        ElseIf btn_seleccionado = 5 Then
            dtg_isometrico.Columns("id_circuito").Visible = False
        End If

        dtg_isometrico.Columns("estado_lib_end").Visible = False
        ' Colour codes: 0 white, 1 pale green, 2 pale turquoise, 3 pale violet red. Any other
        ' value keeps the default row style. The rows are coloured once, right after binding.
        For Each row As DataGridViewRow In dtg_isometrico.Rows
            If row.Cells("estado_lib_end").Value = 0 Then
                row.DefaultCellStyle.BackColor = Color.White
            ElseIf row.Cells("estado_lib_end").Value = 1 Then
                row.DefaultCellStyle.BackColor = Color.PaleGreen
            ElseIf row.Cells("estado_lib_end").Value = 2 Then
                row.DefaultCellStyle.BackColor = Color.PaleTurquoise
            ElseIf row.Cells("estado_lib_end").Value = 3 Then
                row.DefaultCellStyle.BackColor = Color.PaleVioletRed
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the isometric whose id is in TextBox4 under the new name in TextBox11, only while
    ''' section 1 is selected. GetDuplicarIsometrico returns -1 on failure. CInt needs TextBox4 to
    ''' hold a whole number.
    ''' </summary>
    Private Sub Duplicar_isometrico(sender As System.Windows.Forms.Button, e As System.EventArgs) Handles Button8.Click
        Dim consulta_datos_iso As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim crear_registros_nuevos As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim id_isometrico As Integer
        Dim entrada1_DuplicarIsometrico As String
        Dim entrada2_DuplicarIsometrico As String

        entrada1_DuplicarIsometrico = TextBox4.Text
        entrada2_DuplicarIsometrico = TextBox11.Text

        ' Any one of the three conditions is enough to block the copy and show the requirements.
        If btn_seleccionado <> 1 Or TextBox4.Text = "" Or TextBox11.Text = "" Then
            MsgBox("No se cumplen los requisitos para duplicar el isométrico, tiene que seleccionar un isometrico con doble click, el botón principal 'ISOMETRICO' en verde y el nombre del nuevo isometrico", MsgBoxStyle.OkOnly)
        Else
            id_isometrico = crear_registros_nuevos.GetDuplicarIsometrico(CInt(entrada1_DuplicarIsometrico), entrada2_DuplicarIsometrico)
            ' The name box is cleared before the result is checked, so it is emptied whether or
            ' not the copy worked.
            TextBox11.ResetText()

            If id_isometrico = -1 Then
                MsgBox("Error al generar el isométrico")
            Else
                MsgBox("El isométrico " & entrada2_DuplicarIsometrico & " se ha generado correctamente")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clearing Panel2 before collapsing it removes the viewer control, so showing a PDF again
    ''' needs a new viewer added to the pane.
    ''' </summary>
    Private Sub OcultarVisorPdf(sender As System.Windows.Forms.Button, e As System.EventArgs) Handles Button12.Click
        If SplitContainer30.Panel2Collapsed = False Then
            SplitContainer30.Panel2.Controls.Clear()
            SplitContainer30.Panel2Collapsed = True
        End If
    End Sub


    ''' <summary>
    ''' Clears text boxes and combo boxes that sit directly in TableLayoutPanel2 or one level below
    ''' in its child containers; boxes nested deeper keep their text.
    ''' </summary>
    Private Sub limpiar_etiquetas_datos_individuales()
        For Each item As Control In TableLayoutPanel2.Controls
            If TypeOf (item) Is TextBox Or TypeOf (item) Is ComboBox Then
                item.ResetText()
            Else
                If item.HasChildren Then
                    For Each item2 As Control In item.Controls
                        If TypeOf (item2) Is TextBox Or TypeOf (item2) Is ComboBox Then
                            item2.ResetText()
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills SplitContainer13 with the secondary buttons of the selected section. Section 1 moves
    ''' two existing panels into its two halves. Section 2 builds two new one-column panels of four
    ''' buttons each. Sections 3 to 5 add nothing.
    ''' </summary>
    Private Sub Botones_e_infrmacion_secundarios()
        Select Case btn_seleccionado
            Case 1 '"Isometricos"
                TableLayoutPanel10.Visible = True
                ' Adding a control to a new container moves it out of its previous parent.
                SplitContainer13.Panel1.Controls.Add(TableLayoutPanel10)
                TableLayoutPanel10.Dock = DockStyle.Fill
                TableLayoutPanel6.Visible = True
                SplitContainer13.Panel2.Controls.Add(TableLayoutPanel6)
                TableLayoutPanel6.Dock = DockStyle.Fill

            Case 2 '"Fabricación" End, armado, soldado, granalla, molienda

                Dim tlp_uniones_btn_produccion As New TableLayoutPanel()
                tlp_uniones_btn_produccion.Name = "tlp_uniones_btn_produccion"
                tlp_uniones_btn_produccion.Dock = DockStyle.Fill
                SplitContainer13.Panel2.Controls.Add(tlp_uniones_btn_produccion)

                Dim btn1_produccion As New Button()
                btn1_produccion.Name = "btn1_produccion"
                btn1_produccion.Text = "Fabricación"
                btn1_produccion.Dock = DockStyle.Fill
                btn1_produccion.Margin = New System.Windows.Forms.Padding(1)
                ' Only this production button gets a handler; the other three are blank and do
                ' nothing when clicked.
                AddHandler btn1_produccion.Click, AddressOf crear_TLP_produccion_zona2

                Dim btn2_produccion As New Button()
                btn2_produccion.Name = "btn2_produccion"
                btn2_produccion.Text = ""
                btn2_produccion.Dock = DockStyle.Fill
                btn2_produccion.Margin = New System.Windows.Forms.Padding(1)

                Dim btn3_produccion As New Button()
                btn3_produccion.Name = "btn3_produccion"
                btn3_produccion.Text = ""
                btn3_produccion.Dock = DockStyle.Fill
                btn3_produccion.Margin = New System.Windows.Forms.Padding(1)

                Dim btn4_produccion As New Button()
                btn4_produccion.Name = "btn4_produccion"
                btn4_produccion.Text = ""
                btn4_produccion.Dock = DockStyle.Fill
                btn4_produccion.Margin = New System.Windows.Forms.Padding(1)

                ' Four rows at 25 percent each split the panel height equally among the buttons.
                tlp_uniones_btn_produccion.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_produccion.Controls.Add(btn1_produccion, 0, 0)
                tlp_uniones_btn_produccion.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_produccion.Controls.Add(btn2_produccion, 0, 1)
                tlp_uniones_btn_produccion.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_produccion.Controls.Add(btn3_produccion, 0, 2)
                tlp_uniones_btn_produccion.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_produccion.Controls.Add(btn4_produccion, 0, 3)

                'Marcar, gestión remesas, Gestión informes         
                Dim tlp_uniones_btn_calidad As New TableLayoutPanel()
                tlp_uniones_btn_calidad.Name = "tlp_uniones_btn_calidad"
                tlp_uniones_btn_calidad.Dock = DockStyle.Fill
                SplitContainer13.Panel1.Controls.Add(tlp_uniones_btn_calidad)

                Dim btn1_0_marcar_end As New Button()
                btn1_0_marcar_end.Name = "btn1_0_marcar_end"
                btn1_0_marcar_end.Text = "Marcar END"
                btn1_0_marcar_end.Dock = DockStyle.Fill
                btn1_0_marcar_end.Margin = New System.Windows.Forms.Padding(1)
                ' All three quality buttons share one handler, which can tell them apart by Name.
                AddHandler btn1_0_marcar_end.Click, AddressOf boton_calidad_marcar_remesa_informe_end

                Dim btn1_1_remesa As New Button()
                btn1_1_remesa.Name = "btn1_1_remesa"
                btn1_1_remesa.Text = "Gestión Remesas"
                btn1_1_remesa.Dock = DockStyle.Fill
                btn1_1_remesa.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn1_1_remesa.Click, AddressOf boton_calidad_marcar_remesa_informe_end

                Dim btn1_2_informe As New Button()
                btn1_2_informe.Name = "btn1_2_informe"
                btn1_2_informe.Text = "Gestión Informes"
                btn1_2_informe.Dock = DockStyle.Fill
                btn1_2_informe.Margin = New System.Windows.Forms.Padding(1)
                AddHandler btn1_2_informe.Click, AddressOf boton_calidad_marcar_remesa_informe_end

                Dim btn1_3_calidad As New Button()
                btn1_3_calidad.Name = "btn1_3_calidad"
                btn1_3_calidad.Text = ""
                btn1_3_calidad.Dock = DockStyle.Fill
                btn1_3_calidad.Margin = New System.Windows.Forms.Padding(1)

                tlp_uniones_btn_calidad.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_calidad.Controls.Add(btn1_0_marcar_end, 0, 0)
                tlp_uniones_btn_calidad.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_calidad.Controls.Add(btn1_1_remesa, 0, 1)
                tlp_uniones_btn_calidad.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_calidad.Controls.Add(btn1_2_informe, 0, 2)
                tlp_uniones_btn_calidad.RowStyles.Add(New RowStyle(SizeType.Percent, 25.0F))
                tlp_uniones_btn_calidad.Controls.Add(btn1_3_calidad, 0, 3)

            Case 3

            Case 4

            Case 5

        End Select
    End Sub


    ''' <summary>
    ''' Val reads the leading number of the text, so an empty or non-numeric box gives 0, for
    ''' example when the box is cleared before typing a new number.
    ''' </summary>
    Private Sub tb_cantidad_uniones_a_crear_TextChanged(sender As System.Windows.Forms.TextBox, e As System.EventArgs)
        ' One handler serves both boxes, told apart by name; cantidad and inicial are the values
        ' Boton_crear_union_Click sends. Val returns a Double and CInt rounds it half to even, so
        ' "12abc" gives 12 and "2.5" gives 2.
        If sender.Name.Contains("uniones_a_crear") Then
            cantidad = CInt(Val(sender.Text))
        ElseIf sender.Name.Contains("num_inicial") Then
            inicial = CInt(Val(sender.Text))
        End If

    End Sub

    ''' <summary>
    ''' Creates cantidad joints numbered from inicial for the isometric in TextBox4. It then resets
    ''' the counters and reloads the section list into TableLayoutPanel7. TextBox4 must hold a whole
    ''' number or CInt throws.
    ''' </summary>
    Private Sub Boton_crear_union_Click(sender As System.Windows.Forms.Button, e As System.EventArgs)
        Dim id_isometrico As Integer = CInt(TextBox4.Text)
        Dim crear_registros_nuevos As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim respuesta_creacion_union_masiva As String = crear_registros_nuevos.crear_uniones_masiva(cantidad, inicial, CInt(TextBox4.Text))
        ' The fields go back to 0 and 1, but the text boxes keep their text. The fields match the
        ' boxes again only after a box changes.
        cantidad = 0
        inicial = 1
        ' Only the text before the first underscore of the reply is shown; a reply of the form
        ' message_rest shows just message.
        MsgBox(respuesta_creacion_union_masiva.Split("_"c)(0))

        Dim consulta_dtg_isometrico As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)
    End Sub

    ''' <summary>
    ''' Resets the configuration controls in TableLayoutPanel2 and then sets Btn_Configurar_union to
    ''' 1.
    ''' </summary>
    Private Sub Boton_configurar_union_Click(sender As System.Windows.Forms.Button, e As System.EventArgs)
        resetear_configurar_uniones(TableLayoutPanel2)
        Btn_Configurar_union = 1
    End Sub

    ''' <summary>
    ''' On/off buttons for choosing which joint attributes to configure; the "_0" or "_1" in the
    ''' Name is the toggle state. Turning a button on sets the matching cofigurar_ field to 1 and
    ''' colours it pale green, and turning it off sets the field to -1. Contains is case-sensitive
    ''' and the first match in the chain wins, so button names must use exactly these spellings.
    ''' </summary>
    Private Sub Botones_crear_uniones_Click(sender As System.Windows.Forms.Button, e As System.EventArgs)
        ' "_0" is checked first; a name with neither marker leaves the button and every field
        ' unchanged.
        If sender.Name.Contains("_0") Then
            sender.Name = sender.Name.Replace("_0", "_1")
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            If sender.Name.Contains("diametro") Then
                cofigurar_diametro = 1
            ElseIf sender.Name.Contains("tipounion") Then
                cofigurar_tipounion = 1
            ElseIf sender.Name.Contains("ubicacion") Then
                cofigurar_ubicacion = 1
            ElseIf sender.Name.Contains("schedule") Then
                cofigurar_schedule = 1
            ElseIf sender.Name.Contains("rating") Then
                cofigurar_rating = 1
            ElseIf sender.Name.Contains("material") Then
                cofigurar_material = 1
            ElseIf sender.Name.Contains("spool") Then
                cofigurar_spool = 1
            ElseIf sender.Name.Contains("circuito") Then
                cofigurar_circuito = 1
            ElseIf sender.Name.Contains("Tie_in") Then
                cofigurar_Tie_in = 1
            ElseIf sender.Name.Contains("pieza1") Then
                cofigurar_Pieza1 = 1
            ElseIf sender.Name.Contains("pieza2") Then
                cofigurar_Pieza2 = 1
            ElseIf sender.Name.Contains("ConexionUnion") Then
                cofigurar_TipoConexionUnion = 1
            ElseIf sender.Name.Contains("UnionCritica") Then
                cofigurar_UnionCritica = 1
            ElseIf sender.Name.Contains("Observaciones") Then
                cofigurar_observaciones = 1
            End If
        ElseIf sender.Name.Contains("_1") Then
            ' Replace swaps every "_1" in the name, giving it back the "_0" that the next click
            ' looks for.
            sender.Name = sender.Name.Replace("_1", "_0")
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            If sender.Name.Contains("diametro") Then
                cofigurar_diametro = -1
            ElseIf sender.Name.Contains("tipounion") Then
                cofigurar_tipounion = -1
            ElseIf sender.Name.Contains("ubicacion") Then
                cofigurar_ubicacion = -1
            ElseIf sender.Name.Contains("schedule") Then
                cofigurar_schedule = -1
            ElseIf sender.Name.Contains("rating") Then
                cofigurar_rating = -1
            ElseIf sender.Name.Contains("material") Then
                cofigurar_material = -1
            ElseIf sender.Name.Contains("spool") Then
                cofigurar_spool = -1
            ElseIf sender.Name.Contains("circuito") Then
                cofigurar_circuito = -1
            ElseIf sender.Name.Contains("Tie_in") Then
                cofigurar_Tie_in = -1
            ElseIf sender.Name.Contains("pieza1") Then
                cofigurar_Pieza1 = -1
            ElseIf sender.Name.Contains("pieza2") Then
                cofigurar_Pieza2 = -1
            ElseIf sender.Name.Contains("ConexionUnion") Then
                cofigurar_TipoConexionUnion = -1
            ElseIf sender.Name.Contains("UnionCritica") Then
                cofigurar_UnionCritica = -1
            ElseIf sender.Name.Contains("Observaciones") Then
                cofigurar_observaciones = -1
            End If
        End If
    End Sub

End Class
