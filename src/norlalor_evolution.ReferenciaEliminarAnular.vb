' Four button handlers on the main form. Two add a new reference value to a characteristic lookup
' table and reload the matching comboboxes. The other two mark the selected grid rows as deleted
' (state 2) or annulled (state 3). Each handler builds its insert and query helpers from the same
' form fields: id_asunto_, _auth_id, id_cliente_ and id_ObraGenerica. Each works on the tab
' currently selected in TCInicio, whose DataGridView Tag (or the sender's parent Tag) gives the
' entity type. Inserts run before the comboboxes are reloaded, and state changes run before the
' grid refresh, so the refreshed controls show the new data.
Imports System.Data.OleDb
Imports DataGridViewAutoFilter
Imports Renci.SshNet
Imports System.Data.SqlClient
Imports MySqlConnector
Imports NorlaLor.norlalor_evolution

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler for the edit panel. For each characteristic of types "1,2,3,4,6" linked to the
    ''' current entity type, it reads the value the user typed in the edit panel. If a value is
    ''' present, it inserts that value into the characteristic's own table and reloads every
    ''' combobox for that characteristic.
    ''' </summary>
    Public Sub bt_añadir_referencia(sender As Button, e As EventArgs)

        Dim insertar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim filtro_asociar_id As Integer
        Dim _dgv As New DataGridView
        ' Keeps the last DataGridView found on the selected tab. If there is none, the new empty
        ' grid's Tag is Nothing and CInt turns it into 0.
        For Each c_control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf c_control Is DataGridView Then
                _dgv = c_control
            End If
        Next
        ' The grid Tag holds the entity type id, which filters which characteristics apply.
        filtro_asociar_id = CInt(_dgv.Tag)

        Dim tabla_carateristica As New DataTable()
        tabla_carateristica = consulta.GetCaracteristicas(filtro_asociar_id, "1,2,3,4,6")
        For Each _dr In tabla_carateristica.Rows
            Dim id_caracteristica As Integer = _dr("id_caracteristica")
            Dim id_tipo_caracteristica As Integer = _dr("id_tipo_caracteristica")
            Dim campo_id As String = _dr("campoid")
            Dim tabla_caracteristica As String = _dr("tabla_caracteristica")
            Dim campo_nombre As String = _dr("campo_nombre")
            Dim filtro_asunto As Integer = _dr("filtro_asunto")
            Dim filtro_isometrico As Integer = _dr("filtro_isometrico")
            ' "editar" makes caracteristicas_activadas read the edit panel's control. An empty
            ' result or a bare "_" means nothing was entered.
            Dim panel_i As String = caracteristicas_activadas(_dr("cod_caracteristica"), "editar") 'devuelve "campo_id_valor"

            Dim campo_asunto As String = ""
            Dim asunto_ As Integer = -1
            ' Lookup tables filtered by subject also need the subject id. With subject 37 and
            ' value "Acero", the statement becomes INSERT INTO t (nombre, id_asunto) VALUES
            ' ('Acero', 37). Without the filter it is VALUES ('Acero').
            If filtro_asunto = 1 Then
                campo_asunto = ", id_asunto"
                asunto_ = CInt(BT_asunto.Tag.ToString)
            End If

            If panel_i <> "" And panel_i <> "_" Then
                ' The split on "_" is limited to 2 parts, so "12_A_B" yields "A_B" and underscores
                ' inside the value survive. Each single quote is doubled so that it stays inside
                ' the SQL string literal.
                insertar.ejecutar_insert("INSERT INTO " & tabla_caracteristica & " (" & campo_nombre & campo_asunto & ") VALUES ('" & panel_i.Split(New Char() {"_"c}, 2)(1).Replace("'", "''") & IIf(asunto_ = -1, "')", "', " & asunto_ & ")"), tabla_caracteristica)

                ' Uses the last SplitContainer on the tab whose name contains "editar". Its Panel1
                ' holds the layout panels with the comboboxes.
                Dim _splitcontainer_i As New SplitContainer
                For Each c_control As Control In ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
                    If c_control.Name.Contains("editar") Then
                        _splitcontainer_i = c_control
                    End If
                Next
                Dim tlp As New TableLayoutPanel
                ' Walks every TableLayoutPanel in the panel. A combobox is reloaded when its name
                ' contains the characteristic code, so the newly inserted value shows up in the
                ' list.
                For Each c_control As Control In ObtenerControles(Of TableLayoutPanel)(_splitcontainer_i.Panel1)
                    tlp = c_control

                    For Each c_control2 As Control In ObtenerControles(Of ComboBox)(tlp)
                        If c_control2.Name.Contains(_dr("cod_caracteristica")) Then
                            Dim cbx As ComboBox = c_control2
                            Dim dt As New DataTable()
                            ' The first space-separated word of the split container name is passed
                            ' as context. For example, "X editar" passes "X".
                            dt = datatable_caracteristicas(_dr("tabla_caracteristica"), _dr("campoid"), _dr("campo_nombre"), _dr("filtro_asunto"), _splitcontainer_i.Name.Split(" "c)(0), _dr("filtro_isometrico"))
                            cargar_combobox(cbx, dt)
                        End If
                    Next
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same flow as bt_añadir_referencia, but for the create panel. The entity type comes from the
    ''' Tag of the button's parent, not from the grid, and only characteristics in tool boxes 1 or 2
    ''' are handled.
    ''' </summary>
    Public Sub bt_añadir_referencia2(sender As Button, e As EventArgs)
        Dim insertar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim filtro_asociar_id As Integer
        Dim _dgv As New DataGridView
        filtro_asociar_id = CInt(sender.Parent.Tag)
        Dim tabla_carateristica As New DataTable()
        tabla_carateristica = consulta.GetCaracteristicas(filtro_asociar_id, "1,2,3,4,6")
        For Each _dr In tabla_carateristica.Rows
            ' Skips any characteristic whose id_cuadro_herramienta is neither 1 nor 2.
            If Not _dr("id_cuadro_herramienta") = 1 And Not _dr("id_cuadro_herramienta") = 2 Then
                Continue For
            End If
            Dim id_caracteristica As Integer = _dr("id_caracteristica")
            Dim id_tipo_caracteristica As Integer = _dr("id_tipo_caracteristica")
            Dim campo_id As String = _dr("campoid")
            Dim tabla_carateristica2 As String = _dr("tabla_caracteristica")
            Dim campo_nombre As String = _dr("campo_nombre")
            Dim filtro_asunto As Integer = _dr("filtro_asunto")
            Dim filtro_isometrico As Integer = _dr("filtro_isometrico")
            ' "crear_panel" reads the value from the create panel instead of the edit panel.
            Dim panel_i As String = caracteristicas_activadas(_dr("cod_caracteristica"), "crear_panel") 'devuelve "campo_id_valor"

            Dim campo_asunto As String = ""
            Dim asunto_ As Integer = -1
            If filtro_asunto = 1 Then
                campo_asunto = ", id_asunto"
                asunto_ = CInt(BT_asunto.Tag.ToString)
            End If

            If panel_i <> "" And panel_i <> "_" Then
                insertar.ejecutar_insert("INSERT INTO " & tabla_carateristica2 & " (" & campo_nombre & campo_asunto & ") VALUES ('" & panel_i.Split(New Char() {"_"c}, 2)(1).Replace("'", "''") & IIf(asunto_ = -1, "')", "', " & asunto_ & ")"), tabla_carateristica2)

                ' Targets the SplitContainer whose name contains "crear_panel", keeping the last
                ' match.
                Dim _splitcontainer_i As New SplitContainer
                For Each c_control As Control In ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
                    If c_control.Name.Contains("crear_panel") Then
                        _splitcontainer_i = c_control
                    End If
                Next
                Dim tlp As New TableLayoutPanel
                For Each c_control As Control In ObtenerControles(Of TableLayoutPanel)(_splitcontainer_i.Panel1)
                    tlp = c_control

                    For Each c_control2 As Control In ObtenerControles(Of ComboBox)(tlp)
                        If c_control2.Name.Contains(_dr("cod_caracteristica")) Then
                            Dim cbx As ComboBox = c_control2
                            Dim dt As New DataTable()
                            ' The combobox is rebuilt from the lookup table now that it contains
                            ' the inserted value.
                            dt = datatable_caracteristicas(_dr("tabla_caracteristica"), _dr("campoid"), _dr("campo_nombre"), _dr("filtro_asunto"), _splitcontainer_i.Name.Split(" "c)(0), _dr("filtro_isometrico"))
                            cargar_combobox(cbx, dt)
                        End If
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks each selected row of the current tab's grid with state 2. For isometrics, every linked
    ''' union gets the same state. For circuits and tramos, the linked unions are detached. The grid
    ''' is refreshed afterwards.
    ''' </summary>
    Private Sub bt_eliminar(sender As Button, e As EventArgs)
        Dim insertar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim _dgv As New DataGridView
        For Each c_control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf c_control Is DataGridView Then
                _dgv = c_control
            End If
        Next
        Dim filtro_asociar_id As Integer = CInt(_dgv.Tag)

        Dim filtro_id As String
        ' Maps the entity type to the grid column that holds the row's id: 1 isometric, 2 circuit,
        ' 3 union, 7 fabrication order, 9 tramo.
        Select Case filtro_asociar_id
            Case 1
                filtro_id = "id_isometrico"
            Case 2
                filtro_id = "id_circuito"
            Case 3
                filtro_id = "id_union"
            Case 7
                filtro_id = "id_orden_fabricacion"
            Case 9
                filtro_id = "id_tramo"
        End Select
        Try
            ' With no selection, a message is shown and nothing is written.
            If _dgv.SelectedRows.Count = 0 Then
                MsgBox("No ha seleccionado nada para eliminar. proceso cancelado")
                Exit Sub
            End If

            For Each _dr In _dgv.SelectedRows
                ' Reads the id from the mapped column of each selected row. If a row is tagged 7
                ' with id 42, order 42 gets state 2.
                Dim fila As Integer = CInt(_dgv.Rows(_dr.Index).Cells(filtro_id).Value)
                insertar.wm_anadir_estado(filtro_asociar_id, fila, 2, -1, -1, -1)
                If filtro_asociar_id = 1 Then 'isometricos
                    'modificar todas las uniones del isometrico como eliminadas
                    Dim dt As DataTable = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(filtro_asociar_id, fila))
                    For Each _dr2 In dt.Rows
                        insertar.wm_anadir_estado(3, _dr2("id_union"), 2, -1, -1, -1)
                    Next


                ElseIf filtro_asociar_id = 2 Then 'circuitos
                    'modificar unicamente las uniones que tenga, el circuito que contiene vía de codigo
                    Dim sql As String = "UPDATE " & "gstpr_wm_uniones" & " SET " & "id_circuito" & " = Null WHERE f_eliminar IS NULL AND id_circuito = " & fila
                    ' Unions are not marked. Only those without f_eliminar lose their link, for
                    ' example every active union with id_circuito = 15.
                    insertar.ejecutar_update(sql)

                ElseIf filtro_asociar_id = 9 Then 'tramos
                    'modificar tramos
                    Dim sql As String = "UPDATE " & "gstpr_wm_uniones" & " SET " & "id_tramo" & " = Null WHERE f_eliminar IS NULL AND id_tramo = " & fila
                    ' Same detaching for tramos, clearing id_tramo on active unions.
                    insertar.ejecutar_update(sql)
                End If
            Next
            ' Runs once after all rows, reloading the grid from the tab's text and name.
            actualizar_grid_iso_circ_unio_tramo(filtro_asociar_id, Me.TCInicio.TabPages(Me.TCInicio.SelectedIndex).Text, Me.TCInicio.TabPages(Me.TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            ' Any exception stops the loop at the failing row, skips the refresh and shows the
            ' message.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of bt_eliminar that writes state 3. It has no Try block, so an exception reaches the
    ''' caller.
    ''' </summary>
    Private Sub bt_anular(sender As Button, e As EventArgs)
        Dim insertar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim _dgv As New DataGridView
        For Each c_control As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf c_control Is DataGridView Then
                _dgv = c_control
            End If
        Next
        Dim filtro_asociar_id As Integer = CInt(_dgv.Tag)

        Dim filtro_id As String
        Select Case filtro_asociar_id
            Case 1
                filtro_id = "id_isometrico"
            Case 2
                filtro_id = "id_circuito"
            Case 3
                filtro_id = "id_union"
            Case 7
                filtro_id = "id_orden_fabricacion"
            Case 9
                filtro_id = "id_tramo"
        End Select

        If _dgv.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado nada para anular. proceso cancelado")
            Exit Sub
        End If

        For Each _dr In _dgv.SelectedRows
            Dim fila As Integer = CInt(_dgv.Rows(_dr.Index).Cells(filtro_id).Value)
            ' State 3 is written for the row, where deletion writes state 2.
            insertar.wm_anadir_estado(filtro_asociar_id, fila, 3, -1, -1, -1)
            If filtro_asociar_id = 1 Then 'isometricos
                'modificar todas las uniones del isometrico como anuladas
                Dim dt As DataTable = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(filtro_asociar_id, fila))
                For Each _dr2 In dt.Rows
                    ' The isometric's unions receive state 3 as well.
                    insertar.wm_anadir_estado(3, _dr2("id_union"), 3, -1, -1, -1)
                Next
            ElseIf filtro_asociar_id = 2 Then 'circuitos
                'modificar unicamente las uniones que tenga, el circuito que contiene vía de codigo
                Dim sql As String = "UPDATE " & "gstpr_wm_uniones" & " SET " & "id_circuito" & " = Null WHERE f_eliminar IS NULL AND id_circuito = " & fila
                ' Circuits detach their active unions exactly as in deletion.
                insertar.ejecutar_update(sql)


            ElseIf filtro_asociar_id = 9 Then 'tramos
                'modificar tramos
                Dim sql As String = "UPDATE " & "gstpr_wm_uniones" & " SET " & "id_tramo" & " = Null WHERE f_eliminar IS NULL AND id_tramo = " & fila
                ' Tramos detach their active unions through id_tramo.
                insertar.ejecutar_update(sql)
            End If
        Next
        ' The refresh runs only after every selected row has been processed.
        actualizar_grid_iso_circ_unio_tramo(filtro_asociar_id, Me.TCInicio.TabPages(Me.TCInicio.SelectedIndex).Text, Me.TCInicio.TabPages(Me.TCInicio.SelectedIndex).Name)
    End Sub



End Class
