Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the cost boxes whenever the quantity in TextBox8 changes. Blank or non-numeric
    ''' input leaves every box unchanged. The other source boxes must already hold numbers, or
    ''' Decimal.Parse throws. Example: with TextBox41 = 10, TextBox45 = 2, TextBox37 = 5 and a
    ''' quantity of 3, TextBox28 = 30.00, TextBox39 = 6.00, TextBox30 = 11.00 and TextBox25 = 41.00.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged

        Dim cantidad As Decimal
        If Me.TextBox8.Text = "" OrElse Not Decimal.TryParse(Me.TextBox8.Text, cantidad) Then Exit Sub

        'ORIGINAL
        TextBox28.Text = Format(Decimal.Multiply(Decimal.Parse(TextBox41.Text), Decimal.Parse(TextBox8.Text)), "N")
        ' The order of these steps matters. TextBox30 reads the TextBox39 value written just
        ' above, and TextBox25 reads both TextBox28 and TextBox30. The "N" output, with group
        ' separators, parses back under the same culture.
        TextBox39.Text = Format(Decimal.Multiply(Decimal.Parse(TextBox45.Text), Decimal.Parse(TextBox8.Text)), "N")

        'ACTUALIZA EL PRECIO PRO PAR PARA CALCULAR EL ORIGINAL
        TextBox30.Text = Format(Decimal.Add(Decimal.Parse(TextBox37.Text), Decimal.Parse(TextBox39.Text)), "N")

        'TOTAL
        TextBox25.Text = Format(Decimal.Add(Decimal.Parse(TextBox28.Text), Decimal.Parse(TextBox30.Text)), "N")

    End Sub

    ''' <summary>
    ''' Only the Yes answer runs the import; No and Cancel do nothing. Each click builds a new
    ''' Exportar from the current asunto, _auth_id and id_cliente, and calls one reader on it. The
    ''' final message is shown even if the reader found nothing to do.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If MsgBox("Para poder actualizar necesita el archivo descargado de la plataforma de Norravex y actualizado con el listado de certificaciones. ¿Desea Continuar?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            Dim ev = New Exportar(asunto, _auth_id, id_cliente)
            ev.leer_Archivo_certificacion_norravex()
            MsgBox("El proceso ha terminado")
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation and Exportar setup as Button11, but it calls the variant that matches
    ''' unique entries.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        If MsgBox("Para poder actualizar necesita el archivo descargado de la plataforma de Norravex y actualizado con el listado de certificaciones. ¿Desea Continuar?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            Dim ev = New Exportar(asunto, _auth_id, id_cliente)
            ev.leer_Archivo_certificacion_norravex_para_casar_unicos()
            MsgBox("El proceso ha terminado")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, reading the client's workload file instead of the certification list.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        If MsgBox("Para poder actualizar necesita el archivo con la carga de trabajo suministrado por el cliente. ¿Desea Continuar?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            Dim ev = New Exportar(asunto, _auth_id, id_cliente)
            ev.leer_carga_trabajo_Norravex()
            MsgBox("El proceso ha terminado")
        End If
    End Sub

    ''' <summary>
    ''' Needs two conditions: a Yes answer and Label18 showing exactly "TT". If the label holds any
    ''' other status, the click ends silently with no message.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click

        If MsgBox("Para Emitir la carta de valoración se utilizan los datos de previsto a fin y tiene que estar la NOT en estado TT. ¿Desea Continuar?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            If Label18.Text = "TT" Then
                Dim ev = New Exportar(asunto, _auth_id, id_cliente)
                ev.imprimir_carta_valoracion()
                MsgBox("El proceso ha terminado")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same confirm-then-Exportar pattern, here for the client's scheduling-date file.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click

        If MsgBox("Para poder actualizar necesita el archivo con la fecha de programación suministrado por el cliente. ¿Desea Continuar?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            Dim ev = New Exportar(asunto, _auth_id, id_cliente)
            ev.leer_fecha_programcion_Norravex()

            MsgBox("El proceso ha terminado")
        End If

    End Sub

    ''' <summary>
    ''' Shared handler for the thirteen summary labels. It needs a checked RadioButton in Panel1 and
    ''' does nothing otherwise. The clicked label's text, read late-bound from sender, becomes the
    ''' summary key. The shared Resumen_Asunto instance gets all four values before Show, and the
    ''' two group boxes are hidden behind it.
    ''' </summary>
    Private Sub Abrir_Formulario_Resumen_Asuntos(sender As Object, e As EventArgs) Handles Label21.DoubleClick, Label47.DoubleClick, Label46.DoubleClick, Label45.DoubleClick, Label49.DoubleClick, Label48.DoubleClick, Label35.DoubleClick, Label34.DoubleClick, Label25.DoubleClick, Label29.DoubleClick, Label28.DoubleClick, Label24.DoubleClick, Label22.DoubleClick
        Dim rb = Panel1.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If rb Is Nothing Then Exit Sub
        Resumen_Asunto.resumen_ = sender.text
        Resumen_Asunto.id_asunto_ = asunto
        Resumen_Asunto.asunto_ = rb.Text
        Resumen_Asunto._auth_id = _auth_id
        GroupBox12.Visible = False
        GroupBox1.Visible = False
        Resumen_Asunto.Show()
    End Sub

    ''' <summary>
    ''' Starts the refresh only when the worker is idle, so repeated double-clicks do not throw.
    ''' </summary>
    Private Sub GroupBox12_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox12.DoubleClick
        If Not BackgroundWorker_ActualizarAsunto.IsBusy Then BackgroundWorker_ActualizarAsunto.RunWorkerAsync()

    End Sub
    Private Sub GroupBox1_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox1.DoubleClick
        If Not BackgroundWorker_ActualizarAsunto.IsBusy Then BackgroundWorker_ActualizarAsunto.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Writes the hour edits for each selected DataGridView3 row. Cells are read by position: 6
    ''' id_produccion, 2 hr, 3 hcl, 8 current hour type, 1 N flag, 5 grabar, 9 administracion.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click

        Dim cn As New Conexion
        If MsgBox("Va a modificar las horas del empleado seleccionado, es correcto", vbYesNo, "MODIFICAR HORAS") = vbYes Then

            For Each row In DataGridView3.SelectedRows

                Dim id_produccion As Integer = DataGridView3.Rows(row.index).Cells(6).Value
                Dim hr As Double = DataGridView3.Rows(row.index).Cells(2).Value
                Dim hcl As Double = DataGridView3.Rows(row.index).Cells(3).Value
                Dim tipo_hora As Integer
                ' Hour types above 2 are kept unchanged, with a warning. Otherwise "N" in column 1
                ' maps to type 1 and anything else maps to type 2.
                If DataGridView3.Rows(row.index).Cells(8).Value > 2 Then
                    MsgBox("El tipo de hora existente no es modificable")
                    tipo_hora = DataGridView3.Rows(row.index).Cells(8).Value
                Else
                    tipo_hora = IIf(DataGridView3.Rows(row.index).Cells(1).Value = "N", 1, 2)
                End If
                Dim grabar_cli As String = DataGridView3.Rows(row.index).Cells(5).Value
                Dim administracion As String = DataGridView3.Rows(row.index).Cells(9).Value
                ' A bad S/N value exits the whole Sub, not just this row. Rows handled earlier in
                ' the loop stay updated, and later rows are skipped.
                If grabar_cli <> "N" And grabar_cli <> "S" Then
                    MsgBox("Grabar solo puede ser S o N, no se ha modificado el empleado")
                    Exit Sub
                End If
                If administracion <> "N" And administracion <> "S" Then
                    MsgBox("Administracion solo puede ser S o N, no se ha modificado el empleado")
                    Exit Sub
                End If
                ' The connection is reopened here on each pass because it is closed at the end of
                ' every row.
                If cn.isOpen = False Then cn.abrirConexion()
                ' Decimal commas are replaced with points for SQL, so 7,5 is written as 7.5.
                ' Administracion "N" is stored as 0 and "S" as 1.
                Dim sql As String = "UPDATE gstpr_prod_produccion" _
                        & " SET hr=" + hr.ToString.Replace(",", ".") + ", " _
                        & "hcl=" + hcl.ToString.Replace(",", ".") + ", " _
                        & "id_tipohora = " + tipo_hora.ToString + ", " _
                        & "grabar_cliente = '" + grabar_cli + "', " _
                        & "Administracion = " & IIf(administracion = "N", 0, 1) & ", empleado_modifica=" & _auth_id & ", fecha_modifica= Now()" _
                        & " WHERE id_produccion=" & id_produccion
                cn.manipuladorDatos(sql)

                ' The retained copy, matched by id_produccion, gets the same hours and type but no
                ' grabar or administracion fields.
                sql = "UPDATE gstpr_prod_reten" _
                        & " SET hr=" + hr.ToString.Replace(",", ".") + ", " _
                        & "hcl=" + hcl.ToString.Replace(",", ".") + ", " _
                        & "id_tipohora = " + tipo_hora.ToString + ", " _
                        & "empleado_modifica=" + _auth_id + ", fecha_modifica= Now()" _
                        & " WHERE id_produccion=" & id_produccion
                cn.manipuladorDatos(sql)
                cn.cerrarConexion()
                ' The OT view is refreshed, and a message shown, once per row rather than once at
                ' the end.
                actualizar_not(ComboBox5.SelectedValue)
                MsgBox("Empleado modificado")

            Next

        End If

    End Sub

    ''' <summary>
    ''' Soft-deletes the selected rows: it stamps who deleted them and when, and leaves the rows in
    ''' place. Queries that filter on fecha_elimina IS NULL then ignore them. The retained table
    ''' names these columns empleado_eliminacion and fecha_eliminacion instead.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click

        Dim cn As New Conexion

        If MsgBox("Va a eliminar las horas del empleado seleccionado, es correcto", vbYesNo, "ELIMINAR HORAS") = vbYes Then

            For Each row In DataGridView3.SelectedRows

                Dim id_produccion As Integer = DataGridView3.Rows(row.index).Cells(6).Value

                If cn.isOpen = False Then cn.abrirConexion()
                Dim sql = "UPDATE gstpr_prod_produccion" _
                        & " SET empleado_elimina=" + _auth_id + ", fecha_elimina= Now()" _
                        & " WHERE id_produccion=" & id_produccion
                cn.manipuladorDatos(sql)

                sql = "UPDATE gstpr_prod_reten" _
                        & " SET empleado_eliminacion=" + _auth_id + ", fecha_eliminacion= Now()" _
                        & " WHERE id_produccion=" & id_produccion
                cn.manipuladorDatos(sql)
                cn.cerrarConexion()
                actualizar_not(ComboBox5.SelectedValue)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Paints GroupBox5 yellow when any retained row exists for the OT in ComboBox5, and resets it
    ''' to the system colour otherwise.
    ''' </summary>
    Private Sub avisos_reten()

        Dim cn As New Conexion
        If cn.isOpen = False Then cn.abrirConexion()
        Dim sql As String = "SELECT id_reten FROM gstpr_prod_reten WHERE id_not= " & ComboBox5.SelectedValue
        Dim da As New MySqlConnector.MySqlDataAdapter(sql, cn.conexion)
        Dim dr As MySqlConnector.MySqlDataReader
        ' The reader is closed before the connection is closed.
        dr = cn.consulta(sql)

        If Not dr.HasRows Then

            GroupBox5.BackColor = SystemColors.Control

        Else
            GroupBox5.BackColor = Color.Yellow
        End If
        dr.Close()
        cn.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Column 7 holds the row's OT id. Setting SelectedValue selects that OT in ComboBox5.
    ''' </summary>
    Private Sub DataGridView3_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentDoubleClick
        Dim id_not As Integer = DataGridView3.Rows(e.RowIndex).Cells(7).Value
        ComboBox5.SelectedValue = id_not
    End Sub

    ''' <summary>
    ''' Column 1 gives the employee id and column 3 the date text. CDate parses that text with the
    ''' current culture.
    ''' </summary>
    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick
        Dim id_ As Integer = DataGridView1.Rows(e.RowIndex).Cells(1).Value
        Dim fecha As String = DataGridView1.Rows(e.RowIndex).Cells(3).Value
        ComboBox16.SelectedValue = id_
        DateTimePicker1.Value = CDate(fecha)

    End Sub

    ''' <summary>
    ''' Users cannot uncheck a radio button by clicking it, so a double-click on the group clears
    ''' all of its radio buttons.
    ''' </summary>
    Private Sub GroupBox8_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox8.DoubleClick
        For Each ctrl As Control In GroupBox8.Controls
            If TypeOf ctrl Is RadioButton Then
                Dim rb As RadioButton = ctrl
                rb.Checked = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' ComboBox2 is enabled only while RadioButton7 is checked.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged
        If RadioButton7.Checked Then ComboBox2.Enabled = True Else ComboBox2.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the day's hours for the current asunto into DataGridView3. The date is built
    ''' zero-padded, so month 3, day 7 ends in "-03-07". hr is summed per employee and hour type.
    ''' hcl counts only rows with grabar_cliente = 'S'. Rows whose OT is missing also pass the
    ''' n.fecha_eliminacion IS NULL test, because the LEFT JOIN yields NULL.
    ''' </summary>
    Private Sub consulta_horas_dia_obra()
        Dim cn As New Conexion
        Dim year = DateTimePicker1.Value.Year
        Dim month As String = Format(DateTimePicker1.Value.Month, "00")
        Dim days = Format(DateTimePicker1.Value.Day, "00")
        Dim fecha = year & "-" & month & "-" & days


        If cn.isOpen = False Then cn.abrirConexion()
        Dim sql = "SELECT 
e.nombre_completo, 
t.tipo_hora,
SUM(p.hr) AS hr,
SUM(IF(p.grabar_cliente='S', p.hcl, 0)) AS hcl
FROM gstpr_prod_produccion as p
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
LEFT JOIN gstpr_prod_tipo_hora as t on t.id_tipo_hora=p.id_tipohora
LEFT JOIN gstpr_prod_not AS n on n.id_not=p.id_not
WHERE p.id_asunto = " & asunto & " AND p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL AND p.fecha= '" & fecha & "'" & " GROUP BY e.nombre_completo, p.id_tipohora"
        Dim miconexion As String = cn.conectionString
        Dim DataAdapter As New MySqlConnector.MySqlDataAdapter
        Dim BindingSource As New BindingSource
        ' This adapter fills from the connection string and manages its own connection.
        DataAdapter = New MySqlConnector.MySqlDataAdapter(sql, miconexion)
        Dim CommandBuilder As New MySqlConnector.MySqlCommandBuilder(DataAdapter)
        Dim Data As New DataTable With {.Locale = System.Globalization.CultureInfo.InvariantCulture}
        DataAdapter.Fill(Data)
        BindingSource.DataSource = Data
        Me.DataGridView3.DataSource = BindingSource
        cn.cerrarConexion()
        'Formato visual de las columnas
        Me.DataGridView3.Columns("nombre_completo").Width = 200
        Me.DataGridView3.Columns("tipo_hora").Width = 60
        Me.DataGridView3.Columns("hr").Width = 45
        Me.DataGridView3.Columns("hcl").Width = 45
        'bloquear columnas modificables
        Me.DataGridView3.Columns("nombre_completo").ReadOnly = True
        Me.DataGridView3.Columns("tipo_hora").ReadOnly = True
        Me.DataGridView3.Columns("hr").ReadOnly = True
        Me.DataGridView3.Columns("hcl").ReadOnly = True
        Me.DataGridView3.AllowUserToAddRows = False
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        consulta_horas_dia_obra()
    End Sub

    ''' <summary>
    ''' Sets the end date of the OT in ComboBox5, provided that OT is not deleted. STR_TO_DATE
    ''' expects day/month/year text, so ToShortDateString must produce that form under the current
    ''' culture. Otherwise MySQL gets a NULL date.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click

        Dim cn As New Conexion

        If ComboBox5.Text = "" Then
            MsgBox("No se ha indicado OT para modificar fecha de fin")
            Exit Sub
        End If

        Dim fecha_fin = " STR_TO_DATE('" & DateTimePicker1.Value.ToShortDateString & "', '%d/%m/%Y')"

        If cn.isOpen = False Then cn.abrirConexion()
        Dim sql As String = "UPDATE gstpr_prod_not" _
                & " SET fecha_fin = " + fecha_fin _
                & " WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5.SelectedValue
        cn.manipuladorDatos(sql)

        cn.cerrarConexion()
        MsgBox("Fecha de fin modificada")
        actualizar_not(ComboBox5.SelectedValue)

    End Sub

    ''' <summary>
    ''' The description comes from TextBox12 if it is visible, else from ComboBox7 if that is
    ''' visible. When neither is visible, desc stays Nothing and becomes an empty string.
    ''' Backslashes and quotes are doubled for the MySQL literal, so it's is stored from it''s.
    ''' </summary>
    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles Button37.Click

        Dim cn As New Conexion
        Dim desc As String

        If ComboBox5.Text = "" Then
            MsgBox("No se ha indicado OT para modificar descripción")
            Exit Sub
        End If

        If TextBox12.Visible = True Then desc = TextBox12.Text Else If ComboBox7.Visible = True Then desc = ComboBox7.Text

        If cn.isOpen = False Then cn.abrirConexion()
        Dim sql As String = "UPDATE gstpr_prod_not" _
                & " SET descripcion = '" + If(desc, "").Replace("\", "\\").Replace("'", "''") + "'" _
                & " WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5.SelectedValue
        cn.manipuladorDatos(sql)

        cn.cerrarConexion()
        MsgBox("Descripcion modificada")
        actualizar_not(ComboBox5.SelectedValue)

    End Sub

    ''' <summary>
    ''' Clears the end date back to NULL for the non-deleted OT. It shows the same confirmation text
    ''' as Button15.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        Dim cn As New Conexion

        If ComboBox5.Text = "" Then
            MsgBox("No se ha indicado OT para modificar fecha de fin")
            Exit Sub
        End If

        If cn.isOpen = False Then cn.abrirConexion()
        Dim sql As String = "UPDATE gstpr_prod_not" _
                & " SET fecha_fin = Null" _
                & " WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5.SelectedValue
        cn.manipuladorDatos(sql)

        cn.cerrarConexion()
        MsgBox("Fecha de fin modificada")
        actualizar_not(ComboBox5.SelectedValue)
    End Sub

    ''' <summary>
    ''' Column 0 gives the OT id to select in ComboBox5, and column 2 gives the code shown in
    ''' TextBox1.
    ''' </summary>
    Private Sub DataGridView4_CellDoubleClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        Dim id_not As Integer = DataGridView4.Rows(e.RowIndex).Cells(0).Value
        Dim codigo As Integer = DataGridView4.Rows(e.RowIndex).Cells(2).Value
        ComboBox5.SelectedValue = id_not
        TextBox1.Text = codigo
        p1 = 0

    End Sub

    ''' <summary>
    ''' The Static ToolTip is created on the first hover and reused afterwards, so hovering does not
    ''' pile up instances. Its text is SelectedText, the highlighted part of the edit area at that
    ''' moment.
    ''' </summary>
    Private Sub ComboBox12_MouseHover(sender As Object, e As EventArgs) Handles ComboBox12.MouseHover

        Static toolTip1 As New ToolTip()
        toolTip1.SetToolTip(Me.ComboBox12, Me.ComboBox12.SelectedText)
    End Sub

End Class
