' Opens a form for recording a client's work order (OT). When it loads, it fills its combo boxes
' from lookup queries and preselects the values stored for the matter. A background worker fetches
' the supervisor and activity lists, and its completion event binds them. The service and
' department radio groups turn the checked labels into classification ids and reload the
' price-list lines in ComboBox6. Button3 appends the chosen line with its units as a grid row, and
' Button2 deletes ticked rows. Queries open a Conexion of their own and close it after filling
' their table or when an error is shown.
Imports MySqlConnector

Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps here matters: the lookup tables are bound before any SelectedValue is
    ''' set, and the worker is started last so its lists bind after everything shown synchronously
    ''' is in place.
    ''' </summary>
    Private Sub NOT_Cliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These eight codes are fixed and appear in the order they are added.
        ComboBox19.Items.Add("AD1")
        ComboBox19.Items.Add("M40")
        ComboBox19.Items.Add("M41")
        ComboBox19.Items.Add("M45")
        ComboBox19.Items.Add("M50")
        ComboBox19.Items.Add("M51")
        ComboBox19.Items.Add("M53")
        ComboBox19.Items.Add("M55")

        ' Built from the matter, auth id and client held in the form's fields, so those must be
        ' set before the form loads.
        Dim const_c = New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
        clasificacion_not = const_c.GetClasificacionSolvirel()

        ' Reads the order type stored in the client contract for this matter; a NULL there comes
        ' back as -1, meaning nothing to preselect.
        tipo_not = GetTipoOTCliente()

        todossubasuntos = const_c.GetSubasuntos(id_asunto_)
        ' DataSource, DisplayMember and ValueMember are set before SelectedValue, because
        ' SelectedValue is matched against the "codigo" column and would find nothing earlier.
        ComboBox2.DataSource = todossubasuntos
        ComboBox2.DisplayMember = "nombre"
        ComboBox2.ValueMember = "codigo"
        ComboBox2.SelectedValue = id_subasunto
        ' The LostFocus handler is detached while ComboBox5_1 is bound and given its initial text
        ' or value, and it is only reattached once the remaining fields are filled.
        RemoveHandler ComboBox5_1.LostFocus, AddressOf Me.ComboBox5_1_LostFocus

        todosclasificacion = const_c.Getclasificacion()
        todostipo_not = const_c.Gettipo_not()
        ComboBox1.DataSource = todosclasificacion
        ComboBox1.DisplayMember = "nombre"
        ComboBox1.ValueMember = "codigo"

        ComboBox16.DataSource = todostipo_not
        ComboBox16.DisplayMember = "nombre"
        ComboBox16.ValueMember = "codigo"
        ' A value of -1 means no stored classification or type, so the combo keeps whatever
        ' selection binding gave it.
        If clasificacion_not <> -1 Then
            ComboBox1.SelectedValue = clasificacion_not
        End If
        If tipo_not <> -1 Then
            ComboBox16.SelectedValue = tipo_not
        End If
        todosnot = const_c.GetNot()
        ComboBox5_1.DataSource = todosnot
        ComboBox5_1.DisplayMember = "nombre"
        ComboBox5_1.ValueMember = "codigo"
        ' The text is cleared first so that the branch below decides what shows. When N_ot_ is -1,
        ' the order number is not one of the listed ids and N_ot_texto is shown as typed text.
        ' Otherwise the entry whose "codigo" equals N_ot_ is selected.
        ComboBox5_1.ResetText()

        If N_ot_ = -1 Then
            ComboBox5_1.Text = N_ot_texto
        Else
            ComboBox5_1.SelectedValue = N_ot_
        End If

        TextBox21.Text = cliente_
        TextBox22.Text = asunto_
        TextBox2.Text = contrato_
        cargar_lineas_contrato(ComboBox17, todoslineaContrato)
        AddHandler ComboBox5_1.LostFocus, AddressOf Me.ComboBox5_1_LostFocus
        ' Both pickers start from the first date picker of the Form_Produccion instance.
        DateTimePicker1.Value = Form_Produccion.DateTimePicker1.Value
        DateTimePicker2.Value = Form_Produccion.DateTimePicker1.Value

        ' Only the table loading runs off the UI thread; binding waits for RunWorkerCompleted.
        BackgroundWorkerNOTCliente.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so it only fills the two tables and touches no control. An
    ''' exception thrown here is passed to RunWorkerCompleted as e.Error instead of surfacing here.
    ''' </summary>
    Private Sub BackgroundWorkerNOTCliente_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerNOTCliente.DoWork
        Dim const_c = New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
        todossupervisores = const_c.GetSupervisor()
        todostipo_actividad = const_c.Gettipo_actividad()


    End Sub

    ''' <summary>
    ''' Runs after DoWork finishes. If DoWork failed, the message is shown and ComboBox3 and
    ''' ComboBox7 stay unbound.
    ''' </summary>
    Private Sub BackgroundWorkerNOTCliente_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerNOTCliente.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Exit Sub
        End If
        ComboBox3.DataSource = todossupervisores
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"
        ComboBox3.ResetText()
        ' Mono keeps the first item selected when the text is reset (.NET clears the selection), and
        ' the first OT chosen, whose supervisor or activity is that item, would show them blank.
        ComboBox3.SelectedIndex = -1

        ComboBox7.DataSource = todostipo_actividad
        ComboBox7.DisplayMember = "nombre"
        ComboBox7.ValueMember = "codigo"
        ' Same reset as for ComboBox3, so no activity appears chosen until the user or an OT
        ' selection sets one.
        ComboBox7.ResetText()
        ComboBox7.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The loop keeps the value from the last row read. Because salida is a String, an id or the -1
    ''' for NULL is returned as text, and the function returns Nothing when the matter has no
    ''' contract row.
    ''' </summary>
    Function GetTipoOTCliente()
        Dim conex As New Conexion()
        Dim tipo_ot As MySqlDataReader

        Dim salida As String = Nothing
        If Not conex.isOpen() Then conex.abrirConexion()
        Dim sql As String = "SELECT id_tipo_not FROM gstpr_prod_contrato_cliente WHERE id_asunto = " & id_asunto_
        Dim da2 As New MySqlDataAdapter(sql, conex.conexion)
        tipo_ot = conex.consulta(sql)
        While tipo_ot.Read
            If (IsDBNull(tipo_ot("id_tipo_not"))) Then
                salida = -1
            Else
                salida = tipo_ot("id_tipo_not")
            End If

        End While
        tipo_ot.Close()
        conex.cerrarConexion()
        Return salida
    End Function

    ''' <summary>
    ''' Fills tbl with the client's supervisors, showing cod_supervisor and using id_supervisor as
    ''' the value, then binds it to the given combo with its text cleared.
    ''' </summary>
    Private Sub cargar_supervisor(ByVal sender As ComboBox, ByVal tbl As DataTable)

        Dim conex As New Conexion()
        If Not conex.isOpen() Then conex.abrirConexion()
        Try
            Dim sql As String = "SELECT cod_supervisor AS nombre, id_supervisor AS codigo FROM gstpr_prod_supervisores WHERE id_cliente= @id_cliente"
            Dim da2 As New MySqlDataAdapter(sql, conex.conexion)
            da2.SelectCommand.Parameters.AddWithValue("@id_cliente", id_cliente_)

            ' Fill adds rows to what the table already holds, so clearing first makes a repeated
            ' call replace the list instead of duplicating it.
            tbl.Clear()
            da2.Fill(tbl)
            conex.cerrarConexion()
            With sender
                .DataSource = tbl
                .DisplayMember = "nombre"
                .ValueMember = "codigo"
                .ResetText()
            End With
            conex.cerrarConexion()
        Catch ex As Exception
            conex.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)

        End Try


    End Sub


    ''' <summary>
    ''' Each line is shown as "linea - descripcion", so a line "3.1" described "Poda" reads "3.1 -
    ''' Poda", and its value is id_preciario. The condition on ct.id_cliente in WHERE drops price
    ''' lines that have no contract row for this client.
    ''' </summary>
    Private Sub cargar_lineas_contrato(ByVal sender As ComboBox, tbl As DataTable)


        Dim conex As New Conexion()
        If Not conex.isOpen() Then conex.abrirConexion()

        Try
            Dim sql As String = "SELECT CONCAT(pr.linea, ' - ', pr.descripcion) AS descripcion, pr.id_preciario FROM gstpr_prod_preciario AS pr 
            LEFT JOIN gstpr_prod_contrato_cliente AS ct ON ct.id_asunto=pr.id_asunto
            WHERE pr.id_asunto = @id_asunto AND ct.id_cliente = @id_cliente"
            Dim da2 As New MySqlDataAdapter(sql, conex.conexion)
            da2.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)
            da2.SelectCommand.Parameters.AddWithValue("@id_cliente", id_cliente_)

            ' Clearing first makes a repeated call replace the rows instead of appending to them.
            tbl.Clear()
            da2.Fill(tbl)
            conex.cerrarConexion()
            With sender
                .DataSource = tbl
                .DisplayMember = "descripcion"
                .ValueMember = "id_preciario"
                .ResetText()
            End With

        Catch ex As Exception
            conex.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)

        End Try


    End Sub


    ''' <summary>
    ''' Lists the matter's orders that have no deletion date, showing n_ot with id_not as the value.
    ''' Unlike the other loaders it does not reset the text, so binding's default selection stays.
    ''' </summary>
    Private Sub cargar_not(ByVal sender As ComboBox)
        Dim conex As New Conexion()
        If Not conex.isOpen() Then conex.abrirConexion()
        Try
            Dim sql As String = "SELECT nt.id_not, nt.n_ot FROM gstpr_prod_not AS nt WHERE nt.fecha_eliminacion IS NULL AND nt.id_asunto = @id_asunto"
            Dim da2 As New MySqlDataAdapter(sql, conex.conexion)
            da2.SelectCommand.Parameters.AddWithValue("@id_asunto", CStr(id_asunto_))

            ' tabla2 is a shared field, so each call empties and refills the same table bound to
            ' the combo.
            tabla2.Clear()
            da2.Fill(tabla2)
            conex.cerrarConexion()
            With sender
                .DataSource = tabla2
                .DisplayMember = "n_ot"
                .ValueMember = "id_not"
            End With

        Catch ex As Exception
            conex.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)

        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button losing its check and for the one gaining it, so
    ''' this can run more than once per click. It reads the checked buttons of both groups rather
    ''' than using sender.
    ''' </summary>
    Public Sub clickrbuttonServicios(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton17.CheckedChanged, RadioButton16.CheckedChanged, RadioButton5.CheckedChanged, RadioButton4.CheckedChanged, RadioButton3.CheckedChanged
        Dim conex As New Conexion()
        Dim result As MySqlDataReader

        If Not conex.isOpen() Then conex.abrirConexion()
        Try
            ' The service comes from GroupBox2 and the department from GroupBox3. Nothing is
            ' loaded until a department is checked.
            Dim selectedButton As RadioButton = GroupBox2.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim selectedDeptartamento As RadioButton = GroupBox3.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim servicio_ As String = selectedButton.Text
            If (IsNothing(selectedDeptartamento)) Then

            Else
                Dim departamento_ As String = selectedDeptartamento.Text
                Dim departamento_dorranix As Integer
                ' Turns the department label into its classification id. The loop keeps the last
                ' row's id, and with no match the Integer stays 0, which then selects only price
                ' lines stored with 0.
                Dim consulta_deptos As String = "SELECT id_clasificacion FROM gstpr_prod_clasificaciones_basicas WHERE titulo= 'Departamento' AND elemento= '" & departamento_ & "'"
                result = conex.consulta(consulta_deptos)
                While result.Read
                    departamento_dorranix = result("id_clasificacion")
                End While
                result.Close()
                Dim servicio_dorranix As Integer
                ' Same lookup for the service label, with the same last-row and 0 rules.
                Dim consulta_servs As String = "SELECT id_clasificacion FROM gstpr_prod_clasificaciones_basicas WHERE titulo= 'Servicio' AND elemento= '" & servicio_ & "'"
                result = conex.consulta(consulta_servs)

                While result.Read
                    servicio_dorranix = result("id_clasificacion")

                End While
                result.Close()

                ' Only lines matching both ids and the current matter are offered.
                Dim sql_prec As String = "SELECT pr.linea, pr.id_preciario FROM gstpr_prod_preciario AS pr 
            WHERE pr.servicio_dorranix = @servicio AND pr.departamento_dorranix = @departamento AND pr.id_asunto = @id_asunto"
                Dim da3 As New MySqlDataAdapter(sql_prec, conex.conexion)
                da3.SelectCommand.Parameters.AddWithValue("@servicio", servicio_dorranix)
                da3.SelectCommand.Parameters.AddWithValue("@departamento", departamento_dorranix)
                da3.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)
                tabla3.Clear()
                da3.Fill(tabla3)
                conex.cerrarConexion()

                ' The text is cleared so that no line appears chosen after the list changes.
                With ComboBox6
                    .DataSource = tabla3
                    .DisplayMember = "linea"
                    .ValueMember = "id_preciario"
                    .ResetText()
                End With
            End If
        Catch ex As Exception
            conex.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try

    End Sub


    ''' <summary>
    ''' Does the same price-line reload as clickrbuttonServicios, but for the department buttons;
    ''' the query runs only when both groups have a checked button.
    ''' </summary>
    Public Sub clickrbuttonDepartamentos(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton12.CheckedChanged, RadioButton13.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged
        Dim conex As New Conexion()
        Dim result As MySqlDataReader

        If Not conex.isOpen() Then conex.abrirConexion()
        Try

            Dim selectedButton As RadioButton = GroupBox2.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim selectedDeptartamento As RadioButton = GroupBox3.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim departamento_ As String = selectedDeptartamento.Text
            If (IsNothing(selectedDeptartamento)) OrElse IsNothing(selectedButton) Then

            Else
                Dim servicio_ As String = selectedButton.Text
                Dim departamento_dorranix As Integer

                Dim consulta_deptos As String = "SELECT id_clasificacion FROM gstpr_prod_clasificaciones_basicas WHERE titulo= 'Departamento' AND elemento= '" & departamento_ & "'"
                result = conex.consulta(consulta_deptos)
                While result.Read
                    departamento_dorranix = result("id_clasificacion")
                End While
                result.Close()
                Dim servicio_dorranix As Integer

                Dim consulta_servs As String = "SELECT id_clasificacion FROM gstpr_prod_clasificaciones_basicas WHERE titulo= 'Servicio' AND elemento= '" & servicio_ & "'"
                result = conex.consulta(consulta_servs)

                While result.Read
                    servicio_dorranix = result("id_clasificacion")
                End While
                result.Close()

                Dim sql_prec As String = "SELECT pr.linea, pr.id_preciario FROM gstpr_prod_preciario AS pr 
            WHERE pr.servicio_dorranix = @servicio AND pr.departamento_dorranix = @departamento AND pr.id_asunto = @id_asunto"
                Dim da3 As New MySqlDataAdapter(sql_prec, conex.conexion)
                da3.SelectCommand.Parameters.AddWithValue("@servicio", servicio_dorranix)
                da3.SelectCommand.Parameters.AddWithValue("@departamento", departamento_dorranix)
                da3.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)
                tabla3.Clear()
                da3.Fill(tabla3)
                conex.cerrarConexion()

                With ComboBox6
                    .DataSource = tabla3
                    .DisplayMember = "linea"
                    .ValueMember = "id_preciario"
                    .ResetText()
                End With
            End If
        Catch ex As Exception
            conex.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' A row is added only when a price line and a units value are both present. Its cells hold an
    ''' unticked box, the line text, the units as typed, and the id_preciario of the selected line.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            If ComboBox6.Text = "" Or TextBox5.Text = "" Then

            Else
                Dim actividad As String = ComboBox6.Text
                Dim unidad As String = TextBox5.Text
                Dim codigo_preciario As Integer = ComboBox6.SelectedValue  'id
                DataGridView1.Rows.Add(
                False,
                actividad,
                unidad,
                codigo_preciario)
                ' This keeps the grid without a blank entry row, so rows come only from this
                ' button.
                DataGridView1.AllowUserToAddRows = False

            End If
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)

        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row whose first cell, the tick box, is True.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Iterates over a copied list, because removing rows from the live collection during
            ' For Each would break the enumeration.
            For Each myr In DataGridView1.Rows.Cast(Of DataGridViewRow)().ToList()
                If myr.Cells(0).Value = True Then
                    DataGridView1.Rows.Remove(myr)
                End If
            Next

        Catch ex As Exception

            MsgBox("Error numero: " & Err.Number & " " & Err.Description)

        End Try
    End Sub


End Class
