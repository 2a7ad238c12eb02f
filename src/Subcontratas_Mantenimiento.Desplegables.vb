Imports MySqlConnector

Partial Public Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a work order is picked, including the N_ot_ selection made in RunWorkerCompleted
    ''' once the list is bound. The query is keyed by the box's SelectedValue, not by N_ot_, and
    ''' only the first returned row is read.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Dim c_sub As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        todosDatosnotNueva = c_sub.GetDatosNot_nueva(ComboBox4.SelectedValue)

        ' A DBNull column becomes an empty string, and any other value is assigned through the
        ' Text property. The same pattern fills all six boxes.
        TextBox12.Text = IIf(IsDBNull(todosDatosnotNueva.Rows(0).Item("descripcion")), "", (todosDatosnotNueva.Rows(0).Item("descripcion")))
        TextBox21.Text = IIf(IsDBNull(todosDatosnotNueva.Rows(0).Item("fecha")), "", (todosDatosnotNueva.Rows(0).Item("fecha")))
        TextBox22.Text = IIf(IsDBNull(todosDatosnotNueva.Rows(0).Item("fecha_fin")), "", (todosDatosnotNueva.Rows(0).Item("fecha_fin")))
        TextBox6.Text = IIf(IsDBNull(todosDatosnotNueva.Rows(0).Item("observaciones")), "", (todosDatosnotNueva.Rows(0).Item("observaciones")))
        TextBox17.Text = IIf(IsDBNull(todosDatosnotNueva.Rows(0).Item("tag")), "", (todosDatosnotNueva.Rows(0).Item("tag")))
        TextBox23.Text = IIf(IsDBNull(todosDatosnotNueva.Rows(0).Item("ultimo_dia")), "", (todosDatosnotNueva.Rows(0).Item("ultimo_dia")))
    End Sub

    ''' <summary>
    ''' Changing the position clears articles, reloads the subcontractor, alias and order lists for
    ''' it, and leaves all three boxes with no selection. The surcharge panel, the field layout and
    ''' the delivery-note inputs are then rebuilt for the new position.
    ''' </summary>
    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged
        'eliminar articulos y consumos.
        Dim c_sub As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        c_sub.limpiar_articulos()

        ' The dependent handlers are detached while their lists are rebound. Otherwise each
        ' DataSource change and each SelectedIndex = -1 would run their own queries and resets on
        ' lists that are only partly filled.
        RemoveHandler ComboBox19.SelectedIndexChanged, AddressOf Me.ComboBox19_SelectedIndexChanged
        RemoveHandler ComboBox16.SelectedIndexChanged, AddressOf Me.ComboBox16_SelectedIndexChanged
        RemoveHandler ComboBox23.SelectedIndexChanged, AddressOf Me.ComboBox23_SelectedIndexChanged

        ' The second argument is the literal "x" here. The ComboBox19 and ComboBox23 handlers pass
        ' a selected value in that place instead.
        todossubcontratistas = c_sub.GetSubcuntratista(ComboBox14.SelectedValue, "x")

        todosalias = c_sub.GetAlias(ComboBox14.SelectedValue, "x")

        todosPedidos = c_sub.GetPedidos(ComboBox14.SelectedValue, "x")

        ' Clearing DataSource first detaches the previous binding before the new table is
        ' attached.
        ComboBox19.DataSource = Nothing
        ComboBox19.DataSource = todossubcontratistas
        ComboBox19.DisplayMember = "nombre"

        ComboBox19.ValueMember = "codigo"
        ' With no item selected, the user has to choose a subcontractor before anything that
        ' depends on one is loaded.
        ComboBox19.SelectedIndex = -1

        ComboBox16.DataSource = Nothing
        ComboBox16.DataSource = todosalias
        ComboBox16.DisplayMember = "nombre"
        ComboBox16.ValueMember = "codigo"
        ComboBox16.SelectedIndex = -1

        ComboBox23.DataSource = Nothing
        ComboBox23.DataSource = todosPedidos
        ComboBox23.DisplayMember = "nombre"
        ComboBox23.ValueMember = "codigo"
        ComboBox23.SelectedIndex = -1

        AddHandler ComboBox19.SelectedIndexChanged, AddressOf Me.ComboBox19_SelectedIndexChanged
        AddHandler ComboBox16.SelectedIndexChanged, AddressOf Me.ComboBox16_SelectedIndexChanged
        AddHandler ComboBox23.SelectedIndexChanged, AddressOf Me.ComboBox23_SelectedIndexChanged

        ' ComboBox19 has just been left with no selection, so GetIncrementos receives its empty
        ' SelectedValue.
        pintar_incrementos()

        FormatoDatosAlbaran(ComboBox14.SelectedValue)
        ' This runs after FormatoDatosAlbaran, so the label text and the default radio button it
        ' sets are the ones that remain.
        resetear_coste_albaran()
    End Sub

    ''' <summary>
    ''' Picking a subcontractor narrows the aliases and orders to the current position and this
    ''' subcontractor. It also loads that subcontractor's delivery notes into ComboBox3. The
    ''' position is unchanged, so the field layout is not redone.
    ''' </summary>
    Private Sub ComboBox19_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox19.SelectedIndexChanged

        'eliminar articulos y consumos.
        Dim c_sub As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        c_sub.limpiar_articulos()

        RemoveHandler ComboBox16.SelectedIndexChanged, AddressOf Me.ComboBox16_SelectedIndexChanged
        RemoveHandler ComboBox23.SelectedIndexChanged, AddressOf Me.ComboBox23_SelectedIndexChanged
        RemoveHandler ComboBox3.SelectedIndexChanged, AddressOf Me.ComboBox3_SelectedIndexChanged

        todosalias = c_sub.GetAlias(ComboBox14.SelectedValue, ComboBox19.SelectedValue)

        todosPedidos = c_sub.GetPedidos(ComboBox14.SelectedValue, ComboBox19.SelectedValue)

        todosalbaranes = c_sub.GetAlbaranes(ComboBox19.SelectedValue)

        ComboBox16.DataSource = Nothing
        ComboBox16.DataSource = todosalias
        ComboBox16.DisplayMember = "nombre"
        ComboBox16.ValueMember = "codigo"
        ComboBox16.SelectedIndex = -1

        ComboBox23.DataSource = Nothing
        ComboBox23.DataSource = todosPedidos
        ComboBox23.DisplayMember = "nombre"
        ComboBox23.ValueMember = "codigo"
        ComboBox23.SelectedIndex = -1

        ComboBox3.DataSource = Nothing
        ComboBox3.DataSource = todosalbaranes
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"
        ComboBox3.SelectedIndex = -1

        AddHandler ComboBox16.SelectedIndexChanged, AddressOf Me.ComboBox16_SelectedIndexChanged
        AddHandler ComboBox23.SelectedIndexChanged, AddressOf Me.ComboBox23_SelectedIndexChanged
        AddHandler ComboBox3.SelectedIndexChanged, AddressOf Me.ComboBox3_SelectedIndexChanged

        ' The surcharge check boxes are redrawn for the newly selected subcontractor.
        pintar_incrementos()

        resetear_coste_albaran()
    End Sub

    ''' <summary>
    ''' Picking an alias loads its articles and fills the article fields from the first row. These
    ''' are the same boxes that the add, update and delete buttons read back when saving an alias.
    ''' </summary>
    Private Sub ComboBox16_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox16.SelectedIndexChanged

        Dim c_sub3 As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        todosarticulos = c_sub3.GetArticulos(ComboBox16.SelectedValue)

        ' When no article comes back, ComboBox17 keeps its previous list and the fields keep their
        ' previous text.
        If todosarticulos.Rows.Count > 0 Then
            ComboBox17.DataSource = todosarticulos
            ComboBox17.DisplayMember = "nombre"
            ComboBox17.ValueMember = "articulo_compras"

            ComboBox15.Text = IIf(IsDBNull(todosarticulos.Rows(0).Item("ud")), "", (todosarticulos.Rows(0).Item("ud")))
            ' TextBox38, TextBox35, TextBox7 and TextBox36 are sent by the alias buttons as
            ' long_transportes, ancho_montaje, frentes_transportes and alto_transportes.
            TextBox38.Text = IIf(IsDBNull(todosarticulos.Rows(0).Item("precio")), "", (todosarticulos.Rows(0).Item("precio")))
            TextBox35.Text = IIf(IsDBNull(todosarticulos.Rows(0).Item("descuento")), "", (todosarticulos.Rows(0).Item("descuento")))
            TextBox36.Text = IIf(IsDBNull(todosarticulos.Rows(0).Item("min_facturable")), "", (todosarticulos.Rows(0).Item("min_facturable")))
            TextBox5.Text = IIf(IsDBNull(todosarticulos.Rows(0).Item("observaciones")), "", (todosarticulos.Rows(0).Item("observaciones")))
            TextBox7.Text = IIf(IsDBNull(todosarticulos.Rows(0).Item("precio_adicional")), "", (todosarticulos.Rows(0).Item("precio_adicional")))

            ' cargo_cliente 0 selects RadioButton3 and 1 selects RadioButton4. Any other value
            ' leaves the radio buttons as they were. When saving, the buttons map RadioButton3
            ' back to 0 and anything else to 1.
            If todosarticulos.Rows(0).Item("cargo_cliente") = 0 Then
                RadioButton3.Checked = True
            ElseIf todosarticulos.Rows(0).Item("cargo_cliente") = 1 Then
                RadioButton4.Checked = True
            End If

        End If

        resetear_coste_albaran()
        ' Checked boxes are cleared and every amount or quantity text box is removed, so no
        ' surcharge stays applied after the article changes.
        resetar_incrementos()
    End Sub

    ''' <summary>
    ''' Picking an order looks up the subcontractor for the current position and that order, then
    ''' selects it in ComboBox19. Only the first row returned is read.
    ''' </summary>
    Private Sub ComboBox23_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox23.SelectedIndexChanged

        Dim c_sub1 As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        todossubcontratistas = c_sub1.GetSubcuntratista(ComboBox14.SelectedValue, ComboBox23.SelectedValue)

        RemoveHandler ComboBox19.SelectedIndexChanged, AddressOf Me.ComboBox19_SelectedIndexChanged
        ' With the handler detached, selecting the subcontractor does not rebind ComboBox23, which
        ' would discard the order just chosen. The alias and delivery-note lists are not reloaded
        ' either.
        ComboBox19.SelectedValue = IIf(IsDBNull(todossubcontratistas.Rows(0).Item("codigo")), "", (todossubcontratistas.Rows(0).Item("codigo")))
        AddHandler ComboBox19.SelectedIndexChanged, AddressOf Me.ComboBox19_SelectedIndexChanged

        resetar_incrementos()
    End Sub


    ''' <summary>
    ''' Ctrl+B filters the list by the typed words. Each space-separated word must appear in nombre,
    ''' so "tubo 20" becomes "nombre like '%tubo%' and nombre like '%20%'". Two spaces in a row
    ''' yield an empty word, whose '%%' matches every row.
    ''' </summary>
    Private Sub ComboBox14_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox14.KeyDown
        Dim num_palabras As Integer

        If e.KeyData = (Keys.Control Or Keys.B) Then

            num_palabras = sender.Text.ToString.Split(" ").Count

            Dim str_sql As String
            For j = 0 To num_palabras - 1
                Dim valor_split As String = sender.Text.ToString.Split(" ")(j)
                If j = 0 Then
                    str_sql = "nombre like '%" & valor_split & "%'"
                Else
                    str_sql = str_sql & " and nombre like '%" & valor_split & "%'"
                End If
            Next


            ' The box is rebound to the matching rows only and keeps that narrowed list until the
            ' position lists are reloaded.
            sender.DataSource = seleccionarDentroTabla(str_sql, todosposicion)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"

        End If
    End Sub

    Private Sub ComboBox19_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox19.KeyDown
        Dim num_palabras As Integer

        If e.KeyData = (Keys.Control Or Keys.B) Then

            num_palabras = sender.Text.ToString.Split(" ").Count

            Dim str_sql As String
            For j = 0 To num_palabras - 1
                Dim valor_split As String = sender.Text.ToString.Split(" ")(j)
                If j = 0 Then
                    str_sql = "nombre like '%" & valor_split & "%'"
                Else
                    str_sql = str_sql & " and nombre like '%" & valor_split & "%'"
                End If
            Next


            ' The filter runs over the subcontractors currently loaded, which are already narrowed
            ' by position or order.
            sender.DataSource = seleccionarDentroTabla(str_sql, todossubcontratistas)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"

        End If
    End Sub

    Private Sub ComboBox17_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox17.KeyDown
        Dim num_palabras As Integer

        If e.KeyData = (Keys.Control Or Keys.B) Then

            num_palabras = sender.Text.ToString.Split(" ").Count

            Dim str_sql As String
            For j = 0 To num_palabras - 1
                Dim valor_split As String = sender.Text.ToString.Split(" ")(j)
                If j = 0 Then
                    str_sql = "nombre like '%" & valor_split & "%'"
                Else
                    str_sql = str_sql & " and nombre like '%" & valor_split & "%'"
                End If
            Next


            ' The value column is articulo_compras, matching the binding made in
            ' ComboBox16_SelectedIndexChanged, so SelectedValue keeps the same meaning after
            ' filtering.
            sender.DataSource = seleccionarDentroTabla(str_sql, todosarticulos)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "articulo_compras"

        End If
    End Sub


    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs)
        Dim num_palabras As Integer

        If e.KeyData = (Keys.Control Or Keys.B) Then

            num_palabras = sender.Text.ToString.Split(" ").Count

            Dim str_sql As String
            For j = 0 To num_palabras - 1
                Dim valor_split As String = sender.Text.ToString.Split(" ")(j)
                If j = 0 Then
                    str_sql = "nombre like '%" & valor_split & "%'"
                Else
                    str_sql = str_sql & " and nombre like '%" & valor_split & "%'"
                End If
            Next


            sender.DataSource = seleccionarDentroTabla(str_sql, todossubcontratistas)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"

        End If
    End Sub

    Private Sub ComboBox11_KeyDown(sender As Object, e As KeyEventArgs)
        Dim num_palabras As Integer

        If e.KeyData = (Keys.Control Or Keys.B) Then

            num_palabras = sender.Text.ToString.Split(" ").Count

            Dim str_sql As String
            For j = 0 To num_palabras - 1
                Dim valor_split As String = sender.Text.ToString.Split(" ")(j)
                If j = 0 Then
                    str_sql = "nombre like '%" & valor_split & "%'"
                Else
                    str_sql = str_sql & " and nombre like '%" & valor_split & "%'"
                End If
            Next


            sender.DataSource = seleccionarDentroTabla(str_sql, todossubcontratistas)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"

        End If
    End Sub

    ''' <summary>
    ''' Clone copies only the columns, and ImportRow copies each match. The result is a separate
    ''' table, so rebinding to it leaves the source untouched. When nothing matches, an empty table
    ''' with the same columns comes back, so DisplayMember and ValueMember still resolve.
    ''' </summary>
    Private Function seleccionarDentroTabla(ByVal selectFilter As String, ByVal sourceDataTable As DataTable) As DataTable
        Dim table As DataTable = sourceDataTable.Clone
        Dim dataRows() As DataRow = sourceDataTable.[Select](selectFilter)
        Dim dataRow As DataRow
        For Each dataRow In dataRows
            table.ImportRow(dataRow)
        Next
        Return table
    End Function

    Private Sub Button13_Click(sender As Object, e As EventArgs)
        Panel8.Visible = True
    End Sub

    ''' <summary>
    ''' Saves a new surcharge for the selected subcontractor and position. The surcharge row and an
    ''' audit row are written in one transaction.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        Dim txt_nomb_pieza As String = TextBox39.Text
        Dim txt_obs As String = TextBox40.Text


        ' The checked radio button in Panel5 decides whether the value is a percentage or a fixed
        ' amount.
        Dim rd As RadioButton = Panel5.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        Dim der_cliente As Decimal
        Dim inc_ud As Double
        ' With "%", type 1 is stored and the typed value is divided by 100 and rounded to 4
        ' places, so 12 is stored as 0.12. Otherwise type 2 is stored with the value rounded to 2
        ' places. TextBox37 is parsed with the current culture, without the dot-to-comma swap used
        ' elsewhere.
        If rd.Text = "%" Then
            inc_ud = 1
            der_cliente = Math.Round(Decimal.Parse(TextBox37.Text) / 100, 4)
        Else
            inc_ud = 2
            der_cliente = Math.Round(Decimal.Parse(TextBox37.Text), 2)
        End If


        Dim cone As New Conexion
        If cone.isOpen = Nothing Then
            cone.abrirConexion()
        End If
        Try
            cone.mytrans = cone.conexion.BeginTransaction

            ' The value is formatted with the invariant culture, so the SQL literal always uses a
            ' dot. Text fields go through MySqlHelper.EscapeString.
            Dim bulle As String = "INSERT INTO gstpr_prod_subc_incrementos (nombre, tipo, valor, id_empresa_subcontratista, observaciones, posicion, fecha_crear, empleado_crear) VALUES
('" & MySqlHelper.EscapeString(txt_nomb_pieza) & "', " & inc_ud & ", " & der_cliente.ToString(Globalization.CultureInfo.InvariantCulture) & ", '" & MySqlHelper.EscapeString(ComboBox19.SelectedValue) & "', '" & MySqlHelper.EscapeString(txt_obs) & "', " & ComboBox14.SelectedValue & ", Now(), " & _auth_id & ")"
            cone.manipuladorDatos(bulle)


            Dim tabla = "gstpr_prod_subc_incrementos"
            Dim accion = "INSERT"
            ' ultimo_id is called right after the insert, on the same connection. Its result is
            ' logged as the record id in gstpr_procesos_guardados.
            Dim id_registro As String = cone.ultimo_id("gstpr_prod_subc_incrementos")
            bulle = "INSERT INTO gstpr_procesos_guardados (usuario, fecha, tabla, accion, id_registro) VALUES
                (" + _auth_id + ", Now(), '" + tabla + "', '" + accion + "', '" + id_registro + "')"
            cone.manipuladorDatos(bulle)


            ' Both inserts are committed together. If either one throws, the Catch rolls both
            ' back.
            cone.mytrans.Commit()

        Catch ex As Exception
            ' The error row is written after the rollback, so it is not part of the undone
            ' transaction. With no new id available, the typed name is logged as id_registro.
            cone.mytrans.Rollback()
            MsgBox("Error numero: " & Err.Number, MsgBoxStyle.Critical, Err.Description)

            Dim tabla = "gstpr_prod_subc_incrementos"
            Dim accion = "INSERT"
            Dim id_registro = txt_nomb_pieza
            Dim str_insert_error = "INSERT INTO gstpr_errores (usuario, fecha, tabla, accion, id_registro, error_num, error_descr) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & MySqlHelper.EscapeString(id_registro) & "', '" & Err.Number & "', '" & MySqlHelper.EscapeString(Err.Description) & "')"
            cone.manipuladorDatos(str_insert_error)

        End Try

        cone.cerrarConexion()

        txt_nomb_pieza = Nothing
        txt_obs = Nothing
        der_cliente = 0
        inc_ud = 0

    End Sub

    ''' <summary>
    ''' Walks Panel6 from the last index down, so each removal does not shift the controls still to
    ''' be visited. Check boxes are kept and unchecked. Text boxes are removed and disposed, and
    ''' valor_incremento creates a new pair the next time a box is checked.
    ''' </summary>
    Private Sub resetar_incrementos()

        For i As Integer = Panel6.Controls.Count - 1 To 0 Step -1
            Dim myControl As Control = Panel6.Controls(i)
            If TypeOf myControl Is CheckBox Then
                Dim myCheckBoxElement As CheckBox = CType(myControl, CheckBox)
                myCheckBoxElement.Checked = False
            End If

            If TypeOf myControl Is TextBox Then
                Dim myTextBoxElement As TextBox = CType(myControl, TextBox)
                Panel6.Controls.Remove(myTextBoxElement)
                myTextBoxElement.Dispose()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes and disposes every control in Panel6, then adds one unchecked box for each stored
    ''' surcharge of the selected subcontractor.
    ''' </summary>
    Private Sub pintar_incrementos()

        For i As Integer = Panel6.Controls.Count - 1 To 0 Step -1
            Dim myControl As Control = Panel6.Controls(i)
            Panel6.Controls.Remove(myControl)
            myControl.Dispose()
        Next

        Dim c_sub5 As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        todosIncrementos = c_sub5.GetIncrementos(ComboBox19.SelectedValue)


        Dim control_cambio As Integer = 0 '5 cambios de linea
        Dim fila = 4
        Dim ancho As Integer = 10
        '---pintar incrementos guardados en base de datos
        For Each row As Object In todosIncrementos.Rows
            Dim myButton As New CheckBox()
            ' The name is "<codigo>_ck_<tipo>". calculo_valor_incremento reads part 0 as the id
            ' and part 2 as the position, so tipo 1 or 2, as saved by Button7, chooses its branch.
            myButton.Name = row("codigo") & "_ck_" & row("tipo")

            myButton.Location = New Drawing.Point(ancho, fila)
            myButton.AutoSize = False
            myButton.Size = New Drawing.Size(170, 20)
            myButton.Visible = True
            myButton.Text = row("nombre")
            myButton.CheckAlign = ContentAlignment.MiddleLeft
            myButton.Checked = False

            ' On the first toggle, valor_incremento creates this box's amount and quantity text
            ' boxes on the same row.
            AddHandler myButton.CheckedChanged, AddressOf valor_incremento

            Panel6.Controls.Add(myButton)

            ' Rows are 23 px apart. After the fifth box the column moves to x = 300 and y returns
            ' to 4. The counter never equals 5 again, so every later box stacks in that column:
            ' the seventh lands at (300, 27).
            fila = fila + 23
            control_cambio = control_cambio + 1
            If control_cambio = 5 Then
                ancho = 300
                fila = 4
            End If
        Next
    End Sub

End Class
