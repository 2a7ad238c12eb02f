Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization
Imports MySqlConnector

Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces every selected forecast row: each one is soft-deleted, and a new row is inserted
    ''' with the current values of the form.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim conn As New Conexion
        If conn.isOpen = False Then
            conn.abrirConexion()
        End If

        Try
            ' The form values are re-read for each row but are the same every time. Selecting
            ' three rows therefore produces three identical new rows.
            For Each row As DataGridViewRow In DataGridView2.Rows
                Dim id_asunto As Integer = id_asunto_
                Dim linea As Integer = ComboBox17.SelectedValue
                Dim cantidad As String = TextBox11.Text
                Dim fecha As Date = DateTimePicker1.Value
                n_ot = ComboBox5_1.SelectedValue
                If row.Selected Then
                    ' Column 5 of DataGridView2 holds id_previsto_a_fin, the key used for the soft
                    ' delete.
                    Dim id As Long = row.Cells(5).Value
                    Dim query As String = "UPDATE gstpr_prod_previsto_a_fin SET fecha_eliminacion= Now(), empleado_eliminacion= " & _auth_id & " WHERE id_previsto_a_fin = " & id
                    conn.manipuladorDatos(query)
                    ' The comma is swapped for a dot and the value is parsed with the invariant
                    ' culture, so "2,75" is written as 2.75. Text that does not parse throws and
                    ' is reported by the catch.
                    query = "INSERT INTO gstpr_prod_previsto_a_fin (asunto, linea, cantidad, fecha, id_not)
        VALUES (" & id_asunto & ", " & linea & ", " & Decimal.Parse(cantidad.Replace(",", "."), NumberStyles.Number, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture) & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & n_ot & ")"
                    conn.manipuladorDatos(query)
                End If
            Next
            ' The connection stays open for the whole loop and is closed once. The grid is then
            ' reloaded so the replaced rows show their new values.
            conn.cerrarConexion()
            actualizar_previsto_a_fin()
        Catch ex As Exception
            conn.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Soft-deletes every selected forecast row by stamping the deletion date and _auth_id, then
    ''' reloads the grid.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim conn As New Conexion
        If conn.isOpen = False Then
            conn.abrirConexion()
        End If

        Try
            Dim fecha As Date = DateTimePicker1.Value
            For Each row As DataGridViewRow In DataGridView2.Rows
                If row.Selected Then
                    ' The id is read from grid column 5, the same column the replace handler uses.
                    Dim id As Long = row.Cells(5).Value
                    Dim query As String = "UPDATE gstpr_prod_previsto_a_fin SET fecha_eliminacion= Now(), empleado_eliminacion= " & _auth_id & " WHERE id_previsto_a_fin = " & id
                    conn.manipuladorDatos(query)
                End If
            Next
            conn.cerrarConexion()
            actualizar_previsto_a_fin()
        Catch ex As Exception
            conn.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new revision of the current OT. The handler reads the highest orden for the same
    ''' OT text and matter, asks for confirmation, inserts a full copy of the form as orden + 1,
    ''' then reloads ComboBox5_1 and selects the new row.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim conn As New Conexion
        If conn.isOpen = False Then
            conn.abrirConexion()
        End If
        Try
            Dim perido As Integer = Convert.ToInt32(NumericUpDown1.Value)
            Dim year As String = DateTimePicker3.Value.Year
            Dim month As String = Format(DateTimePicker3.Value.Month, "00")
            Dim day As String = Format(DateTimePicker3.Value.Day, "00")
            Dim fecha_entrada As String
            Dim fecha As String = year & "-" & month & "-" & day
            ' As in the modify handler, 2000-01-01 means "no completion date" and is sent as an
            ' unquoted Null.
            If (fecha = "2000-01-01") Then
                fecha_entrada = "Null"
            Else
                fecha_entrada = "'" & year & "-" & month & "-" & day & "'"
            End If
            ' An empty amount becomes 0; any other entry is parsed with the current culture and
            ' written with a dot and two decimals.
            Dim importe As String = Decimal.Parse(IIf(TextBox12.Text = "", "0", TextBox12.Text)).ToString("0.00", CultureInfo.InvariantCulture)
            Dim n_ot_text As String = MySqlHelper.EscapeString(ComboBox5_1.Text)
            ' This local n_ot is overwritten below with the highest existing orden.
            Dim n_ot As Integer = Int32.Parse(TextBox1.Text)
            Dim fecha_inicio_prevista As Date = DateTimePicker1.Value
            ' When CheckBox1 is unchecked, the text "2000-01-01" is converted to a Date. That
            ' value is compared below to decide whether fecha_fin is Null.
            Dim fecha_fin_prevista As Date = IIf(CheckBox1.Checked = True, DateTimePicker2.Value, "2000-01-01")
            Dim cliente_solvirel As Integer = id_cliente_
            Dim asunto_solvirel As Integer = id_asunto_
            Dim subasunto As Integer = IIf(ComboBox2.Text = "", 0, ComboBox2.SelectedValue)
            ' An empty classification combo falls back to the fixed id 14.
            Dim linea As Integer = IIf(ComboBox1.Text = "", 14, ComboBox1.SelectedValue)
            Dim numero_contrato As String = TextBox3.Text
            Dim seguimiento As String = MySqlHelper.EscapeString(TextBox2.Text)
            ' The "x" markers follow the same rule as in the modify handler: they become Null when
            ' the INSERT is built.
            Dim texto_vario As String = IIf(TextBox14.Text = "", "x", MySqlHelper.EscapeString(TextBox14.Text))
            Dim certificacion As String = Nothing
            If TextBox8.Visible = True Then
                certificacion = IIf(TextBox8.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox8.Text) & "'")
            ElseIf ComboBox21.Visible = True Then
                certificacion = IIf(ComboBox21.Text = "", "Null", "'" & MySqlHelper.EscapeString(ComboBox21.Text) & "'")
            End If

            Dim cliente_solvirel_oculto As String = IIf(TextBox9.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox9.Text) & "'")
            Dim numero_subasunto As String = IIf(TextBox13.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox13.Text) & "'")
            Dim descripcion_trabajo As String = IIf(TextBox10.Text = "", "x", MySqlHelper.EscapeString(TextBox10.Text))
            Dim instalacion_sistema_dorranix As String = IIf(TextBox15.Text = "", "x", MySqlHelper.EscapeString(TextBox15.Text))
            Dim puesto_trabajo_responsable_dorranix As Integer = ComboBox16.SelectedValue
            Dim proyecto As String = Nothing
            Dim tipo_actividad As String = Nothing
            Dim descripcion As String = Nothing
            Dim objeto_compra As String = Nothing
            Dim tipo_obra_dorranix As String = Nothing
            Dim gr_planificacion_dorranix As String = Nothing
            Dim servicio_dorranix As Integer = 0
            Dim num_horas_previstas As Integer = 0
            Dim planificacion_dorranix As Integer = 0
            Dim num_proyecto As Integer = 0
            Dim cl_actividad_dorranix As Integer = 0
            Dim actividad_dorranix As Integer = 0

            If TabPage1.Enabled = True Then
                proyecto = MySqlHelper.EscapeString(TextBox4.Text)
                ' DBNull selections become -1. The check below treats both -1 and 0 as "not
                ' entered".
                cl_actividad_dorranix = IIf(IsDBNull(ComboBox7.SelectedValue), -1, ComboBox7.SelectedValue)
                actividad_dorranix = IIf(IsDBNull(ComboBox3.SelectedValue), -1, ComboBox3.SelectedValue)
                tipo_actividad = IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue)
                descripcion = TextBox6.Text
                objeto_compra = MySqlHelper.EscapeString(TextBox7.Text)
                tipo_obra_dorranix = Nothing
                gr_planificacion_dorranix = Nothing
                servicio_dorranix = 0
                num_horas_previstas = 0
                planificacion_dorranix = 0
                num_proyecto = 0

                ' A missing supervisor or sub-matter stops the handler after closing the
                ' connection, but only when the first tab is the enabled one.
                If actividad_dorranix = -1 Or actividad_dorranix = 0 Then
                    MsgBox("No ha introducido supervisor")
                    conn.cerrarConexion()
                    Exit Sub
                End If
                If subasunto = -1 Or subasunto = 0 Then
                    MsgBox("No ha introducido subasunto")
                    conn.cerrarConexion()
                    Exit Sub
                End If

            ElseIf TabPage2.Enabled = True Then
                ' If no radio button in a group is checked, these variables are Nothing and the
                ' .Text reads throw into the catch.
                Dim tipo_obra_enaagas_ACTV As RadioButton = GroupBox2.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                Dim cl_actividad As RadioButton = GroupBox3.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                Dim gr_planificacion As RadioButton = GroupBox4.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                tipo_obra_dorranix = tipo_obra_enaagas_ACTV.Text
                servicio_dorranix = ComboBox10.SelectedValue
                num_horas_previstas = ComboBox12.SelectedValue
                actividad_dorranix = IIf(IsDBNull(ComboBox13.SelectedValue), 0, ComboBox13.SelectedValue)
                num_proyecto = ComboBox11.SelectedValue
                proyecto = Nothing
                tipo_actividad = IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue)
                descripcion = Nothing
                objeto_compra = Nothing

                ' The three lookups turn radio captions into ids, keeping the last matching row.
                ' Order id goes to Servicio_dorranix, activity id to tipo_actividad and planning
                ' id to gr_planificacion_dorranix, the same columns the modify handler fills.
                Dim id_cl_orden_ As String = "SELECT id_cl_orden FROM gstpr_dorranix_cl_orden WHERE cl_orden = '" & MySqlHelper.EscapeString(tipo_obra_enaagas_ACTV.Text) & "'"
                Dim reader2 As MySqlDataReader = conn.consulta(id_cl_orden_)
                While reader2.Read
                    gr_planificacion_dorranix = reader2("id_cl_orden")
                End While
                reader2.Close()
                Dim id_cl_actividad As String = "SELECT id_cl_actividad FROM gstpr_dorranix_cl_actividad WHERE cl_actividad = '" & MySqlHelper.EscapeString(cl_actividad.Text) & "'"
                Dim reader3 As MySqlDataReader = conn.consulta(id_cl_actividad)
                While reader3.Read
                    cl_actividad_dorranix = reader3("id_cl_actividad")

                End While
                reader3.Close()
                Dim id_gr_planificacion As String = "SELECT id_gr_planificacion FROM gstpr_dorranix_gr_planificacion WHERE gr_planificacion = '" & MySqlHelper.EscapeString(gr_planificacion.Text) & "'"
                Dim reader4 As MySqlDataReader = conn.consulta(id_gr_planificacion)
                While reader4.Read
                    planificacion_dorranix = reader4("id_gr_planificacion")

                End While
                reader4.Close()
                conn.cerrarConexion()
            End If
            ' The connection may have been closed by the second-tab branch, so it is reopened
            ' before reading the revision number.
            If conn.isOpen = False Then
                conn.abrirConexion()
            End If

            ' MAX(orden) covers only active rows with the same OT text and matter. With no such
            ' rows MAX is NULL, which gives 0 and makes the new revision 1; with revisions 0, 1
            ' and 2 the new one is 3.
            Dim sql_maximo As String = "SELECT id_not, MAX(orden) as orden FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot= '" & MySqlHelper.EscapeString(ComboBox5_1.Text) & "' AND id_asunto = " & id_asunto_
            Dim reader As MySqlDataReader = conn.consulta(sql_maximo)

            While reader.Read
                If IsDBNull(reader("orden")) Then
                    n_ot = 0
                Else
                    ' Val converts the returned value to a number before CInt narrows it.
                    n_ot = CInt(Val(reader("orden")))
                End If
            End While
            reader.Close()
            conn.cerrarConexion()
            Dim fecha_fin_prev As String
            ' The Date is compared against the marker text; only the marker date produces Null.
            If fecha_fin_prevista <> "2000-01-01" Then
                fecha_fin_prev = " STR_TO_DATE('" & fecha_fin_prevista.ToShortDateString & "', '%d/%m/%Y')"
            Else
                fecha_fin_prev = "Null"
            End If
            ' Only a Yes answer writes anything. No or Cancel leave the database unchanged, and
            ' the connection is already closed.
            If (MsgBox("Va a crear la revision " & n_ot + 1 & " , es correcto?", MsgBoxStyle.YesNoCancel, "NUEVA OT")) = vbYes Then
                ' not_nueva is the OT text joined to the revision number, for example "123-3".
                n_ot = n_ot + 1
                Dim fecha_actual As DateTime = Now
                If conn.isOpen = False Then
                    conn.abrirConexion()
                End If
                ' Values are matched to columns by position, and several variable names differ
                ' from their columns. For example, proyecto fills tag, actividad_dorranix fills
                ' id_supervisor, linea fills clasificacion_solvirel, certificacion fills
                ' descripcion, cliente_solvirel_oculto fills descripcion_trabajos,
                ' descripcion_trabajo fills certificacion, texto_vario fills acta and
                ' numero_subasunto fills observaciones. Each text box therefore feeds the same
                ' column it does in the modify handler.
                Dim sql_insert As String = "INSERT INTO gstpr_prod_not (n_ot, orden, not_nueva, fecha, fecha_fin, tag, id_asunto, contrato, id_supervisor, clasificacion_solvirel, id_subasunto, id_proyecto, descripcion, descripcion_trabajos, tipo_actividad, vario, certificacion, gr_planificacion_dorranix, id_tipo_not, instalacion_sistema_dorranix, Puesto_trabajo_responsable_dorranix, Servicio_dorranix, fecha_creacion, id_empleado_creacion, horas_previstas, fecha_finalizacion, importe_previsto, acta, estado_norravex, observaciones)
        VALUES ('" & n_ot_text & "', " & n_ot & ", '" & n_ot_text & "-" & n_ot & "', STR_TO_DATE('" & fecha_inicio_prevista.ToShortDateString & "', '%d/%m/%Y'), " & fecha_fin_prev & ", '" & proyecto & "', " & asunto_solvirel & ", '" & seguimiento & "', " & actividad_dorranix & ", '" & linea & "', " & subasunto & ", " & (IIf(tipo_actividad = -1, "Null", tipo_actividad)) & ", " & certificacion & ", " & cliente_solvirel_oculto & ", " & cl_actividad_dorranix & ", '" & objeto_compra & "', " & (IIf(descripcion_trabajo = "x", "Null", "'" & descripcion_trabajo & "'")) & ", '" & planificacion_dorranix & "', " & puesto_trabajo_responsable_dorranix & ", '" & num_proyecto & "', " & num_horas_previstas & ", '" & gr_planificacion_dorranix & "', Now(), " & _auth_id & ", " & perido & ", " & fecha_entrada & ", " & importe & ", " & (IIf(texto_vario = "x", "Null", "'" & texto_vario & "'")) & ", " & (IIf(instalacion_sistema_dorranix = "x", "Null", "'" & instalacion_sistema_dorranix & "'")) & ", " & numero_subasunto & ")"
                conn.manipuladorDatos(sql_insert)
                ' The new row's id is read before the connection is closed.
                Dim ultimo_n_not As Integer = CInt(conn.ultimo_id("gstpr_prod_not"))
                conn.cerrarConexion()
                ' The combo is reloaded first so that the new id is in its list before it is
                ' selected.
                cargar_not(ComboBox5_1)
                ComboBox5_1.SelectedValue = ultimo_n_not
                actualizar_not_form_produccion = 1
                MsgBox("La OT se ha creado correctamente")

            End If
        Catch ex As Exception
            conn.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try
    End Sub

End Class
