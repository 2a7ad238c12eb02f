' Button handlers that list tests (rows of gstpr_wm_end_requeridos) and move the selected ones
' into a remesa or an informe, or take them out of a remesa. Each handler builds fresh query and
' insert helpers from the form's current ids. It finds the active SplitContainer and DataGridView,
' takes id_end from the container's name, and works through the selected grid rows. After a change
' it records a secondary state and refreshes the parent union status with estado_padre_end.
' Finally it reloads the grid through llenar_datagridview.
Imports DataGridViewAutoFilter
Imports System.Net.Mail
Imports MySqlConnector
Imports Renci.SshNet
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the active grid with one of three views, chosen by the clicked button's Name; the
    ''' other handlers reuse the same queries to reload after a change.
    ''' </summary>
    Sub end_ver_remesas(sender As Button, e As EventArgs)
        Dim consulta_sql As String
        Dim join As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim splitcontainer_seleccionado As SplitContainer = seleccinar_splitcontainer_activo()
        Dim datagridview_seleccionado As DataGridView = seleccinar_datagridview_activo()
        ' The first space-separated token of the container name is converted implicitly to
        ' Integer, e.g. a name "12 RX" gives id_end = 12; a non-numeric first token throws here.
        Dim id_end As Integer = splitcontainer_seleccionado.Name.Split(" ")(0)
        Select Case sender.Name
            Case "ver_remesas"
                consulta_sql = join.wm_datos_remesas(id_end)
            Case "ver_marcados"
                ' Replace turns the closing ";" into extra conditions, so this depends on the
                ' helper's SQL having its only semicolon at the end, because every occurrence is
                ' rewritten. This view keeps tests not yet in any remesa or informe.
                consulta_sql = join.wm_datos_requeridos(id_end).Replace(";", " AND id_end_remesa IS NULL AND id_end_informe IS NULL;")
            Case "ver_remesas+marcados"
                ' Keeps tests not yet in an informe, whether or not they already belong to a
                ' remesa.
                consulta_sql = join.wm_datos_requeridos(id_end).Replace(";", " AND id_end_informe IS NULL;")
        End Select
        Dim dt As DataTable = New DataTable()
        dt = join.consulta_datatable(consulta_sql)
        llenar_datagridview(dt, splitcontainer_seleccionado, datagridview_seleccionado.Name, 1)
    End Sub
    ''' <summary>
    ''' Puts the selected tests into the remesa chosen in the form's "Nombre" combo, each under a
    ''' lock check, then shows the tests not yet in an informe.
    ''' </summary>
    Sub añadir_a_remesa(sender As Button, e As EventArgs)
        Dim join As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim insert As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim splitcontainer_seleccionado As SplitContainer = seleccinar_splitcontainer_activo()
        Dim datagridview_seleccionado As DataGridView = seleccinar_datagridview_activo()
        Dim id_end As Integer = splitcontainer_seleccionado.Name.Split(" ")(0)
        Dim tablename As String
        Dim id_end_remesa As Integer
        Dim tableLayoutPanel As TableLayoutPanel = New TableLayoutPanel()
        Dim combobox As ComboBox
        ' Searches combos below the button's grandparent; if several names contain "Nombre", the
        ' last one found wins. An empty SelectedValue gives CInt(Nothing) = 0, which the check
        ' below rejects.
        For Each ctrl As Control In ObtenerControles(Of ComboBox)(sender.Parent.Parent)
            If TypeOf ctrl Is ComboBox And ctrl.Name.Contains("Nombre") Then
                combobox = CType(ctrl, ComboBox)
                id_end_remesa = CInt(combobox.SelectedValue)
            End If
        Next
        If id_end_remesa = 0 Then
            MsgBox("Introduzca una remesa válida")
            Exit Sub
        End If
        Try
            Dim id_end_requerido As Integer
            Dim consulta_sql As String
            Dim id_padres_actualizar, id_union As Integer
            For Each row In datagridview_seleccionado.SelectedRows
                id_end_requerido = datagridview_seleccionado.Rows(row.Index).Cells("id_end_requerido").Value
                id_union = CInt(join.consulta_string("SELECT id_union FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & id_end_requerido, "id_union"))
                ' Only tests for which existe_requerido_con_remesa returns 0 are changed; any
                ' other value skips the row with a message and the loop goes on.
                If existe_requerido_con_remesa(id_end_requerido) = 0 Then
                    ' An empty message means the change to state 3 is allowed; any other text is
                    ' shown and that row is left untouched.
                    Dim mensajebloqueo As String = ConsultaBloqueo(15, id_end_requerido, 3, "gstpr_wm_estados_end_requerido", "id_estado_end_requerido")
                    If mensajebloqueo = "" Then
                        insert.ejecutar_update("UPDATE gstpr_wm_end_requeridos SET id_end_remesa = " & id_end_remesa & " WHERE f_eliminar IS NULL AND id_end_requerido = " & id_end_requerido & ";")
                        insert.wm_anadir_estado_secundario(15, id_end_requerido, 3, 0)
                        ' id_padres_actualizar starts at 0, so the first union always triggers a
                        ' refresh; after that a refresh runs only when the union differs from the
                        ' previous row's. Selected rows with unions 7, 7, 9, 7 give refreshes for
                        ' 7, 9 and 7.
                        If id_union <> id_padres_actualizar Then
                            join.estado_padre_end(id_union)
                            id_padres_actualizar = id_union
                        End If
                    Else
                        MsgBox(mensajebloqueo, , "ACCION CANCELADA POR BLOQUEO")
                    End If
                Else
                    MsgBox("Ensayo incluido en otra remesa")
                End If
            Next
            ' Reloads with the "ver_remesas+marcados" view, so newly assigned and still unassigned
            ' tests both stay visible.
            consulta_sql = join.wm_datos_requeridos(id_end).Replace(";", " AND id_end_informe IS NULL;")
            Dim dt As DataTable = New DataTable()
            dt = join.consulta_datatable(consulta_sql)
            llenar_datagridview(dt, splitcontainer_seleccionado, datagridview_seleccionado.Name, 1)
        Catch ex As Exception
            ' Err.Number and Err.Description hold the caught exception; rows processed before the
            ' failure keep their changes.
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Takes selected tests out of their remesa by soft-deleting each row and inserting a fresh
    ''' copy with the same id_union and id_end but no remesa or informe.
    ''' </summary>
    Sub quitar_de_remesa(sender As Button, e As EventArgs)
        Dim join As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim insert As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim splitcontainer_seleccionado As SplitContainer = seleccinar_splitcontainer_activo()
        Dim datagridview_seleccionado As DataGridView = seleccinar_datagridview_activo()
        Dim id_end As Integer = splitcontainer_seleccionado.Name.Split(" ")(0)
        Dim tablename As String
        Try
            Dim query As String
            Dim id_union_actualizar, id_union As Integer
            For Each row In datagridview_seleccionado.SelectedRows
                Dim id_end_requerido As Integer = datagridview_seleccionado.Rows(row.Index).Cells("id_end_requerido").Value
                id_union = CInt(join.consulta_string("SELECT id_union FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & id_end_requerido, "id_union"))
                ' The current state is read from gstpr_wm_datos_estados_end_requerido; only state
                ' 3 allows removal.
                Dim id_estado_end_requerido As Integer = join.consulta_string("SELECT id_estado_end_requerido FROM gstpr_wm_datos_estados_end_requerido " & vbCrLf &
                                                                              "WHERE id_end_requerido = " & id_end_requerido & ";", "id_estado_end_requerido")
                ' A row in any other state ends the whole handler. Rows already handled stay
                ' replaced, later rows are skipped, and the grid is not reloaded.
                If id_estado_end_requerido <> 3 Then
                    MsgBox("El ensayo esta realizado, no se puede eliminar." & "Proceso Cancelado")
                    Exit Sub
                Else
                    ' Both statements run in one call. The INSERT ... SELECT reads the row just
                    ' soft-deleted, because it does not filter on f_eliminar. The returned id
                    ' replaces id_end_requerido, so the state call below targets it.
                    id_end_requerido = insert.ejecutar_insert("UPDATE gstpr_wm_end_requeridos " &
                                        "SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE id_end_requerido = " & id_end_requerido & "; " & vbCrLf &
                                        "INSERT INTO gstpr_wm_end_requeridos (id_union, id_end, f_crear, e_crear) " &
                                        "SELECT id_union, id_end, Now(), " & _auth_id & " FROM gstpr_wm_end_requeridos " &
                                        "WHERE id_end_requerido = " & id_end_requerido & ";", "gstpr_wm_end_requeridos")
                    ' State 2 is recorded against the new copy.
                    insert.wm_anadir_estado_secundario(15, id_end_requerido, 2, 0)
                    ' Same consecutive-union refresh rule as in añadir_a_remesa.
                    If id_union <> id_union_actualizar Then
                        join.estado_padre_end(id_union)
                        id_union_actualizar = id_union
                    End If
                End If
            Next
            query = join.wm_datos_requeridos(id_end).Replace(";", " AND id_end_informe IS NULL;")
            Dim dt As DataTable = New DataTable()
            dt = join.consulta_datatable(query)
            llenar_datagridview(dt, splitcontainer_seleccionado, datagridview_seleccionado.Name, 1)
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid for the informe step. "ver_remesas" keeps remesa rows not yet in an informe,
    ''' and "ver_informes+remesas" shows all remesa rows.
    ''' </summary>
    Sub end_ver_informes(sender As Button, e As EventArgs)
        Dim consulta_sql As String
        Dim join As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim splitcontainer_seleccionado As SplitContainer = seleccinar_splitcontainer_activo()
        Dim datagridview_seleccionado As DataGridView = seleccinar_datagridview_activo()
        Dim id_end As Integer = splitcontainer_seleccionado.Name.Split(" ")(0)
        Select Case sender.Name
            Case "ver_informes"
                consulta_sql = join.wm_datos_informes(id_end)
            Case "ver_remesas"
                consulta_sql = join.wm_datos_remesas(id_end).Replace(";", " AND id_end_informe IS NULL;")
            Case "ver_informes+remesas"
                consulta_sql = join.wm_datos_remesas(id_end)
        End Select
        Dim dt As DataTable = New DataTable()
        dt = join.consulta_datatable(consulta_sql)
        llenar_datagridview(dt, splitcontainer_seleccionado, datagridview_seleccionado.Name, 1)
    End Sub
    ''' <summary>
    ''' Assigns selected tests to the informe chosen in the "Nombre" combo. For each one it records
    ''' state 6, adds a result row and closes the open rejections of the same union and test type.
    ''' </summary>
    Sub aceptar_end(sender As Button, e As EventArgs)
        Dim join As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim insert As InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim splitcontainer_seleccionado As SplitContainer = seleccinar_splitcontainer_activo()
        Dim datagridview_seleccionado As DataGridView = seleccinar_datagridview_activo()
        Dim id_end As Integer = splitcontainer_seleccionado.Name.Split(" ")(0)
        Dim tablename As String
        Dim id_end_informe As Integer
        Dim tableLayoutPanel As TableLayoutPanel = New TableLayoutPanel()
        Dim combobox As ComboBox
        ' Same combo lookup as in añadir_a_remesa; a missing selection leaves id_end_informe at 0
        ' and stops the handler.
        For Each ctrl As Control In ObtenerControles(Of ComboBox)(sender.Parent.Parent)
            If TypeOf ctrl Is ComboBox And ctrl.Name.Contains("Nombre") Then
                combobox = CType(ctrl, ComboBox)
                id_end_informe = CInt(combobox.SelectedValue)
            End If
        Next
        If id_end_informe = 0 Then
            MsgBox("Introduzca un informe válido")
            Exit Sub
        End If
        Try
            Dim id_end_requerido As Integer
            Dim consulta_sql As String
            Dim id_padres_actualizar, id_union, id_end_ensayo, numero_placas As Integer
            Dim id_end_resultado As Integer
            For Each row In datagridview_seleccionado.SelectedRows
                id_end_requerido = datagridview_seleccionado.Rows(row.Index).Cells("id_end_requerido").Value
                id_union = CInt(join.consulta_string("SELECT id_union FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & id_end_requerido, "id_union"))
                ' The test type is read from the row itself and used only to narrow the rejection
                ' query below.
                id_end_ensayo = CInt(join.consulta_string("SELECT id_end FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & id_end_requerido, "id_end"))
                ' The plate count comes from the union by default and is replaced by the rejection
                ' count when rejections exist.
                numero_placas = join.wm_numero_placas(id_union)
                If existe_requerido_con_informe(id_end_requerido) = 0 Then
                    Dim dt_rechazos As DataTable = New DataTable
                    ' Collects open rejections whose result belongs to any non-deleted test with
                    ' the same id_union and id_end. The WHERE on r.id_end_requerido drops
                    ' rejections that have no live result, despite the LEFT JOIN.
                    dt_rechazos = join.consulta_datatable("SELECT z.id_end_rechazo, z.id_end_resultado, z.id_sector_rx, s.cod_sector_rx FROM gstpr_wm_end_rechazos as z " & vbCrLf &
                                                                      "LEFT JOIN gstpr_wm_end_resultados as r on r.id_end_resultado=z.id_end_resultado and r.f_eliminar IS NULL " & vbCrLf &
                                                                      "LEFT JOIN gstpr_wm_sectores_rx as s on s.id_sector_rx=z.id_sector_rx " & vbCrLf &
                                                                      "WHERE z.f_eliminar IS NULL and r.id_end_requerido IN (SELECT q.id_end_requerido FROM gstpr_wm_end_requeridos as q WHERE q.id_union = " & id_union & " AND q.id_end = " & id_end_ensayo & " AND q.f_eliminar IS NULL )")
                    If dt_rechazos.Rows.Count > 0 Then
                        ' Each open rejection counts as one plate, e.g. three rejection rows store
                        ' placas = 3 instead of wm_numero_placas.
                        numero_placas = dt_rechazos.Rows.Count
                        ' Only the last row's result id is kept in id_end_resultado.
                        For Each row_rechazo In dt_rechazos.Rows
                            id_end_resultado = row_rechazo("id_end_resultado")
                        Next
                    End If
                    ' Lock check for moving the test to state 6; a non-empty message cancels only
                    ' this row.
                    Dim mensajebloqueo As String = ConsultaBloqueo(15, id_end_requerido, 6, "gstpr_wm_estados_end_requerido", "id_estado_end_requerido")
                    If mensajebloqueo = "" Then
                        insert.ejecutar_update("UPDATE gstpr_wm_end_requeridos SET id_end_informe = " & id_end_informe & " WHERE f_eliminar IS NULL AND id_end_requerido = " & id_end_requerido & ";")
                        insert.wm_anadir_estado_secundario(15, id_end_requerido, 6, 0)
                        ' The result row is always written with resultado = 1, together with the
                        ' plate count worked out above.
                        insert.ejecutar_insert("INSERT INTO gstpr_wm_end_resultados (id_end_requerido, resultado, placas, f_crear, e_crear) " &
                                               "VALUES (" & id_end_requerido & ", 1, " & numero_placas & ", Now(), " & _auth_id & ");", "gstpr_wm_end_resultados")
                        If dt_rechazos.Rows.Count > 0 Then
                            For Each row_rechazo In dt_rechazos.Rows
                                ' Each rejection is re-pointed to the accepted test and
                                ' soft-deleted in the same statement, so the rejection query no
                                ' longer finds it for later rows of the same union.
                                insert.ejecutar_update("UPDATE gstpr_wm_end_rechazos SET id_end_requerido = " & id_end_requerido &
                                                       ", f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE f_eliminar IS NULL AND id_end_rechazo = " & row_rechazo("id_end_rechazo") & ";")
                            Next
                        End If

                        If id_union <> id_padres_actualizar Then
                            join.estado_padre_end(id_union)
                            id_padres_actualizar = id_union
                        End If
                    Else
                        MsgBox(mensajebloqueo, , "ACCION CANCELADA POR BLOQUEO")
                    End If
                Else
                    MsgBox("Ensayo incluido en otro informe")
                End If

            Next
            ' Reloads with the full remesa list, the same view as "ver_informes+remesas".
            consulta_sql = join.wm_datos_remesas(id_end)
            Dim dt As DataTable = New DataTable()
            dt = join.consulta_datatable(consulta_sql)
            llenar_datagridview(dt, splitcontainer_seleccionado, datagridview_seleccionado.Name, 1)
        Catch ex As Exception
            ' Rows already accepted keep their updates, results and closed rejections when a later
            ' row fails.
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub

End Class
