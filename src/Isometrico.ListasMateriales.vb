Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only columns 13 to 15 (+ M -) start an action: acciones_materiales 14 adds, 15 modifies and
    ''' 16 deletes.
    ''' </summary>
    Private Sub DataGridView22_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView22.CellClick
        If e.ColumnIndex >= 13 And e.ColumnIndex <= 15 And e.RowIndex >= 0 Then
            ' The + M - buttons (columns 13 to 15) are actions 14 to 16 of acciones_materiales.
            Dim id_columna As Integer = e.ColumnIndex + 1
            ' Cells 0 to 2 give the item, chapter and unit, and cells 4 to 12 become esp1 to esp9.
            Dim id_partida As String = DataGridView22.Rows(e.RowIndex).Cells(0).Value.ToString
            Dim capitulo As String = DataGridView22.Rows(e.RowIndex).Cells(1).Value.ToString
            Dim unidad As String = DataGridView22.Rows(e.RowIndex).Cells(2).Value.ToString
            Dim cliente As String

            Dim material As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
            cliente = material.establecer_cliente
            ' An empty answer from establecer_cliente falls back to the form's id_cliente, and "
            ' IS NULL " becomes the text Null. Any other answer passes on unchanged.
            If cliente = "" Then
                cliente = id_cliente
            ElseIf cliente = " IS NULL " Then
                cliente = "Null"
            End If

            ' Of the spec cells, cells 4 and 6 to 10 send "-1" when blank, while cells 5, 11 and
            ' 12 send their text as it is. So a blank cell 4 gives "-1" and a blank cell 5 gives
            ' "".
            Dim esp1 As String = CType(IIf(DataGridView22.Rows(e.RowIndex).Cells(4).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(4).Value.ToString), String)
            Dim esp2 As String = DataGridView22.Rows(e.RowIndex).Cells(5).Value.ToString
            Dim esp3 As String = CType(IIf(DataGridView22.Rows(e.RowIndex).Cells(6).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(6).Value.ToString), String)
            Dim esp4 As String = CType(IIf(DataGridView22.Rows(e.RowIndex).Cells(7).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(7).Value.ToString), String)
            Dim esp5 As String = CType(IIf(DataGridView22.Rows(e.RowIndex).Cells(8).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(8).Value.ToString), String)
            Dim esp6 As String = CType(IIf(DataGridView22.Rows(e.RowIndex).Cells(9).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(9).Value.ToString), String)
            Dim esp7 As String = CType(IIf(DataGridView22.Rows(e.RowIndex).Cells(10).Value.ToString = "", "-1", DataGridView22.Rows(e.RowIndex).Cells(10).Value.ToString), String)
            Dim esp8 As String = DataGridView22.Rows(e.RowIndex).Cells(11).Value.ToString
            Dim esp9 As String = DataGridView22.Rows(e.RowIndex).Cells(12).Value.ToString

            material.acciones_materiales(id_columna, id_partida, capitulo, unidad, cliente, esp1, esp2, esp3, esp4, esp4, esp5, esp6, esp7, esp8, esp9)
        End If
    End Sub

    Private Sub DataGridView22_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView22.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            Try
                Dim filas = Clipboard.GetText.Split(vbNewLine)
                For Each row As String In filas
                    ' Only the line breaks are trimmed, so a row whose first or last cell is empty
                    ' keeps its columns.
                    Dim columnas As String() = row.Trim(ControlChars.Cr, ControlChars.Lf).Split(vbTab)
                    ' Only rows with exactly DataGridView22's column count are added, so blank
                    ' lines and other rows are dropped without a message.
                    If (columnas.Length = DataGridView22.ColumnCount) Then
                        ' The grid is bound to the materials' table and takes no row of its own: the row goes to
                        ' the table, its data cells in the grid's order, blank cells as nulls.
                        todoslistaMateriales.Rows.Add(columnas.Take(todoslistaMateriales.Columns.Count).Select(Function(c) If(c = "", DBNull.Value, CObj(c))).ToArray())
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, My.Application.Info.Title,
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Button101_Click(sender As Object, e As EventArgs) Handles Button101.Click

        Dim nombre_lista As String = TextBox64.Text
        Dim fecha_evento As String
        fecha_evento = DateTimePicker12.Value.ToString("yyyy/MM/dd")
        ' The date is formatted without a time, so it parses back as midnight, and any day up to
        ' today counts as not after Now. Such a date is moved seven days past the picked day, not
        ' past today, so picking today gives today plus seven.
        If CType(fecha_evento, Date) <= Now Then
            fecha_evento = DateTimePicker12.Value.AddDays(7).ToString("yyyy/MM/dd")
        End If
        If nombre_lista = "" Then
            MsgBox("Introduzca un nombre de lista")
        Else
            ' With nothing selected in ComboBox1, the -1 is written as SQL Null in id_isometrico.
            ' ComboBox23 must have a selection, or nothing is inserted.
            Dim id_responsable As Integer = CType(IIf(IsNothing(ComboBox1.SelectedValue), -1, ComboBox1.SelectedValue), Integer)
            Dim id_asunto As Integer = CType(IIf(IsNothing(ComboBox23.SelectedValue), -1, ComboBox23.SelectedValue), Integer)
            If id_asunto = -1 Then
                MsgBox("El asunto no existe, seleccione uno")
            Else
                Try
                    ' The connection is opened only when it is not already open, and it is closed
                    ' right after the insert.
                    If cnx.isOpen = False Then
                        cnx.abrirConexion()
                    End If
                    Dim consulta As String

                    ' Backslashes and single quotes are doubled so the name stays one MySQL string
                    ' literal; for example, L'1\B is sent as 'L''1\\B'. The limit date goes as
                    ' 'yyyy/MM/dd' text, and the creation date is the server's Now().
                    consulta = "INSERT INTO gstpr_prod_list_listademateriales (lista_materiales, id_usuario, fecha_limite, id_asunto, fecha_creacion, id_isometrico) " &
                    "VALUES ('" & nombre_lista.Replace("\", "\\").Replace("'", "''") & "', " & _auth_id & ", '" & fecha_evento & "', " & id_asunto & ", Now(), " & IIf(id_responsable = -1, "Null", id_responsable) & ")"

                    cnx.manipuladorDatos(consulta)
                    cnx.cerrarConexion()
                    ' Reloads the list grids so the new list appears before the confirmation
                    ' message.
                    Button117.PerformClick()
                    MsgBox("Se ha creado una nueva lista")
                Catch ex As Exception
                    ' Err carries the number and message of the caught exception.
                    MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
                End Try
            End If

        End If
    End Sub

    Private Sub Button117_Click(sender As Object, e As EventArgs) Handles Button117.Click

        Dim material As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}

        Dim lista_materiales As DataTable
        ' Clearing the data source and the columns first stops the three button columns from being
        ' added again on each reload.
        DataGridView24.DataSource = Nothing
        DataGridView24.Columns.Clear()

        lista_materiales = material.GetListasdeMateriales(_asunto)
        todosListasdeMateriales = lista_materiales
        bindingsource2.DataSource = todosListasdeMateriales
        DataGridView24.DataSource = bindingsource2
        DataGridView24.Columns("codigo").Visible = False
        DataGridView24.Columns("nombre").Width = 175
        DataGridView24.AllowUserToAddRows = False

        ' The + M - columns are appended after the bound columns, which puts them at the column
        ' indexes 3 to 5 that DataGridView24_CellClick acts on. DisplayIndex only changes where
        ' they are drawn.
        Dim btn_insertar As New DataGridViewButtonColumn()
        btn_insertar.Name = "Añadir"
        btn_insertar.HeaderText = "+"
        btn_insertar.Text = "+"
        btn_insertar.DisplayIndex = 2
        btn_insertar.Width = 25
        btn_insertar.Visible = True
        btn_insertar.UseColumnTextForButtonValue = True
        btn_insertar.DefaultCellStyle.BackColor = Color.Green
        DataGridView24.Columns.Add(btn_insertar)

        Dim btn_modificar As New DataGridViewButtonColumn()
        btn_modificar.Name = "Modificar"
        btn_modificar.HeaderText = "M"
        btn_modificar.Text = "M"
        btn_modificar.DisplayIndex = 3
        btn_modificar.Width = 25
        btn_modificar.Visible = True
        btn_modificar.UseColumnTextForButtonValue = True
        btn_modificar.DefaultCellStyle.BackColor = Color.Yellow
        DataGridView24.Columns.Add(btn_modificar)

        Dim btn_eliminar As New DataGridViewButtonColumn()
        btn_eliminar.Name = "Eliminar"
        btn_eliminar.HeaderText = "-"
        btn_eliminar.Text = "-"
        btn_eliminar.DisplayIndex = 4
        btn_eliminar.Width = 25
        btn_eliminar.Visible = True
        btn_eliminar.UseColumnTextForButtonValue = True
        btn_eliminar.DefaultCellStyle.BackColor = Color.Red
        DataGridView24.Columns.Add(btn_eliminar)

        ' When there is at least one first-level list, the second-level grid is rebuilt as well.
        If DataGridView24.RowCount <> 0 Then
            Button119.PerformClick()
        End If

    End Sub

    Private Sub TextBox64_TextChanged(sender As Object, e As EventArgs) Handles TextBox64.TextChanged
        Dim material As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
        ' bindingsource2 still holds the unfiltered table, so each keystroke filters the full list
        ' by nombre rather than the previous result.
        todosListasdeMateriales = bindingsource2.DataSource
        DataGridView24.DataSource = material.GetFiltroDatagrid_uncampo("and", todosListasdeMateriales, TextBox64.Text, "nombre")
        ' Every row left is selected. When the filter leaves exactly one row, that row becomes the
        ' single selected parent that DataGridView25_CellClick requires.
        For Each Fila As DataGridViewRow In DataGridView24.Rows
            Fila.Selected = True
        Next

        If DataGridView24.RowCount <> 0 Then
            Button119.PerformClick()
        End If
    End Sub

    Private Sub Button119_Click(sender As Object, e As EventArgs) Handles Button119.Click
        Dim material As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
        DataGridView25.DataSource = Nothing
        DataGridView25.Columns.Clear()

        ' Second-level lists load only once the first-level table has rows. They are fetched by
        ' _asunto, not by the selected parent.
        If todosListasdeMateriales.Rows.Count = 0 Then
            MsgBox("Seleccione primero una lista al menos de 1º Nivel")
        Else
            todosListasdeMateriales2nivel = material.GetListasdeMateriales2nivel(_asunto)
            bindingsource3.DataSource = todosListasdeMateriales2nivel
            DataGridView25.DataSource = bindingsource3
            DataGridView25.Columns("codigo").Visible = False
            DataGridView25.Columns("nombre").Width = 175
            DataGridView25.AllowUserToAddRows = False

            ' As in Button117, the button columns are added again after Columns.Clear.
            ' DataGridView25_CellClick expects them at column indexes 3 to 5.
            Dim btn_insertar As New DataGridViewButtonColumn()
            btn_insertar.Name = "Añadir"
            btn_insertar.HeaderText = "+"
            btn_insertar.Text = "+"
            btn_insertar.DisplayIndex = 3
            btn_insertar.Width = 25
            btn_insertar.Visible = True
            btn_insertar.UseColumnTextForButtonValue = True
            btn_insertar.DefaultCellStyle.BackColor = Color.Green
            DataGridView25.Columns.Add(btn_insertar)

            Dim btn_modificar As New DataGridViewButtonColumn()
            btn_modificar.Name = "Modificar"
            btn_modificar.HeaderText = "M"
            btn_modificar.Text = "M"
            btn_modificar.DisplayIndex = 4
            btn_modificar.Width = 25
            btn_modificar.Visible = True
            btn_modificar.UseColumnTextForButtonValue = True
            btn_modificar.DefaultCellStyle.BackColor = Color.Yellow
            DataGridView25.Columns.Add(btn_modificar)

            Dim btn_eliminar As New DataGridViewButtonColumn()
            btn_eliminar.Name = "Eliminar"
            btn_eliminar.HeaderText = "-"
            btn_eliminar.Text = "-"
            btn_eliminar.DisplayIndex = 5
            btn_eliminar.Width = 25
            btn_eliminar.Visible = True
            btn_eliminar.UseColumnTextForButtonValue = True
            btn_eliminar.DefaultCellStyle.BackColor = Color.Red
            DataGridView25.Columns.Add(btn_eliminar)
        End If
    End Sub

    Private Sub TextBox72_TextChanged(sender As Object, e As EventArgs) Handles TextBox72.TextChanged
        Dim material As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
        Dim ids As New ArrayList
        Dim condiciones_busqueda As String


        ' bindingsource3 holds the unfiltered second-level table, so the filter by nombre always
        ' starts from the full list.
        todosListasdeMateriales2nivel = bindingsource3.DataSource
        DataGridView25.DataSource = material.GetFiltroDatagrid_uncampo("and", todosListasdeMateriales2nivel, TextBox72.Text, "nombre")

        ' Each remaining row is selected and its id_lista_original value is collected.
        For Each Fila As DataGridViewRow In DataGridView25.Rows
            Fila.Selected = True
            ids.Add(Fila.Cells("id_lista_original").Value)
        Next

        ' The ids are joined with single spaces: starting from Nothing, ids 4 and 9 give "4" and
        ' then "4 9". With no rows the text stays Nothing, and DataGridView24 keeps its current
        ' rows.
        For Each id As String In ids
            condiciones_busqueda = (condiciones_busqueda & " " & id).ToString.Trim
        Next

        If Not IsNothing(condiciones_busqueda) Then
            ' The first-level grid is then filtered on codigo with those ids, passing "or" where
            ' the name filters pass "and".
            DataGridView24.DataSource = material.GetFiltroDatagrid_uncampo("or", todosListasdeMateriales, condiciones_busqueda, "codigo")
        End If
    End Sub

    Private Sub Rbt_Origen_ListaMaterial_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RadioButton76.CheckedChanged, RadioButton77.CheckedChanged
        ' Only the sender's Text decides the mode. "Cliente" hides both split containers and makes
        ' the list origin id_cliente; any other text shows them and sets the literal text Null,
        ' which both list cell-click handlers send as origen_lista.
        If sender.Text = "Cliente" Then
            SplitContainer6.Visible = False
            SplitContainer7.Visible = False
            origenlistamateriales = id_cliente
        Else
            SplitContainer6.Visible = True
            SplitContainer7.Visible = True
            origenlistamateriales = "Null"
        End If
    End Sub


    Private Sub DataGridView24_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView24.CellClick
        ' Columns 3 to 5 are the + M - buttons, after codigo, nombre and fecha_limite. The fixed 1
        ' and padre -1 below mark a first-level list with no parent.
        If e.ColumnIndex >= 3 And e.ColumnIndex <= 5 And e.RowIndex >= 0 Then
            ' Unlike in DataGridView22, the column index 3, 4 or 5 is passed to
            ' acciones_listas_materiales unchanged.
            Dim id_columna As Integer = e.ColumnIndex
            Dim id As String = DataGridView24.Rows(e.RowIndex).Cells(0).Value.ToString
            Dim nombre As String = DataGridView24.Rows(e.RowIndex).Cells(1).Value.ToString
            ' An empty ComboBox1 text sends -1 as responsable. The limit date follows the same
            ' rule as Button101: a day up to today is moved seven days past the picked day.
            Dim responsable As Integer = CType(IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue), Integer)
            Dim fecha_limite As String
            fecha_limite = DateTimePicker12.Value.ToString("yyyy/MM/dd")
            If CType(fecha_limite, Date) <= Now Then
                fecha_limite = DateTimePicker12.Value.AddDays(7).ToString("yyyy/MM/dd")
            End If
            Dim asunto As Integer = _asunto
            Dim origen_lista As String = origenlistamateriales

            Dim materiales_prod As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
            Dim cliente As String = materiales_prod.establecer_cliente

            ' Prioridad is always -1 here, and the priority comment comes from TextBox67.
            Dim prioridad As Integer = -1
            Dim comentario_prioridad As String = TextBox67.Text
            Dim padre As Integer = -1

            materiales_prod.acciones_listas_materiales(1, id_columna, id, nombre, responsable, asunto, fecha_limite, origen_lista, prioridad, comentario_prioridad, padre)
            ' Clicking Button117 rebuilds both list grids so the change shows.
            Button117.PerformClick()
        End If
    End Sub

    Private Sub DataGridView25_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView25.CellClick

        If e.ColumnIndex >= 3 And e.ColumnIndex <= 5 And e.RowIndex >= 0 Then
            Dim id_padre As Integer

            ' Exactly one selected row in DataGridView24 is required. Its cell 0, the hidden
            ' codigo, becomes id_padre.
            If DataGridView24.SelectedRows.Count = 0 Then
                MsgBox("seleccione una lista padre")
                Exit Sub
            ElseIf DataGridView24.SelectedRows.Count > 1 Then
                MsgBox("Solo puede seleccionar una lista padre")
                Exit Sub
            Else
                For Each Fila As DataGridViewRow In DataGridView24.SelectedRows
                    id_padre = CType(Fila.Cells(0).Value, Integer)
                Next
            End If

            Dim id_columna As Integer = e.ColumnIndex
            Dim id As String = DataGridView25.Rows(e.RowIndex).Cells(0).Value.ToString
            Dim nombre As String = DataGridView25.Rows(e.RowIndex).Cells(1).Value.ToString
            Dim responsable As Integer = CType(IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue), Integer)
            Dim fecha_limite As String
            fecha_limite = DateTimePicker12.Value.ToString("yyyy/MM/dd")
            If CType(fecha_limite, Date) <= Now Then
                fecha_limite = DateTimePicker12.Value.AddDays(7).ToString("yyyy/MM/dd")
            End If
            Dim asunto As Integer = _asunto
            Dim origen_lista As String = origenlistamateriales

            Dim materiales_prod As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
            Dim cliente As String = materiales_prod.establecer_cliente

            Dim prioridad As Integer = -1
            Dim comentario_prioridad As String = TextBox67.Text

            ' This is the same call as in the first-level handler but with the chosen parent. Only
            ' Button119 is clicked afterwards, so the first-level grid and its selection stay as
            ' they are.
            materiales_prod.acciones_listas_materiales(1, id_columna, id, nombre, responsable, asunto, fecha_limite, origen_lista, prioridad, comentario_prioridad, id_padre)
            Button119.PerformClick()

        End If
    End Sub


    Private Sub Button106_Click(sender As Object, e As EventArgs) Handles Button106.Click

    End Sub

    Private Sub Button108_Click(sender As Button, e As EventArgs) Handles Button108.Click
        ' Toggles bloqueo_acciones between 0 and 1 and swaps the padlock image to match. Any other
        ' value is left unchanged.
        If bloqueo_acciones = 0 Then
            bloqueo_acciones = 1
            sender.BackgroundImage = My.Resources.candado_cerrado
        ElseIf bloqueo_acciones = 1 Then
            bloqueo_acciones = 0
            sender.BackgroundImage = My.Resources.candado_abierto
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick resets Panel2 to transparent, so a background color set on it lasts at most
        ' until the next tick.
        If SplitContainer18.Panel2.BackColor <> Color.Transparent Then
            SplitContainer18.Panel2.BackColor = Color.Transparent
        End If

    End Sub

    Private Sub TextBox66_Enter(sender As Object, e As EventArgs) Handles TextBox66.Enter
        Dim id_obra As Integer = 48956
        Dim material As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
        todosproveedores = material.Getproveedores(id_obra)
        Dim resultado As Integer = material.Get_Listbox(TextBox66, todosproveedores)

    End Sub

    Private Sub Button108_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Rbt_Origen_ListaMaterial_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
End Class
