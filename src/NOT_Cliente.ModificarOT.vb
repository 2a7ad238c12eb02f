Imports MySqlConnector
Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collects every field of the form and rewrites the OT selected in ComboBox5_1 with a single
    ''' UPDATE built by string concatenation. Each optional text value becomes either the unquoted
    ''' word Null or a quoted, escaped literal, so the SQL stores a real NULL instead of an empty
    ''' string.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        ' A new Conexion is created on each click. It is opened only when needed, closed after the
        ' lookups and again after the UPDATE, and also closed by the catch block.
        Dim c As New Conexion
        Dim reader As MySqlDataReader
        Try
            Dim horas_previstas As Integer = Convert.ToInt32(NumericUpDown1.Value)
            Dim funcional As String = DateTimePicker3.Value.Year
            Dim mes As String = Format(DateTimePicker3.Value.Month, "00")
            Dim dia As String = Format(DateTimePicker3.Value.Day, "00")
            ' The date 2000-01-01 in DateTimePicker3 means "no completion date" and is written as
            ' an unquoted Null. Any other date becomes a quoted yyyy-MM-dd literal; for example,
            ' month 7 and day 4 are padded to "07" and "04" by the Format calls above.
            Dim fecha_fun As String = IIf(funcional & "-" & mes & "-" & dia = "2000-01-01", "Null", "'" & funcional & "-" & mes & "-" & dia & "'")
            ' An empty amount becomes "0". The text is parsed with the current culture and written
            ' with two decimals and a dot, so "12,5" on a comma-decimal system becomes 12.50 in
            ' the SQL.
            Dim importe_previsto As String = Decimal.Parse(IIf(TextBox12.Text = "", "0", TextBox12.Text)).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            Dim tag = ComboBox5_1.Text
            Dim n_ot As Integer = TextBox1.Text
            Dim fecha = DateTimePicker1.Value
            Dim fecha_fin = DateTimePicker2.Value
            Dim cliente As Integer = id_cliente_
            Dim asunto As Integer = id_asunto_
            ' An empty sub-matter combo is stored as 0 instead of reading SelectedValue.
            Dim subasunto As Integer = IIf(ComboBox2.Text = "", 0, ComboBox2.SelectedValue)
            ' An empty classification combo falls back to the fixed id 14.
            Dim clasificación As Integer = IIf(ComboBox1.Text = "", 14, ComboBox1.SelectedValue)
            Dim proyecto As String = TextBox3.Text
            Dim contrato As String = MySqlHelper.EscapeString(TextBox2.Text)

            Dim descripcion As String
            ' The description is taken from whichever of TextBox8 or ComboBox21 is visible, and
            ' TextBox8 wins if both are visible.
            If TextBox8.Visible Then
                descripcion = IIf(TextBox8.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox8.Text) & "'")
            ElseIf ComboBox21.Visible Then
                descripcion = IIf(ComboBox21.Text = "", "Null", "'" & MySqlHelper.EscapeString(ComboBox21.Text) & "'")
            End If

            Dim descripciontrabajos As String = IIf(TextBox9.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox9.Text) & "'")
            Dim observaciones As String = IIf(TextBox13.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox13.Text) & "'")

            ' These three fields use "x" as an internal empty marker, which the UPDATE turns into
            ' Null. Text that is exactly "x" is therefore also stored as Null.
            Dim certificacion As String = IIf(TextBox10.Text = "", "x", MySqlHelper.EscapeString(TextBox10.Text))
            Dim estado_norravex As String = IIf(TextBox15.Text = "", "x", MySqlHelper.EscapeString(TextBox15.Text))
            Dim acta As String = IIf(TextBox14.Text = "", "x", MySqlHelper.EscapeString(TextBox14.Text))
            ' The ComboBox16 value is written to id_tipo_not.
            Dim id_not_The_sql As Integer = ComboBox16.SelectedValue

            ' These defaults are kept for the fields of the tab that is not enabled, so the UPDATE
            ' overwrites those columns with empty or zero values.
            Dim supervisor As String = Nothing
            Dim actividad As Integer = 0
            Dim planificacion As String = Nothing
            Dim id_proyecto As String = Nothing
            Dim varios As String = Nothing
            Dim Servicio As String = Nothing
            Dim cl_orden As String = Nothing
            Dim servicio_dorranix As String = Nothing

            Dim id_cl_orden As Integer = 0
            Dim id_cl_actividad As Integer = 0
            Dim id_gr_planificacion As Integer = 0
            Dim id_cl_actividad_Dorranix As Integer = 0

            'Solvirel
            If TabPage1.Enabled Then
                ' With the first tab enabled, its controls fill the variables. In the UPDATE,
                ' supervisor goes to the tag column and planificacion goes to id_supervisor.
                supervisor = MySqlHelper.EscapeString(TextBox4.Text)
                actividad = ComboBox7.SelectedValue
                planificacion = IIf(IsDBNull(ComboBox3.SelectedValue), 0, ComboBox3.SelectedValue)
                ' -1 marks "no project" and is turned into Null when the UPDATE is built.
                id_proyecto = IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue)
                varios = TextBox6.Text
                Servicio = MySqlHelper.EscapeString(TextBox7.Text)
                cl_orden = Nothing
                servicio_dorranix = Nothing
                id_cl_orden = 0
                id_cl_actividad = 0
                id_gr_planificacion = 0
                id_cl_actividad_Dorranix = 0
                'Dorranix
            ElseIf TabPage2.Enabled Then
                ' FirstOrDefault returns Nothing when no radio button in the group is checked. The
                ' .Text reads below then throw, and the catch shows the error.
                Dim radioButton_clorden = GroupBox2.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                Dim radioButton_clactividad = GroupBox3.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                Dim radioButton_grplanificacion = GroupBox4.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

                cl_orden = radioButton_clorden.Text
                id_cl_orden = ComboBox10.SelectedValue
                id_cl_actividad = ComboBox12.SelectedValue
                planificacion = IIf(IsDBNull(ComboBox13.SelectedValue), 0, ComboBox13.SelectedValue)
                id_cl_actividad_Dorranix = ComboBox11.SelectedValue

                supervisor = Nothing
                id_proyecto = IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue)
                varios = Nothing
                Servicio = Nothing

                If Not c.isOpen Then
                    c.abrirConexion()
                End If
                ' Each lookup converts the checked radio button's caption into its id. If several
                ' rows match, the loop keeps the last one; if none match, the variable keeps its
                ' default of Nothing or 0.
                Dim consulta1 = "SELECT id_cl_orden FROM gstpr_dorranix_cl_orden WHERE cl_orden = '" & radioButton_clorden.Text & "'"
                reader = c.consulta(consulta1)
                Do While reader.Read()
                    servicio_dorranix = reader.Item("id_cl_orden")
                Loop
                reader.Close()
                Dim consulta2 = "SELECT id_cl_actividad FROM gstpr_dorranix_cl_actividad WHERE cl_actividad = '" & radioButton_clactividad.Text & "'"
                reader = c.consulta(consulta2)
                Do While reader.Read()
                    actividad = reader.Item("id_cl_actividad")
                Loop
                reader.Close()

                Dim consulta3 = "SELECT id_gr_planificacion FROM gstpr_dorranix_gr_planificacion WHERE gr_planificacion = '" & radioButton_grplanificacion.Text & "'"
                reader = c.consulta(consulta3)
                Do While reader.Read()
                    id_gr_planificacion = reader.Item("id_gr_planificacion")
                Loop
                reader.Close()
                ' The connection is closed after the lookups and reopened further down for the
                ' UPDATE.
                c.cerrarConexion()
            End If

            ' fecha_fin_oculta is a form-level value; Null leaves the end date empty. Otherwise it
            ' is replaced by a STR_TO_DATE expression. That expression parses the current
            ' culture's short date with '%d/%m/%Y', so it only matches when the short date pattern
            ' is day/month/year.
            If fecha_fin_oculta <> "Null" Then
                fecha_fin_oculta = " STR_TO_DATE('" & fecha_fin.ToShortDateString & "', '%d/%m/%Y')"
            End If
            If Not c.isOpen Then
                c.abrirConexion()
            End If

            ' The WHERE clause limits the change to the selected id_not and skips rows that are
            ' already soft-deleted. An id_proyecto of -1 becomes Null here.
            Dim sql As String = "UPDATE gstpr_prod_not SET fecha = STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), fecha_fin = " & fecha_fin_oculta & ", tag = '" & supervisor &
                "', fecha_finalizacion = " & fecha_fun & ", importe_previsto = " & importe_previsto & ", id_asunto = " & asunto & ", contrato = '" & contrato & "', id_supervisor = " & planificacion & ", clasificacion_solvirel = '" & clasificación &
                "', id_subasunto = " & subasunto & ", id_proyecto = " & IIf(id_proyecto = -1, "Null", id_proyecto) & ", descripcion = " & descripcion & ", descripcion_trabajos = " & descripciontrabajos & ", tipo_actividad = " & actividad &
                ", vario = '" & Servicio & "', certificacion = " & IIf(certificacion = "x", "Null", "'" & certificacion & "'") & ", estado_norravex = " & IIf(estado_norravex = "x", "Null", "'" & estado_norravex & "'") &
                ", acta = " & IIf(acta = "x", "Null", "'" & acta & "'") & ", gr_planificacion_dorranix ='" & id_gr_planificacion & "', id_tipo_not = " & id_not_The_sql & ", instalacion_sistema_dorranix = '" & id_cl_actividad_Dorranix &
                "', Puesto_trabajo_responsable_dorranix = " & id_cl_actividad & ", Servicio_dorranix = '" & servicio_dorranix & "', horas_previstas = " & horas_previstas & ", observaciones = " & observaciones &
                " WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5_1.SelectedValue

            c.manipuladorDatos(sql)
            c.cerrarConexion()
            MsgBox("La OT ha sido modificada")

        Catch ex As Exception
            c.cerrarConexion()
            ' Err.Number and Err.Description report the exception caught above through the Visual
            ' Basic Err object.
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Soft-deletes the selected OT by stamping fecha_eliminacion and the deleting employee
    ''' _auth_id. Rows that already carry a deletion date are left untouched.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Try
            Dim sql As String = "UPDATE gstpr_prod_not SET fecha_eliminacion = Now(), id_empleado_elimina = " & _auth_id & " WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5_1.SelectedValue
            ' The confirmation message is shown before the UPDATE runs.
            MsgBox("OT " & ComboBox5_1.Text & " Eliminada.")
            c.manipuladorDatos(sql)
            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Adds a forecast-to-end quantity for the selected OT and contract line. If the insert is
    ''' rejected as a duplicate, the new quantity is added to the existing active row instead.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If

        Dim reader As MySqlDataReader
        ' A Nothing SelectedValue means the OT has not been saved yet, so there is no id_not to
        ' attach the forecast to.
        If IsNothing(ComboBox5_1.SelectedValue) Then
            MsgBox("La OT indicada no está aun creada, guardela y procedad a añadir el previsto a fin")
            c.cerrarConexion()
        Else

            Dim asunto As Integer = id_asunto_
            Dim linea As Integer = ComboBox17.SelectedValue
            Dim cantidad As String = TextBox11.Text
            Dim fecha As Date = DateTimePicker1.Value
            ' n_ot here is the form-level field. Both the INSERT and the duplicate lookup read it.
            n_ot = ComboBox5_1.SelectedValue

            'Validacion campos necesarios
            If TextBox22.Text = "" Then
                ' The checks run in order, and the first one that fails shows its message; nothing
                ' is written in that case.
                MsgBox("Falta introducir asunto")
            ElseIf ComboBox17.Text = "" Then
                MsgBox("Falta introducir linea de contrato")
            ElseIf TextBox11.Text = "" Then
                MsgBox("Falta introducir cantidad")
            ElseIf Not IsNumeric(TextBox11.Text) Then
                MsgBox("Falta introducir cantidad")
            ElseIf DateTimePicker1.Text = "" Then
                MsgBox("seleccione una fecha")
            ElseIf ComboBox5_1.Text = "" Then
                MsgBox("Falta introducir n_ot")
            Else


                Dim sql As String
                Try
                    ' Replacing commas by dots lets an entry like "2,5" reach MySQL as the number
                    ' 2.5.
                    sql = "INSERT INTO gstpr_prod_previsto_a_fin (asunto, linea, cantidad, fecha, id_not)
        VALUES (" & asunto & ", " & linea & ", " & cantidad.Replace(",", ".") & ", STR_TO_DATE('" &
        fecha.ToShortDateString & "', '%d/%m/%Y'), " & n_ot & ")"
                    c.manipuladorDatos(sql)
                    c.cerrarConexion()
                Catch errMySql As MySqlException
                    Dim myerror As Integer = errMySql.Number
                    ' Only server error 1062 triggers the merge path. Any other MySqlException is
                    ' swallowed here without a message.
                    If myerror = 1062 Then

                        Dim consulta = "SELECT id_previsto_a_fin, cantidad FROM gstpr_prod_previsto_a_fin WHERE id_not = " & n_ot & " AND linea= " & linea & " AND fecha_eliminacion IS NULL "
                        Dim idPrevistoAFin As Integer

                        reader = c.consulta(consulta)
                        Do While reader.Read()
                            idPrevistoAFin = reader.Item("id_previsto_a_fin")
                            ' cantidad is a String, so += performs numeric addition and stores the
                            ' result back as text. For example, an entry of "2" plus an existing
                            ' 3.5 gives 5.5. If several rows match, all their quantities are
                            ' summed and the last id read is the one updated.
                            cantidad += Convert.ToDouble(Decimal.Parse(reader.Item("cantidad")))
                        Loop
                        reader.Close()

                        sql = "UPDATE gstpr_prod_previsto_a_fin SET cantidad= " & Replace(cantidad, ",", ".") & " WHERE id_previsto_a_fin = " & idPrevistoAFin
                        c.manipuladorDatos(sql)
                        c.cerrarConexion()
                    End If
                Catch ex As Exception
                    c.cerrarConexion()
                End Try

                ' The grid is refreshed after an insert, a merge or a caught failure alike.
                actualizar_previsto_a_fin()

            End If

        End If

    End Sub

End Class
