' Manages the materials tab of the ControlMateriales form. It filters the materials grid and the
' list-fill grid, sends a material action from columns 14 to 17, and pastes tab-separated rows
' into the materials table. It also creates, edits and browses first- and second-level material
' lists. Every database call goes through a fresh Materiales_Produccion built from id_asunto,
' _auth_id and id_cliente. Clicking a first-level list stores its id and limit date in form
' fields, which añadir_elementos_lista later reads together with the material id picked in
' DataGridView22. Reloading first-level lists cascades into reloading second-level ones, and the
' second-level filter narrows the first-level grid to the lists named in id_lista_original.
Imports MySqlConnector
Imports System.ComponentModel
Imports Renci.SshNet

Partial Public Class ControlMateriales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters from bindingsource1's full table each time, not from the grid's current source, so
    ''' successive keystrokes never narrow an already filtered result; the textbox itself is handed
    ''' to GetFiltroDatagrid.
    ''' </summary>
    Private Sub TextBox63_TextChanged(sender As Object, e As EventArgs) Handles TextBox63.TextChanged
        Dim clasetodo = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        todoslistaMateriales = bindingsource1.DataSource
        DataGridView22.DataSource = clasetodo.GetFiltroDatagrid(todoslistaMateriales, TextBox63)
    End Sub

    ''' <summary>
    ''' Same pattern for the list-fill grid: the full table stays in bindingsource4 and only
    ''' DataGridView23 gets the filtered view.
    ''' </summary>
    Private Sub TextBox65_TextChanged(sender As Object, e As EventArgs) Handles TextBox65.TextChanged
        Dim clasetodo = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        todosRellenarListaMateriales = bindingsource4.DataSource
        DataGridView23.DataSource = clasetodo.GetFiltroDatagrid(todosRellenarListaMateriales, TextBox65)
    End Sub

    Private Sub DataGridView22_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView22.CellClick
        ' Header clicks carry row index -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' Any data-cell click selects the material: column 12 fills TextBox5, which
        ' añadir_elementos_lista later sends as a decimal, and column 0 becomes the material id it
        ' sends.
        TextBox5.Text = DataGridView22.Rows(e.RowIndex).Cells(12).Value.ToString
        id_material_base_datos = DataGridView22.Rows(e.RowIndex).Cells(0).Value.ToString
        ' When both quantity and TextBox5 hold numbers, TextBox1 shows their product after
        ' rounding each to two decimals, e.g. 3.456 and 2 give 3.46 × 2 = 6.92.
        If (TextBox69.Text <> "" And TextBox5.Text <> "") Then
            TextBox1.Text = (Math.Round(Decimal.Parse(TextBox5.Text), 2)) * (Math.Round(Decimal.Parse(TextBox69.Text), 2))
        End If

        ' Only clicks in columns 14 to 17 trigger a database action, and the clicked column index
        ' is passed on as the action code.
        If e.ColumnIndex >= 14 And e.ColumnIndex <= 17 Then
            Try
                Dim columna_editada = e.ColumnIndex
                Dim id_material As String = id_material_base_datos
                Dim id_material_ndsd = DataGridView22.Rows(e.RowIndex).Cells(1).Value.ToString
                Dim id_material_descripcion_tecnica = DataGridView22.Rows(e.RowIndex).Cells(2).Value.ToString
                Dim clase = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
                Dim cliente_material As String = clase.establecer_cliente
                ' establecer_cliente decides the client: an empty result falls back to the form's
                ' id_cliente, and the text " IS NULL " is turned into "Null" before it reaches
                ' acciones_materiales.
                If cliente_material = "" Then
                    cliente_material = id_cliente
                Else
                    If cliente_material = " IS NULL " Then
                        cliente_material = "Null"
                    End If
                End If
                ' Blank numeric fields are sent as "-1", the marker for no value, while a blank
                ' material code becomes "1"; cells are read by position, so reordering the grid's
                ' columns changes what is sent.
                Dim Colada As String = IIf(DataGridView22.Rows(e.RowIndex).Cells(4).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(4).Value.ToString)
                Dim Norma_material As String = DataGridView22.Rows(e.RowIndex).Cells(5).Value.ToString
                Dim Longitud As String = IIf(DataGridView22.Rows(e.RowIndex).Cells(6).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(6).Value.ToString)
                Dim Anchura As String = IIf(DataGridView22.Rows(e.RowIndex).Cells(7).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(7).Value.ToString)
                ' Thickness is always sent as "-1", whatever the row holds.
                Dim Espesor = "-1"
                Dim Diametro_exterior As String = IIf(DataGridView22.Rows(e.RowIndex).Cells(9).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(9).Value.ToString)
                Dim Diametro_interior As String = IIf(DataGridView22.Rows(e.RowIndex).Cells(10).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(10).Value.ToString)
                Dim Peso As String = IIf(DataGridView22.Rows(e.RowIndex).Cells(11).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(11).Value.ToString)
                Dim Codigo_material As String = IIf(DataGridView22.Rows(e.RowIndex).Cells(12).Value.ToString = "", "1", DataGridView22.Rows(e.RowIndex).Cells(12).Value.ToString)
                Dim Tipo_material = DataGridView22.Rows(e.RowIndex).Cells(13).Value.ToString

                clase.acciones_materiales(columna_editada, id_material, id_material_ndsd, id_material_descripcion_tecnica, cliente_material, Colada, Norma_material, Longitud, Anchura, Espesor, Diametro_exterior, Diametro_interior, Peso, Codigo_material, Tipo_material)
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub DataGridView22_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView22.KeyDown
        ' Ctrl+V takes tab-separated clipboard text: lines split on CR, then any leftover CR or LF
        ' is trimmed so a CRLF ending leaves no stray LF in the first cell.
        If e.Control AndAlso e.KeyCode = Keys.V Then
            Try
                Dim clipboardData As String = Clipboard.GetText()
                Dim rows As String() = clipboardData.Split(vbCr)
                For Each rowData As String In rows
                    Dim cells As String() = rowData.Trim(ControlChars.Cr, ControlChars.Lf).Split(vbTab)
                    ' Only lines with exactly one cell per grid column are taken, so a trailing
                    ' empty line or a partial copy is skipped; a table column with no same-named
                    ' grid column stops the paste with an error after earlier lines were already
                    ' added.
                    If cells.Length = DataGridView22.ColumnCount Then
                        ' The grid is bound to the materials' table and takes no row of its own: the row goes to
                        ' the table, each field from the grid column that shows it, blank cells as nulls.
                        todoslistaMateriales.Rows.Add(todoslistaMateriales.Columns.Cast(Of DataColumn)().Select(Function(d) If(cells(DataGridView22.Columns(d.ColumnName).Index) = "", DBNull.Value, CObj(cells(DataGridView22.Columns(d.ColumnName).Index)))).ToArray())
                    End If
                Next
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' DataGridViewRow.Clone copies the row's structure and style but not its cell values, so each
    ''' value is copied across by index.
    ''' </summary>
    Function CloneWithValues(ByVal row As DataGridViewRow) As DataGridViewRow
        Dim newRow = DirectCast(row.Clone(), DataGridViewRow)
        For index As Integer = 0 To row.Cells.Count - 1
            newRow.Cells(index).Value = row.Cells(index).Value
        Next
        Return newRow
    End Function

    Private Sub Button101_Click(sender As Object, e As EventArgs) Handles Button101.Click
        Dim con = New Conexion
        Dim Nombre_Lista As String = TextBox64.Text
        ' The date is kept as text; comparing it with Now turns it back into a date at midnight,
        ' so a limit of today or earlier is replaced with one week from now.
        Dim fecha_limite = DateTimePicker1.Value.ToString("yyyy/MM/dd")
        If fecha_limite <= Now() Then
            fecha_limite = Now().AddDays(7).ToString("yyyy/MM/dd")
        End If

        If Nombre_Lista = "" Then
            MsgBox("Introduzca un nombre de lista")
            Exit Sub
        End If

        ' No selected status is sent as -1.
        Dim Estado_Lista As Integer = IIf(IsNothing(ComboBox1.SelectedValue), -1, ComboBox1.SelectedValue)

        If id_asunto = -1 Then
            MsgBox("El asunto no existe, seleccione uno")
            Exit Sub
        End If
        Try
            Dim clase As Materiales_Produccion = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
            Dim id_proveedor = -1
            Dim comentario = TextBox67.Text
            Dim linea = -1
            ' Creation uses the same level-1 call as the list grid's button cells, with 3 as the
            ' action code and -1 as the list id; supplier and line are -1 here.
            clase.acciones_listas_materiales(1, 3, -1, Nombre_Lista, Estado_Lista, id_asunto, fecha_limite, origenlistamateriales, id_proveedor, comentario, linea)
            ' Reloading the lists also reloads the second level whenever any list exists.
            Button117.PerformClick()
            MsgBox("Se ha creado una nueva lista")
        Catch ex As Exception
            ' The error number goes in the message body and its description becomes the box title.
            MsgBox("Error numero: " & Err.Number, MsgBoxStyle.Critical, Err.Description)
        End Try
    End Sub

    Private Sub Button117_Click(sender As Object, e As EventArgs) Handles Button117.Click
        Dim clasetodos = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        ' Unbinding and clearing the columns first keeps the three button columns from piling up
        ' on each reload.
        DataGridView24.DataSource = Nothing
        DataGridView24.Columns.Clear()
        todosListasdeMateriales = clasetodos.GetListasdeMateriales(id_asunto)
        bindingsource2.DataSource = todosListasdeMateriales
        DataGridView24.DataSource = bindingsource2

        ' These named columns must be present in the GetListasdeMateriales result, or these lines
        ' throw.
        DataGridView24.Columns("codigo").Visible = False
        DataGridView24.Columns("nombre").Width = 175
        DataGridView24.Columns("fecha_limite").Width = 100

        DataGridView24.AllowUserToAddRows = False

        ' The button columns follow the data columns; DataGridView24_CellClick treats column
        ' indexes 3 to 5 as these actions and passes the index as the action code.
        Dim anadir_leccion = New System.Windows.Forms.DataGridViewButtonColumn()
        anadir_leccion.Name = "Añadir"
        anadir_leccion.HeaderText = "+"
        anadir_leccion.Text = "+"
        anadir_leccion.DisplayIndex = 3
        anadir_leccion.Width = 25
        anadir_leccion.Visible = True
        anadir_leccion.UseColumnTextForButtonValue = True
        anadir_leccion.DefaultCellStyle.BackColor = Color.Green
        DataGridView24.Columns.Add(anadir_leccion)

        Dim mod_leccion = New System.Windows.Forms.DataGridViewButtonColumn()
        mod_leccion.Name = "Modificar"
        mod_leccion.HeaderText = "M"
        mod_leccion.Text = "M"
        mod_leccion.DisplayIndex = 4
        mod_leccion.Width = 25
        mod_leccion.Visible = True
        mod_leccion.UseColumnTextForButtonValue = True
        mod_leccion.DefaultCellStyle.BackColor = Color.Yellow
        DataGridView24.Columns.Add(mod_leccion)

        Dim eliminar_leccion = New System.Windows.Forms.DataGridViewButtonColumn()
        eliminar_leccion.Name = "Eliminar"
        eliminar_leccion.HeaderText = "-"
        eliminar_leccion.Text = "-"
        eliminar_leccion.DisplayIndex = 5
        eliminar_leccion.Width = 25
        eliminar_leccion.Visible = True
        eliminar_leccion.UseColumnTextForButtonValue = True
        eliminar_leccion.DefaultCellStyle.BackColor = Color.Red
        DataGridView24.Columns.Add(eliminar_leccion)
        ' Second-level lists load only when at least one first-level list exists.
        If DataGridView24.RowCount <> 0 Then
            Button119.PerformClick()
        End If
    End Sub

    Private Sub TextBox64_TextChanged(sender As Object, e As EventArgs) Handles TextBox64.TextChanged
        Dim clasetodo = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        ' Filters the full table kept in bindingsource2, matching on the nombre column.
        todosListasdeMateriales = bindingsource2.DataSource
        DataGridView24.DataSource = clasetodo.GetFiltroDatagrid_uncampo("and", todosListasdeMateriales, TextBox64.Text, "nombre")
        ' Every remaining row is selected; DataGridView25_CellClick needs exactly one selected
        ' parent, so the filter must narrow this grid to a single list before second-level actions
        ' work.
        For Each row As DataGridViewRow In DataGridView24.Rows
            row.Selected = True
        Next
        If DataGridView24.RowCount <> 0 Then
            Button119.PerformClick()
        End If
    End Sub

    Private Sub Button119_Click(sender As Object, e As EventArgs) Handles Button119.Click
        Dim clasetodos = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        DataGridView25.DataSource = Nothing
        DataGridView25.Columns.Clear()
        If todosListasdeMateriales.Rows.Count = 0 Then
            MsgBox("Seleccione primero una lista al menos de 1º Nivel")
            Exit Sub
        End If
        ' All second-level lists of the asunto are loaded, not only those of a chosen parent.
        todosListasdeMateriales2nivel = clasetodos.GetListasdeMateriales2nivel(id_asunto)
        bindingsource3.DataSource = todosListasdeMateriales2nivel
        DataGridView25.DataSource = bindingsource3

        DataGridView25.Columns("codigo").Visible = False
        DataGridView25.Columns("nombre").Width = 175
        DataGridView25.AllowUserToAddRows = False

        ' The same three action buttons; DataGridView25_CellClick expects them at indexes 4 to 6
        ' and shifts them down by one.
        Dim anadir_leccion = New System.Windows.Forms.DataGridViewButtonColumn()
        anadir_leccion.Name = "Añadir"
        anadir_leccion.HeaderText = "+"
        anadir_leccion.Text = "+"
        anadir_leccion.DisplayIndex = 3
        anadir_leccion.Width = 25
        anadir_leccion.Visible = True
        anadir_leccion.UseColumnTextForButtonValue = True
        anadir_leccion.DefaultCellStyle.BackColor = Color.Green
        DataGridView25.Columns.Add(anadir_leccion)

        Dim mod_leccion = New System.Windows.Forms.DataGridViewButtonColumn()
        mod_leccion.Name = "Modificar"
        mod_leccion.HeaderText = "M"
        mod_leccion.Text = "M"
        mod_leccion.DisplayIndex = 4
        mod_leccion.Width = 25
        mod_leccion.Visible = True
        mod_leccion.UseColumnTextForButtonValue = True
        mod_leccion.DefaultCellStyle.BackColor = Color.Yellow
        DataGridView25.Columns.Add(mod_leccion)

        Dim eliminar_leccion = New System.Windows.Forms.DataGridViewButtonColumn()
        eliminar_leccion.Name = "Eliminar"
        eliminar_leccion.HeaderText = "-"
        eliminar_leccion.Text = "-"
        eliminar_leccion.DisplayIndex = 5
        eliminar_leccion.Width = 25
        eliminar_leccion.Visible = True
        eliminar_leccion.UseColumnTextForButtonValue = True
        eliminar_leccion.DefaultCellStyle.BackColor = Color.Red
        DataGridView25.Columns.Add(eliminar_leccion)
    End Sub

    Private Sub TextBox72_TextChanged(sender As Object, e As EventArgs) Handles TextBox72.TextChanged
        Dim clasetodo = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        Dim id_listas_seleccionadas As New ArrayList

        ' Filtering starts from the full second-level table in bindingsource3.
        todosListasdeMateriales2nivel = bindingsource3.DataSource
        DataGridView25.DataSource = clasetodo.GetFiltroDatagrid_uncampo("and", todosListasdeMateriales2nivel, TextBox72.Text, "nombre")

        ' Each matching row is selected and its id_lista_original collected.
        For Each row As DataGridViewRow In DataGridView25.Rows
            row.Selected = True
            id_listas_seleccionadas.Add(row.Cells("id_lista_original").Value)
        Next

        Dim completo_id_original As String
        ' The ids are joined with spaces, e.g. 4 and 9 give "4 9", and the first-level grid is
        ' filtered with "or" on codigo to show those lists; with no match the string stays Nothing
        ' and the first-level grid is left as it was.
        For Each id_lista_opcion As String In id_listas_seleccionadas
            completo_id_original = (completo_id_original + " " + id_lista_opcion).ToString.Trim
        Next
        If Not IsNothing(completo_id_original) Then
            DataGridView24.DataSource = clasetodo.GetFiltroDatagrid_uncampo("or", todosListasdeMateriales, completo_id_original, "codigo")
        End If

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, which runs on checking and unchecking alike and
    ''' decides by the sender's caption alone: "Cliente" hides the supplier controls and uses
    ''' id_cliente, while any other caption shows them and stores the text "Null".
    ''' </summary>
    Private Sub Rbt_Origen_ListaMaterial_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RadioButton76.CheckedChanged, RadioButton77.CheckedChanged
        If sender.Text = "Cliente" Then
            Button104.Visible = False
            Button105.Visible = False
            TextBox66.Visible = False
            TextBox67.Visible = False
            origenlistamateriales = id_cliente
        Else
            Button104.Visible = True
            Button105.Visible = True
            TextBox66.Visible = True
            TextBox67.Visible = True
            origenlistamateriales = "Null"
        End If

    End Sub

    Private Sub DataGridView24_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView24.CellClick
        If e.RowIndex < 0 Then Exit Sub
        ' Any row click, button cells included, first records the list id and its limit date as
        ' yyyy-MM-dd and refreshes that list's materials; añadir_elementos_lista relies on both
        ' fields.
        id_lista_material_nivel1 = DataGridView24.Rows(e.RowIndex).Cells(0).Value.ToString
        fecha_limite_lista_seleccionada = Format(Date.Parse(DataGridView24.Rows(e.RowIndex).Cells(2).Value.ToString), "yyyy-MM-dd")
        rellenar_tabla_lista_materiales()

        If e.ColumnIndex >= 3 And e.ColumnIndex <= 5 Then
            Try
                Dim columna_editada = e.ColumnIndex
                Dim idlista = id_lista_material_nivel1
                Dim nombre_lista = DataGridView24.Rows(e.RowIndex).Cells(1).Value.ToString
                ' A status of -1 is sent when the combo shows no text.
                Dim estado_lista As Integer = IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue)
                Dim fechalimite = fecha_limite_lista_seleccionada
                ' A stored limit of today or earlier is replaced by the picker's date plus seven
                ' days rather than the list's own date; the stored field keeps its old value.
                If fechalimite <= Now() Then
                    fechalimite = DateTimePicker1.Value.AddDays(7).ToString("yyyy/MM/dd")
                End If
                Dim clase As Materiales_Produccion = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
                Dim id_cliente_ As String = clase.establecer_cliente
                Dim id_proveedor As Integer = -1
                Dim comentario As String = TextBox67.Text
                Dim linea = -1
                ' Level 1 action with the clicked column index as the action code; the lists are
                ' reloaded afterwards.
                clase.acciones_listas_materiales(1, columna_editada, idlista, nombre_lista, estado_lista, id_asunto, fechalimite, origenlistamateriales, id_proveedor, comentario, linea)
                Button117.PerformClick()
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub DataGridView25_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView25.CellClick
        ' Columns 4 to 6 are the action buttons; other clicks do nothing.
        If e.ColumnIndex >= 4 And e.ColumnIndex <= 6 Then
            Try
                Dim id_lista_primer_nivel As Integer
                ' The parent comes from the first-level grid's selection, which must hold exactly
                ' one row; that row's column 0 is the parent id.
                If DataGridView24.SelectedRows.Count = 0 Then
                    MsgBox("seleccione una lista padre")
                    Exit Sub
                ElseIf DataGridView24.SelectedRows.Count > 1 Then
                    MsgBox("Solo puede seleccionar una lista padre")
                    Exit Sub
                Else
                    For Each row As DataGridViewRow In DataGridView24.SelectedRows
                        id_lista_primer_nivel = row.Cells(0).Value
                    Next
                End If

                ' Shifting by one maps columns 4 to 6 onto the same codes 3 to 5 that the
                ' first-level grid uses.
                Dim columna_editada = e.ColumnIndex - 1
                Dim idlista = DataGridView25.Rows(e.RowIndex).Cells(0).Value.ToString
                Dim nombre_lista = DataGridView25.Rows(e.RowIndex).Cells(1).Value.ToString
                Dim estado_lista As Integer = IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue)
                ' The limit comes from the picker, and if it is today or earlier it moves a week
                ' past the picker's date.
                Dim fechalimite = DateTimePicker1.Value.ToString("yyyy/MM/dd")
                If fechalimite <= Now() Then
                    fechalimite = DateTimePicker1.Value.AddDays(7).ToString("yyyy/MM/dd")
                End If
                Dim clase As Materiales_Produccion = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
                Dim id_cliente_ = clase.establecer_cliente
                Dim id_proveedor As Integer = -1
                Dim comentario As String = TextBox67.Text
                ' Level 2 call; the last argument, the line in level-1 calls, carries the parent
                ' list id here.
                clase.acciones_listas_materiales(2, columna_editada, idlista, nombre_lista, estado_lista, id_asunto, fechalimite, origenlistamateriales, id_proveedor, comentario, id_lista_primer_nivel)
                Button119.PerformClick()
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Button106_Click(sender As Object, e As EventArgs) Handles Button106.Click
        ' List mode wins when both flags are 1; with neither set the button does nothing.
        If seleccion_LISTA = 1 Then
            añadir_elementos_lista()
        ElseIf seleccion_MTO = 1 Then
            añadir_elementos_MTO()
        End If
    End Sub

    Private Sub añadir_elementos_lista()
        ' A blank quantity counts as 0 and is refused below; values round to two decimals with
        ' banker's rounding, so 2.345 becomes 2.34.
        Dim Cantidad_Decimal As Decimal
        If TextBox69.Text = "" Then
            Cantidad_Decimal = Math.Round(Decimal.Parse(0), 2)
        Else
            Cantidad_Decimal = Math.Round(Decimal.Parse(TextBox69.Text), 2)
        End If

        Dim Colada_Decimal As Decimal
        ' TextBox5 holds column 12 of the material last clicked in DataGridView22, and its rounded
        ' value is sent as the last argument.
        If TextBox5.Text = "" Then
            Colada_Decimal = Math.Round(Decimal.Parse(0), 2)
        Else
            Colada_Decimal = Math.Round(Decimal.Parse(TextBox5.Text), 2)
        End If

        Dim cliente_int As Integer
        Dim Colada As Integer

        ' The limit date is the one stored when a first-level list was last clicked; today passes,
        ' earlier dates are refused.
        If fecha_limite_lista_seleccionada < Date.Today Then
            MsgBox("La fecha limite tiene que ser mayor o igual que la fecha de solicitud")
            Exit Sub
        End If
        ' Checks run in this order and stop at the first failure; -1 marks a list or material not
        ' yet picked.
        If id_lista_material_nivel1 = -1 Then
            MsgBox("Falta seleccionar lista de materiales")
            Exit Sub
        ElseIf id_material_base_datos = -1 Then
            MsgBox("Falta introducir material")
            Exit Sub
        ElseIf Cantidad_Decimal = 0 Then
            MsgBox("Falta introducir cantidad")
            Exit Sub
        ElseIf DateTimePicker1.Text = "" Then
            MsgBox("seleccione una fecha")
            Exit Sub
        ElseIf Colada = -1 Then
            MsgBox("Falta introducir colada")
            Exit Sub
        Else
            Try
                Dim clase As Materiales_Produccion = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
                ' On success, the list's materials are reloaded so the new entry shows.
                clase.GetanadirElementoLista(id_lista_material_nivel1, id_material_base_datos, Cantidad_Decimal, fecha_limite_lista_seleccionada, estado_suministro, Colada, Colada_Decimal)
                rellenar_tabla_lista_materiales()
                MsgBox("Se ha añadido un nuevo elemento a la lista de material")
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub
End Class
