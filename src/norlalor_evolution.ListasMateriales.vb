Imports DataGridViewAutoFilter
Imports System.Drawing.Printing
Imports System.Data.Common
Imports Renci.SshNet
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigns the material breakdown row chosen in the create panel to the one union selected in
    ''' the current tab's grid. It checks the union's states, saves its Material_Asignado
    ''' characteristics and splits the breakdown row into a closed part and a new open part. It then
    ''' moves the reservations to the new part and sets supply state 6 on both the union and the
    ''' breakdown row.
    ''' </summary>
    Public Sub asignar_a_lista_material(sender As Button, e As EventArgs)

        Dim acciones As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim tab As Integer = BT_asunto.Tag


        ' The grid starts as an empty placeholder and is replaced by the last grid found on the
        ' selected tab. With no grid on the tab, SelectedRows is empty and id_union stays 0.
        Dim grid As New DataGridView
        For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf control Is DataGridView Then
                grid = control
            End If
        Next

        ' Only more than one selected row cancels. With no row selected the method carries on with
        ' id_union at 0.
        If grid.SelectedRows.Count > 1 Then
            MsgBox("Solo puede seleccionar una union. Proceso cancelado")
        Else
            Dim id_union As Integer
            For Each row In grid.SelectedRows
                id_union = grid.Rows(row.index).Cells("id_union").Value
            Next

            Dim tabla As DataTable = consultas.GetCaracteristicas(19, "1,2,3,4,5,6")
            ' Nothing is written unless existe_MTO returns more than 3 for the union. Otherwise
            ' the method ends without a message.
            If existe_MTO(id_union) > 3 Then


                ' Integer.Parse throws if the returned text is not an integer, so the union needs
                ' an active state row here.
                Dim estado As Integer = Integer.Parse(consultas.consulta_string("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_estado_fabricacion"))
                Dim estado_ensayo As Integer = Integer.Parse(consultas.consulta_string("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_estado_ensayo"))
                Dim valores_bloqueo_fabricacion As String = consultas.consulta_string("SELECT bloqueo_estados_fabricacion FROM gstpr_wm_estados_suministro WHERE id_estado_suministro = 6", "bloqueo_estados_fabricacion")
                Dim valores_bloqueo_ensayos As String = consultas.consulta_string("SELECT bloqueo_estados_ensayos FROM gstpr_wm_estados_suministro WHERE id_estado_suministro = 6", "bloqueo_estados_ensayos")

                ' The union's fabrication and test states are checked against the block lists
                ' stored for supply state 6, the state this method assigns. A match cancels before
                ' any insert or update runs.
                If ConsultaBloqueoContieneEstado(valores_bloqueo_fabricacion, estado) Or ConsultaBloqueoContieneEstado(valores_bloqueo_ensayos, estado_ensayo) Then
                    MsgBox("La union se encuentra fabricada o liberada. Proceso cancelado")
                    Exit Sub
                End If

                Dim id_materiales_de_lista As Integer
                For Each row As Object In tabla.Rows
                    ' Only characteristics whose code contains Material_Asignado are saved. If
                    ' several match, the last one decides id_materiales_de_lista, and with none it
                    ' stays 0.
                    If row("cod_caracteristica").ToString.Contains("Material_Asignado") Then
                        Dim id_carac As Integer = row("id_caracteristica")
                        Dim caracteristicas As String = caracteristicas_activadas(row("cod_caracteristica"), "crear_panel")
                        Dim tipo_carac As Integer = row("id_tipo_caracteristica")
                        ' The panel value is split on "_". The first part and the second part are
                        ' stored as the characteristic's value pair, and the second part is also
                        ' the breakdown row id. For example, "3_57" stores 3 and 57 and selects
                        ' breakdown row 57.
                        If caracteristicas <> "" And caracteristicas <> "_" Then
                            acciones.wm_anadir_caracteristicas(19, id_union, id_carac, caracteristicas.Split("_")(0), caracteristicas.Split("_")(1), tipo_carac)
                            id_materiales_de_lista = caracteristicas.Split("_")(1)
                        End If
                    End If
                Next

                '' meter materiales en lista, pasar estados en materiales y union
                ' 1º desglose lista material
                Dim id_mto As Integer = Integer.Parse(consultas.consulta_string("SELECT resto FROM gstpr_wm_desglose_listas_materiales WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & id_materiales_de_lista & ";", "resto"))
                ' id_mto receives the breakdown row's current resto, and resto receives the
                ' union's characteristic 128 value. Both must be read before the next update
                ' closes that row.
                Dim resto As Integer = Integer.Parse(consultas.consulta_string("SELECT valor FROM gstpr_wm_datos_caracteristicas_MTO WHERE id_caracteristica = 128 AND f_eliminar IS NULL AND id_union = " & id_union & ";", "valor"))
                ' The old breakdown row is closed with its resto overwritten by the union's value,
                ' so the closed row records the part taken by this union.
                acciones.ejecutar_update("UPDATE gstpr_wm_desglose_listas_materiales SET resto = " & resto & ", f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & id_materiales_de_lista & ";")
                ' The copy selects the row by id without an f_eliminar filter, so it picks up the
                ' row just closed. The new open row gets the remainder id_mto - resto. For
                ' example, a resto of 500 and a union value of 120 leave the closed row at 120 and
                ' the new row at 380. The returned id becomes id_despiece.
                Dim id_despiece As Integer = acciones.ejecutar_insert("INSERT INTO gstpr_wm_desglose_listas_materiales (id_lista_material, id_material, pz_entera, resto, chatarra, f_crear, e_crear) SELECT id_lista_material, id_material, pz_entera, " & id_mto - resto & ", 
chatarra, Now(), " & _auth_id & " FROM gstpr_wm_desglose_listas_materiales WHERE id_materiales_de_lista = " & id_materiales_de_lista & ";", "gstpr_wm_desglose_listas_materiales")
                ' Both statements run as one batch. Active reservations are first copied onto
                ' id_despiece and only then closed, because the copy selects rows with f_eliminar
                ' IS NULL.
                acciones.ejecutar_update("INSERT INTO gstpr_wm_reserva_materiales (id_materiales_de_lista, id_elemento_general, id_isometrico, id_circuito, id_tramo, id_union, f_crear, e_crear) SELECT " & id_despiece & ", id_elemento_general, id_isometrico, 
id_circuito, id_tramo, id_union, Now(), " & _auth_id & " FROM gstpr_wm_reserva_materiales WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & id_materiales_de_lista & "; 
UPDATE gstpr_wm_reserva_materiales SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & id_materiales_de_lista & ";")

                '' 3 estado material suministro a asignado
                acciones.wm_anadir_estado_secundario(19, id_union, 6, 0)
                '' 3 estado material desglose a asignado
                acciones.wm_anadir_estado_secundario(6, id_materiales_de_lista, 6, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes an assignment for the one union selected in the current tab's grid. It runs only when
    ''' existe_MTO returns exactly 6. It restores the union and its breakdown row to the supply
    ''' state they had before, provided the union's fabrication and test states are not blocked for
    ''' that earlier state.
    ''' </summary>
    Public Sub quitar_de_lista_material(sender As Button, e As EventArgs)

        Dim acciones As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim tab As Integer = BT_asunto.Tag


        Dim grid As New DataGridView
        For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf control Is DataGridView Then
                grid = control
            End If
        Next

        If grid.SelectedRows.Count > 1 Then
            MsgBox("Solo puede seleccionar una union. Proceso cancelado")
        Else
            Dim id_union As Integer
            For Each row In grid.SelectedRows
                id_union = grid.Rows(row.index).Cells("id_union").Value
            Next

            Dim tabla As New DataTable
            If existe_MTO(id_union) = 6 Then

                'Verificar que la reserva no esté liberada o fabricada
                Dim estado_anterior As Integer = Integer.Parse(consultas.consulta_string("SELECT LAST_VALUE(id_estado_suministro) OVER (PARTITION BY id_union) AS estado_anterior FROM gstpr_wm_datos_estados_MTO WHERE id_union = " & id_union & " AND f_eliminar IS NOT NULL LIMIT 1", "estado_anterior"))
                Dim estado As Integer = Integer.Parse(consultas.consulta_string("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_estado_fabricacion"))
                Dim estado_ensayo As Integer = Integer.Parse(consultas.consulta_string("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_estado_ensayo"))
                ' The block lists come from the earlier supply state rather than state 6, so
                ' whether undoing is allowed depends on the state being restored.
                Dim valores_bloqueo_fabricacion As String = consultas.consulta_string("SELECT bloqueo_estados_fabricacion FROM gstpr_wm_estados_suministro WHERE id_estado_suministro = " & estado_anterior, "bloqueo_estados_fabricacion")
                Dim valores_bloqueo_ensayos As String = consultas.consulta_string("SELECT bloqueo_estados_ensayos FROM gstpr_wm_estados_suministro WHERE id_estado_suministro = " & estado_anterior, "bloqueo_estados_ensayos")

                If ConsultaBloqueoContieneEstado(valores_bloqueo_fabricacion, estado) Or ConsultaBloqueoContieneEstado(valores_bloqueo_ensayos, estado_ensayo) Then
                    MsgBox("La union se encuentra fabricada o liberada. Proceso cancelado")
                    Exit Sub
                End If

                ' The breakdown row is found through the id_valor of the union's characteristic
                ' 130, not through the panel.
                Dim id_despiece As Integer = Integer.Parse(consultas.consulta_string("SELECT id_valor FROM gstpr_wm_datos_caracteristicas_MTO WHERE id_caracteristica = 130 AND f_eliminar IS NULL AND id_union = " & id_union & ";", "id_valor"))

                ''UPDATEAR LAS OTRAS TABLAS
                ' 1º desglose lista material
                acciones.ejecutar_insert("INSERT INTO gstpr_wm_desglose_listas_materiales (id_lista_material, id_material, pz_entera, resto, chatarra, f_crear, e_crear) SELECT id_lista_material, id_material, pz_entera, resto, chatarra, 
Now(), " & _auth_id & " FROM gstpr_wm_desglose_listas_materiales WHERE id_materiales_de_lista = " & id_despiece & ";", "gstpr_wm_desglose_listas_materiales")
                acciones.ejecutar_insert("INSERT INTO gstpr_wm_reserva_materiales (id_materiales_de_lista, id_elemento_general, id_isometrico, id_circuito, id_tramo, id_union, f_crear, e_crear) SELECT 
id_materiales_de_lista, id_elemento_general, id_isometrico, id_circuito, id_tramo, id_union, Now(), " & _auth_id & " FROM gstpr_wm_reserva_materiales WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & id_despiece & ";", "gstpr_wm_reserva_materiales")
                '' 3 estado material suministro a estado anterior
                acciones.wm_anadir_estado_secundario(19, id_union, estado_anterior, 0)
                '' 3 estado material desglose a estado anterior
                acciones.wm_anadir_estado_secundario(6, id_despiece, estado_anterior, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the action by the clicked button's caption. Any caption other than the three handled
    ''' ones writes nothing. Every path that does not exit early ends by reloading the current tab's
    ''' grid.
    ''' </summary>
    Public Sub acciones_material(sender As Button, e As EventArgs)

        Dim acciones As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim id_seleccionado As Integer

        Dim grid As New DataGridView
        Select Case sender.Text

            Case "Añadir Material"
                Dim nombre_nuevo As String = ""
                ' InputBox returns an empty string when the dialog is cancelled, so cancelling
                ' stops here. Accepting the default prompt text unchanged stores that text as the
                ' name.
                nombre_nuevo = InputBox("Introduce un nombre válido", "NOMBRE NUEVO", "Introduce nombre")
                If nombre_nuevo = "" Then
                    MsgBox("El nombre introducido no es válido, proceso cancelado", , "NOMBRE NUEVO")
                    Exit Sub
                End If
                Dim cod_cliente As String = ""
                cod_cliente = InputBox("Introduce un codigo cliente de material válido", "NOMBRE NUEVO", "Introduce codigo_cliente")
                If cod_cliente = "" Then
                    MsgBox("El nombre introducido no es válido, proceso cancelado", , "NOMBRE NUEVO")
                    Exit Sub
                End If

                ' Backslashes are doubled before single quotes, so both characters are stored
                ' literally inside the MySQL string literal. For example, 12' tube is written as
                ' '12'' tube'. The returned id is the new material that the tag 4 characteristics
                ' below are attached to.
                Dim id_material As Integer = acciones.ejecutar_insert("INSERT INTO gstpr_wm_materiales (cod_material, cod_material_cliente, id_cliente, f_crear, e_crear) VALUES ('" & Replace(Replace(nombre_nuevo, "\", "\\"), "'", "''") & "', '" & Replace(Replace(cod_cliente, "\", "\\"), "'", "''") & "', 
" & id_cliente_ & ", Now(), " & _auth_id & ");", "gstpr_wm_materiales")

                Dim tabla_caracteristicas_insert As New DataTable
                tabla_caracteristicas_insert = consultas.GetCaracteristicas(4, "1,2,3,4,5,6")
                For Each row As Object In tabla_caracteristicas_insert.Rows
                    Dim id_carac As Integer = row("id_caracteristica")
                    Dim caracteristicas As String = caracteristicas_activadas(row("cod_caracteristica"), "crear_panel")
                    Dim tipo_carac As Integer = row("id_tipo_caracteristica")
                    ' An empty result or a bare "_" means the panel control was left unset, so
                    ' that characteristic is skipped.
                    If caracteristicas = "" Or caracteristicas = "_" Then
                    Else
                        acciones.wm_anadir_caracteristicas(4, id_material, id_carac, caracteristicas.Split("_")(0), caracteristicas.Split("_")(1), tipo_carac)
                    End If
                Next

                tabla_caracteristicas_insert = Nothing

            Case "Modificar Material"
                For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
                    If TypeOf control Is DataGridView Then
                        grid = control
                    End If
                Next

                Dim tabla_caracteristicas_update As New DataTable
                tabla_caracteristicas_update = consultas.GetCaracteristicas(4, "1,2,3,4,5,6")
                ' Every selected row gets the same set of tag 4 characteristics from the create
                ' panel. With no selection nothing is written.
                For Each row In grid.SelectedRows
                    id_seleccionado = grid.Rows(row.index).Cells("id_material").Value
                    For Each row_carac As Object In tabla_caracteristicas_update.Rows
                        Dim id_carac As Integer = row_carac("id_caracteristica")
                        Dim caracteristicas As String = caracteristicas_activadas(row_carac("cod_caracteristica"), "crear_panel")
                        Dim tipo_carac As Integer = row_carac("id_tipo_caracteristica")
                        If caracteristicas <> "" And caracteristicas <> "_" Then
                            acciones.wm_anadir_caracteristicas(4, id_seleccionado, id_carac, caracteristicas.Split("_")(0), caracteristicas.Split("_")(1), tipo_carac)
                        End If
                    Next
                Next
                tabla_caracteristicas_update = Nothing

            Case "Eliminar Material"
                For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
                    If TypeOf control Is DataGridView Then
                        grid = control
                    End If
                Next

                ' Deletion is soft: f_eliminar and e_eliminar are stamped. The f_eliminar IS NULL
                ' condition leaves rows that were already deleted untouched.
                For Each row In grid.SelectedRows
                    id_seleccionado = grid.Rows(row.index).Cells("id_material").Value
                    acciones.ejecutar_update("UPDATE gstpr_wm_materiales SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE f_eliminar IS NULL AND id_material = " & id_seleccionado & ";")
                Next

        End Select
        ' The refresh receives the current tab's Tag, Text and Name, which identify what the tab
        ' lists.
        actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
    End Sub

    ''' <summary>
    ''' Creates a material list under the name typed in the Nombre combo when the matter has no list
    ''' by that name. In both cases it then saves the create panel's tag 5 characteristics against
    ''' that list's id.
    ''' </summary>
    Public Sub crear_lista_materiales(sender As Button, e As EventArgs)
        Dim acciones As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' BT_asunto.Tag serves as the matter id both for the existence check and for the new
        ' list's id_asunto.
        Dim tab As Integer = BT_asunto.Tag

        Dim nombre As String
        Dim id_lista_nueva As Integer
        Dim combo As ComboBox

        'guardamos los datos para crear la lista nueva
        For Each control As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            ' Accede al control actual (control)
            ' Por ejemplo, puedes verificar su tipo y trabajar con él en consecuencia:
            If control.Name.Contains("Nombre") Then

                combo = control
                nombre = combo.Text
                ' The process stops when the combo text is empty or its highlighted text is "0".
                If combo.SelectedText = "0" Or combo.Text = "" Then
                    MsgBox("Seleccione Nombre. Proceso cancelado")
                    Exit Sub
                Else

                    ' For a name already in the list, the combo's SelectedValue is the id that
                    ' receives the characteristics.
                    id_lista_nueva = combo.SelectedValue
                End If
            End If
        Next

        ' When existe_lista_material finds no list with this name for the matter, the new row's id
        ' replaces the value taken from the combo.
        If Not existe_lista_material(nombre, tab) Then
            'crear lista de material
            id_lista_nueva = acciones.ejecutar_insert("INSERT INTO gstpr_wm_listas_materiales (cod_lista_material, id_asunto, f_crear, e_crear) VALUES ('" & Replace(Replace(nombre, "\", "\\"), "'", "''") & "', " & tab & ", Now(), " & _auth_id & ");", "gstpr_wm_listas_materiales")
            'recargar combo
            cargar_combobox(combo, consultas.consulta_datatable("SELECT l.id_lista_material as codigo, l.cod_lista_material as nombre FROM gstpr_wm_listas_materiales as l WHERE l.f_eliminar IS NULL AND l.id_asunto = " & tab))
            ' The combo is reloaded before selecting, because the new id is not in its old data
            ' source.
            combo.SelectedValue = id_lista_nueva

        End If

        'poner caracteristicas
        Dim tabla_caracteristicas As New DataTable
        tabla_caracteristicas = consultas.GetCaracteristicas(5, "1,2,3,4,5,6")

        For Each row As Object In tabla_caracteristicas.Rows
            Dim id_carac As Integer = row("id_caracteristica")
            Dim caracteristicas As String = caracteristicas_activadas(row("cod_caracteristica"), "crear_panel")
            Dim tipo_carac As Integer = row("id_tipo_caracteristica")
            ' The characteristics go to id_lista_nueva, either the existing list or the one just
            ' inserted.
            If caracteristicas <> "" And caracteristicas <> "_" Then
                acciones.wm_anadir_caracteristicas(5, id_lista_nueva, id_carac, caracteristicas.Split("_")(0), caracteristicas.Split("_")(1), tipo_carac)

            End If
        Next
        tabla_caracteristicas = Nothing


    End Sub

End Class
