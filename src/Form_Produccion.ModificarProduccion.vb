' Edits production data for Form_Produccion: bulk changes to production records, moving executed,
' forecast-to-finish and certified entries from one OT to another, and viewing and editing
' executed entries per line. Each handler builds SQL by concatenating combo box, date picker and
' check box values, opens a Conexion, runs its queries or updates through it and closes it again.
' Button16 first fills tabla12 and shows the matching rows in DataGridView5 for confirmation, then
' updates every row held in tabla12. A click in DataGridView2 loads DataGridView6, and the Ctrl+G
' save in DataGridView6_KeyDown depends on the column order of that grid.
Imports MySqlConnector

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the changes chosen in Panel3's check boxes to every production row of the current
    ''' asunto that matches the old values. ComboBox5, ComboBox16 and DateTimePicker1 hold the
    ''' values to match, and ComboBox4, ComboBox6 and DateTimePicker2 hold the replacements. The
    ''' matching rows are shown first, and the updates run only after a Yes answer.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Dim conex As New Conexion
        ' With CheckBox8, CheckBox9 and CheckBox10 all unchecked, nothing is queried.
        If CheckBox8.Checked = False And CheckBox9.Checked = False And CheckBox10.Checked = False Then
            MsgBox("Nada que modificar")
        Else
            ' An empty ComboBox4 falls back to the filter OT, so not_m then equals not_f and the
            ' SET clause writes id_not back to its current value. empl_f on the next line follows
            ' the same pattern.
            Dim not_m As Integer = IIf(ComboBox4.Text = "", ComboBox5.SelectedValue, ComboBox4.SelectedValue)
            Dim empl_f As Integer = IIf(ComboBox6.Text = "", ComboBox16.SelectedValue, ComboBox6.SelectedValue)
            Dim ano_m As String = DateTimePicker2.Value.Year
            ' Two-digit padding gives the yyyy-MM-dd form MySQL reads, so month 3 becomes "03".
            Dim mes_m As String = Format(DateTimePicker2.Value.Month, "00")
            Dim dia_m As String = Format(DateTimePicker2.Value.Day, "00")
            Dim fecha_m As String = ano_m & "-" & mes_m & "-" & dia_m
            Dim not_f As Integer = ComboBox5.SelectedValue
            Dim empl_m As Integer = ComboBox16.SelectedValue
            Dim ano_f As String = DateTimePicker1.Value.Year
            Dim mes_f As String = Format(DateTimePicker1.Value.Month, "00")
            Dim dia_f As String = Format(DateTimePicker1.Value.Day, "00")
            Dim fecha_f As String = ano_f & "-" & mes_f & "-" & dia_f
            ' txts_d collects WHERE conditions, and txts_m collects SET assignments that each
            ' start with a comma so they can follow "fecha_modifica= Now()". txts_v collects the
            ' text for the confirmation dialog.
            Dim txts_d As String = " "
            Dim txts_m As String = " "
            Dim txts_v As String = " "
            ' Check boxes are matched by their Text, not by their name. For example, with "Nº OT"
            ' checked, not_f 5 and not_m 7, txts_d becomes " AND p.id_not = 5" and txts_m becomes
            ' " , id_not = 7". Each further checked box adds one more condition and one more
            ' assignment.
            For Each c As Control In Panel3.Controls
                If TypeOf c Is CheckBox Then
                    Dim ch As CheckBox = DirectCast(c, CheckBox)
                    If ch.Checked = True And ch.Text = "Nº OT" Then
                        txts_d = txts_d & " AND p.id_not = " & not_f
                        txts_m = txts_m & " , id_not = " & not_m
                        txts_v = txts_v & " OT nueva (" & IIf(ComboBox4.Text = "", ComboBox5.Text, ComboBox4.Text) & "),"
                    ElseIf ch.Checked = True And ch.Text = "Día" Then
                        txts_d = txts_d & " AND p.fecha = '" & fecha_f & "'"
                        txts_m = txts_m & " , fecha = '" & fecha_m & "'"
                        txts_v = txts_v & " Fecha nueva (" & fecha_m & "),"
                    ElseIf ch.Checked = True And ch.Text = "Empleados" Then
                        txts_d = txts_d & " AND p.id_empleado = " & empl_m
                        txts_m = txts_m & " , id_empleado = " & empl_f
                        txts_v = txts_v & " Empleado final (" & (IIf(ComboBox6.Text = "", ComboBox16.Text, ComboBox6.Text)) & "),"
                    End If
                End If
            Next
            If conex.isOpen = False Then
                conex.abrirConexion()
            End If
            ' Lists only rows of the current asunto that have a null fecha_elimina and match every
            ' checked condition. The LEFT JOINs add the OT text and the employee name for display,
            ' and give NULL where nothing matches.
            Dim SSQL_produccion_modif As String = "SELECT p.id_produccion As codigo, n.not_nueva AS not_modificar, p.fecha as fecha_modoficar, e.nombre_completo as empleado_modificar 
FROM gstpr_prod_produccion AS p 
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not AND n.fecha_eliminacion IS NULL
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
WHERE p.id_asunto = " & asunto & txts_d & " AND p.fecha_elimina IS NULL"
            Dim cmd_promodificar As New MySqlDataAdapter(SSQL_produccion_modif, conex.conexion)
            ' tabla12 keeps the codigo of each matching row, and the update loop walks this table
            ' after confirmation.
            tabla12.Clear()
            cmd_promodificar.Fill(tabla12)
            Dim strConnString_asuntos = conex.conectionString
            Dim dad As New MySqlDataAdapter
            Dim bs As New BindingSource
            Dim dt As DataTable
            ' The grid gets its own table from a second run of the same query, so removing grid
            ' rows leaves tabla12 unchanged.
            dad = New MySqlDataAdapter(SSQL_produccion_modif, strConnString_asuntos)
            Dim sqlCmdbl_total As New MySqlCommandBuilder(dad)
            dt = New DataTable
            dt.Reset()
            dt.Locale = System.Globalization.CultureInfo.InvariantCulture
            dad.Fill(dt)
            bs.DataSource = dt
            conex.cerrarConexion()
            DataGridView5.DataSource = bs
            DataGridView5.Columns("codigo").Visible = False
            DataGridView5.Columns("not_modificar").Visible = True
            DataGridView5.Columns("fecha_modoficar").Visible = True
            DataGridView5.Columns("empleado_modificar").Visible = True
            DataGridView5.Columns("codigo").Width = 50
            DataGridView5.Columns("not_modificar").Width = 100
            DataGridView5.Columns("fecha_modoficar").Width = 100
            DataGridView5.Columns("empleado_modificar").Width = 200
            DataGridView5.Columns("codigo").ReadOnly = True
            DataGridView5.Columns("not_modificar").ReadOnly = True
            DataGridView5.Columns("fecha_modoficar").ReadOnly = True
            DataGridView5.Columns("empleado_modificar").ReadOnly = True
            DataGridView5.AllowUserToAddRows = False
            ' Panel4 is enlarged to show the matched rows while the dialog is open. It is shrunk
            ' again afterwards on either answer, with a different final height for each branch.
            Panel4.Visible = True
            Panel4.Location = New Point(717, 50)
            Panel4.Width = 463
            Panel4.Height = 1000
            DataGridView5.Width = 435
            DataGridView5.Height = 900
            Dim resul As DialogResult = MsgBox("Va a modificar los datos seleccionados, 
" & txts_v & "
 ¿es correcto?", vbYesNoCancel)
            ' Only Yes goes ahead; No and Cancel both fall to the Else branch, which just restores
            ' the layout.
            If resul = vbYes Then
                Panel4.Visible = False
                Panel4.Location = New Point(717, 1011)
                Panel4.Width = 463
                Panel4.Height = 87
                DataGridView5.Width = 435
                DataGridView5.Height = 40
                For Each row As DataGridViewRow In DataGridView5.SelectedRows
                    DataGridView5.Rows.Remove(row)
                Next
                ' The connection is reopened here because it was closed after the grid was loaded.
                If conex.isOpen = False Then
                    conex.abrirConexion()
                End If
                ' Runs one UPDATE per row in tabla12, stamping the user and the time and applying
                ' the txts_m assignments. For example, " , id_not = 7" yields "... fecha_modifica=
                ' Now()  , id_not = 7 WHERE id_produccion = 12".
                For Each row In tabla12.Rows
                    Dim sql_modifica As String = "UPDATE gstpr_prod_produccion SET empleado_modifica= " & _auth_id & ", fecha_modifica= Now() " & txts_m & " WHERE id_produccion = " & row("codigo")
                    conex.manipuladorDatos(sql_modifica)
                Next
                conex.cerrarConexion()
                MsgBox("los datos se han modificado")
            Else
                Panel4.Visible = False
                Panel4.Location = New Point(717, 1011)
                Panel4.Width = 463
                Panel4.Height = 323
                DataGridView5.Width = 435
                DataGridView5.Height = 275
                For Each row As DataGridViewRow In DataGridView5.SelectedRows
                    DataGridView5.Rows.Remove(row)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves ejecutado (CheckBox19), previsto a fin (CheckBox18) and certificado (CheckBox17)
    ''' entries from the OT in ComboBox5 to the OT in ComboBox4, keeping their dates and quantities.
    ''' </summary>
    Private Sub Button52_Click(sender As Object, e As EventArgs) Handles Button52.Click
        Dim conex As New Conexion
        ' And binds tighter than Or, so the action stops when all three boxes are unchecked or
        ' when no target OT is entered.
        If CheckBox17.Checked = False And CheckBox18.Checked = False And CheckBox19.Checked = False Or ComboBox4.Text = "" Then
            MsgBox("Nada que modificar")
        Else
            Dim var_id_not_fin As Integer = ComboBox4.SelectedValue
            Dim fecha_fin As String = DateTimePicker2.Value.ToString("yyyy-MM-dd")
            Dim var_id_not_ini As Integer = ComboBox5.SelectedValue
            Dim fecha_not As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
            Dim resul As DialogResult = MsgBox("Va a cambiar ejecutado, previsto a fin o certificado de la OT " & ComboBox5.Text & " a la OT " & ComboBox4.Text & ", se mantienen las mismas fechas de ejecutado, previsto a fin y certificado, 
¿Es correcto?", vbYesNo)
            ' Equal OTs are skipped. Otherwise the copies would carry the source id_not with a
            ' null fecha_eliminacion, and the following UPDATE would mark both the originals and
            ' the copies as deleted.
            If resul = vbYes AndAlso var_id_not_fin <> var_id_not_ini Then
                If CheckBox19.Checked = True Then
                    If conex.isOpen = False Then
                        conex.abrirConexion()
                    End If
                    Try
                        ' The copy must run before the soft delete, because the INSERT ... SELECT
                        ' reads only rows whose fecha_eliminacion is null and would find none
                        ' afterwards. The new rows get the current user and Now() as their
                        ' modification stamp.
                        Dim SSQL_ejecutado_update As String = "INSERT INTO gstpr_prod_ejecutado (asunto, linea, cantidad, fecha, id_not, observaciones, administracion, empleado_modificacion, fecha_modificacion) SELECT asunto, linea, 
cantidad, fecha, " & var_id_not_fin & ", observaciones, administracion, " & _auth_id & ", Now() FROM gstpr_prod_ejecutado WHERE fecha_eliminacion IS NULL AND id_not = " & var_id_not_ini
                        conex.manipuladorDatos(SSQL_ejecutado_update)
                        SSQL_ejecutado_update = "UPDATE gstpr_prod_ejecutado SET empleado_eliminacion = " & _auth_id & ", fecha_eliminacion = Now() 
WHERE fecha_eliminacion IS NULL AND id_not = " & var_id_not_ini
                        conex.manipuladorDatos(SSQL_ejecutado_update)
                        ' Each block closes the connection at its end, which is why the next block
                        ' reopens it. Each block also has its own Try, so a failure in one table
                        ' still lets the other checked tables run.
                        conex.cerrarConexion()
                    Catch ex As Exception
                        conex.cerrarConexion()
                        ' The Err object is filled from the caught exception, supplying its number
                        ' and message.
                        MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
                    End Try
                End If
                If CheckBox18.Checked = True Then
                    If conex.isOpen = False Then
                        conex.abrirConexion()
                    End If
                    Try
                        Dim SSQL_previsto_fin_update As String = "INSERT INTO gstpr_prod_previsto_a_fin (asunto, linea, cantidad, fecha, id_not, observaciones, administracion, empleado_modificacion, fecha_modificacion) SELECT asunto, linea, 
cantidad, fecha, " & var_id_not_fin & ", observaciones, administracion, " & _auth_id & ", Now() FROM gstpr_prod_previsto_a_fin WHERE fecha_eliminacion IS NULL AND id_not = " & var_id_not_ini
                        conex.manipuladorDatos(SSQL_previsto_fin_update)
                        SSQL_previsto_fin_update = "UPDATE gstpr_prod_previsto_a_fin SET empleado_eliminacion = " & _auth_id & ", fecha_eliminacion = Now() 
WHERE fecha_eliminacion IS NULL AND id_not = " & var_id_not_ini
                        conex.manipuladorDatos(SSQL_previsto_fin_update)
                        conex.cerrarConexion()
                    Catch ex As Exception
                        conex.cerrarConexion()
                        MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
                    End Try
                End If
                If CheckBox17.Checked = True Then
                    If conex.isOpen = False Then
                        conex.abrirConexion()
                    End If
                    Try
                        Dim SSQL_certificado_update As String = "INSERT INTO gstpr_prod_certificado (asunto, linea, cantidad, fecha, id_not, observaciones, administracion, empleado_modificacion, fecha_modificacion) SELECT asunto, linea, 
cantidad, fecha, " & var_id_not_fin & ", observaciones, administracion, " & _auth_id & ", Now() FROM gstpr_prod_certificado WHERE fecha_eliminacion IS NULL AND id_not = " & var_id_not_ini
                        conex.manipuladorDatos(SSQL_certificado_update)
                        SSQL_certificado_update = "UPDATE gstpr_prod_certificado SET empleado_eliminacion = " & _auth_id & ", fecha_eliminacion = Now() 
WHERE fecha_eliminacion IS NULL AND id_not = " & var_id_not_ini
                        conex.manipuladorDatos(SSQL_certificado_update)
                        conex.cerrarConexion()
                    Catch ex As Exception
                        conex.cerrarConexion()
                        MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides GroupBox12 and GroupBox1 together; showing them also starts the asunto
    ''' refresh worker.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If GroupBox12.Visible = True Then
            GroupBox12.Visible = False
            GroupBox1.Visible = False
        Else
            ' RunWorkerAsync throws if the worker is still busy, so a refresh still running is left
            ' to finish instead of starting another.
            If Not BackgroundWorker_ActualizarAsunto.IsBusy Then
                BackgroundWorker_ActualizarAsunto.RunWorkerAsync()
            End If
            GroupBox12.Visible = True
            GroupBox1.Visible = True
            GroupBox12.BringToFront()
            GroupBox1.BringToFront()
        End If
    End Sub
    Private Sub DataGridView2_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.RowHeaderMouseClick
        Dim var_id_asunto As Integer = asunto
        Dim var_id_not_ini As Integer = ComboBox5.SelectedValue
    End Sub
    ''' <summary>
    ''' Lists the executed entries for the clicked line, using the id in cell 12 and the description
    ''' in cell 0, for the OT in ComboBox5. The entries appear both as a tooltip on DataGridView2
    ''' and as an editable grid in DataGridView6.
    ''' </summary>
    Private Sub DataGridView2_CellContentClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        Dim conex As New Conexion
        Dim var_id_linea As Integer = DataGridView2.CurrentRow.Cells(12).Value
        Dim var_descrip As String = DataGridView2.CurrentRow.Cells(0).Value
        Dim var_id_not_ini As Integer = ComboBox5.SelectedValue
        Dim txtr As String = Nothing
        If conex.isOpen = False Then
            conex.abrirConexion()
        End If
        Dim SSQL_ver_ejecutado As String = "SELECT e.fecha, e.cantidad, e.observaciones, e.id_ejecutado FROM gstpr_prod_ejecutado AS e
WHERE e.fecha_eliminacion IS NULL AND e.linea = " & var_id_linea & " AND e.id_not= " & var_id_not_ini & " ORDER BY e.fecha"
        Dim cmd_ejecucion As New MySqlDataAdapter(SSQL_ver_ejecutado, conex.conexion)
        tabla15.Clear()
        cmd_ejecucion.Fill(tabla15)
        conex.cerrarConexion()
        ' The tooltip has a header row, then one "description, date, quantity" row per entry,
        ' separated by carriage returns. Quantities use format "N", which adds grouping and two
        ' decimals in the current culture.
        txtr = String.Format("{0}, {1}, {2}", "LINEA", "FECHA", "CANTIDAD") & Chr(13)
        For Each ros In tabla15.Rows
            Dim var_fecha_gasto As Date = ros("fecha")
            Dim var_cantidad As String = Format(Decimal.Parse(ros("cantidad")), "N")
            txtr = txtr & String.Format("{0}, {1}, {2}", var_descrip, var_fecha_gasto.ToShortDateString, var_cantidad) & Chr(13)
        Next
        ToolTip2.SetToolTip(DataGridView2, txtr)
        DataGridView6.Visible = True
        DataGridView6.BringToFront()
        Dim strConnString_asuntos = conex.conectionString
        Dim tab As DataTable
        Dim dad As New MySqlDataAdapter
        Dim bs As New BindingSource
        ' The grid's columns follow the SELECT order: fecha, cantidad, observaciones,
        ' id_ejecutado. DataGridView6_KeyDown reads cells 0 to 3 by position, so reordering the
        ' SELECT changes what is saved.
        dad = New MySqlDataAdapter(SSQL_ver_ejecutado, strConnString_asuntos)
        Dim sqlCmdblasuntos As New MySqlCommandBuilder(dad)
        tab = New DataTable
        tab.Reset()
        tab.Locale = System.Globalization.CultureInfo.InvariantCulture
        dad.Fill(tab)
        bs.DataSource = tab
        DataGridView6.DataSource = bs
        DataGridView6.Columns("id_ejecutado").Visible = False
        DataGridView6.Columns("fecha").Visible = True
        DataGridView6.Columns("cantidad").Visible = True
        DataGridView6.Columns("observaciones").Visible = True
        DataGridView6.Columns("fecha").Width = 75
        DataGridView6.Columns("cantidad").Width = 50
        DataGridView6.Columns("observaciones").Width = 400
        ' Only fecha and cantidad are explicitly set to editable here; observaciones keeps the
        ' grid's default.
        DataGridView6.Columns("fecha").ReadOnly = False
        DataGridView6.Columns("cantidad").ReadOnly = False
        DataGridView6.AllowUserToAddRows = False
        DataGridView6.Focus()
    End Sub
    ''' <summary>
    ''' Passes the first cell of the clicked row to releacionCertificadoN_OT, which uses it as the
    ''' id_not filter.
    ''' </summary>
    Private Sub DataGridView4_CellContentClick(sender As Object, e As EventArgs) Handles DataGridView4.CellContentClick
        Dim var_id_gasto As Integer = DataGridView4.CurrentRow.Cells(0).Value
        releacionCertificadoN_OT(var_id_gasto)
    End Sub
    ''' <summary>
    ''' Shows in DataGridView8 the certificado rows for the given id that are not marked deleted,
    ''' with line, description and quantity from the price list. The total is computed in SQL as
    ''' cantidad times precio_unitario. Through the LEFT JOIN, a line missing from
    ''' gstpr_prod_preciario gets NULL price, description and total. Returns no value.
    ''' </summary>
    Private Function releacionCertificadoN_OT(id_not As Integer)
        Dim conex As New Conexion
        If conex.isOpen = False Then
            conex.abrirConexion()
        End If
        Dim SSQL_ver_certificado As String = "SELECT c.id_certificado, p.linea, p.descripcion, p.precio_unitario, c.cantidad, (c.cantidad*p.precio_unitario) as total FROM gstpr_prod_certificado AS c
LEFT JOIN gstpr_prod_preciario as p on p.id_preciario=c.linea WHERE c.fecha_eliminacion IS NULL AND c.id_not= " & id_not
        Dim cmd_certificado As New MySqlDataAdapter(SSQL_ver_certificado, conex.conexion)
        conex.cerrarConexion()
        DataGridView8.Visible = True
        Dim strConnString_asuntos = conex.conectionString
        Dim dap As New MySqlDataAdapter
        Dim bs As New BindingSource
        dap = New MySqlDataAdapter(SSQL_ver_certificado, strConnString_asuntos)
        Dim sqlCmdblasuntos As New MySqlCommandBuilder(dap)
        Dim dt As DataTable
        dt = New DataTable
        dt.Reset()
        dt.Locale = System.Globalization.CultureInfo.InvariantCulture
        dap.Fill(dt)
        bs.DataSource = dt
        DataGridView8.DataSource = bs
        DataGridView8.Columns("id_certificado").Visible = False
        DataGridView8.Columns("linea").Width = 50
        DataGridView8.Columns("descripcion").Width = 400
        DataGridView8.Columns("precio_unitario").Width = 75
        DataGridView8.Columns("precio_unitario").Visible = False
        DataGridView8.Columns("cantidad").Width = 75
        DataGridView8.Columns("total").Width = 75
        ' Price and total are loaded but hidden, leaving line, description and quantity visible.
        DataGridView8.Columns("total").Visible = False
        DataGridView8.AllowUserToAddRows = False
        DataGridView8.Focus()
    End Function
    ''' <summary>
    ''' Escape hides the editing grid. Ctrl+G writes every row back, not only the edited ones, and
    ''' matches only that exact combination because KeyData includes all modifiers.
    ''' </summary>
    Private Sub DataGridView6_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView6.KeyDown
        If e.KeyData = Keys.Escape Then
            DataGridView6.Visible = False
        ElseIf e.KeyData = (Keys.G Or Keys.Control) Then
            Dim conex As New Conexion
            If conex.isOpen = False Then
                conex.abrirConexion()
            End If
            Try
            For Each fila In DataGridView6.Rows
                ' Cells are read by position (0 fecha, 1 cantidad, 2 observaciones, 3
                ' id_ejecutado), matching the SELECT in DataGridView2_CellContentClick.
                Dim var_id_ejecutado As Integer = DataGridView6.Rows(fila.index).Cells(3).Value
                Dim var_cantidad As Decimal = DataGridView6.Rows(fila.index).Cells(1).Value
                Dim var_fecha As Date = DataGridView6.Rows(fila.index).Cells(0).Value
                ' An empty observation becomes the marker "x", which the parameter below turns
                ' into NULL, so an observation of just x is also stored as NULL.
                Dim var_observaciones As String = IIf(DataGridView6.Rows(fila.index).Cells(2).Value.ToString = "", "x", DataGridView6.Rows(fila.index).Cells(2).Value.ToString)
                ' The decimal is printed in the current culture and any comma is swapped for a
                ' dot, so 12,5 becomes 12.5, as the SQL literal needs.
                Dim SSQL_ejecutado_modificar As String = "UPDATE gstpr_prod_ejecutado SET fecha_modificacion= Now(), empleado_modificacion= " & _auth_id & ", fecha= '" & (Format(var_fecha, "yyyy-MM-dd")) & "', 
cantidad = " & var_cantidad.ToString.Replace(",", ".") & ", observaciones= @observaciones WHERE id_ejecutado = " & var_id_ejecutado
                Dim cmd_modificar As New MySqlCommand(SSQL_ejecutado_modificar, conex.conexion)
                cmd_modificar.Parameters.AddWithValue("@observaciones", IIf(var_observaciones = "x", DBNull.Value, var_observaciones))
                cmd_modificar.ExecuteNonQuery()
            Next
            Finally
                ' Finally closes the connection even when an update throws; rows after the failing
                ' one are not saved.
                conex.cerrarConexion()
            End Try
        End If
    End Sub
    Private Sub DataGridView8_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView8.KeyDown
        If e.KeyData = Keys.Escape Then
            DataGridView8.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Column 1 is cantidad. Dots in the edited text are turned into commas before conversion to
    ''' Decimal in the current culture, so "3.5" is read as 3,5 where comma is the decimal
    ''' separator. Assigning the value raises this event again, and the Equals check ends that loop
    ''' once the stored value matches.
    ''' </summary>
    Private Sub DataGridView6_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellValueChanged
        Dim col As Integer = Integer.Parse(e.ColumnIndex.ToString())
        If col = 1 Then
            Dim txt As String = DataGridView6.CurrentCell.EditedFormattedValue.ToString()
            txt = txt.Replace(".", ",")
            Dim var_cantidad As Decimal = (txt)
            ' Mono raises CellValueChanged again when the same value is set: set it only when it differs.
            If Not Equals(DataGridView6.CurrentCell.Value, var_cantidad) Then DataGridView6.CurrentCell.Value = var_cantidad
        End If
    End Sub
End Class
