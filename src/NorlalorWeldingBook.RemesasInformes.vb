' Builds the quality panel where laboratory remesas and reports are created, and handles the
' documents attached to them. crear_TLP_calidad_zona2 replaces whatever TableLayoutPanel5 holds
' with a 4×5 grid. When AccionesEND is 1 the grid lays out remesa creation with test-window
' buttons; when it is 2 it lays out report creation with a PDF button strip. The click handlers
' find their sibling inputs by walking sender.Parent.Controls and matching control names, so the
' Name strings set in the builder are the link between builder and handlers. Form fields such as
' ventana, resultado_provisional, resultado_aceptado_noac, Id_laboratorio and
' Id_Remesa_laboratorio carry selections from one handler to the next. Upload, download and
' viewing each map a button name to a document type and its owning record, then work through the
' document manager tables and an SFTP folder.
Imports System.Security.AccessControl
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports AxAcroPDFLib
Imports DataGridViewAutoFilter
Imports MySqlConnector
Imports Renci.SshNet

Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form


    Private Sub crear_TLP_calidad_zona2()
        'segun qué opción, se dibuja un panel u otro

        For i = Me.TableLayoutPanel5.Controls.Count - 1 To 0 Step -1
            ' The loop runs from the last index down because each pass removes a control, and
            ' removal would shift the indices still ahead in a forward loop. Each grid first has
            ' its frozen columns released and is passed to Formulario_Acceso.Quitar_rejilla before
            ' it is removed and disposed.
            Dim ctrl = Me.TableLayoutPanel5.Controls(i)
            If TypeOf ctrl Is DataGridView Then
                With DirectCast(ctrl, DataGridView)
                    For Each columna As DataGridViewColumn In .Columns
                        columna.Frozen = False
                    Next columna
                    Formulario_Acceso.Quitar_rejilla(DirectCast(ctrl, DataGridView))
                End With

            End If
            Me.TableLayoutPanel5.Controls.Remove(ctrl)
            ctrl.Dispose()
        Next

        '*********** Si se accede a calidad * Significa que solo ha accedido asociado a una zona de trabajo

        Dim tlp_crear_remesas As New TableLayoutPanel
        tlp_crear_remesas.Name = "tlp_crear_remesas"
        tlp_crear_remesas.Dock = DockStyle.Fill
        Me.TableLayoutPanel5.Controls.Add(tlp_crear_remesas, 0, 0)
        TableLayoutPanel5.SetRowSpan(tlp_crear_remesas, 1)

        ' Row 1 height and column 0 width of TableLayoutPanel5 are read here and later set the
        ' size of every cell in the new grid, so TableLayoutPanel5 must already be laid out.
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
        ' Each combo shows "nombre" and uses "codigo" as its value, so SelectedValue is the record
        ' code; SuggestAppend completes typed text against the bound list.
        cb_Laboratorio.DataSource = TodosLaboratorios
        cb_Laboratorio.DisplayMember = "nombre"
        cb_Laboratorio.ValueMember = "codigo"
        cb_Laboratorio.SelectedValue = True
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
        AddHandler cb_best_remesa.SelectedIndexChanged, AddressOf remesa_laboratorio

        ' Every control is created whatever the mode; each branch below names and wires its own
        ' subset, and the placement code further down adds only some of the mode-specific ones.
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
        ' Mode 1 is remesa creation: notice and test dates plus four window buttons whose choice
        ' goes into the remesa name. Any AccionesEND other than 1 or 2 leaves every control
        ' unnamed and without handlers, although the shared ones are still placed.
        If AccionesEND = 1 Then

            fecha_aviso_label.Text = "Fecha Aviso"
            fecha_aviso_label.TextAlign = ContentAlignment.MiddleCenter
            ' Bt_crear_remesa finds this picker by the substring "aviso" in its name.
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
            ' Bt_crear_remesa reads the test date from this picker through the "ensayo" part of
            ' its name, both for the stored date and for the remesa name.
            fecha_ensayo.Name = "dtp_fecha_ensayo"
            fecha_ensayo.Format = DateTimePickerFormat.Short


            ' All four window buttons share seleccionar_ventana, which depends on the "btn_vent"
            ' prefix and on the mañana/mediodia/tarde/noche part of each name.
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


            ' Mode 2 is report creation: the first-row label heads a combo of existing reports,
            ' and the second picker holds the report date.
            fecha_aviso_label.Text = "Informe"
            fecha_aviso_label.TextAlign = ContentAlignment.MiddleCenter

            ' The name contains "informe", which is how Bt_crear_informe takes this combo's typed
            ' text as the new report's name; the full name is also what it matches when rebinding
            ' the list.
            texto_combo_informes.Name = "remesa_cb_informes"
            texto_combo_informes.Dock = DockStyle.Fill
            texto_combo_informes.Margin = New Padding(1)
            texto_combo_informes.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            texto_combo_informes.AutoCompleteSource = AutoCompleteSource.ListItems
            texto_combo_informes.DataSource = TodosInformes
            texto_combo_informes.DisplayMember = "nombre"
            texto_combo_informes.ValueMember = "codigo"
            AddHandler texto_combo_informes.SelectedIndexChanged, AddressOf informe_laboratorio

            Crear_remesa.Name = "btn_remesa_crear"
            Crear_remesa.Text = "Crear"
            Crear_remesa.Dock = DockStyle.Fill
            Crear_remesa.Margin = New Padding(1)
            ' In this mode Crear runs Bt_crear_informe instead of Bt_crear_remesa.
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
            ' Named with "informe" so Bt_crear_informe reads the report date from this picker.
            fecha_ensayo.Name = "dtp_fecha_informe"
            fecha_ensayo.Format = DateTimePickerFormat.Short

            ' Document type 2 gives buttons btndoc_2, btnvisor_2 and btndown_2, which
            ' registro_documento resolves to Id_Informe_laboratorio.
            remesas = botonera_Pdf(2)
            remesas.Dock = DockStyle.Fill

            ventana_mediodia.Name = "btn_vent_mediodia"
            ventana_mediodia.Text = "Vent Mediodia"
            ventana_mediodia.Dock = DockStyle.Fill
            ventana_mediodia.Margin = New Padding(1)
            ' The midday button is placed but hidden, so no window choice is visible in this mode.
            ventana_mediodia.Visible = False
            AddHandler ventana_mediodia.Click, AddressOf seleccionar_ventana

            ' The night button is reused as the provisional-result toggle; its name still contains
            ' "btn_vent", but its click goes to seleccionar_resultado_provisional.
            ventana_noche.Name = "btn_vent_noche"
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

            ' Only this one of the two third-row buttons is visible and wired; its green ACEPTADO
            ' look is what resultado_aceptado_noaceptado gives state 0.
            Btn_vent_aceptado_o_noac_0.Name = "btn_noaceptado_0"
            Btn_vent_aceptado_o_noac_0.Text = "ACEPTADO"
            Btn_vent_aceptado_o_noac_0.Dock = DockStyle.Fill
            Btn_vent_aceptado_o_noac_0.Margin = New Padding(1)
            Btn_vent_aceptado_o_noac_0.BackColor = Color.PaleGreen
            AddHandler Btn_vent_aceptado_o_noac_0.Click, AddressOf resultado_aceptado_noaceptado

        End If


        ' Four equal absolute columns and five equal rows fill the host cell after a small
        ' allowance: a column 0 width of 408 gives (408 - 8) / 4 = 100 px per column, and a row 1
        ' height of 260 gives (260 - 10) / 5 = 50 px per row.
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        tlp_crear_remesas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, (ANCHO_COL1 - 8) / 4))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))
        tlp_crear_remesas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, (ALTO_TLP_FILTROS - 10) / 5))

        ' In both modes column 0 holds the four row labels and row 4 holds the action buttons;
        ' columns 1 to 3 of rows 0 to 3 carry the inputs and toggles.
        tlp_crear_remesas.Controls.Add(fecha_aviso_label, 0, 0)
        tlp_crear_remesas.Controls.Add(fecha_ensayo_label, 0, 1)
        tlp_crear_remesas.Controls.Add(Laboratorio_label, 0, 2)
        tlp_crear_remesas.Controls.Add(Remesa_label, 0, 3)

        ' Row 0 is the only row placed differently per mode: notice date with the morning and
        ' afternoon windows, or the reports combo spanning columns 1 and 2 next to the PDF
        ' buttons.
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
        ' Midday and night sit under morning and afternoon, so in mode 1 the four window buttons
        ' form a 2×2 block in columns 2 and 3.
        tlp_crear_remesas.Controls.Add(ventana_mediodia, 2, 1)
        tlp_crear_remesas.Controls.Add(ventana_noche, 3, 1)

    End Sub

    ''' <summary>
    ''' Works like a radio group: every sibling whose name contains "btn_vent" goes back to default
    ''' colours, then the clicked button turns green and its name decides ventana. Clicking
    ''' btn_vent_tarde leaves only that button green and sets ventana to "Tarde", which
    ''' Bt_crear_remesa appends to the remesa name.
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
    ''' Switches resultado_provisional between 0 and 1 and shows 1 as green; any other stored value
    ''' matches neither branch, so the click changes nothing.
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
    ''' Here 1 means not accepted: state 0 turns into 1 with a red NO ACEPTADO label, and state 1
    ''' turns back into 0 with a green ACEPTADO label. A value other than 0 or 1 makes the click do
    ''' nothing.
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

    ''' <summary>
    ''' Creates a remesa from the sibling pickers and the chosen window, then reloads the remesa
    ''' list and selects the new one. A window must be chosen first; ventana stays Nothing until
    ''' seleccionar_ventana sets it.
    ''' </summary>
    Private Sub Bt_crear_remesa(ByVal sender As Button, ByVal e As EventArgs)
        Dim fecha_aviso_nueva_remesa As String
        Dim fecha_ensayo_nueva_remesa As String
        Dim nombre_remesa_nueva_remesa As String

        If IsNothing(ventana) Then
            MsgBox("Seleccione una ventana para ensayo")
        Else


            ' Both dates go to the insert as yyyy-MM-dd strings, and each picker is found by the
            ' "aviso" or "ensayo" part of the name given to it in crear_TLP_calidad_zona2.
            For Each btn As Control In sender.Parent.Controls
                If TypeOf btn Is DateTimePicker Then
                    Dim dtp As DateTimePicker = DirectCast(btn, DateTimePicker)
                    If dtp.Name.Contains("aviso") Then
                        fecha_aviso_nueva_remesa = dtp.Value.ToString("yyyy-MM-dd")
                    End If
                    If dtp.Name.Contains("ensayo") Then
                        fecha_ensayo_nueva_remesa = dtp.Value.ToString("yyyy-MM-dd")
                        ' The name is the first three characters of Txt_laboratorio, then the test
                        ' date as yyMMdd, an underscore and the window. A laboratory text starting
                        ' "LAB" with window Tarde gives LAB, six date digits, then "_Tarde". Mid
                        ' returns the whole text when it has fewer than three characters.
                        nombre_remesa_nueva_remesa = Mid(Txt_laboratorio, 1, 3) + dtp.Value.ToString("yyMMdd") + "_" + ventana
                    End If
                End If
            Next

            Dim temp As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim NuevaRemesaId As Integer
            ' Añadir_Remesa_Calidad returns the new remesa id, used below to select it once the
            ' list has been reloaded.
            NuevaRemesaId = temp.Añadir_Remesa_Calidad(nombre_remesa_nueva_remesa, fecha_aviso_nueva_remesa, fecha_ensayo_nueva_remesa, Id_laboratorio)

            Dim aux As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            TodosRemesas = aux.GetRemesas()


            ' Only the combo named remesa_cb_remesas is rebound. Assigning SelectedValue moves the
            ' selection to the new id and raises that combo's SelectedIndexChanged, so
            ' remesa_laboratorio runs for the new remesa.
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

    ''' <summary>
    ''' Creates a report named by whatever is typed in the reports combo and dated from the report
    ''' picker, under the selected laboratory and remesa, then reloads the reports and selects the
    ''' new one.
    ''' </summary>
    Private Sub Bt_crear_informe(ByVal sender As Button, ByVal e As EventArgs)
        Dim numero_informe_new As String
        Dim fecha_informe_new As String
        Dim Txt_Informe_laboratorio As String

        For Each btn As Control In sender.Parent.Controls

            ' Both type checks run for each sibling. The picker is matched by "informe" in
            ' dtp_fecha_informe and the combo by "informe" in remesa_cb_informes; the combo's Text
            ' is read, so a newly typed name is taken even though it is not yet in the list.
            If TypeOf btn Is DateTimePicker Then
                Dim dtp As DateTimePicker = DirectCast(btn, DateTimePicker)
                If dtp.Name.Contains("informe") Then
                    fecha_informe_new = dtp.Value.ToString("yyyy-MM-dd")
                End If
            End If

            If TypeOf btn Is ComboBox Then
                Dim cbox As ComboBox = DirectCast(btn, ComboBox)
                If cbox.Name.Contains("informe") Then
                    Txt_Informe_laboratorio = cbox.Text
                End If
            End If
        Next
        ' A zero in either id stops with a prompt, and nothing is inserted.
        If Id_laboratorio = 0 Or Id_Remesa_laboratorio = 0 Then
            MsgBox("Selecciona laboratorio y remesa")
        Else
            Dim temp As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim NuevoInformeId As Integer
            NuevoInformeId = temp.Añadir_Informe_Calidad(Txt_Informe_laboratorio, fecha_informe_new, Id_laboratorio, Id_Remesa_laboratorio)

            Dim aux As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            TodosInformes = aux.GetInformes()


            ' The reports combo is rebound and moved to the new id, the same way Bt_crear_remesa
            ' does it for remesas.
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

    ''' <summary>
    ''' Switches whether the joints view is limited to the selected remesa. When switching on it
    ''' passes Id_Remesa_laboratorio to dibujar_TLP_uniones, and when switching off it passes -1; in
    ''' both cases tlp_resumen_uniones rebuilds the summary. The button colour follows
    ''' Ver_Remesa_en_Informe.
    ''' </summary>
    Private Sub Bt_ver_remesa_en_informe(ByVal sender As Button, ByVal e As EventArgs)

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
    ''' Exports the selected remesa through Exportar.imprimir_remesa using Txt_Remesa_laboratorio
    ''' and Id_Remesa_laboratorio; the message gives the file name as remesa_calidad_ plus the
    ''' remesa text and .xlsx.
    ''' </summary>
    Private Sub Bt_imprimir_remesa(ByVal sender As Button, ByVal e As EventArgs)
        Dim aux As New Exportar(id_asunto_, _auth_id, id_cliente_)
        aux.imprimir_remesa(Txt_Remesa_laboratorio, Id_Remesa_laboratorio)
        MsgBox("La remesa ya está disponible en mis documentos con el nombre remesa_calidad_" + Txt_Remesa_laboratorio + ".xlsx")
    End Sub
    ''' <summary>
    ''' Runs the same export and message as Bt_imprimir_remesa, keyed on the selected remesa.
    ''' </summary>
    Private Sub Bt_imprimir_informe(ByVal sender As Button, ByVal e As EventArgs)
        Dim aux As New Exportar(id_asunto_, _auth_id, id_cliente_)
        aux.imprimir_remesa(Txt_Remesa_laboratorio, Id_Remesa_laboratorio)
        MsgBox("La remesa ya está disponible en mis documentos con el nombre remesa_calidad_" + Txt_Remesa_laboratorio + ".xlsx")
    End Sub

    ''' <summary>
    ''' Upload, viewer and download buttons for one document type. The buttons are named
    ''' "btndoc_/btnvisor_/btndown_" plus the type, like the designer's btndoc_1, so the handlers
    ''' read the type from the part after the first underscore.
    ''' </summary>
    Private Function botonera_Pdf(ByVal id_tabla_documentacion As Integer) As TableLayoutPanel
        Dim tlp_pdf_ As New TableLayoutPanel
        tlp_pdf_.Name = "tlp_pdf"

        Dim btn_doc_upload As New Button
        btn_doc_upload.Name = "btndoc_" & id_tabla_documentacion
        btn_doc_upload.Text = ""
        btn_doc_upload.BackgroundImage = My.Resources.boton_up1
        btn_doc_upload.TextImageRelation = TextImageRelation.Overlay
        btn_doc_upload.BackgroundImageLayout = ImageLayout.Zoom
        btn_doc_upload.TextAlign = ContentAlignment.MiddleCenter
        btn_doc_upload.ImageAlign = ContentAlignment.MiddleCenter
        btn_doc_upload.FlatStyle = FlatStyle.Standard
        btn_doc_upload.Dock = DockStyle.Fill
        btn_doc_upload.Margin = New System.Windows.Forms.Padding(1)
        AddHandler btn_doc_upload.Click, AddressOf Button_SubirDocumentacion

        Dim btn_doc_visor As New Button
        btn_doc_visor.Name = "btnvisor_" & id_tabla_documentacion
        btn_doc_visor.Text = "Pdf"
        btn_doc_visor.TextAlign = ContentAlignment.MiddleCenter
        btn_doc_visor.Dock = DockStyle.Fill
        btn_doc_visor.Margin = New System.Windows.Forms.Padding(1)
        AddHandler btn_doc_visor.Click, AddressOf visor_de_documentos

        Dim btn_doc_download As New Button
        btn_doc_download.Name = "btndown_" & id_tabla_documentacion
        btn_doc_download.Text = ""
        btn_doc_download.BackgroundImage = My.Resources.boton_down
        btn_doc_download.TextImageRelation = TextImageRelation.Overlay
        btn_doc_download.BackgroundImageLayout = ImageLayout.Zoom
        btn_doc_download.TextAlign = ContentAlignment.MiddleCenter
        btn_doc_download.ImageAlign = ContentAlignment.MiddleCenter
        btn_doc_download.FlatStyle = FlatStyle.Standard
        btn_doc_download.Dock = DockStyle.Fill
        btn_doc_download.Margin = New System.Windows.Forms.Padding(1)
        AddHandler btn_doc_download.Click, AddressOf Button_DescargarDocumentacion

        ' The columns split 30/40/30 percent, which gives the middle text button more room than
        ' the two image buttons.
        tlp_pdf_.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        tlp_pdf_.Controls.Add(btn_doc_upload, 0, 0)
        tlp_pdf_.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
        tlp_pdf_.Controls.Add(btn_doc_visor, 1, 0)
        tlp_pdf_.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30))
        tlp_pdf_.Controls.Add(btn_doc_download, 2, 0)
        Return tlp_pdf_
    End Function

    ''' <summary>
    ''' The record a document type is attached to: 1 the isometric in TextBox4, 2 the report chosen
    ''' in the reports combo, 7 the heat chosen in the heats combo.
    ''' </summary>
    Private Function registro_documento(ByVal id_doc As Integer) As Integer
        ' Any type other than 1, 2 or 7 leaves id_doc_bd at the Integer default of 0. Val reads
        ' only the leading number of TextBox4, so "12abc" gives 12 and empty text gives 0.
        Dim id_doc_bd As Integer
        If (id_doc = 1) Then
            id_doc_bd = Val(TextBox4.Text)
        ElseIf (id_doc = 2) Then
            id_doc_bd = Id_Informe_laboratorio
        ElseIf (id_doc = 7) Then
            id_doc_bd = Id_colada
        End If
        Return id_doc_bd
    End Function

    ''' <summary>
    ''' Upload flow: resolve the type and record from the button, read the table name and file type
    ''' for that type, pick a file, and check by MD5 whether it is already stored. Then, in one
    ''' transaction, mark the previous document historic, record the upload, copy the file by SFTP
    ''' and register it in gstpr_gestor_documental.
    ''' </summary>
    Private Sub Button_SubirDocumentacion(sender As Button, e As EventArgs)
        Dim conn As New Conexion
        If (Not conn.isOpen()) Then
            conn.abrirConexion()
        End If

        Dim sSQL As String
        ' The button name carries the document type after the first underscore, e.g. "btndoc_1".
        Dim id_doc As Integer = sender.Name.Split("_")(1)
        Dim nombre_tabla_bd As String
        Dim id_doc_bd As Integer = registro_documento(id_doc)
        Dim id_upload As Long

        Dim consultasDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' If DatosDocumentacion returns several rows, the last row's tabla and id_tipo_fichero are
        ' used; with no rows nombre_tabla_bd stays Nothing and id_tipo_fichero stays 0.
        DatosTablaDocumentos = consultasDW.DatosDocumentacion(id_doc)

        Dim id_tipo_fichero As Integer
        For Each row In DatosTablaDocumentos.Rows
            nombre_tabla_bd = row("tabla")
            id_tipo_fichero = row("id_tipo_fichero")
        Next

        If (OpenFileDialog1.ShowDialog() = DialogResult.Cancel) Then Exit Sub
        Dim rutaArchivo As String = OpenFileDialog1.FileName
        ' nombre is the text before the first dot of the file name, and exten is the text after
        ' the last dot of the full path; "acta.rev2.pdf" gives "acta" and "pdf".
        Dim nombre_arch As String = System.IO.Path.GetFileName(rutaArchivo)
        Dim nombre As String = nombre_arch.Split(".")(0)
        Dim exten As String = rutaArchivo.Split(".")(rutaArchivo.Split(".").Count() - 1)

        Dim sftp As SftpClient
        Dim Arch As System.IO.FileStream
        Dim fh_upload As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        ' The MD5 sum identifies identical content. ExisteDocumentoEnGestor is treated as
        ' returning -1 when nothing matches and the stored document's id otherwise.
        Dim hash_doc As String = HomologacionSoldador.CreateMD5Sum(rutaArchivo)
        Dim id_doc_act_2 As Integer = consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, hash_doc, 0)

        If (id_doc_act_2 <> -1) Then
            Dim asunto As String = consultasDW.IdentificarRegistroporHash(id_doc_act_2)
            ' Any answer but Yes, Cancel included, stops the upload.
            If (MsgBox("El documento ya está subido, como adjunto de " & asunto & ", ¿desea eliminarlo y asignarlo al registro actual?", vbYesNoCancel) <> vbYes) Then
                Exit Sub
            End If
            ' The earlier copy is marked deleted under the current employee. This runs before the
            ' transaction starts, so it stays even if the upload later fails.
            sSQL = "UPDATE gstpr_gestor_documental SET fecha_eliminar = Now(), empleado_eliminar = @empleado WHERE id_gestor_documentacion = @id_gestor"
            Using cmd As New MySqlCommand(sSQL, conn.conexion)
                cmd.Parameters.AddWithValue("@empleado", _auth_id)
                cmd.Parameters.AddWithValue("@id_gestor", id_doc_act_2)
                cmd.ExecuteNonQuery()
            End Using
        End If

        ' From here every command runs on conn.mytrans, so the historic mark and both inserts
        ' commit or roll back together.
        conn.mytrans = conn.conexion.BeginTransaction()
        Try
            ' The current document of this record and type is marked historic before the new one
            ' is inserted.
            Dim id_doc_emp As Integer = consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 0)
            If (id_doc_emp <> -1) Then
                ' fecha_eliminar IS NULL keeps already deleted rows out of the historic mark.
                sSQL = "UPDATE gstpr_gestor_documental SET fecha_historico = Now() WHERE id_tabla = @id_tabla AND id_elemento_general = @id_documento AND fecha_eliminar IS NULL"
                Using cmd As New MySqlCommand(sSQL, conn.conexion, conn.mytrans)
                    cmd.Parameters.AddWithValue("@id_tabla", id_doc_bd)
                    cmd.Parameters.AddWithValue("@id_documento", id_doc)
                    cmd.ExecuteNonQuery()
                End Using
            End If

            ' The size is stored with a dot as decimal separator, so "1,5" from a comma culture
            ' becomes "1.5".
            Dim tam_bytes As String = HomologacionSoldador.getTamFile(rutaArchivo).Replace(",", ".")
            sSQL = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload, tam_bytes, hash) VALUES (@nombre, @exten, 3, @empleado, @tipo, @fh, @tam, @hash)"
            Using cmd As New MySqlCommand(sSQL, conn.conexion, conn.mytrans)
                cmd.Parameters.AddWithValue("@nombre", nombre)
                cmd.Parameters.AddWithValue("@exten", exten)
                cmd.Parameters.AddWithValue("@empleado", _auth_id)
                cmd.Parameters.AddWithValue("@tipo", id_tipo_fichero)
                cmd.Parameters.AddWithValue("@fh", fh_upload)
                cmd.Parameters.AddWithValue("@tam", tam_bytes)
                cmd.Parameters.AddWithValue("@hash", hash_doc)
                cmd.ExecuteNonQuery()
            End Using
            ' The remote file is named from this id, for example "57.pdf".
            id_upload = conn.ultimo_id("uploads")

            ' Port 222 and the uploads folder are fixed here and in descargar_documento, so a
            ' change to either must be made in both places.
            sftp = New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            sftp.Connect()
            sftp.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")
            Arch = New System.IO.FileStream(rutaArchivo, System.IO.FileMode.Open)
            ' The file is sent in 4 KB buffers.
            sftp.BufferSize = 4 * 1024
            sftp.UploadFile(Arch, id_upload & "." & exten)
            Arch.Close()
            sftp.Disconnect()

            ' id_elemento_general carries the document type, which is what ExisteDocumentoEnGestor
            ' and IdentificarRegistroporHash look the document up by.
            sSQL = "INSERT gstpr_gestor_documental (tabla, id_tabla, id_documento, id_elemento_general, id_upload, hash_doc, empleado_crear, fecha_crear) VALUES (@tabla, @id_tabla, @id_documento, @id_documento, @id_upload, @hash, @empleado, Now())"
            Using cmd As New MySqlCommand(sSQL, conn.conexion, conn.mytrans)
                cmd.Parameters.AddWithValue("@tabla", nombre_tabla_bd)
                cmd.Parameters.AddWithValue("@id_tabla", id_doc_bd)
                cmd.Parameters.AddWithValue("@id_documento", id_doc)
                cmd.Parameters.AddWithValue("@id_upload", id_upload)
                cmd.Parameters.AddWithValue("@hash", hash_doc)
                cmd.Parameters.AddWithValue("@empleado", _auth_id)
                cmd.ExecuteNonQuery()
            End Using
            ' Commit only after the file is on the server, so a committed row always has a file.
            conn.mytrans.Commit()
            conn.cerrarConexion()

            MsgBox("Documento subido")
        Catch ex As Exception
            ' Any failure in the block, SFTP errors included, shows the message and rolls back the
            ' database changes made inside the transaction.
            MsgBox(ex.Message(), vbExclamation, Me.Text)
            conn.mytrans.Rollback()
            conn.cerrarConexion()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current document of the type and record from the server to C:\temporal under a
    ''' readable name and returns that path, or Nothing when there is no document.
    ''' </summary>
    Private Function descargar_documento(ByVal id_doc As Integer) As String
        ' Nothing is returned when no current document exists, or when no remote file carries the
        ' matching id.
        Dim ruta As String = Nothing
        Dim id_doc_bd As Integer = registro_documento(id_doc)
        Dim consultasDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        ' The lookup with flag 1 gives the id that the remote file is named by. The lookup with
        ' flag 0 is passed to IdentificarRegistroporHash to get the readable part of the local
        ' name.
        Dim id_doc_emp As Integer = consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 1)
        If (id_doc_emp <> -1) Then
            Dim identificador As String = consultasDW.IdentificarRegistroporHash(consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 0))
            If Not System.IO.Directory.Exists("C:\temporal") Then
                System.IO.Directory.CreateDirectory("C:\temporal")
            End If

            Dim sftp As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            sftp.Connect()
            ' The whole folder is listed and scanned. If several files share the id, each one is
            ' downloaded in turn and ruta ends up as the last of them.
            Dim fileCollection As IEnumerable(Of Renci.SshNet.Sftp.ISftpFile) = sftp.ListDirectory("/var/www/html/portalSolvirel/uploads/darwing/", Nothing)
            For Each entry In fileCollection
                ' The remote file is named "<id_upload>.<extension>".
                If Not entry.IsDirectory And entry.Name.Split(".")(0) = id_doc_emp.ToString Then
                    ' With asunto_ "A/1", identifier "B/2" and remote "57.pdf" the local name is
                    ' "A_1_B_2.pdf"; the slashes are replaced so they cannot split the path.
                    Dim nombre_descarga As String = asunto_.Replace("/", "_") & "_" & identificador.Replace("/", "_") & "." & entry.Name.Split(".")(entry.Name.Split(".").Count() - 1)
                    ruta = System.IO.Path.Combine("C:\temporal", nombre_descarga)
                    ' File.Create overwrites an earlier download with the same name.
                    Using fileStream As System.IO.Stream = System.IO.File.Create(ruta)
                        sftp.DownloadFile(entry.FullName, fileStream, Nothing)
                    End Using
                End If
            Next
            sftp.Disconnect()
        End If
        Return ruta
    End Function

    ''' <summary>
    ''' Shows the current document of the type in a viewer embedded in SplitContainer30.Panel2. The
    ''' viewer sits in a form, like ParDeApriete, because the code that empties that panel closes
    ''' every control in it as a Form.
    ''' </summary>
    Private Sub visor_de_documentos(sender As Button, e As EventArgs)
        ' The type number comes from the button name btnvisor_<type>, the same way the upload
        ' handler reads it.
        Dim id_doc As Integer = sender.Name.Split("_")(1)
        Dim ruta As String = descargar_documento(id_doc)
        If IsNothing(ruta) Then
            MsgBox("No hay documento para mostrar")
            Exit Sub
        End If

        SplitContainer30.Panel2Collapsed = False
        ' Backwards, because closing a form takes it out of the panel.
        For i As Integer = SplitContainer30.Panel2.Controls.Count - 1 To 0 Step -1
            DirectCast(SplitContainer30.Panel2.Controls(i), Form).Close()
        Next

        Dim visor As New Form
        visor.Name = "visor_pdf"
        ' TopLevel has to be False before the form can be added to Panel2's Controls, because a
        ' top-level control cannot be a child.
        visor.TopLevel = False
        visor.FormBorderStyle = FormBorderStyle.None
        Dim AxAcroPDF1 As New AxAcroPDF
        AxAcroPDF1.Dock = DockStyle.Fill
        visor.Controls.Add(AxAcroPDF1)
        visor.Show()
        visor.Dock = DockStyle.Fill
        SplitContainer30.Panel2.Controls.Add(visor)
        AxAcroPDF1.src = ruta
    End Sub

    ''' <summary>
    ''' Uses the same download as the viewer, but only reports the local path, or says that there is
    ''' no document.
    ''' </summary>
    Private Sub Button_DescargarDocumentacion(sender As Button, e As EventArgs)
        Dim id_doc As Integer = sender.Name.Split("_")(1)
        Dim ruta As String = descargar_documento(id_doc)
        If IsNothing(ruta) Then
            MsgBox("No hay documento para descargar")
        Else
            MsgBox("Documento descargado: " & ruta)
        End If
    End Sub

End Class
