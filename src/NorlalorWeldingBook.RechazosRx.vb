' Builds and saves the X-ray rejection panel for a weld union, and inserts isometric, union,
' spool, line or circuit records from the shared form fields. dibujar_rechazos_rx rebuilds a grid
' inside TableLayoutPanel5 with one row per sector, each row made by botonera_rechazo_rx. The A,
' N/A and RF buttons highlight one choice per row through sector_A_NA_RF. The Guardar button
' carries the union and remesa ids in its Name, and guardar_rechazo_rx parses them back, walks
' every row and saves one record per sector. It then stores the repetition code, removes the grid
' and redraws the unions view; the combo handlers feed ids such as Id_Informe_laboratorio into
' that save.
Imports MySqlConnector
Imports Renci.SshNet
Imports System.Drawing.Imaging
Imports System.DirectoryServices
Imports System.Data.DataTableExtensions


Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on btn_seleccionado (1 to 5) to one insert method and shows the returned message.
    ''' For combos, blank text maps to -1 and for some text fields blank maps to "Null" or "#". The
    ''' trailing -1 and "#" arguments are the same in every branch.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        ' Both helpers are built from the same asunto, user, client and generic-work ids, so
        ' inserts and queries share one context.
        Dim InsertNorlalorWeldingBook As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim ConsultasNorlalorWeldingBook As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim mensaje As String
        If btn_seleccionado = 1 Then
            ' An empty TextBox8 or TextBox7 is sent as the literal string "Null", not as Nothing.
            mensaje = InsertNorlalorWeldingBook.isometrico(5, TextBox4.Text, TextBox5.Text, IIf(TextBox8.Text = "", "Null", TextBox8.Text), IIf(TextBox7.Text = "", "Null", TextBox7.Text), ComboBox2.SelectedValue, ComboBox3.SelectedValue, ComboBox4.SelectedValue, ComboBox5.SelectedValue, ComboBox6.SelectedValue, ComboBox7.SelectedValue, ComboBox8.SelectedValue, ComboBox12.SelectedValue, ComboBox10.SelectedValue, ComboBox11.SelectedValue, TextBox9.Text, TextBox12.Text, -1, "#")
            dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)


        ElseIf btn_seleccionado = 2 Then
            ' Only the text before the first underscore of the latest revision is kept and
            ' converted to Integer, e.g. "3_x" gives 3; a non-numeric prefix makes the conversion
            ' throw.
            Dim revision_rf As Integer = ConsultasNorlalorWeldingBook.GetUltimaRevision(TextBox4.Text).Split("_")(0)
            ' IIf always evaluates both branches, so SelectedValue is read even when a combo is
            ' blank. An empty TextBox8 becomes "0", and the Replace keeps a dot decimal separator
            ' if the culture formats with a comma.
            mensaje = InsertNorlalorWeldingBook.union(5, TextBox6.Text, TextBox5.Text, TextBox4.Text, IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue), TextBox7.Text, IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue), IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue), IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue), IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue), IIf(ComboBox12.Text = "", -1, ComboBox12.SelectedValue), IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue), IIf(ComboBox6.Text = "", -1, ComboBox6.SelectedValue), IIf(ComboBox10.Text = "", -1, ComboBox10.SelectedValue), IIf(ComboBox11.Text = "", -1, ComboBox11.SelectedValue), TextBox9.Text, IIf(TextBox8.Text = "", Decimal.Parse(0).ToString().Replace(",", "."), TextBox8.Text), revision_rf, -1, "#", IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue), IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue))
            dtg_resumen_iso_por_uniones_vista_completa(TextBox4.Text, -1, TableLayoutPanel9, 0, 0, 2, 1)


        ElseIf btn_seleccionado = 3 Then
            ' The date is sent as a yyyy-MM-dd string, independent of the UI culture.
            mensaje = InsertNorlalorWeldingBook.spool(5, TextBox6.Text, TextBox5.Text, TextBox7.Text, TextBox4.Text, ComboBox5.SelectedValue, DateTimePicker3.Value.ToString("yyyy-MM-dd"), -1, "#")
        ElseIf btn_seleccionado = 4 Then
            mensaje = InsertNorlalorWeldingBook.linea(5, TextBox6.Text, TextBox5.Text, TextBox7.Text, -1, "#")
        ElseIf btn_seleccionado = 5 Then
            ' A TextBox6 whose Val is not positive (empty or "0") is sent as -1, and an empty
            ' TextBox9 as "#".
            mensaje = InsertNorlalorWeldingBook.circuito(5, IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1), TextBox5.Text, IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue), IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue), TextBox7.Text, IIf(TextBox9.Text = "", "#", TextBox9.Text), IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue), DateTimePicker3.Value.ToString("yyyy-MM-dd"), resultado_prueba_circuito, -1, "#")
        End If
        MsgBox(mensaje)

    End Sub

    ''' <summary>
    ''' Combo handlers copy the selected id and its display text into form-level fields, so later
    ''' saves use whatever was last chosen.
    ''' </summary>
    Private Sub remesa_laboratorio(sender As ComboBox, e As EventArgs)
        Id_Remesa_laboratorio = sender.SelectedValue
        Txt_Remesa_laboratorio = sender.Text
    End Sub

    ''' <summary>
    ''' The stored report id is the one guardar_rechazo_rx passes to guardar_aceptado and
    ''' GuardarCodigoRepeticion.
    ''' </summary>
    Private Sub informe_laboratorio(sender As ComboBox, e As EventArgs)
        Id_Informe_laboratorio = sender.SelectedValue
        Txt_Informe_laboratorio = sender.Text

    End Sub

    Private Sub laboratorio(sender As ComboBox, e As EventArgs)
        Id_laboratorio = sender.SelectedValue
        Txt_laboratorio = sender.Text
    End Sub

    Private Sub colada(sender As ComboBox, e As EventArgs)
        Id_colada = sender.SelectedValue
        Txt_colada = sender.Text
    End Sub

    ' RECHAZOS RX
    Private Function botonera_rechazo_rx(placa_numero As Integer, sector As String) As TableLayoutPanel
        ' Builds one six-column sector row: label, A, N/A, RF, start mm and end mm.
        Dim tlplayout_rx As New TableLayoutPanel
        tlplayout_rx.Name = "tlp_rechazo_rx_" & placa_numero

        Dim btn_sector_rx As New Button
        ' The save routine finds the sector label by the lowercase "sector" in this name. Contains
        ' is case-sensitive, so the other controls, whose names hold "Sector ...", do not match.
        btn_sector_rx.Name = "btnsector_" & sector
        btn_sector_rx.Text = sector
        btn_sector_rx.TextAlign = ContentAlignment.MiddleCenter
        btn_sector_rx.Dock = DockStyle.Fill
        btn_sector_rx.Margin = New Padding(1)

        Dim btn_aceptado As New Button
        ' The token after the first underscore is the result code read back on save: A is 1, N/A
        ' is 0, RF is 2.
        btn_aceptado.Name = "btnaceptado_1_" & sector
        btn_aceptado.Text = "A"
        btn_aceptado.TextAlign = ContentAlignment.MiddleCenter
        btn_aceptado.Dock = DockStyle.Fill
        btn_aceptado.Margin = New Padding(1)
        AddHandler btn_aceptado.Click, AddressOf sector_A_NA_RF

        Dim btn_no_aceptado As New Button
        btn_no_aceptado.Name = "btnoaceptado_0_" & sector
        btn_no_aceptado.Text = "N/A"
        btn_no_aceptado.TextAlign = ContentAlignment.MiddleCenter
        btn_no_aceptado.Dock = DockStyle.Fill
        btn_no_aceptado.Margin = New Padding(1)
        AddHandler btn_no_aceptado.Click, AddressOf sector_A_NA_RF

        Dim btn_rf As New Button
        btn_rf.Name = "btnrf_2_" & sector
        btn_rf.Text = "RF"
        btn_rf.TextAlign = ContentAlignment.MiddleCenter
        btn_rf.Dock = DockStyle.Fill
        btn_rf.Margin = New Padding(1)
        AddHandler btn_rf.Click, AddressOf sector_A_NA_RF

        Dim tb_inicio As New TextBox
        tb_inicio.Name = "tb_inicio_" & sector
        ' The placeholder text doubles as the empty marker: on save an unchanged "Inicio(mm)" is
        ' stored as "#".
        tb_inicio.Text = "Inicio(mm)"
        tb_inicio.Dock = DockStyle.Fill
        tb_inicio.Margin = New Padding(1)
        tb_inicio.Enabled = True
        ' sector_mm runs on Click, so it reads the text as it is at the moment of clicking, not
        ' after editing.
        AddHandler tb_inicio.Click, AddressOf sector_mm

        Dim tb_fin As New TextBox
        tb_fin.Name = "tb_fin_" & sector
        tb_fin.Text = "Fin(mm)"
        tb_fin.Dock = DockStyle.Fill
        tb_fin.Margin = New Padding(1)
        tb_fin.Enabled = True
        AddHandler tb_fin.Click, AddressOf sector_mm


        ' Column percentages add up to 100 (26 + 3×8 + 2×25).
        tlplayout_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 26))
        tlplayout_rx.Controls.Add(btn_sector_rx, 0, 0)
        tlplayout_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 8))
        tlplayout_rx.Controls.Add(btn_aceptado, 1, 0)
        tlplayout_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 8))
        tlplayout_rx.Controls.Add(btn_no_aceptado, 2, 0)
        tlplayout_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 8))
        tlplayout_rx.Controls.Add(btn_rf, 3, 0)
        tlplayout_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25))
        tlplayout_rx.Controls.Add(tb_inicio, 4, 0)
        tlplayout_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25))
        tlplayout_rx.Controls.Add(tb_fin, 5, 0)

        Return tlplayout_rx
    End Function


    ''' <summary>
    ''' Resets every button in the same row, including the label, then marks the clicked one
    ''' PaleGreen; that colour is what guardar_rechazo_rx reads. resultado_sector is one shared
    ''' field overwritten by any row, and it uses its own codes: A 0, N/A 1, RF 2.
    ''' </summary>
    Private Function sector_A_NA_RF(sender As Button, e As EventArgs)
        For Each item As Control In sender.Parent.Controls
            If TypeOf item Is Button Then
                Dim boton As Button = item
                boton.BackColor = SystemColors.Control
                boton.ForeColor = SystemColors.ControlText
            End If
        Next

        sender.BackColor = Color.PaleGreen
        sender.ForeColor = SystemColors.ControlText

        Select Case sender.Text
            Case "A"
                resultado_sector = 0
            Case "N/A"
                resultado_sector = 1
            Case "RF"
                resultado_sector = 2
        End Select

    End Function

    ''' <summary>
    ''' Val parses the leading digits only, so the placeholder "Inicio(mm)" yields 0. The save
    ''' routine re-reads the boxes and does not rely on these fields.
    ''' </summary>
    Private Function sector_mm(sender As TextBox, e As EventArgs)

        sender.Enabled = True
        Select Case True
            Case sender.Name.Contains("inicio")
                sector_inicio = Val(sender.Text)
            Case sender.Name.Contains("fin")
                sector_fin = Val(sender.Text)
        End Select


    End Function

    ''' <summary>
    ''' Replaces any earlier rejection grid with a new one for the given union. Rows come from
    ''' existe_Rechazo if it has data, otherwise they are generated from cuenta_placas.
    ''' </summary>
    Private Sub dibujar_rechazos_rx(cuenta_placas As Integer, id_union As Integer, id_tipo_ensayo As Integer, id_dato_remesa As Integer, id_remesa As Integer, revision As Integer)

        'Remuevo table panel existentes
        For i = TableLayoutPanel5.Controls.Count - 1 To 0 Step -1
            ' Walks backwards so that removing a control does not shift the indexes still to be
            ' visited.
            Dim control As Control = TableLayoutPanel5.Controls(i)
            If TypeOf control Is TableLayoutPanel Then
                Dim tlp As TableLayoutPanel = CType(control, TableLayoutPanel)
                If tlp.Name = "tlp_rechazosrx" Then
                    TableLayoutPanel5.Controls.Remove(tlp)
                End If
            End If
        Next

        ' Table panel de rechazos rx
        Dim tlp_rechazo_rx As New TableLayoutPanel
        ' This fixed name is how both this method and guardar_rechazo_rx find and remove the grid.
        tlp_rechazo_rx.Name = "tlp_rechazosrx"
        tlp_rechazo_rx.Dock = DockStyle.Fill
        TableLayoutPanel5.Controls.Add(tlp_rechazo_rx, 0, 1)
        TableLayoutPanel5.SetRowSpan(tlp_rechazo_rx, 1)

        ' Boton para guardar el rechazo
        Dim boton_guardar_rx As New Button
        ' The ids ride in the name, e.g. union 12, test type 3, dato 45, remesa 7, revision 2
        ' gives "btnGuardar_12_3_45_7_2". guardar_rechazo_rx reads them by Split indexes 1 to 5.
        boton_guardar_rx.Name = "btnGuardar_" & id_union & "_" & id_tipo_ensayo & "_" & id_dato_remesa & "_" & id_remesa & "_" & revision
        boton_guardar_rx.Text = "Guardar"
        boton_guardar_rx.Dock = DockStyle.Fill
        boton_guardar_rx.Margin = New Padding(1)
        AddHandler boton_guardar_rx.Click, AddressOf guardar_rechazo_rx


        ' Blank buttons with no handler fill column 0 under Guardar, rows 1 to 4.
        Dim boton_produccion_2 As New Button
        boton_produccion_2.Name = "btn_produccion_2"
        boton_produccion_2.Text = ""
        boton_produccion_2.Dock = DockStyle.Fill
        boton_produccion_2.Margin = New Padding(1)

        Dim boton_produccion_3 As New Button
        boton_produccion_3.Name = "btn_produccion_3"
        boton_produccion_3.Text = ""
        boton_produccion_3.Dock = DockStyle.Fill
        boton_produccion_3.Margin = New Padding(1)

        Dim boton_produccion_4 As New Button
        boton_produccion_4.Name = "btn_produccion_4"
        boton_produccion_4.Text = ""
        boton_produccion_4.Dock = DockStyle.Fill
        boton_produccion_4.Margin = New Padding(1)

        Dim boton_produccion_5 As New Button
        boton_produccion_5.Name = "btn_produccion_5"
        boton_produccion_5.Text = ""
        boton_produccion_5.Dock = DockStyle.Fill
        boton_produccion_5.Margin = New Padding(1)

        ' Equal percent styles are relative, so five columns of 0.2 split the width evenly, as do
        ' the five rows.
        tlp_rechazo_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.2))

        tlp_rechazo_rx.RowStyles.Add(New RowStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.RowStyles.Add(New RowStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.RowStyles.Add(New RowStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.RowStyles.Add(New RowStyle(SizeType.Percent, 0.2))
        tlp_rechazo_rx.RowStyles.Add(New RowStyle(SizeType.Percent, 0.2))


        tlp_rechazo_rx.Controls.Add(boton_guardar_rx, 0, 0)
        tlp_rechazo_rx.Controls.Add(boton_produccion_2, 0, 1)
        tlp_rechazo_rx.Controls.Add(boton_produccion_3, 0, 2)
        tlp_rechazo_rx.Controls.Add(boton_produccion_4, 0, 3)
        tlp_rechazo_rx.Controls.Add(boton_produccion_5, 0, 4)


        ' With no saved rejection, one sector is made per plate and the last wraps back to 0. For
        ' example, 3 plates give "Sector 0 - 1", "Sector 1 - 2" and "Sector 2 - 0".
        If existe_Rechazo.Rows.Count = 0 Then

            For cuenta_placas_rx As Integer = 1 To cuenta_placas
                If cuenta_placas_rx = cuenta_placas Then
                    sector = "Sector " & cuenta_placas_rx - 1 & " - " & 0
                Else
                    sector = "Sector " & cuenta_placas_rx - 1 & " - " & cuenta_placas_rx

                End If

                Dim tlp_botonera_rx As New TableLayoutPanel
                tlp_botonera_rx = botonera_rechazo_rx(cuenta_placas_rx, sector)
                tlp_botonera_rx.Dock = DockStyle.Fill
                ' Sector rows start in column 1 and span the remaining four columns.
                tlp_rechazo_rx.Controls.Add(tlp_botonera_rx, 1, cuenta_placas_rx - 1)
                tlp_rechazo_rx.SetColumnSpan(tlp_botonera_rx, 4)
            Next
        Else

            Dim i_rx As Integer = 0
            ' Saved rows reuse their stored sector labels. The row index here starts at 0, while
            ' the generated branch numbers panels from 1.
            For Each dr_rx In existe_Rechazo.Rows
                sector = dr_rx("sector")

                Dim tlp_botonera_rx As New TableLayoutPanel
                tlp_botonera_rx = botonera_rechazo_rx(i_rx, sector)
                tlp_botonera_rx.Dock = DockStyle.Fill
                tlp_rechazo_rx.Controls.Add(tlp_botonera_rx, 1, i_rx)
                tlp_rechazo_rx.SetColumnSpan(tlp_botonera_rx, 4)
                i_rx += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves every sector row of the grid that holds the clicked Guardar button, then stores the
    ''' repetition code, removes the grid and redraws the union list.
    ''' </summary>
    Private Sub guardar_rechazo_rx(sender As Button, e As EventArgs)

        Dim InsertNorlalorWeldingBook As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim ConsultasNorlalorWeldingBook As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim aceptado As Integer = 0
        Dim resultado As Integer = 0
        ' Index 1 of the encoded name is the union id; the other ids are read from the same name
        ' below.
        Dim id_union As Integer = sender.Name.Split("_")(1)
        Dim codigo_repeticion As Integer

        'Obtengo los controles correspondientes a la union
        For Each control_tlp_masters As Control In sender.Parent.Controls

            ' sector stays Nothing for controls that are not sector rows, so the column-0 buttons
            ' are skipped. aceptado resets so each row starts as 0.
            Dim sector As String = Nothing
            aceptado = 0
            If TypeOf control_tlp_masters Is TableLayoutPanel Then

                Dim tlp As TableLayoutPanel = CType(control_tlp_masters, TableLayoutPanel)

                For Each boton_sector_sold As Control In tlp.Controls

                    'Capturo el nombre del sector
                    If TypeOf boton_sector_sold Is Button Then
                        Dim boton_sector As Button = boton_sector_sold

                        If boton_sector.Name.Contains("sector") Then
                            sector = boton_sector.Text
                        End If

                        ' Only the highlighted button sets the code. A row with no choice keeps 0,
                        ' the same code as N/A.
                        If boton_sector.BackColor = Color.PaleGreen Then
                            aceptado = boton_sector.Name.Split("_")(1)
                        End If

                    End If

                    If TypeOf boton_sector_sold Is TextBox Then
                        Dim tb_sector As TextBox = boton_sector_sold
                        ' Text the user changed is saved as typed, and an untouched placeholder
                        ' becomes "#"; the same rule applies to the end box below.
                        If tb_sector.Name.Contains("inicio") And tb_sector.Text <> "Inicio(mm)" Then
                            sector_inicio = tb_sector.Text
                        ElseIf tb_sector.Name.Contains("inicio") Then
                            sector_inicio = "#"
                        End If

                        If tb_sector.Name.Contains("fin") And tb_sector.Text <> "Fin(mm)" Then
                            sector_fin = tb_sector.Text
                        ElseIf tb_sector.Name.Contains("fin") Then
                            sector_fin = "#"
                        End If

                    End If

                Next

                If Not IsNothing(sector) Then
                    ' resultado is 1 only when A was chosen; N/A, RF and no choice all give 0.
                    If aceptado = 1 Then
                        resultado = 1
                    Else
                        resultado = 0
                    End If
                    ' From the name, index 2 is the test type, 1 the union, 5 the revision, 3 the
                    ' remesa data id and 4 the remesa id; the literal 1 is passed unchanged for
                    ' every sector.
                    InsertNorlalorWeldingBook.guardar_aceptado(sender.Name.Split("_")(2), Id_Informe_laboratorio, sender.Name.Split("_")(1), 1, sender.Name.Split("_")(5), sender.Name.Split("_")(3), aceptado, resultado, sender.Name.Split("_")(4), sector, sector_inicio, sector_fin)
                End If

            End If

        Next

        ' Runs once after all sectors are saved, so the repetition code is looked up with this
        ' union's rows already stored.
        codigo_repeticion = ConsultasNorlalorWeldingBook.GetCodigoRepeticion(id_union)
        InsertNorlalorWeldingBook.GuardarCodigoRepeticion(id_union, codigo_repeticion, Id_Informe_laboratorio)

        'Remuevo table panel existentes
        For i = TableLayoutPanel5.Controls.Count - 1 To 0 Step -1
            ' Same backwards removal as in dibujar_rechazos_rx, so the saved grid disappears
            ' before the unions view is rebuilt.
            Dim control As Control = TableLayoutPanel5.Controls(i)
            If TypeOf control Is TableLayoutPanel Then
                Dim tlp As TableLayoutPanel = CType(control, TableLayoutPanel)
                If tlp.Name = "tlp_rechazosrx" Then
                    TableLayoutPanel5.Controls.Remove(tlp)
                End If
            End If
        Next

        MsgBox("Rechazo guardado")
        ' Redraws the unions panel with the current material, union-type and zone selections, so
        ' the saved result shows at once.
        dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)

    End Sub

End Class
