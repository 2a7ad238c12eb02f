' Handles the production form's data actions: it loads price-list lines for a matter into a combo
' box, soft-deletes executed work lines, saves forecast-to-finish and certified quantities row by
' row from DataGridView2, and starts report exports and certifications. Most handlers open a
' Conexion, run SQL built from grid cells and combo values, close it and then call actualizar_not
' to reload the grid. The grid's column positions (cells 3, 5, 7 and 9 to 12) are therefore a
' shared contract between this code and the grid loader. The asunto field set when price lines
' load is read later by the export and certification buttons, and deletions only stamp
' fecha_eliminacion and empleado_eliminacion instead of removing rows.
Imports MySqlConnector
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting
Imports DataGridViewAutoFilter
Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Identifies the gstpr_acceso row whose fecha_salida is stamped when the form closes.
    ''' </summary>
    Public id_acceso As Integer
    ''' <summary>
    ''' Report values filled by Button7_Click just before the export is generated.
    ''' </summary>
    Public n_ot_parterepsol, id_n_ot_parterepsol, supervisor_parterepsol, fecha_parterepsol As String
    Public id_asunto_parterepsol As Integer
    Public contrato_parterepsol As String
    ''' <summary>
    ''' Holds F, FS or FTS depending on which of Fecha, Supervisor or Nº OT is checked in GroupBox3.
    ''' </summary>
    Public tipo_parterepsol As String

    ''' <summary>
    ''' Rebinds ComboBox12 to the price-list lines of the given matter. It picks which dated set of
    ''' lines applies from the end date of the OT selected in ComboBox5.
    ''' </summary>
    Private Sub actualizar_lineas_preciario_coruña(id_asunto As Integer)

        Dim conectar As New Conexion
        TextBox7.BackColor = SystemColors.Window()
        ' By default only current lines are listed, meaning those without an end date.
        Dim filtro_fi_preciario As String = " AND fecha_fin_preciario IS NULL"
        'Valores que tengan su fecha_fin_preciario en el dia anterior a la nueva fechs_fin_preciario 
        RemoveHandler ComboBox12.SelectedIndexChanged, AddressOf ComboBox12_SelectedIndexChanged
        ' For three specific matter ids, an OT that ended before a price change uses the lines
        ' closed the day before that change. For example, matter 46435 with an OT ending
        ' 2022-11-15 gets fecha_fin_preciario = '2022-11-30', and TextBox7 turns yellow to flag
        ' the older set.
        If id_asunto = 10504 Then
            If fecha_fin_ot(ComboBox5.SelectedValue) < CDate("2020-07-09") Then
                filtro_fi_preciario = " AND fecha_fin_preciario = '2020-07-08'"
                TextBox7.BackColor = Color.Yellow()
            End If
        ElseIf id_asunto = 46435 Then
            If fecha_fin_ot(ComboBox5.SelectedValue) < CDate("2022-12-01") Then
                filtro_fi_preciario = " AND fecha_fin_preciario = '2022-11-30'"
                TextBox7.BackColor = Color.Yellow
            End If
        ElseIf id_asunto = 67944 Then
            If fecha_fin_ot(ComboBox5.SelectedValue) < CDate("2023-03-01") Then
                filtro_fi_preciario = " AND fecha_fin_preciario = '2023-02-28'"
                TextBox7.BackColor = Color.Yellow
            End If
        End If
        ' Stores the matter in the form field that Button7_Click and Button10_Click read later.
        asunto = id_asunto


        If Not conectar.isOpen() Then conectar.abrirConexion()
        Dim query_linea = "SELECT p.id_preciario AS codigo, CONCAT(p.linea, ' - ', p.descripcion) AS nombre FROM gstpr_prod_preciario AS p
    WHERE p.id_asunto= " & asunto & filtro_fi_preciario
        Dim dataAdapter As New MySqlDataAdapter(query_linea, conectar.conexion)
        Dim dt_linea As New DataTable
        dataAdapter.Fill(dt_linea)
        conectar.cerrarConexion()
        ' Setting DataSource raises SelectedIndexChanged, which is why the handler is detached
        ' above and reattached only after ResetText clears the shown text.
        ComboBox12.DataSource = dt_linea
        ComboBox12.DisplayMember = "nombre"
        ComboBox12.ValueMember = "codigo"

        ComboBox12.ResetText()
        AddHandler ComboBox12.SelectedIndexChanged, AddressOf ComboBox12_SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Soft-deletes every selected executed line, then reloads the grid for the OT in ComboBox5.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        Dim conectar As New Conexion
        Dim fecha As Date = DateTimePicker1.Value
        If Not conectar.isOpen() Then conectar.abrirConexion()

        For Each row As DataGridViewRow In DataGridView2.Rows
            If row.Selected = True Then
                ' Cell 9 holds the executed id. A row without one yields -1, which is used in the
                ' WHERE as is.
                Dim id_ejecutado As Long = IIf(IsDBNull(row.Cells(9).Value), -1, row.Cells(9).Value)

                ' The row is kept and only marked with the deletion time and the logged-in
                ' employee.
                Dim consulta_insert = "UPDATE gstpr_prod_ejecutado SET fecha_eliminacion= Now(), empleado_eliminacion= @empleado WHERE id_ejecutado = " & id_ejecutado
                Dim comando_borrado As New MySqlCommand(consulta_insert, conectar.conexion)
                comando_borrado.Parameters.AddWithValue("@empleado", _auth_id)
                comando_borrado.ExecuteNonQuery()
            End If
        Next
        conectar.cerrarConexion()
        Dim id_not As Integer = ComboBox5.SelectedValue
        actualizar_not(id_not)
        MsgBox("Se ha eliminado una linea de contrato")
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        MsgBox("Ahora para modificar el ejecutado tienes que hacerlo desde el grid de datos")
    End Sub

    ''' <summary>
    ''' Saves the forecast-to-finish quantity of every grid row, selected or not, against the OT in
    ''' ComboBox5.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim conectar As New Conexion

        If Not conectar.isOpen() Then
            conectar.abrirConexion()
        End If

        Dim dataReader As MySqlDataReader


        For Each fila As DataGridViewRow In DataGridView2.Rows
            ' The matter id is looked up by the text of the checked Panel1 radio, once per row. A
            ' checked radio is required, and when several rows match the last id read wins.
            Dim radio_asunto As RadioButton = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim id_asunto As Integer
            Dim query = "SELECT id_asunto FROM asuntos WHERE asunto= @asunto"
            Dim dataAdapter As New MySqlDataAdapter(query, conectar.conexion)

            Dim comando_asunto As New MySqlCommand(query, conectar.conexion)
            comando_asunto.Parameters.AddWithValue("@asunto", radio_asunto.Text)
            dataReader = comando_asunto.ExecuteReader()

            While dataReader.Read
                id_asunto = dataReader.Item("id_asunto")
            End While
            dataReader.Close()

            Dim id_linea As Long = fila.Cells(12).Value
            ' The stored quantity is 0 when cell 3 is 0, otherwise the larger of cells 3 and 5.
            ' For example, 4 and 6 give 6, 7 and 6 give 7, and 0 and 6 give 0.
            Dim cantidad As Decimal = IIf(fila.Cells(3).Value = 0, 0, IIf(fila.Cells(3).Value >= fila.Cells(5).Value, fila.Cells(3).Value, fila.Cells(5).Value))
            Dim fecha As Date = DateTimePicker1.Value
            Dim id_not As Integer = ComboBox5.SelectedValue
            Dim id_pre_a_fin As Long = IIf(IsDBNull(fila.Cells(10).Value), -1, fila.Cells(10).Value)


            ' Cell 10 holds the existing forecast id. With none (-1) a new record is inserted. A
            ' zero quantity soft-deletes the existing record, and any other quantity replaces it.
            If id_pre_a_fin = -1 Then
                ' The decimal comma becomes a dot for SQL. The date goes through ToShortDateString
                ' parsed as %d/%m/%Y, so the current culture's short date must be day/month/year.
                Dim consulta_insert = "INSERT INTO gstpr_prod_previsto_a_fin (asunto, linea, cantidad, fecha, id_not)
        VALUES (" & id_asunto & ", " & id_linea & ", " & cantidad.ToString.Replace(",", ".") & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & id_not & ")"
                conectar.manipuladorDatos(consulta_insert)
            Else
                If cantidad = 0 Then
                    Dim consulta_update_borrado = "UPDATE gstpr_prod_previsto_a_fin SET fecha_eliminacion= Now(), empleado_eliminacion= @empleado WHERE id_previsto_a_fin = " & id_pre_a_fin
                    Dim comando_borrado As New MySqlCommand(consulta_update_borrado, conectar.conexion)
                    comando_borrado.Parameters.AddWithValue("@empleado", _auth_id)
                    comando_borrado.ExecuteNonQuery()
                Else
                    ' A change soft-deletes the old record before inserting the new one, so
                    ' earlier values stay in the table marked as deleted.
                    Dim consulta_update_borrado = "UPDATE gstpr_prod_previsto_a_fin SET fecha_eliminacion= Now(), empleado_eliminacion= @empleado WHERE id_previsto_a_fin = " & id_pre_a_fin
                    Dim comando_borrado As New MySqlCommand(consulta_update_borrado, conectar.conexion)
                    comando_borrado.Parameters.AddWithValue("@empleado", _auth_id)
                    comando_borrado.ExecuteNonQuery()
                    Dim consulta_insert = "INSERT INTO gstpr_prod_previsto_a_fin (asunto, linea, cantidad, fecha, id_not)
        VALUES (" & id_asunto & ", " & id_linea & ", " & cantidad.ToString.Replace(",", ".") & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & id_not & ")"
                    conectar.manipuladorDatos(consulta_insert)
                End If

            End If

        Next
        conectar.cerrarConexion()

        ' Reloads using n_ot rather than the ComboBox5 value used for the saved rows.
        actualizar_not(n_ot)
        MsgBox("Se ha actualizado el previsto a fin")
    End Sub

    ''' <summary>
    ''' Certifies every grid row's quantity for the selected OT, following the same insert,
    ''' soft-delete and replace pattern as Button8_Click on gstpr_prod_certificado.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Dim conectar As New Conexion

        If Not conectar.isOpen() Then
            conectar.abrirConexion()
        End If

        Dim dataReader As MySqlDataReader
        ' Certification needs an OT end date. If the OT row has a null fecha_fin, the handler
        ' stops before writing any line. If no OT row is found, the check passes.
        Dim query_fecha_fin = "SELECT fecha_fin FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5.SelectedValue
        Dim dataAdapter_fecha_fin As New MySqlDataAdapter(query_fecha_fin, conectar.conexion)
        dataReader = conectar.consulta(query_fecha_fin)
        While dataReader.Read
            If IsDBNull(dataReader("fecha_fin")) Then
                MsgBox("No se puede certificar, la OT no tiene fecha de fin")
                dataReader.Close()
                conectar.cerrarConexion()
                Exit Sub
            End If
        End While

        dataReader.Close()


        For Each fila As DataGridViewRow In DataGridView2.Rows
            Dim radio_asunto As RadioButton = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim id_asunto As Integer
            Dim query = "SELECT id_asunto FROM asuntos WHERE asunto= @asunto"
            Dim dataAdapter As New MySqlDataAdapter(query, conectar.conexion)

            Dim comando_asunto As New MySqlCommand(query, conectar.conexion)
            comando_asunto.Parameters.AddWithValue("@asunto", radio_asunto.Text)
            dataReader = comando_asunto.ExecuteReader()

            While dataReader.Read
                id_asunto = dataReader.Item("id_asunto")
            End While
            dataReader.Close()


            Dim id_linea As Long = fila.Cells(12).Value
            ' The quantity is 0 when cell 5 is 0, otherwise the larger of cells 5 and 7. For
            ' example, 3 and 2 give 3, and 3 and 5 give 5.
            Dim cantidad As Decimal = IIf(fila.Cells(5).Value = 0, 0, IIf(fila.Cells(5).Value >= fila.Cells(7).Value, fila.Cells(5).Value, fila.Cells(7).Value))
            Dim fecha As Date = DateTimePicker1.Value
            Dim id_not As Integer = ComboBox5.SelectedValue
            ' Cell 11 holds the existing certification id, and -1 means none exists yet.
            Dim id_certificado As Long = IIf(IsDBNull(fila.Cells(11).Value), -1, fila.Cells(11).Value)

            If id_certificado = -1 Then
                Dim consulta_insert = "INSERT INTO gstpr_prod_certificado (asunto, linea, cantidad, fecha, id_not)
        VALUES (" & id_asunto & ", " & id_linea & ", " & cantidad.ToString.Replace(",", ".") & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & id_not & ")"
                conectar.manipuladorDatos(consulta_insert)
            Else
                If cantidad = 0 Then
                    Dim consulta_update_borrado = "UPDATE gstpr_prod_certificado SET fecha_eliminacion= Now(), empleado_eliminacion= @empleado WHERE id_certificado = " & id_certificado
                    Dim comando_borrado As New MySqlCommand(consulta_update_borrado, conectar.conexion)
                    comando_borrado.Parameters.AddWithValue("@empleado", _auth_id)
                    comando_borrado.ExecuteNonQuery()
                Else
                    Dim consulta_update_borrado = "UPDATE gstpr_prod_certificado SET fecha_eliminacion= Now(), empleado_eliminacion= @empleado WHERE id_certificado = " & id_certificado
                    Dim comando_borrado As New MySqlCommand(consulta_update_borrado, conectar.conexion)
                    comando_borrado.Parameters.AddWithValue("@empleado", _auth_id)
                    comando_borrado.ExecuteNonQuery()
                    Dim consulta_insert = "INSERT INTO gstpr_prod_certificado (asunto, linea, cantidad, fecha, id_not)
        VALUES (" & id_asunto & ", " & id_linea & ", " & cantidad.ToString.Replace(",", ".") & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & id_not & ")"
                    conectar.manipuladorDatos(consulta_insert)
                End If


            End If
        Next
        conectar.cerrarConexion()
        actualizar_not(n_ot)
        MsgBox("Se ha certificado la not")
    End Sub

    ''' <summary>
    ''' On close, stamps the exit time of this session's access record.
    ''' </summary>
    Private Sub Isometrico_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Dim conectar As New Conexion

        If Not conectar.isOpen() Then
            conectar.abrirConexion()
        End If

        Dim consulta_salida = "UPDATE gstpr_acceso SET fecha_salida= Now() WHERE id_acceso = " & id_acceso
        conectar.manipuladorDatos(consulta_salida)
        conectar.cerrarConexion()
        ' Ends the message loop of the current thread, so closing this form closes the
        ' application's UI.
        Application.ExitThread()
    End Sub

    ''' <summary>
    ''' Gathers the report fields from the form and the client contract of the current matter, then
    ''' generates the export.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        Dim conectar As New Conexion
        Dim dataReader As MySqlDataReader

        Dim aa = DateTimePicker1.Value.Year
        Dim mm = Format(DateTimePicker1.Value.Month, "00")
        Dim dd = Format(DateTimePicker1.Value.Day, "00")
        ' Builds the date as yyyy-MM-dd with zero-padded month and day. For example, 5 March 2024
        ' gives 2024-03-05.
        fecha_parterepsol = aa & "-" & mm & "-" & dd


        Dim radio_panel As RadioButton = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim groupbx = GroupBox3.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        If Not conectar.isOpen() Then
            conectar.abrirConexion()
        End If

        '---------Codigo contrato cliente---------


        Dim query_contrato_cliente = "SELECT cc.contrato FROM gstpr_prod_contrato_cliente AS cc 
WHERE cc.id_asunto= " & asunto

        Dim dataAdapter_contrato_cliente As New MySqlDataAdapter(query_contrato_cliente, conectar.conexion)


        dataReader = conectar.consulta(query_contrato_cliente)
        ' If several contracts exist the last one read is kept. id_asunto_parterepsol is only
        ' updated when at least one contract row is returned, and the export below is built with
        ' that value.
        While dataReader.Read
            id_asunto_parterepsol = asunto
            contrato_parterepsol = dataReader.Item("contrato")


        End While

        dataReader.Close()
        conectar.cerrarConexion()

        n_ot_parterepsol = ComboBox5.Text
        id_n_ot_parterepsol = ComboBox5.SelectedValue
        ' The supervisor is only overwritten when ComboBox2 shows text, so an earlier value can
        ' persist.
        If ComboBox2.Text <> "" Then
            supervisor_parterepsol = ComboBox2.Text
        End If


        ' A radio must be checked in GroupBox3. The Supervisor option replaces the supervisor's
        ' display text with the ComboBox2 SelectedValue.
        If groupbx.Text = "Fecha" Then
            tipo_parterepsol = "F"

        ElseIf groupbx.Text = "Supervisor" Then
            tipo_parterepsol = "FS"
            supervisor_parterepsol = ComboBox2.SelectedValue
        ElseIf groupbx.Text = "Nº OT" Then
            tipo_parterepsol = "FTS"
        End If
        Dim contratista As Integer
        Dim contratista_class As Consultas_Form_Produccion = New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        ' The contractor code is fetched for the current matter and passed to the export.
        contratista = contratista_class.GetCod_contratista()
        Dim exportar_excel = New Exportar(Me.id_asunto_parterepsol, _auth_id, id_cliente)
        exportar_excel.generar_parte_norravex_NUEVO(contratista)

    End Sub

    ''' <summary>
    ''' Shared by three radios, so selecting RadioButton9 or RadioButton10 disables the date-range
    ''' inputs and GroupBox2. Only RadioButton5 enables them.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton9.CheckedChanged, RadioButton10.CheckedChanged, RadioButton5.CheckedChanged
        If RadioButton5.Checked Then
            DateTimePicker3.Enabled = True
            DateTimePicker4.Enabled = True
            TextBox79.Enabled = True
            TextBox80.Enabled = True
            GroupBox2.Enabled = True
        Else
            DateTimePicker3.Enabled = False
            DateTimePicker4.Enabled = False
            TextBox79.Enabled = False
            TextBox80.Enabled = False
            GroupBox2.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Runs a certification whose kind is the text of the checked GroupBox4 radio. The main date
    ''' and the range from DateTimePicker3 and DateTimePicker4 are passed as yyyy-MM-dd strings.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim conectar As New Conexion
        Dim dataReader As MySqlDataReader
        Dim fecha = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        Dim fecha_ini = Format(DateTimePicker3.Value, "yyyy-MM-dd")
        Dim fecha_fin = Format(DateTimePicker4.Value, "yyyy-MM-dd")

        Dim radio_tipo As RadioButton = GroupBox4.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim cert_norravex As New CertificacionesNorravex(asunto, _auth_id, id_cliente, ComboBox5.SelectedValue)

        ' The range dates are sent even when RadioButton5 is not checked and the range inputs are
        ' disabled.
        cert_norravex.certificacion(radio_tipo.Text, fecha, fecha_ini, fecha_fin)


    End Sub
End Class
