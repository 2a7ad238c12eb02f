' Handles quality-control clicks on the weld-joint grid and rebuilds the production grid for the
' current isometric. A cell click on a test column works in one of three modes chosen by
' AccionesEND: schedule the test, move it to a laboratory batch, or record or remove its result.
' It reads and writes through ConsultasNorlalorWeldingBook and InsertNorlalorWeldingBook, then
' redraws the joint panels and restores the scroll position. The production routines replace
' whatever sits in TableLayoutPanel9 with a fresh bound grid, and colour that grid from each
' joint's fabrication and welding state.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Math
Imports DataGridViewAutoFilter

Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell-click handler for the quality grid, active only when btn_seleccionado is 2. A header
    ''' click (RowIndex -1) applies scheduling to every row, while a body click acts on one joint.
    ''' The test type is the column index minus one, so column 5 maps to test type 4. Only columns 2
    ''' to 19 are treated as test columns.
    ''' </summary>
    Private Sub añadir_evento_dgv_calidad(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If btn_seleccionado = 2 Then
            Dim dgv As DataGridView = CType(sender, DataGridView)
            ' The scroll position is captured before the panels are rebuilt, so the single-row
            ' path can restore it on the new grid.
            Dim h As Integer = dgv.FirstDisplayedScrollingColumnIndex
            Dim ffr As Integer = dgv.FirstDisplayedScrollingRowIndex

            If e.RowIndex = -1 Then
                ' Header path: every row is handled as if its cell in the clicked column had been
                ' clicked in Programar mode. The other modes are ignored here.
                For i = 0 To dgv.Rows.Count - 1
                    Dim PSO_functions_Produccion As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                    Dim Spec_funtions_Produccion As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                    Dim tipo_ensayo As Integer = Integer.Parse(e.ColumnIndex - 1)
                    ' Column 38 holds the joint key used for every lookup and write. TextBox4
                    ' holds the isometric number, which is converted to Integer implicitly.
                    Dim fila_enc_sap As Integer = dgv.Rows(i).Cells(38).Value
                    Dim isometrico As Integer = TextBox4.Text
                    If e.ColumnIndex > 1 And e.ColumnIndex < 20 Then
                        ' Column 12 is the bolt-torque test, and it is refused unless column 43 of
                        ' the row holds 15. Exiting inside the loop leaves earlier rows already
                        ' processed and skips the redraw below.
                        If e.ColumnIndex = 12 And dgv.Rows(i).Cells(43).Value <> 15 Then
                            MsgBox("Esta unión no es bridada, no le corresponde par de apriete")
                            Exit Sub
                        End If
                        'ACCIONES SOLO CALIDAD
                        Select Case AccionesEND
                            Case 0 'Programar
                                ' Empty cells mean the test does not apply to this joint, so the
                                ' row is skipped.
                                If IsDBNull(dgv.Rows(i).Cells(e.ColumnIndex).Value) Then Continue For
                                If dgv.Rows(i).Cells(e.ColumnIndex).Value = "No Req" Then
                                    Dim Especificacion As String = "requerido " & asunto_
                                    Dim fecha_actual As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
                                    ' Pending tests go into a single batch named "requerido " plus
                                    ' the subject. GetConsultaRemesa returns -1 when that batch is
                                    ' missing, and it is created on first use.
                                    Dim id_remesa As Integer = Spec_funtions_Produccion.GetConsultaRemesa(Especificacion)
                                    If id_remesa = -1 Then
                                        id_remesa = PSO_functions_Produccion.Añadir_Remesa_Calidad(Especificacion, fecha_actual, "#", -1)
                                    End If
                                    ' The joint/test line is inserted when none exists yet (-1).
                                    ' Otherwise it is updated to point at the pending batch, so
                                    ' repeated clicks do not duplicate lines.
                                    Dim id_datos_r As Integer = Spec_funtions_Produccion.GetConsultaDatosRemesa(fila_enc_sap, tipo_ensayo)
                                    If id_datos_r = -1 Then
                                        id_datos_r = PSO_functions_Produccion.Añadir_Datos_Remesa_Calidad("insert", id_remesa, isometrico, fila_enc_sap, tipo_ensayo, -1)
                                    Else
                                        id_datos_r = PSO_functions_Produccion.Añadir_Datos_Remesa_Calidad("update", id_remesa, isometrico, fila_enc_sap, tipo_ensayo, id_datos_r)
                                    End If
                                ElseIf dgv.Rows(i).Cells(e.ColumnIndex).Value = "Realizado" Then
                                    Continue For
                                End If
                        End Select
                    End If
                Next i
                ' After the loop the joint table, summary panel and both isometric and subject
                ' summaries are redrawn. This path does not restore the scroll position.
                dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)

                llenar_tlp_resumen_uniones()
                quitar_objetos_de_uniones(0, 1, 0, 0, 1, 0, 0)

                dtg_resumen_iso_por_uniones(TextBox4.Text, -1, TableLayoutPanel5, 0, 0, 1, 1)

                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)
            Else

                Dim PSO_functions_Produccion As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                Dim Spec_funtions_Produccion As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                Dim tipo_ensayo As Integer = Integer.Parse(e.ColumnIndex - 1)
                Dim fila_enc_sap As Integer = dgv.Rows(e.RowIndex).Cells(38).Value
                Dim isometrico As Integer = TextBox4.Text
                ' Shows the clicked joint's key in TextBox6.
                TextBox6.Text = fila_enc_sap
                If e.ColumnIndex > 1 And e.ColumnIndex < 20 Then
                    If e.ColumnIndex = 12 And dgv.Rows(e.RowIndex).Cells(43).Value <> 15 Then
                        MsgBox("Esta unión no es bridada, no le corresponde par de apriete")
                        Exit Sub
                    End If
                    'ACCIONES SOLO CALIDAD
                    ' Empty cells have no test and are ignored.
                    If IsDBNull(dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
                    Select Case AccionesEND
                        Case 0 'Programar
                            ' Programar toggles a test. "No Req" creates or updates its line in
                            ' the pending batch, while "Requerido" removes the line and puts the
                            ' cell back to "No Req".
                            If dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "No Req" Then
                                Dim Especificacion As String = "requerido " & asunto_
                                Dim fecha_actual As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
                                Dim id_remesa As Integer = Spec_funtions_Produccion.GetConsultaRemesa(Especificacion)
                                If id_remesa = -1 Then
                                    id_remesa = PSO_functions_Produccion.Añadir_Remesa_Calidad(Especificacion, fecha_actual, "#", -1)
                                End If
                                Dim id_datos_r As Integer = Spec_funtions_Produccion.GetConsultaDatosRemesa(fila_enc_sap, tipo_ensayo)
                                If id_datos_r = -1 Then
                                    id_datos_r = PSO_functions_Produccion.Añadir_Datos_Remesa_Calidad("insert", id_remesa, isometrico, fila_enc_sap, tipo_ensayo, -1)
                                Else
                                    id_datos_r = PSO_functions_Produccion.Añadir_Datos_Remesa_Calidad("update", id_remesa, isometrico, fila_enc_sap, tipo_ensayo, id_datos_r)
                                End If
                            ElseIf dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Realizado" Then
                                Exit Sub
                            ElseIf dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Requerido" Then
                                Dim Id_Datosremesa As Integer = Spec_funtions_Produccion.GetConsultaDatosRemesa(fila_enc_sap, tipo_ensayo)
                                ' The batch id looked up here is not used afterwards. Only the
                                ' line removal and the cell reset take effect.
                                Dim Id_Remesa As Integer = Spec_funtions_Produccion.GetConsultaRemesaDesdeDatosRemesa(Id_Datosremesa)
                                Id_Datosremesa = PSO_functions_Produccion.Quitar_Datos_Remesa_Calidad(Id_Datosremesa)
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "No Req"
                            End If

                        ' Añadir_A_Laboratorio moves a test line between the pending batch and the
                        ' laboratory batch chosen elsewhere in the form (Id_Remesa_laboratorio /
                        ' Txt_Remesa_laboratorio).
                        Case 1 'Añadir_A_Laboratorio
                            Dim Id_Datosremesa As Integer = Spec_funtions_Produccion.GetConsultaDatosRemesa(fila_enc_sap, tipo_ensayo)
                            ' A pending test needs a real laboratory batch to be selected. The
                            ' selection is rejected when it is Nothing or when its name contains
                            ' "requerido", which is the pending batch itself.
                            If dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Requerido" Then
                                If IsNothing(Txt_Remesa_laboratorio) Then
                                    MsgBox("seleccione remesa para laboratorio")
                                    Exit Sub
                                ElseIf Txt_Remesa_laboratorio.Contains("requerido") Then
                                    MsgBox("seleccione remesa para laboratorio")
                                    Exit Sub
                                Else
                                    Id_Datosremesa = PSO_functions_Produccion.Añadir_a_Remesa_Laboratorio(Id_Datosremesa, Id_Remesa_laboratorio)
                                    ' The cell shows the laboratory batch name, and that name is
                                    ' what later lets the result mode treat the test as scheduled.
                                    dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Txt_Remesa_laboratorio
                                End If
                            ElseIf dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> "Requerido" And dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> "No Req" And dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> "Realizado" Then
                                Dim Especificacion As String = "requerido " & asunto_
                                Dim fecha_actual As Date = DateTimePicker4.Value
                                Dim id_remesa As Integer = Spec_funtions_Produccion.GetConsultaRemesa(Especificacion)
                                If id_remesa = -1 Then
                                    id_remesa = PSO_functions_Produccion.Añadir_Remesa_Calidad(Especificacion, fecha_actual, "#", -1)
                                End If
                                Id_Datosremesa = PSO_functions_Produccion.Añadir_a_Remesa_Laboratorio(Id_Datosremesa, id_remesa)
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Requerido"
                            End If

                        ' Add TC/Informe records or deletes a test result. placas is read first
                        ' because both the accepted and the rejected branches use it.
                        Case 2 'Add TC/Informe
                            placas = Spec_funtions_Produccion.numero_placas(fila_enc_sap)
                            If IsDBNull(dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = True Then
                                Exit Sub
                            ElseIf dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Requerido" Or dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "No Req" Then
                                MsgBox("Este ensayo no está programado o ya se ha realizado")
                                Exit Sub
                            ElseIf dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Rechazado" Then
                                MsgBox("Programar de nuevo la realización de este ensayo desde Gestión de Remesas")
                                Exit Sub
                            ElseIf dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Realizado" Then
                                If MsgBox("Realmente quiere eliminar el ensayo realizado", vbYesNo) = vbNo Then
                                    Exit Sub
                                End If
                                Dim dtbl_examen As New DataTable
                                dtbl_examen = Spec_funtions_Produccion.DatosInformeporUnion(tipo_ensayo, fila_enc_sap)
                                Dim id_linea As Integer
                                For Each filita In dtbl_examen.Rows
                                    PSO_functions_Produccion.eliminar_ensayorealizado(filita("id_resultado_ensayo"), filita("id_linea_remesa"))
                                    id_linea = filita("id_linea_remesa")
                                Next
                                ' When the table is empty, id_linea keeps its default of 0 and
                                ' that value is passed to the batch lookup.
                                Dim id_remesa As Integer = Spec_funtions_Produccion.GetConsultaRemesaDesdeDatosRemesa(id_linea)
                                Dim Especificacion As String = Spec_funtions_Produccion.GetConsultaRemesa_id(id_remesa)
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Especificacion
                            Else
                                Dim id_datos_r As Integer = Spec_funtions_Produccion.GetConsultaDatosRemesa(fila_enc_sap, tipo_ensayo)
                                ' The revision is the part of the latest revision text before the
                                ' first underscore. For example "3_B" gives 3, and text that does
                                ' not start with digits makes Integer.Parse throw.
                                Dim revision As Integer = Integer.Parse(Spec_funtions_Produccion.GetUltimaRevision(TextBox4.Text).Split("_")(0))
                                existe_Rechazo = Spec_funtions_Produccion.ExisteRechazo(tipo_ensayo, fila_enc_sap)
                                ' A laboratory report must be selected first, and
                                ' Id_Informe_laboratorio being 0 means none is.
                                If Id_Informe_laboratorio = 0 Then
                                    MsgBox("Selecciona un informe")
                                    Exit Sub
                                ElseIf resultado_aceptado_noac = 0 Then
                                    If existe_Rechazo.Rows.Count = 0 Then
                                        PSO_functions_Produccion.guardar_aceptado(tipo_ensayo, Id_Informe_laboratorio, fila_enc_sap, placas, revision, id_datos_r, 1, 1, -1, "#", "#", "#")
                                    Else
                                        ' When rejections already exist, one accepted record is
                                        ' saved per rejection row. The fourth argument is 1 only
                                        ' when the test type is 1, because
                                        ' "1".Contains(tipo_ensayo) compares against the type's
                                        ' text, so type 10 gives 0.
                                        For Each row In existe_Rechazo.Rows
                                            PSO_functions_Produccion.guardar_aceptado(tipo_ensayo, Id_Informe_laboratorio, fila_enc_sap, IIf("1".Contains(tipo_ensayo), 1, 0), revision, id_datos_r, 1, 1, -1, "#", "#", "#")
                                        Next
                                    End If
                                    dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Realizado"

                                ElseIf resultado_aceptado_noac = 1 Then
                                    ' Rejected result: test types other than 1 are saved as not
                                    ' accepted and linked to the pending batch so they can be
                                    ' rescheduled.
                                    Dim Especificacion As String = "requerido " & asunto_
                                    Dim id_remesa As Integer = Spec_funtions_Produccion.GetConsultaRemesa(Especificacion)
                                    If Not "1".Contains(tipo_ensayo) Then
                                        PSO_functions_Produccion.guardar_aceptado(tipo_ensayo, Id_Informe_laboratorio, fila_enc_sap, 0, revision, id_datos_r, 0, 0, id_remesa, "#", "#", "#")
                                    Else
                                        ' Test type 1 goes through dibujar_rechazos_rx instead.
                                        ' The first rejection passes the joint's placas count, and
                                        ' a repeat rejection passes 0.
                                        If existe_Rechazo.Rows.Count = 0 Then
                                            dibujar_rechazos_rx(placas, fila_enc_sap, tipo_ensayo, id_datos_r, id_remesa, revision)
                                        Else
                                            dibujar_rechazos_rx(0, fila_enc_sap, tipo_ensayo, id_datos_r, id_remesa, revision)
                                        End If
                                    End If
                                End If
                            End If
                    End Select
                End If
                ' With Ver_Remesa_en_Informe at 0 every panel is redrawn. Otherwise only the joint
                ' table is redrawn, filtered to the selected laboratory batch.
                If Ver_Remesa_en_Informe = 0 Then
                    dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)

                    llenar_tlp_resumen_uniones()
                    quitar_objetos_de_uniones(0, 1, 0, 0, 1, 0, 0)

                    dtg_resumen_iso_por_uniones(TextBox4.Text, -1, TableLayoutPanel5, 0, 0, 1, 1)

                    dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)
                Else
                    dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, Id_Remesa_laboratorio)
                End If

                ' The grid in TableLayoutPanel9 has just been rebuilt, so the saved row and column
                ' positions are applied to the new instance.
                For i = TableLayoutPanel9.Controls.Count - 1 To 0 Step -1 'recorremos todo el objeto control en reversa
                    Dim clientea = TableLayoutPanel9.Controls(i)
                    If TypeOf clientea Is DataGridView Then
                        Dim dataGridView As DataGridView = DirectCast(clientea, DataGridView)
                        dataGridView.FirstDisplayedScrollingRowIndex = ffr
                        ' When the first visible column index was above 9, it is restored shifted
                        ' by 4 columns. Lower indices are restored unchanged.
                        If h > 9 Then
                            dataGridView.FirstDisplayedScrollingColumnIndex = h + 4
                        Else
                            dataGridView.FirstDisplayedScrollingColumnIndex = h
                        End If

                    End If
                Next i
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the production grid in TableLayoutPanel9 for the isometric in TextBox4, filtered by
    ''' material, joint type and work zone. Every existing control in the panel is removed first.
    ''' </summary>
    Private Sub dibujar_TLP_uniones_produccion(ByVal id_material As Integer, ByVal id_tipo_union As Integer, ByVal id_zona_trabajo As Integer)

        Dim Spec_funtions_Produccion As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim dtbl_produccion As New DataTable
        dtbl_produccion = Spec_funtions_Produccion.consulta_dgv_produccion(TextBox4.Text, id_material, id_tipo_union, id_zona_trabajo)

        ' Controls are removed from the last index down, so each removal leaves the indices still
        ' to visit unchanged. Grids are passed to Quitar_rejilla before they are removed.
        For i = TableLayoutPanel9.Controls.Count - 1 To 0 Step -1 'recorremos todo el objeto control en reversa
            Dim cliente = TableLayoutPanel9.Controls(i)
            If TypeOf cliente Is DataGridView Then
                Dim dataGridView As DataGridView = DirectCast(cliente, DataGridView)
                Formulario_Acceso.Quitar_rejilla(dataGridView)
            End If
            TableLayoutPanel9.Controls.Remove(cliente)
        Next i

        Dim dgv_revision_dibujos As New DataGridView()
        dgv_revision_dibujos.DataSource = Nothing
        dgv_revision_dibujos.Columns.Clear()
        ' Columns are built by hand below because AutoGenerateColumns is off. Binding through a
        ' BindingSource lets each column pick its data by DataPropertyName.
        dgv_revision_dibujos.AutoGenerateColumns = False
        dgv_revision_dibujos.Dock = DockStyle.Fill
        Dim bindingSource_dibujos As New BindingSource()
        bindingSource_dibujos.DataSource = dtbl_produccion
        dgv_revision_dibujos.Name = "dtg_isometrico_produccion"
        dgv_revision_dibujos.DataSource = bindingSource_dibujos
        TableLayoutPanel9.Controls.Add(dgv_revision_dibujos, 0, 0)
        ' The grid fills column 0 and spans both rows of the panel.
        TableLayoutPanel9.SetRowSpan(dgv_revision_dibujos, 2)

        ' Clicks go to añadir_evento_dgv_produccion through Formulario_Acceso.Al_pulsar_celda, and
        ' colouring goes to dgv_CellFormatting_produccion.
        Formulario_Acceso.Al_pulsar_celda(dgv_revision_dibujos, AddressOf añadir_evento_dgv_produccion)
        AddHandler dgv_revision_dibujos.CellFormatting, AddressOf dgv_CellFormatting_produccion


        For Each column As DataColumn In dtbl_produccion.Columns
            ' The first 11 data columns become button columns. With UseColumnTextForButtonValue
            ' off, each button shows its bound cell value, and the first five are drawn flat.
            If column.Ordinal < 11 Then
                Dim buttonColumn As New DataGridViewButtonColumn
                buttonColumn.HeaderText = column.ColumnName
                buttonColumn.UseColumnTextForButtonValue = False
                buttonColumn.DataPropertyName = column.ColumnName
                buttonColumn.Text = buttonColumn.Name.Split("_")(0)
                If column.Ordinal < 5 Then
                    buttonColumn.FlatStyle = FlatStyle.Flat
                End If
                dgv_revision_dibujos.Columns.Add(buttonColumn)
            End If
            ' Columns from ordinal 11 on are bound but hidden. Their values stay readable by
            ' index, as the formatting handler does with column 17.
            If column.Ordinal >= 11 Then
                Dim textColumn As New DataGridViewTextBoxColumn
                textColumn.HeaderText = column.ColumnName
                textColumn.Visible = False
                textColumn.DataPropertyName = column.ColumnName
                dgv_revision_dibujos.Columns.Add(textColumn)
            End If
        Next
        ' Disabling the new-row line keeps the row count equal to the data rows.
        dgv_revision_dibujos.AllowUserToAddRows = False



    End Sub
    ''' <summary>
    ''' Colours each production row from the state text in its cells, and sets the widths and frozen
    ''' columns of the grid. It runs on every formatting event, so the layout and the whole-row loop
    ''' are reapplied each time any cell is painted.
    ''' </summary>
    Private Sub dgv_CellFormatting_produccion(sender As Object, e As DataGridViewCellFormattingEventArgs)

        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' cella is the formatted cell, cellb the cell one column to its right and cellc the cell
        ' three columns to its right. For column 1 these are columns 2 and 4.
        Dim cella As DataGridViewCell = dgv(e.ColumnIndex, e.RowIndex)
        Dim cellb As DataGridViewCell = dgv(e.ColumnIndex + 1, e.RowIndex)
        Dim cellc As DataGridViewCell = dgv(e.ColumnIndex + 3, e.RowIndex)

        ' Only column 1 drives the colouring. Column 2 (cellb) is compared with "No Fabricado" and
        ' column 4 (cellc) with "No Soldado".
        If e.ColumnIndex = 1 Then

            ' Neither fabricated nor welded leaves all three cells in the neutral system colour.
            If cellc.Value = "No Soldado" And cellb.Value = "No Fabricado" Then
                cella.Style.BackColor = SystemColors.Control
                cellc.Style.BackColor = SystemColors.Control
                cellb.Style.Alignment = DataGridViewContentAlignment.BottomCenter
                cellb.Style.BackColor = SystemColors.Control
                cellb.Style.Alignment = DataGridViewContentAlignment.BottomCenter
            ElseIf cellc.Value = "No Soldado" And cellb.Value <> "No Fabricado" Then
                cella.Style.BackColor = Color.PaleGoldenrod
                cellc.Style.BackColor = SystemColors.Control
                cellb.Style.BackColor = Color.PaleGoldenrod
                cellb.Style.Alignment = DataGridViewContentAlignment.BottomLeft
            ElseIf cellc.Value <> "No Soldado" And cellb.Value <> "No Fabricado" Then
                cella.Style.BackColor = Color.PaleGreen
                cellc.Style.BackColor = Color.PaleGreen
                cellc.Style.Alignment = DataGridViewContentAlignment.BottomLeft
                cellb.Style.BackColor = Color.PaleGreen
                cellb.Style.Alignment = DataGridViewContentAlignment.BottomLeft
            End If
        End If

        ' Fixed widths: the first column is 150 and columns 1 to 14 are 85 each, so the grid needs
        ' at least 15 columns.
        dgv.Columns(0).Width = 150
        For i = 1 To 14
            dgv.Columns(i).Width = 85
        Next

        For Each row As DataGridViewRow In dgv.Rows
            ' Column 17 is one of the hidden columns. A row whose value there is "Anulada" is
            ' painted pale violet-red across the whole row.
            If row.Cells(17).Value = "Anulada" Then
                row.DefaultCellStyle.BackColor = Color.PaleVioletRed
            End If
        Next
        ' Freezing columns 0 and 1 keeps the identifying columns visible while the test columns
        ' scroll horizontally.
        dgv.Columns(0).Frozen = True
        dgv.Columns(1).Frozen = True

    End Sub
End Class
