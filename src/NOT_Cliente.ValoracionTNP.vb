' Handles the valuation and non-productive-time part of the client form. Event handlers read combo
' boxes, text boxes and grid rows, and run SQL through a Conexion that each handler opens and
' closes itself. Results are written back to controls or passed to Exportar. ComboBox9 holds the
' selected valuation id, which the acceptance check boxes, the TNP export button and
' actualizar_valoracion all use. A check box switches the description between free text and the
' ComboBox21 list, and the buttons it enables send inserts, soft deletes and renames through one
' transactional method that reloads that list.
Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects in ComboBox3 the supervisor whose ejecutante contains the text chosen in ComboBox19.
    ''' Each matching row is applied in turn, so with several matches the last one read wins, and a
    ''' null codigo sets SelectedValue to -1. With no match ComboBox3 keeps its current selection.
    ''' </summary>
    Private Sub ComboBox19_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox19.SelectedIndexChanged
        Dim conn2 As New Conexion
        If Not conn2.isOpen() Then
            conn2.abrirConexion()
        End If
        Try
            Dim my_registro2 As MySqlConnector.MySqlDataReader

            Dim nombre As String = ComboBox19.Text

            ' The name is escaped before it goes inside the quoted LIKE pattern, so a quote in it
            ' cannot end the string literal.
            Dim consulta2 As String = "SELECT cod_supervisor AS nombre, id_supervisor AS codigo FROM gstpr_prod_supervisores WHERE ejecutante LIKE '%" & MySqlConnector.MySqlHelper.EscapeString(nombre) & "%'"


            my_registro2 = conn2.consulta(consulta2)

            While my_registro2.Read

                If IsDBNull(my_registro2.Item("codigo")) Then
                    ComboBox3.SelectedValue = -1
                Else
                    ComboBox3.SelectedValue = my_registro2.Item("codigo")
                End If
            End While

            my_registro2.Close()
            conn2.cerrarConexion()
        Catch ex As Exception
            conn2.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Stamps or clears the supervisor acceptance of the valuation selected in ComboBox9. Checking
    ''' writes the server's Now() and unchecking writes NULL, so the stored time is the database
    ''' clock's, not the client's.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox2.CheckedChanged
        Dim conn3 As New Conexion
        If Not conn3.isOpen() Then
            conn3.abrirConexion()
        End If
        If sender.Checked = True Then

            Dim consultaActualiza As String = "UPDATE gstpr_prod_valoraciones SET aceptada_supervisor = Now() WHERE id_valoracion = " & ComboBox9.SelectedValue

            conn3.manipuladorDatos(consultaActualiza)

            conn3.cerrarConexion()
        ElseIf sender.Checked = False Then

            Dim consultaActualiza As String = "UPDATE gstpr_prod_valoraciones SET aceptada_supervisor = Null WHERE id_valoracion = " & ComboBox9.SelectedValue

            conn3.manipuladorDatos(consultaActualiza)

            conn3.cerrarConexion()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as CheckBox2, but for the client acceptance column aceptada_cliente of the
    ''' selected valuation.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox3.CheckedChanged
        Dim conn3 As New Conexion
        If Not conn3.isOpen() Then
            conn3.abrirConexion()
        End If
        If sender.Checked = True Then

            Dim consultaActualiza As String = "UPDATE gstpr_prod_valoraciones SET aceptada_cliente = Now() WHERE id_valoracion = " & ComboBox9.SelectedValue

            conn3.manipuladorDatos(consultaActualiza)

            conn3.cerrarConexion()
        ElseIf sender.Checked = False Then

            Dim consultaActualiza As String = "UPDATE gstpr_prod_valoraciones SET aceptada_cliente = Null WHERE id_valoracion = " & ComboBox9.SelectedValue

            conn3.manipuladorDatos(consultaActualiza)

            conn3.cerrarConexion()
        End If
    End Sub
    ''' <summary>
    ''' Fills the form-level fields fecha_valoracion, id_not_valoracion, tag, description, hours and
    ''' contract, then calls Exportar.generar_valoracion_norravex with no arguments.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Dim conn45 As New Conexion
        Dim year As String = Me.DateTimePicker4.Value.Year
        Dim month As String = Format(Me.DateTimePicker4.Value.Month, "00")
        Dim day As String = Format(Me.DateTimePicker4.Value.Day, "00")
        ' The date is built as year-month-day with two-digit padding, so day 5 of month 3 becomes
        ' "03" and "05" in their places.
        fecha_valoracion = year & "-" & month & "-" & day
        id_not_valoracion = CInt(ComboBox5_1.SelectedValue)
        tag_valor_norravex = TextBox4.Text
        descripcion_valor_norravex = TextBox17.Text
        ' CDec throws on non-numeric text in TextBox23, which stops the handler before the export
        ' runs.
        total_horas = CDec(TextBox23.Text)
        contrato_valoracion = TextBox2.Text
        Dim mensaje As String = "Se va a generar la valoracion de la OT's " & ComboBox5_1.Text

        Dim Exportar As New Exportar(id_asunto_, _auth_id, id_cliente_)
        Exportar.generar_valoracion_norravex()
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim conn3 As New Conexion
        If Not conn3.isOpen() Then
            conn3.abrirConexion()
        End If
        ' An empty ComboBox9 text maps to -1 and the handler returns after closing the connection.
        ' IIf evaluates both branches, so SelectedValue is read even when the text is empty.
        Dim id_valoracion As Integer = IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue)

        If id_valoracion = -1 Then
            conn3.cerrarConexion()
            Exit Sub
        End If


        ' LEFT JOINs the valuation to its highest non-deleted revision, its client contract by
        ' asunto and its order. The valuation row is kept when any of these is missing, and their
        ' columns come back null.
        Dim consulta As String = "SELECT v.nombre, c.contrato, n.n_ot, r.fecha, r.texto, r.revision, n.id_not
        FROM gstpr_prod_valoraciones AS v
        LEFT JOIN gstpr_prod_revision_valoraciones as r on r.id_valoracion=v.id_valoracion and r.revision=(SELECT MAX(revision) FROM gstpr_prod_revision_valoraciones 
        WHERE fecha_eliminacion IS NULL AND id_valoracion= " & id_valoracion & ")
        LEFT JOIN gstpr_prod_contrato_cliente as c on c.id_asunto=v.id_asunto
        LEFT JOIN gstpr_prod_not as n on n.id_not=v.id_not
        WHERE v.fecha_eliminacion IS NULL AND v.id_valoracion = " & id_valoracion

        Dim rs As DataTable

        Dim registros As MySqlConnector.MySqlDataReader

        registros = conn3.consulta(consulta)

        If registros.HasRows = False Then
            registros.Close()
            conn3.cerrarConexion()
            MsgBox("no hay datos que mostrar")
            Exit Sub
        End If

        Dim tag_valoracion As String
        ' These locals shadow the form-level fields of the same names that Button16 sets, so this
        ' handler leaves those fields unchanged.
        Dim fecha_valoracion As String
        Dim contrato_valoracion As String
        Dim numero_ot_valoracion As String
        Dim id_not_valoracion As Integer
        Dim texto As String
        Dim revision As String

        ' If the joins return several rows, for example several contracts for one asunto, each row
        ' overwrites the locals and the last row is exported.
        While registros.Read
            tag_valoracion = registros.Item("nombre").ToString()
            ' A null revision date becomes an empty string; otherwise it is formatted as
            ' dd-MM-yyyy.
            fecha_valoracion = If(IsDBNull(registros.Item("fecha")), "", Format(registros.Item("fecha"), "dd-MM-yyyy"))
            contrato_valoracion = registros.Item("contrato").ToString()
            numero_ot_valoracion = registros.Item("n_ot").ToString()
            ' A valuation without a linked order passes 0 as id_not.
            id_not_valoracion = If(IsDBNull(registros.Item("id_not")), 0, registros.Item("id_not"))
            texto = registros.Item("texto").ToString()
            revision = registros.Item("revision").ToString()
        End While
        registros.Close()
        conn3.cerrarConexion()

        Dim Exportar As New Exportar(id_asunto_, _auth_id, id_cliente_)
        Exportar.generar_TNP_norravex(tag_valoracion, fecha_valoracion, contrato_valoracion, numero_ot_valoracion, texto, revision, id_valoracion, id_not_valoracion)
    End Sub

    ''' <summary>
    ''' Reloads the valuation details, passing -1 when nothing is selected.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        Dim id_valoracion As Integer = IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue)
        actualizar_valoracion(id_valoracion)
    End Sub

    ''' <summary>
    ''' Clears the three TNP fields, then refills them from precargar_tnp for the order in
    ''' ComboBox5_1 and the TNP in ComboBox8. Rows with a null cantidad are skipped, and the last
    ''' remaining row wins.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        Me.TextBox19.ResetText()
        Me.TextBox20.ResetText()
        Me.TextBox24.ResetText()

        Dim dtTNP As DataTable = precargar_tnp(ComboBox5_1.SelectedValue, ComboBox8.SelectedValue)

        Dim frm As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
        Dim cliente As Integer = CInt(frm.GetClasificacionSolvirel())
        Dim divisor As Decimal
        ' The divisor depends on the classification that GetClasificacionSolvirel returns: 16 uses
        ' 50 and any other value uses 30.
        If cliente = 16 Then
            divisor = 50
        Else
            divisor = 30
        End If

        For Each drTNP In dtTNP.Rows
            If Not IsDBNull(drTNP.item("cantidad")) Then
                TextBox19.Text = Format(Decimal.Parse(drTNP.item("cantidad")), "N3")
                ' Amount = precio × cantidad / divisor. For example, precio 12, cantidad 5 and
                ' divisor 30 give 60 / 30 = 2, which the N format shows with two decimals.
                TextBox20.Text = Format(Decimal.Divide(Decimal.Parse(drTNP.item("precio")) * Decimal.Parse(drTNP.item("cantidad")), divisor), "N")
                TextBox24.Text = UCase(drTNP.item("texto"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the clicked grid row into the TNP editor. Column 7 is the id, 2 the description, 4 the
    ''' hours, 5 the amount and 6 the supervisor acceptance text. Header clicks arrive with row
    ''' index -1 and are ignored.
    ''' </summary>
    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        Dim index As Integer = e.RowIndex
        If index < 0 Then Exit Sub

        Dim id_tnp As Integer = DataGridView3.Rows(index).Cells(7).Value
        Dim descripcion_tnp As String = DataGridView3.Rows(index).Cells(2).Value
        Dim horas_tnp As Decimal = DataGridView3.Rows(index).Cells(4).Value
        Dim importe_tnp As Decimal = DataGridView3.Rows(index).Cells(5).Value
        Dim aceptada_supervisor As String = DataGridView3.Rows(index).Cells(6).Value

        ComboBox8.SelectedValue = id_tnp
        TextBox19.Text = horas_tnp
        TextBox20.Text = importe_tnp
        TextBox24.Text = descripcion_tnp

        ' Checks the radio button in Panel3 whose caption equals the acceptance text and unchecks
        ' all others. If no caption matches, every radio button ends up unchecked.
        For Each item As Control In Panel3.Controls
            If TypeOf item Is RadioButton Then
                Dim rdButton As RadioButton = CType(item, RadioButton)
                If rdButton.Text = aceptada_supervisor Then
                    rdButton.Checked = True
                Else
                    rdButton.Checked = False
                End If
            End If
        Next
    End Sub
    Private Sub TextBox24_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24.KeyPress
        ' Only typed characters pass through KeyPress, so this uppercases keyboard input as it is
        ' entered.
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Checked shows the predefined-description list, reloaded from GetConceptosTipo, and enables
    ''' its three edit buttons. Unchecked goes back to the free-text box and disables the buttons.
    ''' </summary>
    Private Sub CheckBox16_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox16.CheckedChanged
        If sender.Checked = True Then
            sender.Text = "Descripción Tipo"

            Dim frm As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
            todosConceptosTipo = frm.GetConceptosTipo()

            ComboBox21.DataSource = todosConceptosTipo
            ComboBox21.DisplayMember = "nombre"
            ComboBox21.ValueMember = "codigo"
            ComboBox21.ResetText()

            ComboBox21.Visible = True
            TextBox8.Visible = False

            Button49.Enabled = True
            Button50.Enabled = True
            Button51.Enabled = True
        Else
            sender.Text = "Descripción"

            ComboBox21.Visible = False
            TextBox8.Visible = True

            Button49.Enabled = False
            Button50.Enabled = False
            Button51.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' accion picks the statement: 1 inserts ComboBox21's text as a new concept for the current
    ''' asunto, 2 soft-deletes the selected concept by setting empleado_eliminar and fecha_eliminar,
    ''' and 3 renames it.
    ''' </summary>
    Private Function descripcion_tipo(ByVal accion As Integer)
        Dim descripcion As String = ComboBox21.Text
        id_concepto = ComboBox21.SelectedValue

        Dim conn As New Conexion
        If Not conn.isOpen Then conn.abrirConexion()

        Dim consulta As String
        If accion = 1 Then
            consulta = "INSERT gstpr_prod_descripciones_tipo (concepto, asunto, empleado_crear, fecha_crear) VALUES ('" & MySqlConnector.MySqlHelper.EscapeString(descripcion) & "', " & id_asunto_ & ", " & _auth_id & ", Now())"
        ElseIf accion = 2 Then
            consulta = "UPDATE gstpr_prod_descripciones_tipo SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_concepto_predefinido = " & id_concepto
        ElseIf accion = 3 Then
            consulta = "UPDATE gstpr_prod_descripciones_tipo SET concepto = '" & MySqlConnector.MySqlHelper.EscapeString(descripcion) & "', empleado_modificar = " & _auth_id & ", fecha_modificar = Now() WHERE id_concepto_predefinido = " & id_concepto
        End If

        Dim confirmada As Boolean = False
        Try
            ' confirmada records that the commit happened, so a failure while reloading the list
            ' afterwards does not try to roll back a committed transaction.
            conn.mytrans = conn.conexion.BeginTransaction
            conn.manipuladorDatos(consulta)
            conn.mytrans.Commit()
            confirmada = True
            conn.cerrarConexion()

            ' The list is reloaded from the database so that inserts, deletions and renames show
            ' up in ComboBox21 right away.
            Dim frm As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
            todosConceptosTipo = frm.GetConceptosTipo()

            ComboBox21.DataSource = todosConceptosTipo
            ComboBox21.DisplayMember = "nombre"
            ComboBox21.ValueMember = "codigo"
            ComboBox21.ResetText()
        Catch ex As Exception
            ' On failure before the commit the transaction is rolled back and the list is left as it was before.
            If Not confirmada Then conn.mytrans.Rollback()
            MsgBox("No se ha podido llevar a cabo la acción: " & ex.Message)
            conn.cerrarConexion()
        End Try
    End Function

    ''' <summary>
    ''' Inserts the text in ComboBox21 as a new predefined description.
    ''' </summary>
    Private Sub Button49_Click(sender As Object, e As EventArgs) Handles Button49.Click
        descripcion_tipo(1)
    End Sub

    ''' <summary>
    ''' Soft-deletes the selected predefined description.
    ''' </summary>
    Private Sub Button50_Click(sender As Object, e As EventArgs) Handles Button50.Click
        descripcion_tipo(2)
    End Sub

    ''' <summary>
    ''' Renames the selected predefined description to the text now in ComboBox21.
    ''' </summary>
    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click
        descripcion_tipo(3)
    End Sub
End Class
