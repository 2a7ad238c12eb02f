Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports DataGridViewAutoFilter
Imports Renci.SshNet

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the DDCC list named in the sibling Nombre combo, or reuses one with that code that
    ''' already exists for the subject, and then stores the active characteristics for it. Controls
    ''' are found by name substring in the button's parent, so the combos must share that parent.
    ''' When several combos contain "Nombre", the last one visited sets the name and is the combo
    ''' that gets reloaded.
    ''' </summary>
    Public Sub crear_lista_ddcc(sender As Button, e As EventArgs)
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' The subject id comes from the button tag and drives the existence check, the insert and
        ' the combo reload. The helper objects above are built from the id_asunto_ field instead.
        Dim id_asunto As Integer = BT_asunto.Tag
        Dim nombre As String
        Dim id_lista_ddcc As Integer
        Dim combo_nombre_lista_ddcc As ComboBox
        Dim combo_circuito_pdf As ComboBox


        For Each a As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            If a.Name.Contains("Nombre") Then
                combo_nombre_lista_ddcc = CType(a, ComboBox)
                nombre = combo_nombre_lista_ddcc.Text
                ' Or evaluates both sides. Either an empty text or a selected text of "0" cancels
                ' before anything is written.
                If combo_nombre_lista_ddcc.SelectedText = "0" Or combo_nombre_lista_ddcc.Text = "" Then
                    MsgBox("Seleccione Nombre. Proceso cancelado")
                    Exit Sub

                End If
                ' This value is overwritten below by the inserted or looked-up id, so the typed
                ' text, not the selected item, decides which list is used.
                id_lista_ddcc = combo_nombre_lista_ddcc.SelectedValue

            End If

            If a.Name.Contains("Circuito") Then
                combo_circuito_pdf = CType(a, ComboBox)
            End If

        Next

        ' Existence is matched on the code text among non-deleted lists of the same subject. A
        ' deleted list with the same code does not count, so a new one is inserted.
        If existe_lista_ddcc(nombre, id_asunto) = False Then
            ' Backslashes and single quotes are each doubled before the name goes into the SQL
            ' literal, so a\b'c becomes a\\b''c. The insert's return value becomes the list id
            ' used for the characteristics.
            id_lista_ddcc = insert.ejecutar_insert("INSERT INTO gstpr_wm_listas_ddcc (cod_lista_ddcc, id_asunto, f_crear, e_crear) VALUES ('" & Replace(Replace(nombre, "\", "\\"), "'", "''") & "', " & id_asunto & ", Now(), " & _auth_id & ");", "gstpr_wm_listas_ddcc")
            ' The combo is reloaded before SelectedValue is set so that the new id is among its
            ' items and the combo shows the new list.
            cargar_combobox(combo_nombre_lista_ddcc, cons.consulta_datatable("SELECT l.id_lista_ddcc as codigo, l.cod_lista_ddcc as nombre FROM gstpr_wm_listas_ddcc as l WHERE l.f_eliminar IS NULL AND l.id_asunto = " & id_asunto))
            combo_nombre_lista_ddcc.SelectedValue = id_lista_ddcc
        Else
            ' The existence check above found a row with this code, so this lookup returns its id.
            ' Integer.Parse throws on an empty result, and nothing here catches it.
            id_lista_ddcc = Integer.Parse(cons.consulta_string("SELECT id_lista_ddcc FROM gstpr_wm_listas_ddcc WHERE f_eliminar IS NULL AND cod_lista_ddcc = '" & Replace(Replace(nombre, "\", "\\"), "'", "''") & "' AND id_asunto = " & id_asunto, "id_lista_ddcc"))
        End If

        Dim caracteristicas_lista As New DataTable
        ' The first argument is the element type whose characteristics are fetched. crear_ddcc
        ' makes the same call with 13.
        caracteristicas_lista = cons.GetCaracteristicas(14, "1,2,3,4,5,6")

        For Each a In caracteristicas_lista.Rows

            Dim id_caracteristica As Integer = a("id_caracteristica")
            ' The string from caracteristicas_activadas is used as two parts joined by an
            ' underscore, and "" or "_" means there is nothing to store. For "12_ok" the call
            ' below receives "12" and "ok". A value without an underscore leaves index 1 out of
            ' range.
            Dim valor As String = caracteristicas_activadas(a("cod_caracteristica"), "crear_panel")
            Dim id_tipo_caracteristica As Integer = a("id_tipo_caracteristica")

            If valor <> "" And valor <> "_" Then
                insert.wm_anadir_caracteristicas(14, id_lista_ddcc, id_caracteristica, valor.Split("_")(0), valor.Split("_")(1), id_tipo_caracteristica)

            End If

        Next


        caracteristicas_lista = Nothing

    End Sub

    ''' <summary>
    ''' Creates a DDCC under the list chosen in the lista_ddcc combo after the user confirms, or
    ''' reuses an existing one with the same code in that list, and then stores the active
    ''' characteristics. Both branches add the characteristics, so on an existing DDCC they are
    ''' added to that record without any confirmation.
    ''' </summary>
    Public Sub crear_ddcc(sender As Button, e As EventArgs)
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_asunto As Integer = BT_asunto.Tag
        Dim id_lista_ddcc As Integer
        Dim lista_ddcc As String
        Dim nombre As String
        Dim id_ddcc As Integer
        Dim combo_nombre_ddcc As ComboBox
        Dim combo_circuito_pdf As ComboBox

        For Each a As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            If a.Name.Contains("Nombre") Then
                combo_nombre_ddcc = CType(a, ComboBox)
                nombre = combo_nombre_ddcc.Text
                If combo_nombre_ddcc.SelectedText = "0" Or combo_nombre_ddcc.Text = "" Then
                    MsgBox("Seleccione Nombre. Proceso cancelado")

                    Exit Sub

                End If
                id_ddcc = combo_nombre_ddcc.SelectedValue

            End If

            ' The list id and display text come from the combo whose name contains lista_ddcc. If
            ' no such combo is found, the id stays 0 and the text stays Nothing.
            If a.Name.Contains("lista_ddcc") Then
                Dim combobd As ComboBox = CType(a, ComboBox)
                id_lista_ddcc = combobd.SelectedValue
                lista_ddcc = combobd.Text

            End If

        Next
        ' Existence is scoped to the list, not to the subject, so the same DDCC code can exist
        ' once in each list.
        If existe_ddcc(nombre, id_lista_ddcc) = False Then

            ' Only Yes continues. No and Cancel both leave without writing anything.
            If MsgBox("Es correcto el Nombre del DDCC y la lista a la que pertenece, " + nombre + "(" + lista_ddcc + ")", vbYesNoCancel) = vbYes Then
                id_ddcc = insert.ejecutar_insert("INSERT INTO gstpr_wm_ddcc (cod_ddcc, id_lista_ddcc, f_crear, e_crear) VALUES ('" & Replace(Replace(nombre, "\", "\\"), "'", "''") & "', " & id_lista_ddcc & ", Now(), " & _auth_id & ");", "gstpr_wm_ddcc")
                ' A new DDCC gets a first secondary-state row under element type 13, the type that
                ' ConsultaBloqueo handles through id_estado_ddcc.
                insert.wm_anadir_estado_secundario(13, id_ddcc, 1, 0)
                ' This reload lists every non-deleted DDCC, not only those of the chosen list. It
                ' has to come before SelectedValue so that the new id is among the items.
                cargar_combobox(combo_nombre_ddcc, cons.consulta_datatable("SELECT l.id_ddcc as codigo, l.cod_ddcc as nombre FROM gstpr_wm_ddcc as l WHERE l.f_eliminar IS NULL"))
                combo_nombre_ddcc.SelectedValue = id_ddcc
            Else
                Exit Sub
            End If
            Dim caracteristicas_lista As New DataTable
            caracteristicas_lista = cons.GetCaracteristicas(13, "1,2,3,4,5,6")
            For Each a In caracteristicas_lista.Rows
                Dim id_caracteristica As Integer = a("id_caracteristica")
                Dim valor As String = caracteristicas_activadas(a("cod_caracteristica"), "crear_panel")
                Dim id_tipo_caracteristica As Integer = a("id_tipo_caracteristica")
                If valor <> "" And valor <> "_" Then
                    insert.wm_anadir_caracteristicas(13, id_ddcc, id_caracteristica, valor.Split("_")(0), valor.Split("_")(1), id_tipo_caracteristica)
                End If
            Next
            caracteristicas_lista = Nothing
        Else
            ' The existing record is found by code within the list. Integer.Parse throws if the
            ' lookup comes back empty.
            id_ddcc = Integer.Parse(cons.consulta_string("SELECT id_ddcc FROM gstpr_wm_ddcc WHERE f_eliminar IS NULL AND cod_ddcc = '" & Replace(Replace(nombre, "\", "\\"), "'", "''") & "' AND id_lista_ddcc = " & id_lista_ddcc, "id_ddcc"))
            Dim caracteristicas_lista As New DataTable
            caracteristicas_lista = cons.GetCaracteristicas(13, "1,2,3,4,5,6")

            For Each a In caracteristicas_lista.Rows
                Dim id_caracteristica As Integer = a("id_caracteristica")
                Dim valor As String = caracteristicas_activadas(a("cod_caracteristica"), "crear_panel")
                Dim id_tipo_caracteristica As Integer = a("id_tipo_caracteristica")
                If valor <> "" And valor <> "_" Then
                    insert.wm_anadir_caracteristicas(13, id_ddcc, id_caracteristica, valor.Split("_")(0), valor.Split("_")(1), id_tipo_caracteristica)
                End If
            Next
            caracteristicas_lista = Nothing
        End If

    End Sub
    ''' <summary>
    ''' True when a non-deleted paint batch with this code exists for the subject. The code is
    ''' escaped the same way as in the inserts, and the returned text is only tested for being
    ''' non-empty.
    ''' </summary>
    Private Function existe_remesa_pintura(cod_pintura As String, id_asunto As Integer) As Boolean
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_pintura As String = cons.consulta_string("SELECT cod_pintura FROM gstpr_wm_pintura WHERE f_eliminar IS NULL AND cod_pintura = '" & Replace(Replace(cod_pintura, "\", "\\"), "'", "''") & "' AND id_asunto = " & id_asunto, "cod_pintura")
        If id_pintura <> "" Then
            Return True

        Else
            Return False

        End If

    End Function
    Private Function existe_remesa_tratamiento_termico(cod_tratamiento_termico As String, id_asunto As Integer) As Boolean
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_tratamiento_termico As String = cons.consulta_string("SELECT cod_tratamiento_termico FROM gstpr_wm_tratamiento_termico WHERE f_eliminar IS NULL AND cod_tratamiento_termico = '" & Replace(Replace(cod_tratamiento_termico, "\", "\\"), "'", "''") & "' AND id_asunto = " & id_asunto, "cod_tratamiento_termico")
        If id_tratamiento_termico <> "" Then
            Return True

        Else
            Return False

        End If

    End Function
    ''' <summary>
    ''' Same test for DDCC lists, scoped by subject. crear_lista_ddcc uses it to choose between
    ''' inserting and looking up.
    ''' </summary>
    Private Function existe_lista_ddcc(cod_lista_ddcc As String, id_asunto As Integer) As Boolean
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_tratamiento_termico As String = cons.consulta_string("SELECT cod_lista_ddcc FROM gstpr_wm_listas_ddcc WHERE f_eliminar IS NULL AND cod_lista_ddcc = '" & Replace(Replace(cod_lista_ddcc, "\", "\\"), "'", "''") & "' AND id_asunto = " & id_asunto, "cod_lista_ddcc")

        If id_tratamiento_termico <> "" Then
            Return True

        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' Same test for material lists in gstpr_wm_listas_materiales, scoped by subject.
    ''' </summary>
    Private Function existe_lista_material(cod_lista_material As String, id_asunto As Integer) As Boolean
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_lista_material As String = cons.consulta_string("SELECT cod_lista_material FROM gstpr_wm_listas_materiales WHERE f_eliminar IS NULL AND cod_lista_material = '" & Replace(Replace(cod_lista_material, "\", "\\"), "'", "''") & "' AND id_asunto = " & id_asunto, "cod_lista_material")
        If id_lista_material <> "" Then
            Return True

        Else
            Return False

        End If

    End Function
    ''' <summary>
    ''' Same test for DDCC records, scoped by list id rather than by subject.
    ''' </summary>
    Private Function existe_ddcc(cod_ddcc As String, id_lista_ddcc As Integer) As Boolean
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_ddcc As String = cons.consulta_string("SELECT cod_ddcc FROM gstpr_wm_ddcc WHERE f_eliminar IS NULL AND cod_ddcc = '" & Replace(Replace(cod_ddcc, "\", "\\"), "'", "''") & "' AND id_lista_ddcc = " & id_lista_ddcc, "cod_ddcc")
        If id_ddcc <> "" Then
            Return True

        Else
            Return False

        End If

    End Function
    ''' <summary>
    ''' Reads the union's supply state id from the non-deleted MTO rows. id_union is compared as
    ''' quoted text.
    ''' </summary>
    Private Function existe_MTO(id_union As String) As String
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_mto As String = cons.consulta_string("SELECT id_estado_suministro FROM gstpr_wm_datos_estados_MTO WHERE f_eliminar IS NULL AND id_union = '" & Replace(Replace(id_union, "\", "\\"), "'", "''") & "'", "id_estado_suministro")
        ' A union without MTO row gives 0, not "", which its callers compare as a number.
        Return Val(id_mto)

    End Function
    ''' <summary>
    ''' Returns the id of the non-deleted required NDT that links this union to this NDT, or 0 when
    ''' there is none.
    ''' </summary>
    Private Function existe_requerido(id_union As Integer, id_end As Integer) As Integer
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_end_requerido As String = cons.consulta_string("SELECT id_end_requerido FROM gstpr_wm_end_requeridos WHERE f_eliminar IS NULL AND id_union = '" & id_union & "' AND id_end = " & id_end, "id_end_requerido")

        If id_end_requerido <> "" Then
            Return Integer.Parse(id_end_requerido)
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Returns the batch id stored on the required NDT, or 0 when the lookup gives an empty string.
    ''' A non-numeric result makes Integer.Parse throw.
    ''' </summary>
    Private Function existe_requerido_con_remesa(id_end_requerido As Integer) As Integer
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_end_requerido_con_remesa As String = cons.consulta_string("SELECT id_end_remesa FROM gstpr_wm_end_requeridos WHERE f_eliminar IS NULL AND id_end_requerido = " & id_end_requerido, "id_end_remesa")
        If id_end_requerido_con_remesa <> "" Then
            Return Integer.Parse(id_end_requerido_con_remesa)
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Same lookup for the report id stored on the required NDT, with 0 for an empty result.
    ''' </summary>
    Private Function existe_requerido_con_informe(id_end_requerido As Integer) As Integer
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_end_requerido_con_informe As String = cons.consulta_string("SELECT id_end_informe FROM gstpr_wm_end_requeridos WHERE f_eliminar IS NULL AND id_end_requerido = " & id_end_requerido, "id_end_informe")
        If id_end_requerido_con_informe <> "" Then
            Return Integer.Parse(id_end_requerido_con_informe)
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Checks that the element with the given type and id has a non-empty code in the subject. The
    ''' table and id column come from gstpr_wm_elementos_generales, and the code column is derived
    ''' by replacing "id_" with "cod_", so a campo_id of id_tramo gives cod_tramo. Both branches
    ''' leave the loop, so only the first row is used. With no row, the function returns False, the
    ''' Boolean default.
    ''' </summary>
    Private Function existe_cod(id_ As Integer, id_asunto As Integer, id_elemento_general As Integer) As Boolean
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim datos_elemento_general As DataTable = cons.consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento_general)
        For Each a In datos_elemento_general.Rows
            Dim cod As String

            cod = cons.consulta_string("SELECT " & a("campo_id").ToString.Replace("id_", "cod_") & " FROM " & a("tabla_elemento_general") & " WHERE f_eliminar IS NULL AND id_asunto = '" & id_asunto & "' AND " & a("campo_id") & " = " & id_, a("campo_id").ToString.Replace("id_", "cod_"))
            If cod <> "" Then
                existe_cod = True
                Exit For
            Else
                existe_cod = False
                Exit For
            End If
        Next

    End Function
    ''' <summary>
    ''' Moves each selected segment in the current tab's grid to the paint state chosen by the
    ''' clicked button. It first checks the paint batch name, then checks the blocking rules for
    ''' each row. Blocked rows are reported and skipped. Every other row gets the new paint state,
    ''' and its unions get a state change. The grid is refreshed once at the end.
    ''' </summary>
    Public Sub acciones_pintura(sender As Button, e As EventArgs)
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cons As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_union As String
        Dim valor_boton As String
        Dim posicion_iso_circ_unio_tramo As String
        Dim id_estado_i As Integer
        Dim cod_estado_i As String
        Dim dato As String
        Dim id_elemento_general As Integer
        Dim id_pintura As Integer
        Dim borrar_uniones As Boolean = 0
        Dim err_message As String = ""
        Dim eliminar_remesas As Boolean = False
        Dim grid_remesa As New System.Windows.Forms.DataGridView

        ' The last DataGridView found in the selected tab page supplies the selected rows. If none
        ' is found, the empty grid created above has no selected rows, so nothing is changed.
        For Each a As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf a Is DataGridView Then
                grid_remesa = a
            End If
        Next

        ' Element type 11 is the type that ConsultaBloqueo checks through id_estado_pintura.
        Dim id_propietario_ = 11
        Dim id_asunto As Integer = BT_asunto.Tag

        ' The batch code and id come from the combo whose name contains Nombre.
        For Each a As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            If a.Name.Contains("Nombre") Then
                Dim combo_nombre_pintura As ComboBox = CType(a, ComboBox)
                cod_estado_i = combo_nombre_pintura.Text
                id_pintura = combo_nombre_pintura.SelectedValue

            End If
        Next
        Try


            ' Leaving here skips the grid refresh at the end, because that refresh is inside the
            ' same Try.
            If existe_remesa_pintura(cod_estado_i, id_asunto) = False Then
                MsgBox("No ha indicado un nombre válido. Proceso Cancelado")
                Exit Sub
            End If

            For Each a In grid_remesa.SelectedRows


                ' The cell value is the segment id. It is passed both to the blocking check and to
                ' the state inserts.
                Dim fila As Integer = grid_remesa.Rows(a.index).Cells("id_tramo").Value
                Dim tabla_update = "gstpr_wm_estados_pintura"
                Dim id_update As String = "id_estado_pintura"
                Dim consulta_ As String
                ' The button name selects the target paint state id. The same id picks the row in
                ' gstpr_wm_estados_pintura whose blocking lists are checked.
                Select Case sender.Name
                    Case "enviar_a_pintura"
                        id_estado_i = 3
                    Case "recogido_pintura"
                        id_estado_i = 4
                    Case "pintar_en_obra"
                        id_estado_i = 5
                    Case "repintado"
                End Select

                ' An empty result means none of the segment's current states appears in the target
                ' state's blocking lists. Otherwise the result names the lists that block, such as
                ' "bloqueo_estados_activos, bloqueo_estados_ensayos".
                consulta_ = ConsultaBloqueo(id_propietario_, fila, id_estado_i, tabla_update, id_update)
                If consulta_ = "" Then
                    ' The paint state is recorded on the segment first, and then each of its
                    ' unions gets its own state entry.
                    insert.wm_anadir_estado_secundario(11, fila, id_estado_i, 0)
                    ' DISTINCT returns each non-deleted union of the segment once, so no union
                    ' gets the entry twice.
                    Dim consulta As DataTable = cons.consulta_datatable("SELECT DISTINCT id_union FROM gstpr_wm_uniones WHERE f_eliminar IS NULL AND id_tramo = " & fila)
                    ' contador starts at 1, so it equals the row count only on the last union.
                    ' With three unions, the parent updates run once, on the third. With no
                    ' unions, neither the entries nor the parent updates run.
                    Dim contador As Integer = 1
                    For Each u In consulta.Rows
                        insert.wm_anadir_estado(3, u("id_union"), -1, 7, -1, -1)
                        If contador = consulta.Rows.Count Then
                            cons.estado_padre_union(u("id_union"), 1, 0, 0)
                            cons.estado_padre_union(u("id_union"), 2, 0, 0)
                            cons.estado_padre_union(u("id_union"), 7, 0, 0)
                            cons.estado_padre_union(u("id_union"), 9, 0, 0)
                        End If
                        contador += 1
                    Next
                Else
                    ' A blocked row is only reported, and the loop moves on to the next selected
                    ' row.
                    MsgBox(consulta_, , "ACCION CANCELADA POR BLOQUEO")
                End If
            Next
            ' Runs once after all rows and uses the selected tab's Tag, Text and Name to reload
            ' its grid.
            actualizar_grid_iso_circ_unio_tramo(Me.TCInicio.TabPages(TCInicio.SelectedIndex).Tag, Me.TCInicio.TabPages(TCInicio.SelectedIndex).Text, Me.TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            ' The Visual Basic runtime fills Err.Number and Err.Description from the caught
            ' exception.
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Sub

End Class
