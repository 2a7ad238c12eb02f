Imports MySqlConnector
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds new elements of the kind given by the button's Tag and then refreshes the tab's grid.
    ''' Tags 1, 2, 7 and 9 ask for one name and create one element. Tag 3 creates unions, either one
    ''' with a typed name or a numbered run. Any other tag creates nothing but still refreshes.
    ''' Every created element gets a starting state and then the characteristics currently active in
    ''' the "editar" panel.
    ''' </summary>
    Private Sub bt_añadir(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs)
        Dim tag As Integer = sender.Tag
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_asunto_del_padre As Integer
        Dim cod_iso_padre As String = ""
        Dim iso_padre_sel As Integer
        ' The parent ids come from the selected tab's Name and Text, and only when that tab holds
        ' a DataGridView. For example, name "42 x_17" gives parent 42 and drawing 17, and text
        ' "Desglose iso ABC" gives code "ABC". Without a grid, the ids stay 0 and the code stays
        ' empty. A first name part that is not numeric throws on conversion.
        For Each ctrl As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf ctrl Is DataGridView Then
                id_asunto_del_padre = TCInicio.TabPages(TCInicio.SelectedIndex).Name.Split(" ")(0)
                If tag = 3 Then
                    iso_padre_sel = TCInicio.TabPages(TCInicio.SelectedIndex).Name.Split("_")(1)
                    cod_iso_padre = TCInicio.TabPages(TCInicio.SelectedIndex).Text.Split(" ")(2)
                End If
            End If
        Next
        Dim numero_inicial = ""
        Dim cantidad = ""
        If tag = 3 Then
            ' The last SplitContainer whose name contains "editar" is used. Its Panel2 is read
            ' without a check, so for tag 3 the tab must hold one.
            Dim splitcont As SplitContainer
            For Each ctrl As Control In ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
                If ctrl.Name.Contains("editar") = True Then
                    splitcont = ctrl
                End If
            Next
            For Each ctrl As Control In ObtenerControles(Of TextBox)(splitcont.Panel2)
                If ctrl.Name = "tb_uniones_a_crear" Then
                    cantidad = ctrl.Text
                End If
            Next
            For Each ctrl As Control In ObtenerControles(Of TextBox)(splitcont.Panel2)
                ' Only TextBoxes are searched, so the start number must sit in a TextBox with this
                ' name.
                If ctrl.Name = "lb_num_inicial" Then
                    numero_inicial = ctrl.Text
                End If
            Next
        End If
        If tag = 1 Or tag = 2 Or tag = 9 Then
            Dim nuevo_nombre As String = ""
            ' InputBox returns an empty string on Cancel, so Cancel ends here too.
            nuevo_nombre = InputBox("Introduce un nombre válido", "NOMBRE NUEVO", "Introduce nombre")
            If nuevo_nombre = "" Then
                MsgBox("El nombre introducido no es válido, proceso cancelado", vbOKOnly, "NOMBRE NUEVO")
                Exit Sub
            End If
            ' A returned id of 0 or less means nothing was created, and the method stops before
            ' writing state or characteristics.
            Dim id_elemento = insert.wm_anadir_elemento(tag, nuevo_nombre, id_asunto_del_padre, iso_padre_sel)
            If id_elemento <= 0 Then Exit Sub
            insert.wm_anadir_estado(tag, id_elemento, 1, 1, 1, -1)
            Dim caracteristicas As New DataTable
            caracteristicas = consulta.GetCaracteristicas(tag, "1,2,3,4,5,6")
            For Each fila In caracteristicas.Rows
                Dim id_caracteristica As Integer = fila.Item("id_caracteristica")
                Dim nombre_tabla = caracteristicas_activadas(fila.Item("cod_caracteristica"), "editar")
                Dim id_tipo_caracteristica As Integer = fila.Item("id_tipo_caracteristica")
                ' caracteristicas_activadas returns "part0_part1" for an active characteristic,
                ' e.g. "12_0" saves 12 and 0. An empty value or "_" means inactive and is skipped.
                If nombre_tabla <> "" And nombre_tabla <> "_" Then
                    insert.wm_anadir_caracteristicas(tag, id_elemento, id_caracteristica, nombre_tabla.Split("_")(0), nombre_tabla.Split("_")(1), id_tipo_caracteristica)
                End If
            Next
            caracteristicas = Nothing
        ElseIf tag = 3 Then
            ' Unions are only created when the drawing read from the tab exists. Otherwise the
            ' user is told to open a drawing breakdown.
            If consulta.Getexiste_isometrico(iso_padre_sel, cod_iso_padre) = True Then
                ' An empty or non-numeric quantity falls back to a single union with a typed name.
                If IsNumeric(cantidad) = False Then
                    Dim nuevo_nombre As String = ""
                    nuevo_nombre = InputBox("Introduce un nombre válido", "NOMBRE NUEVO", "Introduce nombre")
                    If nuevo_nombre = "" Then
                        MsgBox("El nombre introducido no es válido, proceso cancelado", vbOKOnly, "NOMBRE NUEVO")
                        Exit Sub
                    End If
                    Dim id_elemento = insert.wm_anadir_elemento(tag, nuevo_nombre, id_asunto_del_padre, iso_padre_sel)
                    If id_elemento <= 0 Then Exit Sub
                    insert.wm_anadir_estado(tag, id_elemento, 1, 1, 1, -1)
                    Dim caracteristicas As New DataTable
                    caracteristicas = consulta.GetCaracteristicas(tag, "1,2,3,4,5,6")
                    For Each fila In caracteristicas.Rows
                        Dim id_caracteristica As Integer = fila.Item("id_caracteristica")
                        Dim nombre_tabla = caracteristicas_activadas(fila.Item("cod_caracteristica"), "editar")
                        Dim id_tipo_caracteristica As Integer = fila.Item("id_tipo_caracteristica")
                        If nombre_tabla <> "" And nombre_tabla <> "_" Then
                            insert.wm_anadir_caracteristicas(tag, id_elemento, id_caracteristica, nombre_tabla.Split("_")(0), nombre_tabla.Split("_")(1), id_tipo_caracteristica)
                        End If
                    Next
                    caracteristicas = Nothing
                Else
                    Dim valor_entero As Integer
                    ' The run needs both fields to be integers and a quantity from 1 to 100;
                    ' anything else cancels before anything is written. A numeric but non-integer
                    ' quantity such as "2.5" passes the check above and is rejected here.
                    If Integer.TryParse(cantidad, valor_entero) = False OrElse Integer.TryParse(numero_inicial, valor_entero) = False OrElse (Integer.Parse(cantidad) < 1 Or Integer.Parse(cantidad) > 100) Then
                        MsgBox("la cantidad y el numero inicial no tienen el formato correcto, proceso cancelado")
                        Exit Sub
                    ElseIf Integer.Parse(cantidad) > 0 And Integer.Parse(cantidad) < 101 And IsNumeric(numero_inicial) = True Then
                        Dim cantidad_iter As Integer = Integer.Parse(cantidad)
                        ' Unions are named by consecutive numbers from the start number. For
                        ' example, quantity 3 and start 10 create unions 10, 11 and 12.
                        For i As Integer = 1 To cantidad_iter Step 1
                            Dim id_elemento = insert.wm_anadir_elemento(tag, Integer.Parse(numero_inicial), id_asunto_del_padre, iso_padre_sel)
                            ' Leaving the loop keeps the unions already created, and the grid
                            ' refresh below still runs.
                            If id_elemento <= 0 Then Exit For
                            insert.wm_anadir_estado(tag, id_elemento, 1, 1, 1, -1)
                            Dim caracteristicas As New DataTable
                            caracteristicas = consulta.GetCaracteristicas(tag, "1,2,3,4,5,6")
                            For Each fila In caracteristicas.Rows
                                Dim id_caracteristica As Integer = fila.Item("id_caracteristica")
                                Dim nombre_tabla = caracteristicas_activadas(fila.Item("cod_caracteristica"), "editar")
                                Dim id_tipo_caracteristica As Integer = fila.Item("id_tipo_caracteristica")
                                If nombre_tabla <> "" And nombre_tabla <> "_" Then
                                    insert.wm_anadir_caracteristicas(tag, id_elemento, id_caracteristica, nombre_tabla.Split("_")(0), nombre_tabla.Split("_")(1), id_tipo_caracteristica)
                                End If
                            Next
                            caracteristicas = Nothing
                            numero_inicial = Integer.Parse(numero_inicial) + 1
                        Next
                    End If
                End If
            Else
                MsgBox("No puede crear uniones desde esta pestaña, seleccione un desglose de isometrico para crear uniones. Proceso cancelado")
                Exit Sub
            End If

        ElseIf tag = 7 Then
            Dim nuevo_nombre As String = ""
            nuevo_nombre = InputBox("Introduce un nombre válido", "NOMBRE NUEVO", "Introduce nombre")
            If nuevo_nombre = "" Then
                MsgBox("El nombre introducido no es válido, proceso cancelado", vbOKOnly, "NOMBRE NUEVO")
                Exit Sub
            End If
            Dim id_elemento = insert.wm_anadir_elemento(tag, nuevo_nombre, id_asunto_del_padre, iso_padre_sel)
            If id_elemento <= 0 Then Exit Sub
            insert.wm_anadir_estado(tag, id_elemento, 1, 1, 1, -1)
            Dim caracteristicas As New DataTable
            caracteristicas = consulta.GetCaracteristicas(tag, "1,2,3,4,5,6")
            For Each fila In caracteristicas.Rows
                Dim id_caracteristica As Integer = fila.Item("id_caracteristica")
                Dim nombre_tabla = caracteristicas_activadas(fila.Item("cod_caracteristica"), "editar")
                Dim id_tipo_caracteristica As Integer = fila.Item("id_tipo_caracteristica")
                If nombre_tabla <> "" And nombre_tabla <> "_" Then
                    insert.wm_anadir_caracteristicas(tag, id_elemento, id_caracteristica, nombre_tabla.Split("_")(0), nombre_tabla.Split("_")(1), id_tipo_caracteristica)
                End If
            Next
            caracteristicas = Nothing
        End If

        ' The refresh runs after every branch, including when nothing was added.
        actualizar_grid_iso_circ_unio_tramo(tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)

    End Sub

    ''' <summary>
    ''' Writes the characteristics active in the panel to every selected row of the tab's grid, then
    ''' refreshes the grid once. The grid's Tag chooses the element kind and its id column.
    ''' </summary>
    Private Sub bt_modificar(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs)
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim dgv As New DataGridView
        ' The last DataGridView in the tab is used. With none, the blank grid has no selected rows
        ' and the method ends at the check below.
        For Each ctrl As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf ctrl Is DataGridView Then
                dgv = ctrl
            End If
        Next
        Dim grid_1 As Integer = dgv.Tag
        Dim nombre_columna_id As String
        Select Case grid_1
            Case 1
                nombre_columna_id = "id_isometrico"
            Case 2
                nombre_columna_id = "id_circuito"
            Case 3
                nombre_columna_id = "id_union"
            Case 7
                nombre_columna_id = "id_orden_fabricacion"
            Case 9
                nombre_columna_id = "id_tramo"
        End Select
        If dgv.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado nada para modificar. proceso cancelado")
            Exit Sub
        Else
            For Each row In dgv.SelectedRows
                ' Rows are read through their index in the grid, so the id comes from the named
                ' column of that row.
                Dim id_elemento As Integer = dgv.Rows(row.Index).Cells(nombre_columna_id).Value
                Dim caracteristicas As New DataTable
                ' The characteristic list is queried again for each selected row.
                caracteristicas = consulta.GetCaracteristicas(grid_1, "1,2,3,4,5,6")
                For Each fila In caracteristicas.Rows
                    Dim id_caracteristica As Integer = fila.Item("id_caracteristica")
                    Dim nombre_tabla = caracteristicas_activadas(fila.Item("cod_caracteristica"), "editar")
                    Dim id_tipo_caracteristica As Integer = fila.Item("id_tipo_caracteristica")
                    If nombre_tabla <> "" And nombre_tabla <> "_" Then
                        insert.wm_anadir_caracteristicas(grid_1, id_elemento, id_caracteristica, nombre_tabla.Split("_")(0), nombre_tabla.Split("_")(1), id_tipo_caracteristica)
                        ' A type-6 characteristic also sets a secondary state. Its flag is 0 when
                        ' the second part is 1 and 1 otherwise, e.g. "12_1" gives 0 and "12_0"
                        ' gives 1.
                        If fila.Item("id_tipo_caracteristica") = 6 Then
                            insert.wm_anadir_estado_secundario(fila.Item("elemento_general_secundario"), id_elemento, 1, IIf(nombre_tabla.Split("_")(1) = 1, 0, 1))
                        End If
                    End If
                Next
                caracteristicas = Nothing

            Next

            actualizar_grid_iso_circ_unio_tramo(grid_1, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        End If
    End Sub

    ''' <summary>
    ''' Saves the names edited in the grid for each selected row. The table and id column come from
    ''' the general-elements row whose id equals the grid's Tag.
    ''' </summary>
    Public Sub bt_cambiar_nombre(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs)
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim dgv As New DataGridView
        For Each ctrl As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf ctrl Is DataGridView Then
                dgv = ctrl
            End If
        Next
        Dim grid_1 As Integer = dgv.Tag
        Dim dt_tablas As DataTable
        ' If several rows match, the loop below keeps the last one.
        dt_tablas = consulta.consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & grid_1)
        Dim nombre_columna_id As String
        Dim tabla_bbdd As String
        Dim columna_nombre_bbdd As String
        For Each fila In dt_tablas.Rows
            nombre_columna_id = fila.Item("campo_id")
            tabla_bbdd = fila.Item("tabla_elemento_general")
            ' The name column is the id column with "id_" turned into "cod_", e.g. "id_tramo"
            ' gives "cod_tramo".
            columna_nombre_bbdd = fila.Item("campo_id").ToString.Replace("id_", "cod_")
        Next
        If dgv.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado nada para modificar. proceso cancelado")
            Exit Sub
        Else
            For Each row In dgv.SelectedRows
                Dim id_elemento As Integer = dgv.Rows(row.Index).Cells(nombre_columna_id).Value
                ' The new name is whatever the cell holds now, so edits made directly in the grid
                ' are what get saved.
                Dim nuevo_nombre As String = dgv.Rows(row.Index).Cells(columna_nombre_bbdd).Value
                ' Backslashes are doubled and then single quotes are doubled, e.g. O'Neil\A
                ' becomes O''Neil\\A inside the quoted literal.
                insert.ejecutar_update("UPDATE " & tabla_bbdd & " SET " & columna_nombre_bbdd & " = '" & Replace(Replace(nuevo_nombre, "\", "\\"), "'", "''") & "' WHERE " & nombre_columna_id & " = " & id_elemento)
            Next
            actualizar_grid_iso_circ_unio_tramo(grid_1, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        End If
    End Sub

End Class
