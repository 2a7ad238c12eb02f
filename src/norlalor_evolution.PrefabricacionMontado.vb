' Records prefabrication and assembly progress for the weld joints selected in the grid of the
' active tab. The crew, filler material, WPS and fabrication order come from combo boxes on that
' same tab. asignar_prefabricacion creates a production row for each joint,
' modificar_prefabricacion replaces that row, and asignar_montado only adds a state. Before adding
' a state, the two assigning handlers ask ConsultaBloqueo whether the change is allowed, then
' refresh the joint's derived states with estado_padre_union for codes 1, 2, 7 and 9. Each handler
' finishes by reloading the tab's grid from the page's Tag, Text and Name.
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

#Region "AREA Y MATERIALES"

    ''' <summary>
    ''' Creates one production row for each selected joint that has no active row yet. It then adds
    ''' a fabrication state, and the path depends on the joint's test state.
    ''' </summary>
    Private Sub asignar_prefabricacion()
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_of As Integer
        Dim soldador1, soldador2, tubero1, tubero2, material_aporte As Integer
        Dim wps, id_union As Integer
        Dim DGV_prefabricacion As DataGridView = New DataGridView
        ' Combos are matched by Name. A combo that is missing, or has no selection (Nothing
        ' converts to 0), leaves its value at 0, which the later steps treat as "none".
        For Each combobox As Control In ObtenerControles(Of ComboBox)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf combobox Is ComboBox Then
                Dim cb As ComboBox = CType(combobox, ComboBox)
                Select Case cb.Name
                    Case "cborden_fabricacion"
                        id_of = cb.SelectedValue
                    Case "emp_cbtubero1"
                        tubero1 = cb.SelectedValue
                    Case "emp_cbtubero2"
                        tubero2 = cb.SelectedValue
                    Case "emp_cbsoldador1"
                        soldador1 = cb.SelectedValue
                    Case "emp_cbsoldador2"
                        soldador2 = cb.SelectedValue
                    Case "cbmaterialaporte"
                        material_aporte = cb.SelectedValue
                    Case "cbwps"
                        wps = cb.SelectedValue
                End Select
            End If
        Next
        ' Moves a lone second fitter into the first slot. For example, tubero1 = 0 and tubero2 =
        ' 12 becomes tubero1 = 12 and tubero2 = 0, so a saved row never has only a second fitter.
        If tubero1 = 0 And tubero2 <> 0 Then
            tubero1 = tubero2
            tubero2 = 0
        ElseIf tubero1 = 0 And tubero2 = 0 Then
            If MsgBox("No ha seleccionado tuberos, continuar?", vbYesNo) = vbNo Then
                Exit Sub
            End If
        End If

        ' Applies the same shift to the welders as to the fitters above.
        If soldador1 = 0 And soldador2 <> 0 Then
            soldador1 = soldador2
            soldador2 = 0
        ElseIf soldador1 = 0 And soldador2 = 0 Then
            If MsgBox("No ha seleccionado soldadores, continuar?", vbYesNo) = vbNo Then
                Exit Sub
            End If
        End If

        ' If the page has several grids, the last one found is used. If it has none, the new empty
        ' grid has zero selected rows, so the cancel message below ends the call.
        For Each datagrid_control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf datagrid_control Is DataGridView Then
                DGV_prefabricacion = datagrid_control
            End If
        Next

        Try
            If DGV_prefabricacion.SelectedRows.Count = 0 Then
                MsgBox("No ha seleccionado ninguna union a fabricar. proceso cancelado")
                Exit Sub
            End If
            Dim tipo_estado_ensayo As Integer
            For Each selec_rows In DGV_prefabricacion.SelectedRows
                id_union = DGV_prefabricacion.Rows(selec_rows.index).Cells("id_union").Value
                ' Integer.Parse throws if the joint has no active state row. The Catch then ends
                ' the whole batch, and joints already written stay written.
                tipo_estado_ensayo = Integer.Parse(consultas.consulta_string("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_estado_ensayo"))
                ' A non-empty order id means the joint already has an active production row, so it
                ' is skipped with a message instead of receiving a second row.
                Dim id_est_union_of = consultas.consulta_string("SELECT id_union, id_orden_fabricacion FROM gstpr_wm_datos_produccion_union WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_orden_fabricacion")
                If Not id_est_union_of = "" Then
                    MsgBox("La union " & id_union & " ya esta incluida en la orden de fabricacion " & id_est_union_of)
                    Continue For
                End If
                ' These values identify the state to check and then add. estadoConsultaPadre is 2
                ' here but 3 in asignar_montado.
                Dim estadoConsultaPadre As Integer = 2
                Dim consultaPadre As Integer = 3
                Dim idPadre As Integer = id_union
                Dim estadoPadre As String = "gstpr_wm_estados_fabricacion"
                Dim columnaestadoPadre As String = "id_estado_fabricacion"
                Dim estado_bloqueo As String = ConsultaBloqueo(consultaPadre, idPadre, estadoConsultaPadre, estadoPadre, columnaestadoPadre)
                ' An empty string from ConsultaBloqueo means nothing blocks the change; any other
                ' text is shown as the reason.
                If estado_bloqueo = "" Then
                    ' A crew id of 0 is written as SQL Null. material_aporte and wps are written
                    ' as their numbers even when they are 0.
                    Dim consulta_insert As String = "INSERT INTO gstpr_wm_datos_produccion_union (id_union, id_orden_fabricacion, soldador1, soldador2, tubero1, tubero2, material_aporte, wps, f_crear, e_crear) 
                    VALUES (" & id_union & ", " & id_of & ", " & IIf(soldador1 = 0, "Null", soldador1) & ", " & IIf(soldador2 = 0, "Null", soldador2) & ", 
                    " & IIf(tubero1 = 0, "Null", tubero1) & ", " & IIf(tubero2 = 0, "Null", tubero2) & ", " & material_aporte & ", 
                    " & wps & ", Now(), " & _auth_id & ");"

                    insert.ejecutar_insert(consulta_insert, "gstpr_wm_datos_produccion_union")
                    ' When the test state is 5, the joint takes the extra path. It looks up the
                    ' test whose result is 0 and records a required test for it with secondary
                    ' state 15. Integer.Parse fails here, ending the batch, if no such test is
                    ' found.
                    If tipo_estado_ensayo = 5 Then
                        Dim id_end_union As Integer = Integer.Parse(consultas.consulta_string("SELECT r.id_end FROM gstpr_wm_end_requeridos as r LEFT JOIN gstpr_wm_end_resultados as rs on rs.id_end_requerido=r.id_end_requerido WHERE r.id_union = " & id_union & " AND rs.resultado = 0 AND rs.f_eliminar IS NULL", "id_end"))
                        Dim id_end_requerido As Integer
                        insert.wm_anadir_estado(consultaPadre, idPadre, -1, estadoConsultaPadre, 2, -1)
                        ' The SELECT reads from the same table with LIMIT 1, so it yields at most
                        ' one row. It yields none if the joint and test pair is already active,
                        ' which means repeated runs do not duplicate it. The trailing SELECT
                        ' returns the pair's id whether it is new or old, and ejecutar_insert's
                        ' result is used as that id.
                        id_end_requerido = insert.ejecutar_insert("INSERT IGNORE INTO gstpr_wm_end_requeridos (id_union, id_end, f_crear, e_crear) SELECT " & id_union & ", " & id_end_union & ", Now(), " & _auth_id & " FROM gstpr_wm_end_requeridos 
WHERE NOT EXISTS (SELECT id_end_requerido FROM gstpr_wm_end_requeridos WHERE id_union = " & id_union & " AND id_end = " & id_end_union & " AND f_eliminar IS NULL) LIMIT 1;SELECT id_end_requerido FROM gstpr_wm_end_requeridos WHERE id_union = " & id_union & " AND id_end = " & id_end_union & " AND f_eliminar IS NULL;", "gstpr_wm_end_requeridos")
                        insert.wm_anadir_estado_secundario(15, id_end_requerido, 2, 0)
                    Else
                        insert.wm_anadir_estado(consultaPadre, idPadre, -1, estadoConsultaPadre, -1, -1)
                    End If
                    ' Recomputes the parent states after the new state is added, using the same
                    ' four codes as asignar_montado.
                    consultas.estado_padre_union(id_union, 1, 0, 0)
                    consultas.estado_padre_union(id_union, 2, 0, 0)
                    consultas.estado_padre_union(id_union, 7, 0, 0)
                    consultas.estado_padre_union(id_union, 9, 0, 0)
                Else
                    MsgBox(estado_bloqueo, , "ACCION CANCELADA POR BLOQUEO")
                End If

            Next

            ' Refreshes once after the loop, even when some joints were skipped or blocked.
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            ' Err reflects the caught exception. Any failure ends the remaining rows without
            ' rolling back earlier ones.
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each selected joint's active production row. The old row is soft-deleted and a copy
    ''' is inserted. A combo left at 0 keeps the old column value, because its column name is
    ''' written instead of a number; a second pipefitter or welder chosen alone goes to the first
    ''' column only if that one is empty. The fabrication order always stays as it was.
    ''' </summary>
    Public Sub modificar_prefabricacion()
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_of As Integer
        Dim soldador1, soldador2, tubero1, tubero2, material_aporte As Integer
        Dim wps, id_union As Integer
        Dim DGV_prefabricacion As DataGridView = New DataGridView
        For Each combobox As Control In ObtenerControles(Of ComboBox)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf combobox Is ComboBox Then
                Dim cb As ComboBox = CType(combobox, ComboBox)
                Select Case cb.Name
                    Case "cborden_fabricacion"
                        id_of = cb.SelectedValue
                    Case "emp_cbtubero1"
                        tubero1 = cb.SelectedValue
                    Case "emp_cbtubero2"
                        tubero2 = cb.SelectedValue
                    Case "emp_cbsoldador1"
                        soldador1 = cb.SelectedValue
                    Case "emp_cbsoldador2"
                        soldador2 = cb.SelectedValue
                    Case "cbmaterialaporte"
                        material_aporte = cb.SelectedValue
                    Case "cbwps"
                        wps = cb.SelectedValue
                End Select
            End If
        Next
        ' Nothing is shifted here, because the SQL below places a lone second pick. Only the case
        ' where both are empty asks for confirmation.
        If tubero1 = 0 And tubero2 = 0 Then
            If MsgBox("No ha seleccionado tuberos, continuar?", vbYesNo) = vbNo Then
                Exit Sub
            End If
        End If

        If soldador1 = 0 And soldador2 = 0 Then
            If MsgBox("No ha seleccionado soldadores, continuar?", vbYesNo) = vbNo Then
                Exit Sub
            End If
        End If

        For Each datagrid_control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf datagrid_control Is DataGridView Then
                DGV_prefabricacion = datagrid_control
            End If
        Next

        Try
            If DGV_prefabricacion.SelectedRows.Count = 0 Then
                MsgBox("No ha seleccionado ninguna union a fabricar. proceso cancelado")
                Exit Sub
            End If
            For Each selec_rows In DGV_prefabricacion.SelectedRows
                id_union = DGV_prefabricacion.Rows(selec_rows.index).Cells("id_union").Value
                ' Holds the active row's id as text. Integer.Parse below throws for a joint
                ' without an active row, which ends the batch through the Catch.
                Dim id_dat_prod_union = consultas.consulta_string("SELECT id_union, id_datos_produccion_union FROM gstpr_wm_datos_produccion_union WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_datos_produccion_union")

                ' The soft delete runs first, but the INSERT ... SELECT still reads that row
                ' because it filters by id alone, not by f_eliminar. For example, with soldador1 =
                ' 0 and soldador2 = 7, a stored row of Null and 4 becomes 7 and 4, while a stored
                ' 3 and 4 becomes 3 and 7.
                insert.ejecutar_update("UPDATE gstpr_wm_datos_produccion_union SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE id_datos_produccion_union = " & Integer.Parse(id_dat_prod_union) & "; 
INSERT INTO gstpr_wm_datos_produccion_union (id_union, id_orden_fabricacion, soldador1, soldador2, tubero1, tubero2, material_aporte, wps, f_crear, e_crear) SELECT id_union, id_orden_fabricacion, " & IIf(soldador1 = 0, IIf(soldador2 = 0, "soldador1", "IFNULL(soldador1, " & soldador2 & ")"), soldador1) & ", " & IIf(soldador2 = 0, "soldador2", IIf(soldador1 = 0, "IF(soldador1 IS NULL, soldador2, " & soldador2 & ")", soldador2)) & ", 
                    " & IIf(tubero1 = 0, IIf(tubero2 = 0, "tubero1", "IFNULL(tubero1, " & tubero2 & ")"), tubero1) & ", " & IIf(tubero2 = 0, "tubero2", IIf(tubero1 = 0, "IF(tubero1 IS NULL, tubero2, " & tubero2 & ")", tubero2)) & ", " & IIf(material_aporte = 0, "material_aporte", material_aporte) & ", 
                    " & IIf(wps = 0, "wps", wps) & ", Now(), " & _auth_id & " FROM gstpr_wm_datos_produccion_union WHERE id_datos_produccion_union = " & Integer.Parse(id_dat_prod_union) & ";")

            Next

            ' Reloads the grid so the replaced rows show their new values.
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the assembly state (estadoConsultaPadre 3) to each selected joint that is not blocked.
    ''' No production row is written here.
    ''' </summary>
    Private Sub asignar_montado()
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim DGV_montaje As DataGridView = New DataGridView
        Dim id_union As Integer
        ' Uses the same grid lookup as the other handlers, so a page without a grid ends at the
        ' zero-selection message.
        For Each datagrid_control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf datagrid_control Is DataGridView Then
                DGV_montaje = datagrid_control
            End If
        Next
        Dim auxiliar As Integer = DGV_montaje.Name.Split("_")(1)
        Try
            If DGV_montaje.SelectedRows.Count = 0 Then
                MsgBox("No ha seleccionado ninguna union montada. Proceso cancelado")
                Exit Sub
            End If
            For Each selec_rows In DGV_montaje.SelectedRows
                id_union = DGV_montaje.Rows(selec_rows.index).Cells("id_union").Value
                ' A joint with no first fitter stops the whole loop through Exit Sub. Joints
                ' before it keep their new state and later ones are left untouched. A lone second
                ' fitter was moved into tubero1 at assignment, so Null here means no fitter was
                ' recorded.
                If IsDBNull(DGV_montaje.Rows(selec_rows.index).Cells("tubero1").Value) Then
                    MsgBox("Introduzca al menos un tubero. Proceso cancelado")
                    Exit Sub
                End If
                Dim estadoConsultaPadre As Integer = 3
                Dim consultaPadre As Integer = 3
                Dim idPadre As Integer = id_union
                Dim estadoPadre As String = "gstpr_wm_estados_fabricacion"
                Dim columnaestadoPadre As String = "id_estado_fabricacion"
                ' Checks for a block in the same way as prefabrication, but with
                ' estadoConsultaPadre 3.
                Dim estado_bloqueo As String = ConsultaBloqueo(consultaPadre, idPadre, estadoConsultaPadre, estadoPadre, columnaestadoPadre)
                If estado_bloqueo = "" Then
                    ' Adds the state with -1 in both optional positions, then recomputes the four
                    ' parent codes.
                    insert.wm_anadir_estado(consultaPadre, idPadre, -1, estadoConsultaPadre, -1, -1)
                    consultas.estado_padre_union(id_union, 1, 0, 0)
                    consultas.estado_padre_union(id_union, 2, 0, 0)
                    consultas.estado_padre_union(id_union, 7, 0, 0)
                    consultas.estado_padre_union(id_union, 9, 0, 0)
                Else
                    MsgBox(estado_bloqueo, , "ACCION CANCELADA POR BLOQUEO")
                End If

            Next
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            ' Any failure ends the remaining joints, and joints already updated keep their state.
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub

#End Region

End Class
