' Handles one part of the production form: refreshing the document checkboxes for a work order,
' picture zoom, control scaling, the per-employee order grid, and the buttons that write
' production data. The save handlers read the order from ComboBox5, the date from DateTimePicker1
' and the contract lines from DataGridView2. Each save opens a Conexion, runs parameterised MySQL
' statements, closes the connection and then calls actualizar_not so the form reloads the order.
' The form-level values asunto, _auth_id, id_cliente and id_obra_generica are passed to every
' Consultas_Form_Produccion, Parte_Diario and child dialog this code creates.
Imports System.Data.OleDb
Imports MySqlConnector
Imports System.Diagnostics.Eventing.Reader
Imports System.Globalization

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

#Region "Variables publicas heredadas de menu"
#End Region

#Region "Variable para no hacer consultas repetidas de datos"
#End Region

    ''' <summary>
    ''' Works in two passes over Panel8. The first pass unchecks every checkbox whose name contains
    ''' "_" and paints it Salmon. The second pass queries the order's document rows for each such
    ''' checkbox and sets the final state, so a checkbox with no rows stays in the reset state.
    ''' </summary>
    Private Sub documentacion_ot(id_not As Integer)
        For i = Panel8.Controls.Count - 1 To 0 Step -1
            Dim Controles = Panel8.Controls.Item(i)
            If TypeOf Controles Is CheckBox Then
                Dim check = CType(Controles, CheckBox)
                If check.Name.Contains("_") Then
                    check.Checked = False
                    check.BackColor = Color.Salmon
                End If
            End If
        Next


        For Each Controles As Control In Panel8.Controls
            If TypeOf Controles Is CheckBox Then
                Dim check = CType(Controles, CheckBox)
                If check.Name.Contains("_") Then
                    ' The text before the first underscore is converted to Integer as the document
                    ' key, so "12_ck" gives 12. A non-numeric prefix makes this conversion throw.
                    Dim ck As Integer = check.Name.Split("_")(0)
                    'Tabla DocumentosSubidosOt
                    Dim consul As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
                    todosDocumentosSubidosOt = consul.GetDocumentosSubidosOt(id_not, ck)

                    ' Each row overwrites what the previous row set, so when there are several
                    ' rows the final check state and colour come from the last row.
                    For Each dr In todosDocumentosSubidosOt.Rows
                        ' Checked and red only when the name equals the row's documento plus
                        ' "_ck", the document is required (requerido = 1) and the row belongs to
                        ' this order. For example, documento 12 matches only the checkbox "12_ck".
                        If check.Name = dr("documento") & "_ck" And dr("requerido") = 1 And dr("id_not") = id_not Then
                            check.Checked = True
                            check.BackColor = Color.Red
                        Else
                            check.Checked = False
                            check.BackColor = Color.Salmon
                        End If
                        ' A non-null id_upload turns the box green whether or not it was required,
                        ' and the Checked value set above is kept.
                        If Not IsDBNull(dr("id_upload")) Then
                            check.BackColor = Color.Green
                        End If
                    Next
                End If
            End If
        Next


    End Sub
    ''' <summary>
    ''' Each wheel notch changes both sides by Delta/1000 of the current size. For example, a Delta
    ''' of 120 on a width of 500 adds 60, giving 560, and the height grows by the same ratio, so the
    ''' aspect is kept.
    ''' </summary>
    Private Sub PictureBox4_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseWheel
        If e.Delta <> 0 Then
            If e.Delta <= 0 Then ' Zoom-
                ' The limits are tested before resizing, so one more step is still applied at the
                ' edge. A width of 990 zooming in by 120 becomes 1108, and only the next notch is
                ' refused.
                If PictureBox4.Width < 385 Then Exit Sub
            Else ' Zoom+
                If PictureBox4.Width > 1000 Then Exit Sub
            End If
            PictureBox4.Width += CInt(PictureBox4.Width * e.Delta / 1000)
            PictureBox4.Height += CInt(PictureBox4.Height * e.Delta / 1000)
        End If
    End Sub
    ''' <summary>
    ''' The scale factors are proportional to the form's current size, so doubling the form height
    ''' doubles s.Height. This applies to the form's direct controls and to the direct children of
    ''' each GroupBox.
    ''' </summary>
    Public Sub escalar1()
        Dim s As New SizeF
        s.Height = 0.11534025374855825 * Me.Height / 100
        s.Width = 0.05194805194805195 * Me.Width / 100
        For Each ctrl As Control In Me.Controls
            ctrl.Scale(s)
            ' Font size is multiplied by the height factor only. If the new Font cannot be built,
            ' for example because the size comes out as zero, the exception is swallowed and the
            ' old font stays.
            Try : ctrl.Font = New Font(ctrl.Font.OriginalFontName, ctrl.Font.Size * s.Height, ctrl.Font.Style, GraphicsUnit.Point) : Catch ex As Exception : End Try
            If TypeOf ctrl Is GroupBox Then
                For Each ctrl1 As Control In ctrl.Controls
                    ctrl1.Scale(s)
                    Try : ctrl1.Font = New Font(ctrl1.Font.OriginalFontName, ctrl1.Font.Size * s.Height, ctrl1.Font.Style, GraphicsUnit.Point) : Catch ex As Exception : End Try
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills DataGridView4 with the orders the selected employee has hours on, then fixes column
    ''' visibility, widths and read-only state.
    ''' </summary>
    Private Sub buscar_ot_empleados()
        Dim con As New Conexion
        If Not con.isOpen() Then
            con.abrirConexion()
        End If

        ' When no employee is selected, SelectedValue converts to 0.
        Dim id_empleado As Integer = ComboBox16.SelectedValue
        ' The WHERE on n.id_asunto drops rows whose order is missing or deleted, so the LEFT JOIN
        ' acts as an inner join. The result has one row per order, with hr and hcl summed over the
        ' employee's non-deleted production rows. certificacion, estado_norravex and Total_c come
        ' back as empty strings.
        Dim consulta As String = "SELECT DISTINCT p.id_not,
	n.n_ot,
	n.orden,
	n.fecha,
	n.fecha_fin,
	'' AS certificacion,
	'' AS estado_norravex,
	SUM(p.hr) AS hr,
	SUM(p.hcl) AS hcl,
	'' As Total_c
FROM gstpr_prod_produccion AS p 
	LEFT JOIN gstpr_prod_not AS n ON n.id_not = p.id_not AND n.fecha_eliminacion IS NULL
	WHERE n.id_asunto = @asunto AND p.id_empleado = @id_empleado AND p.fecha_elimina IS NULL GROUP BY p.id_not"

        Dim cs As String = con.conectionString

        Dim da As New MySqlDataAdapter
        Dim bs As New BindingSource

        ' The adapter is built from the connection string, so Fill opens and closes its own
        ' connection rather than using con.
        da = New MySqlDataAdapter(consulta, cs)
        da.SelectCommand.Parameters.AddWithValue("@asunto", asunto)
        da.SelectCommand.Parameters.AddWithValue("@id_empleado", id_empleado)
        Dim cb As New MySqlCommandBuilder(da)
        Dim dt As New DataTable
        dt.Reset()
        ' The invariant culture keeps the table's own sorting and filtering independent of the
        ' user's regional settings.
        dt.Locale = Globalization.CultureInfo.InvariantCulture
        da.Fill(dt)
        bs.DataSource = dt
        DataGridView4.DataSource = bs
        con.cerrarConexion()

        DataGridView4.Columns("id_not").Visible = False
        DataGridView4.Columns("n_ot").Visible = True
        DataGridView4.Columns("orden").Visible = True
        DataGridView4.Columns("fecha").Visible = True
        DataGridView4.Columns("fecha_fin").Visible = True
        DataGridView4.Columns("certificacion").Visible = True
        DataGridView4.Columns("estado_norravex").Visible = True
        DataGridView4.Columns("hr").Visible = True
        DataGridView4.Columns("hcl").Visible = True
        DataGridView4.Columns("Total_c").Visible = True

        DataGridView4.Columns("n_ot").Width = 100
        DataGridView4.Columns("orden").Width = 50
        DataGridView4.Columns("fecha").Width = 100
        DataGridView4.Columns("fecha_fin").Width = 100
        DataGridView4.Columns("certificacion").Width = 100
        DataGridView4.Columns("estado_norravex").Width = 100
        DataGridView4.Columns("hr").Width = 50
        DataGridView4.Columns("hcl").Width = 50
        DataGridView4.Columns("Total_c").Width = 100

        DataGridView4.Columns("id_not").ReadOnly = True
        DataGridView4.Columns("n_ot").ReadOnly = True
        DataGridView4.Columns("orden").ReadOnly = True
        DataGridView4.Columns("fecha").ReadOnly = True
        DataGridView4.Columns("fecha_fin").ReadOnly = True
        DataGridView4.Columns("certificacion").ReadOnly = True
        DataGridView4.Columns("estado_norravex").ReadOnly = True
        DataGridView4.Columns("hr").ReadOnly = True
        DataGridView4.Columns("hcl").ReadOnly = True
        DataGridView4.Columns("Total_c").ReadOnly = True

        DataGridView4.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Passes the selected employee to Tipo_mo_solvirel as a one-row table with name and id. It
    ''' shows the dialog modally and reloads the employee's orders when the dialog closes, so new
    ''' hours appear in the grid.
    ''' </summary>
    Private Sub Label61_DoubleClick(sender As Object, e As EventArgs) Handles Label61.DoubleClick
        Dim id_empleado As Integer = ComboBox16.SelectedValue
        Dim empleado As String = ComboBox16.Text

        Dim dt_empl As New DataTable
        Dim columna_empl As DataColumn = New DataColumn("nombre", System.Type.GetType("System.String"))
        Dim columna_empl2 As DataColumn = New DataColumn("idnombre", System.Type.GetType("System.Int32"))
        dt_empl.Columns.Add(columna_empl)
        dt_empl.Columns.Add(columna_empl2)

        Dim row As DataRow = dt_empl.NewRow
        row(columna_empl) = empleado
        row(columna_empl2) = id_empleado
        dt_empl.Rows.Add(row)
        ' The column names nombre and idnombre are what the dialog receives. The row holds the
        ' combo's current text and value.
        Tipo_mo_solvirel.tabla_empleado = dt_empl
        Tipo_mo_solvirel.DateTimePicker9.Value = DateTimePicker1.Value
        Tipo_mo_solvirel.obra_generica = id_obra_generica
        Tipo_mo_solvirel.id_cliente_ = id_cliente
        Tipo_mo_solvirel.ShowDialog()
        buscar_ot_empleados()
    End Sub
    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles Button35.Click
        Dim conn As New Conexion

        If ComboBox5.Text = "" Then
            MsgBox("No se ha indicado OT para modificar jefe equipo")
        Else
            ' The date goes through ToShortDateString and is parsed in SQL as %d/%m/%Y. It
            ' therefore only matches when the current culture's short date is day/month/year;
            ' otherwise STR_TO_DATE yields NULL and no row is updated.
            Dim fecha As String = DateTimePicker1.Value.ToShortDateString

            If Not (conn.isOpen()) Then
                conn.abrirConexion()
            End If

            Dim consulta As String
            ' Changes the team leader on every non-filtered production row of the order for that
            ' date, across all employees, and stamps the modifier and time.
            consulta = "UPDATE gstpr_prod_produccion SET id_jefeequipo = @id_jefeequipo, empleado_modifica=@empleado, fecha_modifica= Now() WHERE fecha = STR_TO_DATE(@fecha, '%d/%m/%Y') AND id_not = @id_not"
            Using cmd As New MySqlCommand(consulta, conn.conexion)
                cmd.Parameters.AddWithValue("@id_jefeequipo", ComboBox1.SelectedValue)
                cmd.Parameters.AddWithValue("@empleado", _auth_id)
                cmd.Parameters.AddWithValue("@fecha", fecha)
                cmd.Parameters.AddWithValue("@id_not", ComboBox5.SelectedValue)
                cmd.ExecuteNonQuery()
            End Using

            conn.cerrarConexion()

            MsgBox("Jefe equipo modificado")
            actualizar_not(ComboBox5.SelectedValue)
        End If
    End Sub
    ''' <summary>
    ''' One handler serves three radio buttons. The clicked button's text is the hour type sent to
    ''' the query, and it runs on any checked-state change, including a button being unchecked.
    ''' Nothing happens when no order is selected.
    ''' </summary>
    Private Sub RadioButton13_CheckedChanged(sender As System.Windows.Forms.RadioButton, e As System.EventArgs) Handles RadioButton15.CheckedChanged, RadioButton14.CheckedChanged, RadioButton13.CheckedChanged
        Dim id_not As Integer = ComboBox5.SelectedValue
        If Not id_not = 0 Then
            Dim tipo_h As String = (sender.Text)
            Dim consul As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
            TodosHoraspreciario = consul.GetTotal_Horas_Preciario(id_not, tipo_h)
            ' If the query returns no rows the text boxes keep their values. With several rows,
            ' the last one wins.
            For Each dr In TodosHoraspreciario.Rows
                ' A null total is shown as 0. The "N" format uses the current culture's separators
                ' with two decimals, which Decimal.Parse in the same culture reads back below.
                TextBox87.Text = Format(Decimal.Parse(IIf(IsDBNull(dr("m_od")), 0, dr("m_od"))), "N")
                TextBox88.Text = Format(Decimal.Parse(IIf(IsDBNull(dr("m_oi")), 0, dr("m_oi"))), "N")
                ' The remainder is the total minus the figure already in TextBox92. For example,
                ' 1,250.00 minus 300.00 gives 950.00, shown in blue, while a total below the
                ' figure turns negative and red. An empty TextBox92 makes Decimal.Parse throw.
                TextBox89.Text = Format(Decimal.Subtract(Decimal.Parse(TextBox87.Text), Decimal.Parse(TextBox92.Text)), "N")
                TextBox93.Text = Format(Decimal.Subtract(Decimal.Parse(TextBox88.Text), Decimal.Parse(TextBox91.Text)), "N")

                ' Format with an empty format string gives text, which VB converts back to a
                ' number for the comparison with 0.
                If Format(Decimal.Parse(TextBox89.Text), "") < 0 Then
                    TextBox89.ForeColor = Color.Red
                Else
                    TextBox89.ForeColor = Color.Blue
                End If
                If Format(Decimal.Parse(TextBox93.Text), "") < 0 Then
                    TextBox93.ForeColor = Color.Red
                Else
                    TextBox93.ForeColor = Color.Blue
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Zeroes column 3, the executed quantity that Button87 saves.
    ''' </summary>
    Private Sub Button88_Click(sender As Object, e As EventArgs) Handles Button88.Click
        Dim consul As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        consul.Poner_a_Cero_Columna(DataGridView2, 3)
    End Sub
    ''' <summary>
    ''' Zeroes column 5, the forecast quantity that Button39 saves.
    ''' </summary>
    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        Dim consul As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        consul.Poner_a_Cero_Columna(DataGridView2, 5)
    End Sub
    ''' <summary>
    ''' Zeroes column 7, the certified quantity that Button41 saves.
    ''' </summary>
    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        Dim consul As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        consul.Poner_a_Cero_Columna(DataGridView2, 7)
    End Sub
    ''' <summary>
    ''' Inserts one executed-quantity record per contract line with a non-zero value. Previous
    ''' records are not removed first, so each click adds new rows on top of earlier ones.
    ''' </summary>
    Private Sub Button87_Click(sender As Object, e As EventArgs) Handles Button87.Click
        Dim conn As New Conexion
        Dim rad As RadioButton = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        If Not conn.isOpen() Then
            conn.abrirConexion()
        End If

        Dim fecha As Date = DateTimePicker1.Value


        Dim idOt As Integer = ComboBox5.SelectedValue

        For Each row As DataGridViewRow In DataGridView2.Rows
            ' Column 12 holds the contract line id that is written to linea.
            Dim idline As Long = row.Cells(12).Value

            ' A zero quantity means the line is skipped, so zeroing the column with Button88
            ' before saving records nothing.
            Dim med As Decimal = IIf(row.Cells(3).Value = 0, 0, row.Cells(3).Value)

            If Not med = 0 Then
                Dim consulta As String = "INSERT INTO gstpr_prod_ejecutado (asunto, linea, cantidad, fecha, id_not)
        VALUES (@asunto, @linea, @cantidad, STR_TO_DATE(@fecha, '%d/%m/%Y'), @id_not)"

                Using cmd As New MySqlCommand(consulta, conn.conexion)
                    cmd.Parameters.AddWithValue("@asunto", asunto)
                    cmd.Parameters.AddWithValue("@linea", idline)
                    cmd.Parameters.AddWithValue("@cantidad", med)
                    ' The same culture-dependent date text as the team-leader update, so the
                    ' %d/%m/%Y parse needs a day/month/year short date.
                    cmd.Parameters.AddWithValue("@fecha", fecha.ToShortDateString())
                    cmd.Parameters.AddWithValue("@id_not", idOt)
                    cmd.ExecuteNonQuery()
                End Using

            End If
        Next
        conn.cerrarConexion()
        actualizar_not(idOt)
        MsgBox("Se ha añadido una linea de contrato")
    End Sub
    ''' <summary>
    ''' Replaces the forecast of every contract line. It first marks the line's current forecast
    ''' (column 10) as deleted, then inserts the new quantity only when it is non-zero. Saving a
    ''' zero therefore just removes the forecast.
    ''' </summary>
    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        Dim conn As New Conexion

        If Not conn.isOpen() Then
            conn.abrirConexion()
        End If

        Dim fecha As Date = DateTimePicker1.Value

        Dim idOt As Integer = ComboBox5.SelectedValue

        For Each row As DataGridViewRow In DataGridView2.Rows
            Dim idline As Long = row.Cells(12).Value

            Dim med As Decimal = IIf(row.Cells(5).Value = 0, 0, row.Cells(5).Value)

            ' With no existing forecast the id becomes -1, and the delete below targets id -1.
            Dim id_previsto_a_fin As Long = IIf(IsDBNull(row.Cells(10).Value), -1, row.Cells(10).Value)

            Dim consulta1 As String = "UPDATE gstpr_prod_previsto_a_fin SET fecha_eliminacion= Now(), empleado_eliminacion= @empleado WHERE id_previsto_a_fin = @id_previsto_a_fin"
            Using cmd1 As New MySqlCommand(consulta1, conn.conexion)
                cmd1.Parameters.AddWithValue("@empleado", _auth_id)
                cmd1.Parameters.AddWithValue("@id_previsto_a_fin", id_previsto_a_fin)
                cmd1.ExecuteNonQuery()
            End Using

            If Not med = 0 Then
                Dim consulta As String = "INSERT INTO gstpr_prod_previsto_a_fin (asunto, linea, cantidad, fecha, id_not)
        VALUES (@asunto, @linea, @cantidad, STR_TO_DATE(@fecha, '%d/%m/%Y'), @id_not)"

                Using cmd As New MySqlCommand(consulta, conn.conexion)
                    cmd.Parameters.AddWithValue("@asunto", asunto)
                    cmd.Parameters.AddWithValue("@linea", idline)
                    cmd.Parameters.AddWithValue("@cantidad", med)
                    cmd.Parameters.AddWithValue("@fecha", fecha.ToShortDateString())
                    cmd.Parameters.AddWithValue("@id_not", idOt)
                    cmd.ExecuteNonQuery()
                End Using

            End If
        Next
        conn.cerrarConexion()
        actualizar_not(idOt)
        MsgBox("Se ha actualizado el previsto a fin")
    End Sub
    ''' <summary>
    ''' Replaces the certified quantity of every line, like Button39, but refuses when the order has
    ''' no end date. If no undeleted order row is found, the check passes and the save goes ahead.
    ''' </summary>
    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        Dim conn As New Conexion

        If Not conn.isOpen() Then
            conn.abrirConexion()
        End If

        Dim consult As String = "SELECT fecha_fin FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND id_not = @id_not"
        Dim cmdFecha As New MySqlCommand(consult, conn.conexion)
        cmdFecha.Parameters.AddWithValue("@id_not", ComboBox5.SelectedValue)
        Dim reader As MySqlDataReader = cmdFecha.ExecuteReader()
        While reader.Read
            If IsDBNull(reader.Item("fecha_fin")) Then
                MsgBox("No se puede certificar, la OT no tiene fecha de fin")
                ' The reader is closed before the connection, in the same order as the normal
                ' path.
                reader.Close()
                conn.cerrarConexion()
                Exit Sub
            End If
        End While
        ' The reader must be closed here, because the connection cannot run the UPDATE and INSERT
        ' commands below while a reader is still open on it.
        reader.Close()

        Dim fecha As Date = DateTimePicker1.Value

        Dim idOt As Integer = ComboBox5.SelectedValue

        For Each row As DataGridViewRow In DataGridView2.Rows
            Dim idline As Long = row.Cells(12).Value

            Dim med As Decimal = IIf(row.Cells(7).Value = 0, 0, row.Cells(7).Value)

            ' Column 11 holds the current certificate id, or -1 when it is null, so the
            ' soft-delete below targets id -1 for lines never certified.
            Dim id_certificado As Long = IIf(IsDBNull(row.Cells(11).Value), -1, row.Cells(11).Value)

            Dim consulta1 As String = "UPDATE gstpr_prod_certificado SET fecha_eliminacion= Now(), empleado_eliminacion= @empleado WHERE id_certificado = @id_certificado"
            Using cmd1 As New MySqlCommand(consulta1, conn.conexion)
                cmd1.Parameters.AddWithValue("@empleado", _auth_id)
                cmd1.Parameters.AddWithValue("@id_certificado", id_certificado)
                cmd1.ExecuteNonQuery()
            End Using

            If Not med = 0 Then
                Dim consulta As String = "INSERT INTO gstpr_prod_certificado (asunto, linea, cantidad, fecha, id_not)
        VALUES (@asunto, @linea, @cantidad, STR_TO_DATE(@fecha, '%d/%m/%Y'), @id_not)"

                Using cmd As New MySqlCommand(consulta, conn.conexion)
                    cmd.Parameters.AddWithValue("@asunto", asunto)
                    cmd.Parameters.AddWithValue("@linea", idline)
                    cmd.Parameters.AddWithValue("@cantidad", med)
                    cmd.Parameters.AddWithValue("@fecha", fecha.ToShortDateString())
                    cmd.Parameters.AddWithValue("@id_not", idOt)
                    cmd.ExecuteNonQuery()
                End Using

            End If
        Next
        conn.cerrarConexion()
        actualizar_not(idOt)
        MsgBox("Se ha actualizado el certificado")
    End Sub
    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        ' Copies this form's permissions, user and context into the FormParteDiario default
        ' instance before showing it modally, so the dialog works on the same subject and client.
        FormParteDiario._permisos = _permisos
        FormParteDiario._auth_id = _auth_id
        FormParteDiario.asunto = asunto
        FormParteDiario.id_cliente = id_cliente
        FormParteDiario.id_obra_generica = id_obra_generica

        FormParteDiario.ShowDialog()
    End Sub
    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click
        ' Hands the same context to the Cybenor default instance before its modal display.
        Cybenor._permisos = _permisos
        Cybenor._auth_id = _auth_id
        Cybenor.asunto = asunto
        Cybenor.id_cliente = id_cliente
        Cybenor.id_obra_generica = id_obra_generica

        Cybenor.ShowDialog()
    End Sub
    ''' <summary>
    ''' Shows the pending-report panel at a fixed position. It then adds one panel per report to
    ''' SplitContainer5.Panel1, passing each row's index and a "responsable_codigo" name.
    ''' </summary>
    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click
        SplitContainer3.Visible = True

        SplitContainer3.BringToFront()
        SplitContainer3.Location = New Point(400, 700)

        Dim partes_ As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        todosPartesHoras = partes_.partes_a_conformar()

        For Each dr In todosPartesHoras.Rows
            partes_.añadir_panel(dr("codigo"), todosPartesHoras.Rows.IndexOf(dr), dr("responsable") & "_" & dr("codigo"), SplitContainer5.Panel1)
        Next
    End Sub
    ''' <summary>
    ''' Undoes what Button43 built: it removes the dynamically added panels from both halves, clears
    ''' the text boxes and the DataGridView11 rows, and hides the container. Reopening with Button43
    ''' therefore starts from an empty panel.
    ''' </summary>
    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        SplitContainer5.Panel1.Controls.Clear()
        SplitContainer5.Panel2.Controls.Clear()
        TextBox96.ResetText()
        TextBox102.ResetText()
        TextBox103.ResetText()
        SplitContainer3.Visible = False
        DataGridView11.Rows.Clear()
    End Sub

End Class
