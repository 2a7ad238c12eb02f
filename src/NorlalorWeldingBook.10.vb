Imports System.Security.AccessControl
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports AxAcroPDFLib
Imports DataGridViewAutoFilter
Imports MySqlConnector
Imports Renci.SshNet

Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the quality panel inside TableLayoutPanel5 from scratch on every call. AccionesEND
    ''' picks the layout: 1 builds the batch (remesa) form and 2 builds the report (informe) form.
    ''' Any other value leaves the buttons unconfigured but still places them.
    ''' </summary>
    Private Sub crear_TLP_calidad_zona2()
        'segun qué opción, se dibuja un panel u otro

        For i = Me.TableLayoutPanel5.Controls.Count - 1 To 0 Step -1
            Dim ctrl = Me.TableLayoutPanel5.Controls(i)
            If TypeOf ctrl Is DataGridView Then
                With DirectCast(ctrl, DataGridView)
                    ' Each column is unfrozen before the collection is cleared, so no frozen state
                    ' is left on the grid while its columns are removed.
                    For Each columna As DataGridViewColumn In .Columns
                        columna.Frozen = False
                    Next columna
                    DirectCast(ctrl, DataGridView).Columns.Clear()
                End With

            End If
            Me.TableLayoutPanel5.Controls.Remove(ctrl)
        Next

        '*********** Si se accede a calidad * Significa que solo ha accedido asociado a una zona de trabajo

        Dim tlp_crear_remesas As New TableLayoutPanel
        tlp_crear_remesas.Name = "tlp_crear_remesas"
        tlp_crear_remesas.Dock = DockStyle.Fill
        Me.TableLayoutPanel5.Controls.Add(tlp_crear_remesas, 0, 0)
        TableLayoutPanel5.SetRowSpan(tlp_crear_remesas, 1)

        ' The sub-panel takes its size from row 1 of TableLayoutPanel5 for height and column 0 for
        ' width. It reads these when it is built and does not resize with them afterwards.
        Dim ALTO_TLP_FILTROS As Integer = Integer.Parse(Me.TableLayoutPanel5.GetRowHeights()(1))
        Dim ANCHO_COL1 As Integer = Integer.Parse(Me.TableLayoutPanel5.GetColumnWidths()(0))

        Dim aux As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        TodosLaboratorios = aux.GetLaboratorios()
        TodosRemesas = aux.GetRemesas()
        TodosInformes = aux.GetInformes()

        Dim Laboratorio_label As New Label
        Laboratorio_label.Text = "Laboratorio"
        Laboratorio_label.TextAlign = ContentAlignment.MiddleCenter

        Dim Remesa_label As New Label
        Remesa_label.Text = "Remesa"
        Remesa_label.TextAlign = ContentAlignment.MiddleCenter

        Dim cb_Laboratorio As New ComboBox
        cb_Laboratorio.Name = "remesa_cb_laboratorio"
        cb_Laboratorio.Dock = DockStyle.Fill
        cb_Laboratorio.Margin = New Padding(1)
        cb_Laboratorio.DropDownStyle = ComboBoxStyle.DropDown
        cb_Laboratorio.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        cb_Laboratorio.AutoCompleteSource = AutoCompleteSource.ListItems
        cb_Laboratorio.DataSource = TodosLaboratorios
        cb_Laboratorio.DisplayMember = "nombre"
        cb_Laboratorio.ValueMember = "codigo"
        cb_Laboratorio.SelectedValue = True
        ' The handler is attached only after DataSource is set, so binding the data does not call
        ' laboratorio. It runs only on later selection changes.
        AddHandler cb_Laboratorio.SelectedIndexChanged, AddressOf laboratorio

        Dim cb_best_remesa As New ComboBox
        cb_best_remesa.Name = "remesa_cb_remesas"
        cb_best_remesa.Dock = DockStyle.Fill
        cb_best_remesa.Margin = New Padding(1)
        cb_best_remesa.DropDownStyle = ComboBoxStyle.DropDown
        cb_best_remesa.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        cb_best_remesa.AutoCompleteSource = AutoCompleteSource.ListItems
        cb_best_remesa.DataSource = TodosRemesas
        cb_best_remesa.DisplayMember = "nombre"
        cb_best_remesa.ValueMember = "codigo"
        ' As with the laboratory box, binding happens before the handler is attached, so
        ' remesa_laboratorio does not fire during construction.
        AddHandler cb_best_remesa.SelectedIndexChanged, AddressOf remesa_laboratorio

        ' Every control is created whatever the mode, because the placement code below adds most
        ' of them in both modes. Any control a mode leaves unconfigured still takes a grid cell.
        Dim fecha_aviso_label As New Label
        Dim fecha_aviso As New DateTimePicker
        Dim Crear_remesa As New Button
        Dim btn_remesa_consultar As New Button
        Dim btn_remesa_ver As New Button
        Dim Boton_imprimir_remesa As New Button
        Dim btn_remesa_buscar As New Button
        Dim btn_remesa_criterio_buscar As New Button

        Dim fecha_ensayo_label As New Label
        Dim fecha_ensayo As New DateTimePicker
        Dim ventana_mañana As New Button
        Dim ventana_mediodia As New Button
        Dim ventana_tarde As New Button
        Dim ventana_noche As New Button


        Dim texto_combo_informes As New ComboBox

        Dim remesas As New TableLayoutPanel

        '*** Primera fila datos informe
        Dim Btn_vent_aceptado_o_noac_1 As New Button
        Dim Btn_vent_aceptado_o_noac_0 As New Button
        If AccionesEND = 1 Then

            fecha_aviso_label.Text = "Fecha Aviso"
            fecha_aviso_label.TextAlign = ContentAlignment.MiddleCenter
            fecha_aviso.Name = "dtp_fecha_aviso"
            fecha_aviso.Format = DateTimePickerFormat.Short

            Crear_remesa.Name = "btn_remesa_crear"
            Crear_remesa.Text = "Crear"
            Crear_remesa.Dock = DockStyle.Fill
            Crear_remesa.Margin = New Padding(1)
            AddHandler Crear_remesa.Click, AddressOf Bt_crear_remesa

            btn_remesa_consultar.Name = "btn_remesa_consultar"
            btn_remesa_consultar.Text = "Consultar"
            btn_remesa_consultar.Dock = DockStyle.Fill
            btn_remesa_consultar.Margin = New Padding(1)

            btn_remesa_ver.Name = "btn_remesa_ver"
            btn_remesa_ver.Text = "Ver"
            btn_remesa_ver.Dock = DockStyle.Fill
            btn_remesa_ver.Margin = New Padding(1)
            AddHandler btn_remesa_ver.Click, AddressOf Bt_ver_remesa_en_informe

            Boton_imprimir_remesa.Name = "btn_remesa_imprimir"
            Boton_imprimir_remesa.Text = "Imprimir"
            Boton_imprimir_remesa.Dock = DockStyle.Fill
            Boton_imprimir_remesa.Margin = New Padding(1)
            AddHandler Boton_imprimir_remesa.Click, AddressOf Bt_imprimir_remesa

            btn_remesa_buscar.Name = "btn_remesa_buscar"
            btn_remesa_buscar.Text = "Buscar"
            btn_remesa_buscar.Dock = DockStyle.Fill
            btn_remesa_buscar.Margin = New Padding(1)

            btn_remesa_criterio_buscar.Name = "btn_remesa_criterio_buscar"
            btn_remesa_criterio_buscar.Text = "Criterio Busqueda"
            btn_remesa_criterio_buscar.Dock = DockStyle.Fill
            btn_remesa_criterio_buscar.Margin = New Padding(1)


            '*** Segunda fila de datos de informe 
            fecha_ensayo_label.Text = "Fecha Ensayo"
            fecha_ensayo_label.TextAlign = ContentAlignment.MiddleCenter
            fecha_ensayo.Name = "dtp_fecha_ensayo"
            fecha_ensayo.Format = DateTimePickerFormat.Short


            ventana_mañana.Name = "btn_vent_mañana"
            ventana_mañana.Text = "Vent Mañana"
            ventana_mañana.Dock = DockStyle.Fill
            ventana_mañana.Margin = New Padding(1)
            AddHandler ventana_mañana.Click, AddressOf seleccionar_ventana

            ventana_mediodia.Name = "btn_vent_mediodia"
            ventana_mediodia.Text = "Vent Mediodia"
            ventana_mediodia.Dock = DockStyle.Fill
            ventana_mediodia.Margin = New Padding(1)
            AddHandler ventana_mediodia.Click, AddressOf seleccionar_ventana

            ventana_tarde.Name = "btn_vent_tarde"
            ventana_tarde.Text = "Vent Tarde"
            ventana_tarde.Dock = DockStyle.Fill
            ventana_tarde.Margin = New Padding(1)
            AddHandler ventana_tarde.Click, AddressOf seleccionar_ventana

            ventana_noche.Name = "btn_vent_noche"
            ventana_noche.Text = "Vent Noche"
            ventana_noche.Dock = DockStyle.Fill
            ventana_noche.Margin = New Padding(1)
            AddHandler ventana_noche.Click, AddressOf seleccionar_ventana

            '*** Tercera Fila de datos de informe 
            Btn_vent_aceptado_o_noac_1.Name = "btn_remesa_1"
            Btn_vent_aceptado_o_noac_1.Text = ""
            Btn_vent_aceptado_o_noac_1.Dock = DockStyle.Fill
            Btn_vent_aceptado_o_noac_1.Margin = New Padding(1)

            Btn_vent_aceptado_o_noac_0.Name = "btn_remesa_2"
            Btn_vent_aceptado_o_noac_0.Text = ""
            Btn_vent_aceptado_o_noac_0.Dock = DockStyle.Fill
            Btn_vent_aceptado_o_noac_0.Margin = New Padding(1)


        ElseIf AccionesEND = 2 Then


            fecha_aviso_label.Text = "Informe"
            fecha_aviso_label.TextAlign = ContentAlignment.MiddleCenter

            texto_combo_informes.Name = "remesa_cb_informes"
            texto_combo_informes.Dock = DockStyle.Fill
            texto_combo_informes.Margin = New Padding(1)
            texto_combo_informes.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            texto_combo_informes.AutoCompleteSource = AutoCompleteSource.ListItems
            texto_combo_informes.DataSource = TodosInformes
            texto_combo_informes.DisplayMember = "nombre"
            texto_combo_informes.ValueMember = "codigo"
            ' The handler is added after binding, so informe_laboratorio does not run for the
            ' initial selection.
            AddHandler texto_combo_informes.SelectedIndexChanged, AddressOf informe_laboratorio

            Crear_remesa.Name = "btn_remesa_crear"
            Crear_remesa.Text = "Crear"
            Crear_remesa.Dock = DockStyle.Fill
            Crear_remesa.Margin = New Padding(1)
            AddHandler Crear_remesa.Click, AddressOf Bt_crear_informe

            btn_remesa_consultar.Name = "btn_remesa_consultar"
            btn_remesa_consultar.Text = "Consultar"
            btn_remesa_consultar.Dock = DockStyle.Fill
            btn_remesa_consultar.Margin = New Padding(1)

            btn_remesa_ver.Name = "btn_remesa_ver"
            btn_remesa_ver.Text = "Ver"
            btn_remesa_ver.Dock = DockStyle.Fill
            btn_remesa_ver.Margin = New Padding(1)
            AddHandler btn_remesa_ver.Click, AddressOf Bt_ver_remesa_en_informe

            Boton_imprimir_remesa.Name = "btn_remesa_imprimir"
            Boton_imprimir_remesa.Text = "Imprimir"
            Boton_imprimir_remesa.Dock = DockStyle.Fill
            Boton_imprimir_remesa.Margin = New Padding(1)
            AddHandler Boton_imprimir_remesa.Click, AddressOf Bt_imprimir_informe

            btn_remesa_buscar.Name = "btn_remesa_buscar"
            btn_remesa_buscar.Text = "Buscar"
            btn_remesa_buscar.Dock = DockStyle.Fill
            btn_remesa_buscar.Margin = New Padding(1)

            btn_remesa_criterio_buscar.Name = "btn_remesa_criterio_buscar"
            btn_remesa_criterio_buscar.Text = "Criterio Busqueda"
            btn_remesa_criterio_buscar.Dock = DockStyle.Fill
            btn_remesa_criterio_buscar.Margin = New Padding(1)


            '*** Segunda fila de datos de informe 
            fecha_ensayo_label.Text = "Fecha Informe"
            fecha_ensayo_label.TextAlign = ContentAlignment.MiddleCenter
            fecha_ensayo.Name = "dtp_fecha_informe"
            fecha_ensayo.Format = DateTimePickerFormat.Short

            ' This replaces the empty panel created above. In mode 1 that empty panel is never
            ' added to the grid.
            remesas = botonera_Pdf(2)
            remesas.Dock = DockStyle.Fill

            ventana_mediodia.Name = "btn_vent_mediodia"
            ventana_mediodia.Text = "Vent Mediodia"
            ventana_mediodia.Dock = DockStyle.Fill
            ventana_mediodia.Margin = New Padding(1)
            ' The button is hidden but still added at column 2, row 1, so it keeps the cell empty.
            ' It stays wired to seleccionar_ventana.
            ventana_mediodia.Visible = False
            AddHandler ventana_mediodia.Click, AddressOf seleccionar_ventana

            ventana_noche.Name = "btn_vent_noche"
            ' The night-slot button is reused here as the provisional-result toggle. Its name
            ' still contains "btn_vent", so seleccionar_ventana would reset its colour if it ran
            ' on this panel.
            ventana_noche.Text = "Resultado Provisional"
            ventana_noche.Dock = DockStyle.Fill
            ventana_noche.Margin = New Padding(1)
            AddHandler ventana_noche.Click, AddressOf seleccionar_resultado_provisional

            '*** Tercera Fila de datos de informe 
            Btn_vent_aceptado_o_noac_1.Name = "btn_aceptado_0"
            Btn_vent_aceptado_o_noac_1.Text = "ACEPTADO"
            Btn_vent_aceptado_o_noac_1.Dock = DockStyle.Fill
            Btn_vent_aceptado_o_noac_1.Margin = New Padding(1)
            Btn_vent_aceptado_o_noac_1.Visible = False

            Btn_vent_aceptado_o_noac_0.Name = "btn_noaceptado_0"
            ' The label starts as ACEPTADO in green, matching the state where
            ' resultado_aceptado_noac is treated as 0. The first click switches it to NO ACEPTADO.
            Btn_vent_aceptado_o_noac_0.Text = "ACEPTADO"
            Btn_vent_aceptado_o_noac_0.Dock = DockStyle.Fill
            Btn_vent_aceptado_o_noac_0.Margin = New Padding(1)
            Btn_vent_aceptado_o_noac_0.BackColor = Color.PaleGreen
            AddHandler Btn_vent_aceptado_o_noac_0.Click, AddressOf resultado_aceptado_noaceptado

        End If


        ' There are four equal columns after an 8 px allowance. For example, a width of 408 gives
        ' (408 - 8) / 4 = 100 px per column.
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        ' There are five equal rows after a 10 px allowance. For example, a height of 260 gives
        ' (260 - 10) / 5 = 50 px per row.
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))

        tlp_crear_remesas.Controls.Add(fecha_aviso_label, 0, 0)
        tlp_crear_remesas.Controls.Add(fecha_ensayo_label, 0, 1)
        tlp_crear_remesas.Controls.Add(Laboratorio_label, 0, 2)
        tlp_crear_remesas.Controls.Add(Remesa_label, 0, 3)

        ' Mode 1 puts the notice date and the morning and afternoon slots in row 0. Mode 2 puts
        ' the report combo there, spanning columns 1 and 2, and the PDF button panel in column 3.
        If AccionesEND = 1 Then
            tlp_crear_remesas.Controls.Add(fecha_aviso, 1, 0)
            tlp_crear_remesas.Controls.Add(ventana_mañana, 2, 0)
            tlp_crear_remesas.Controls.Add(ventana_tarde, 3, 0)
        ElseIf AccionesEND = 2 Then
            tlp_crear_remesas.Controls.Add(texto_combo_informes, 1, 0)
            tlp_crear_remesas.SetColumnSpan(texto_combo_informes, 2)
            tlp_crear_remesas.Controls.Add(remesas, 3, 0)
        End If

        tlp_crear_remesas.Controls.Add(fecha_ensayo, 1, 1)
        tlp_crear_remesas.Controls.Add(cb_Laboratorio, 1, 2)
        tlp_crear_remesas.Controls.Add(cb_best_remesa, 1, 3)
        tlp_crear_remesas.Controls.Add(Crear_remesa, 0, 4)
        tlp_crear_remesas.Controls.Add(btn_remesa_ver, 1, 4)
        tlp_crear_remesas.Controls.Add(btn_remesa_consultar, 2, 4)
        tlp_crear_remesas.Controls.Add(Boton_imprimir_remesa, 3, 4)


        'Controles 3ª fila
        tlp_crear_remesas.Controls.Add(btn_remesa_buscar, 2, 3)
        tlp_crear_remesas.Controls.Add(btn_remesa_criterio_buscar, 3, 3)
        tlp_crear_remesas.Controls.Add(Btn_vent_aceptado_o_noac_1, 2, 2)
        tlp_crear_remesas.Controls.Add(Btn_vent_aceptado_o_noac_0, 3, 2)
        tlp_crear_remesas.Controls.Add(ventana_mediodia, 2, 1)
        tlp_crear_remesas.Controls.Add(ventana_noche, 3, 1)

    End Sub

    ''' <summary>
    ''' This makes the slot buttons act as a single choice. Every sibling whose name contains
    ''' "btn_vent" is reset first, and only then is the sender highlighted. The slot text comes from
    ''' the sender's name, not from its caption.
    ''' </summary>
    Private Sub seleccionar_ventana(ByVal sender As Button, ByVal e As EventArgs)
        'Cargar el array de botones en el objeto boton
        For Each btn As Control In sender.Parent.Controls
            If TypeOf btn Is Button Then
                Dim boton As Button = DirectCast(btn, Button)
                If btn.Name.Contains("btn_vent") Then
                    boton.BackColor = SystemColors.Control
                    boton.ForeColor = SystemColors.ControlText

                End If
            End If

        Next

        sender.BackColor = Color.PaleGreen
        sender.ForeColor = SystemColors.ControlText
        If sender.Name.Contains("mañana") Then
            ventana = "Mañana"
        ElseIf sender.Name.Contains("mediodia") Then
            ventana = "Mediodia"
        ElseIf sender.Name.Contains("tarde") Then
            ventana = "Tarde"
        ElseIf sender.Name.Contains("noche") Then
            ventana = "Noche"
        End If

    End Sub

    ''' <summary>
    ''' This toggles between 0 and 1. The field is a String, so the values are stored as "0" and "1"
    ''' and compared numerically. An unset field takes the first branch.
    ''' </summary>
    Private Sub seleccionar_resultado_provisional(ByVal sender As Button, ByVal e As EventArgs)
        If resultado_provisional = 0 Then
            resultado_provisional = 1
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
        ElseIf resultado_provisional = 1 Then
            resultado_provisional = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    ''' <summary>
    ''' Same 0/1 toggle as the provisional result. The caption and colour always change together
    ''' with the stored value.
    ''' </summary>
    Private Sub resultado_aceptado_noaceptado(ByVal sender As Button, ByVal e As EventArgs)
        If resultado_aceptado_noac = 0 Then
            sender.Text = "NO ACEPTADO"
            sender.BackColor = Color.PaleVioletRed
            sender.ForeColor = SystemColors.ControlText
            resultado_aceptado_noac = 1
        ElseIf resultado_aceptado_noac = 1 Then
            sender.Text = "ACEPTADO"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            resultado_aceptado_noac = 0
        End If
    End Sub

    Private Sub Bt_crear_remesa(ByVal sender As Button, ByVal e As EventArgs)
        Dim fecha_aviso_nueva_remesa As String
        Dim fecha_ensayo_nueva_remesa As String
        Dim nombre_remesa_nueva_remesa As String

        ' ventana stays Nothing until a slot button is clicked. Nothing here clears it, so the
        ' last slot chosen carries over to later batches.
        If IsNothing(ventana) Then
            MsgBox("Seleccione una ventana para ensayo")
        Else


            For Each btn As Control In sender.Parent.Controls
                If TypeOf btn Is DateTimePicker Then
                    Dim dtp As DateTimePicker = DirectCast(btn, DateTimePicker)
                    If dtp.Name.Contains("aviso") Then
                        ' Dates are passed on as text in yyyy-MM-dd form.
                        fecha_aviso_nueva_remesa = dtp.Value.ToString("yyyy-MM-dd")
                    End If
                    If dtp.Name.Contains("ensayo") Then
                        fecha_ensayo_nueva_remesa = dtp.Value.ToString("yyyy-MM-dd")
                        ' The batch name is built from the first three characters of the
                        ' laboratory text, the test date as yyMMdd, an underscore and the slot.
                        ' For example, laboratory "Alfa Lab" with slot Tarde gives "Alf" + six
                        ' date digits + "_Tarde".
                        nombre_remesa_nueva_remesa = Mid(Txt_laboratorio, 1, 3) + dtp.Value.ToString("yyMMdd") + "_" + ventana
                    End If
                End If
            Next

            Dim temp As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim NuevaRemesaId As Integer
            NuevaRemesaId = temp.Añadir_Remesa_Calidad(nombre_remesa_nueva_remesa, fecha_aviso_nueva_remesa, fecha_ensayo_nueva_remesa, Id_laboratorio)

            Dim aux As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            ' The batch list is queried again so the new row appears in the combo box. Assigning
            ' SelectedValue to the returned id selects that batch. If the selection changes, this
            ' raises SelectedIndexChanged and runs remesa_laboratorio.
            TodosRemesas = aux.GetRemesas()


            For Each ctrl As Control In sender.Parent.Controls

                If TypeOf ctrl Is ComboBox Then
                    Dim cbox As ComboBox = DirectCast(ctrl, ComboBox)
                    If cbox.Name.Contains("remesa_cb_remesas") Then
                        cbox.DataSource = TodosRemesas
                        cbox.SelectedValue = NuevaRemesaId
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub Bt_crear_informe(ByVal sender As Button, ByVal e As EventArgs)
        Dim numero_informe_new As String
        Dim fecha_informe_new As String
        Dim Txt_Informe_laboratorio As String

        For Each btn As Control In sender.Parent.Controls

            If TypeOf btn Is DateTimePicker Then
                Dim dtp As DateTimePicker = DirectCast(btn, DateTimePicker)
                If dtp.Name.Contains("informe") Then
                    fecha_informe_new = dtp.Value.ToString("yyyy-MM-dd")
                End If
            End If

            If TypeOf btn Is ComboBox Then
                Dim cbox As ComboBox = DirectCast(btn, ComboBox)
                If cbox.Name.Contains("informe") Then
                    ' The report number is read from the combo box's text rather than its selected
                    ' value, so a number typed in that is not yet in the list is used.
                    Txt_Informe_laboratorio = cbox.Text
                End If
            End If
        Next
        ' A report needs both a laboratory and a batch. An id of 0 means none has been chosen, and
        ' nothing is inserted in that case.
        If Id_laboratorio = 0 Or Id_Remesa_laboratorio = 0 Then
            MsgBox("Selecciona laboratorio y remesa")
        Else
            Dim temp As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim NuevoInformeId As Integer
            NuevoInformeId = temp.Añadir_Informe_Calidad(Txt_Informe_laboratorio, fecha_informe_new, Id_laboratorio, Id_Remesa_laboratorio)

            Dim aux As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            ' This reloads and rebinds the report list in the same way as for batches, then
            ' selects the report that was just created.
            TodosInformes = aux.GetInformes()


            For Each ctrl As Control In sender.Parent.Controls

                If TypeOf ctrl Is ComboBox Then
                    Dim cbox As ComboBox = DirectCast(ctrl, ComboBox)
                    If cbox.Name.Contains("remesa_cb_informes") Then
                        cbox.DataSource = TodosInformes
                        cbox.SelectedValue = NuevoInformeId
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub Bt_ver_remesa_en_informe(ByVal sender As Button, ByVal e As EventArgs)

        ' This toggles the unions view. When the value is 1, the unions are drawn filtered to the
        ' selected batch. When it is 0, they are redrawn with -1 in place of a batch id. The
        ' summary is rebuilt after either redraw.
        If Ver_Remesa_en_Informe = 0 Then
            Ver_Remesa_en_Informe = 1
            sender.BackColor = Color.PaleGreen
            dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, Id_Remesa_laboratorio)
            tlp_resumen_uniones()
        ElseIf Ver_Remesa_en_Informe = 1 Then
            Ver_Remesa_en_Informe = 0
            sender.BackColor = SystemColors.Control
            dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)
            tlp_resumen_uniones()
        End If
    End Sub

    ''' <summary>
    ''' This exports the selected batch. The message builds the file name from
    ''' Txt_Remesa_laboratorio, so it reflects whichever batch is selected when the button is
    ''' clicked.
    ''' </summary>
    Private Sub Bt_imprimir_remesa(ByVal sender As Button, ByVal e As EventArgs)
        Dim aux As New Exportar(id_asunto_, _auth_id, id_cliente_)
        aux.imprimir_remesa(Txt_Remesa_laboratorio, Id_Remesa_laboratorio)
        MsgBox("La remesa ya está disponible en mis documentos con el nombre remesa_calidad_" + Txt_Remesa_laboratorio + ".xlsx")
    End Sub
    Private Sub Bt_imprimir_informe(ByVal sender As Button, ByVal e As EventArgs)
        Dim aux As New Exportar(id_asunto_, _auth_id, id_cliente_)
        aux.imprimir_remesa(Txt_Remesa_laboratorio, Id_Remesa_laboratorio)
        MsgBox("La remesa ya está disponible en mis documentos con el nombre remesa_calidad_" + Txt_Remesa_laboratorio + ".xlsx")
    End Sub

End Class
