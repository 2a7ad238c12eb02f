' Loads one work-order record into this form and moves between records that share an order number.
' The id_not selected in ComboBox5_1 drives the queries: the forecast grid and its total are
' filled, then the record's fields are copied into the edit controls, and TextBox1 is set to the
' record's position ("orden") within its n_ot. Editing TextBox1 looks up the record at that
' position and reloads, and leaving ComboBox5_1 jumps to the highest position and reloads. Event
' handlers are detached around programmatic changes so that one refresh does not start another.
' Closing the form hands the selection back to Form_Produccion, and the third tab loads its
' valuation combos the first time it is opened.
Imports System.Globalization
Imports MySqlConnector

Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the forecast grid for the selected id_not, writes the summed total, copies the
    ''' gstpr_prod_not row into the header controls, and ends with establecer_orden so TextBox1 and
    ''' ComboBox5_1 agree with the loaded record. Each query opens the connection again if it is
    ''' closed and closes it afterwards.
    ''' </summary>
    Public Sub actualizar_previsto_a_fin()
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim lector As MySqlDataReader
        Dim sSql, sConnectionString As String
        Dim da As MySqlDataAdapter
        Dim bs As BindingSource
        Try
            ' Total is computed in SQL as quantity times unit price. The LEFT JOIN keeps forecast
            ' lines that have no price row, and their Total comes back as DBNull.
            sSql = "SELECT p.descripcion AS Descripcion, p.precio_unitario AS P_Unit, pf.cantidad as Cant, (pf.cantidad*p.precio_unitario) AS Total, pf.linea, pf.id_previsto_a_fin FROM gstpr_prod_previsto_a_fin AS pf
            LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=pf.linea
            WHERE pf.fecha_eliminacion IS NULL AND pf.id_not= " & ComboBox5_1.SelectedValue
            sConnectionString = c.conectionString
            da = New MySqlDataAdapter()
            bs = New BindingSource()
            da = New MySqlDataAdapter(sSql, sConnectionString)
            ' The command builder gives the adapter generated insert, update and delete commands
            ' based on its select.
            Dim cmdB As MySqlCommandBuilder = New MySqlCommandBuilder(da)

            Dim tablaLinea As System.Data.DataTable = New System.Data.DataTable()
            ' Invariant culture makes the table's string comparisons, sorting and filtering
            ' independent of the user's regional settings.
            tablaLinea.Locale = System.Globalization.CultureInfo.InvariantCulture
            da.Fill(tablaLinea)
            bs.DataSource = tablaLinea
            c.cerrarConexion()
            DataGridView2.DataSource = bs
            ' The key columns stay in the bound table for later use but are hidden in the grid.
            Me.DataGridView2.Columns("linea").Visible = False
            Me.DataGridView2.Columns("id_previsto_a_fin").Visible = False
            Dim suma As Double = 0
            For Each row As DataGridViewRow In DataGridView2.Rows
                ' Cell 3 is the Total column, and DBNull counts as zero. For example, totals of
                ' 10.5, DBNull and 4 give 14.5 in TextBox12.
                suma += IIf(IsDBNull(row.Cells(3).Value), 0, row.Cells(3).Value)
            Next
            TextBox12.Text = suma


            If Not c.isOpen Then c.abrirConexion()
            Dim sql As String = "SELECT n.* FROM gstpr_prod_not AS n
WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5_1.SelectedValue
            ' If no row matches, the controls keep their previous values.
            lector = c.consulta(sql)
            'aquí se manda perdir a la base de datos los resultados con el comando .Read()
            While lector.Read
                DateTimePicker1.Value = CDate(lector("fecha"))
                ' A null end date hides the picker, resets it to now, clears the checkbox and
                ' stores the text "Null" in fecha_fin_oculta.
                If IsDBNull(lector("fecha_fin")) = True Then
                    DateTimePicker2.Visible = False
                    DateTimePicker2.Value = Now()
                    CheckBox1.Checked = False
                    fecha_fin_oculta = "Null"
                Else
                    DateTimePicker2.Visible = True
                    ' The date is set before the box is checked. If Checked actually changes,
                    ' CheckBox1_CheckedChanged then copies this loaded date into fecha_fin_oculta.
                    DateTimePicker2.Value = CDate(lector("fecha_fin"))
                    CheckBox1.Checked = True
                End If
                ' -1 is used for a null value so that the combo ends up with no item selected.
                ComboBox1.SelectedValue = IIf(IsDBNull(lector("clasificacion_solvirel")), -1, lector("clasificacion_solvirel"))
                ComboBox3.SelectedValue = IIf(IsDBNull(lector("id_supervisor")), -1, lector("id_supervisor"))
                ComboBox16.SelectedValue = IIf(IsDBNull(lector("id_tipo_not")), -1, lector("id_tipo_not"))
                ' A null activity type falls back to value 2, not to an empty selection.
                ComboBox7.SelectedValue = IIf(IsDBNull(lector("tipo_actividad")), 2, lector("tipo_actividad"))
                TextBox2.Text = contrato_
                TextBox4.Text = IIf(IsDBNull(lector("tag")), "", lector("tag"))
                TextBox14.Text = IIf(IsDBNull(lector("acta")), "", lector("acta"))
                ' The picker is set only when a date exists, so the previous date stays otherwise.
                ' IIf evaluates both branches, so the null check is done here and not inside it.
                If IsDBNull(lector("fecha_finalizacion")) = False Then
                    DateTimePicker3.Value = IIf(IsDBNull(lector("fecha_finalizacion")), "", lector("fecha_finalizacion"))
                End If
                TextBox8.Text = IIf(IsDBNull(lector("descripcion")), "", lector("descripcion"))
                TextBox9.Text = IIf(IsDBNull(lector("descripcion_trabajos")), "", lector("descripcion_trabajos"))
                TextBox10.Text = IIf(IsDBNull(lector("certificacion")), "", lector("certificacion"))
                TextBox15.Text = IIf(IsDBNull(lector("estado_norravex")), "", lector("estado_norravex"))
                TextBox13.Text = IIf(IsDBNull(lector("observaciones")), "", lector("observaciones"))
                ComboBox2.SelectedValue = IIf(IsDBNull(lector("id_subasunto")), 0, lector("id_subasunto"))
                ' The value must lie within the control's Minimum and Maximum. Otherwise an
                ' exception is raised and the catch below is reached.
                NumericUpDown1.Value = IIf(IsDBNull(lector("horas_previstas")), 0, lector("horas_previstas"))
            End While
            lector.Close()
            c.cerrarConexion()
            ' Runs after the connection is closed, because establecer_orden opens its own.
            establecer_orden()

        Catch ex As Exception
            ' Any error closes the connection and shows a message, and the remaining steps,
            ' including establecer_orden, are skipped.
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the selected record's orden into TextBox1, then finds the id_not that has the same
    ''' n_ot text and that orden, and selects it in ComboBox5_1 with LostFocus detached.
    ''' </summary>
    Private Sub establecer_orden()
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim lector As MySqlDataReader
        Dim sql As String
        Dim nn As Integer
        Try
            sql = "SELECT max(orden) AS orden FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5_1.SelectedValue
            lector = c.consulta(sql)
            While lector.Read
                ' TextBox1_TextChanged is not detached here, so it runs if the text changes,
                ' unless the caller has detached it.
                TextBox1.Text = lector("orden")
            End While
            lector.Close()
            sql = "SELECT id_not FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot = @n_ot AND orden= @orden"
            Dim cmdOrden As New MySqlCommand(sql, c.conexion)
            ' n_ot is matched against the combo's display text, so that text must equal the stored
            ' order number.
            cmdOrden.Parameters.AddWithValue("@n_ot", ComboBox5_1.Text)
            cmdOrden.Parameters.AddWithValue("@orden", TextBox1.Text)
            lector = cmdOrden.ExecuteReader()
            While lector.Read
                ' If no row matches, nn stays 0 and 0 is assigned as the selected value.
                nn = lector("id_not")
            End While
            lector.Close()
            c.cerrarConexion()
            ' Detaching LostFocus keeps this programmatic selection from starting the LostFocus
            ' reload.
            RemoveHandler ComboBox5_1.LostFocus, AddressOf ComboBox5_1_LostFocus
            ComboBox5_1.SelectedValue = nn
            AddHandler ComboBox5_1.LostFocus, AddressOf ComboBox5_1_LostFocus
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Checks the order typed into TextBox1 against the highest live orden for the same n_ot. A
    ''' value that is too high is clamped, and a valid value loads the record at that position.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim lector As MySqlDataReader
        Dim sql As String
        Dim p As Integer
        Try
            ' Empty text is ignored. Non-numeric text makes Integer.Parse throw, and the catch
            ' shows a message.
            If TextBox1.Text <> "" Then
                sql = "SELECT max(orden) AS orden FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot = @n_ot"
                Dim cmdMax As New MySqlCommand(sql, c.conexion)
                cmdMax.Parameters.AddWithValue("@n_ot", ComboBox5_1.Text)
                lector = cmdMax.ExecuteReader()
                While lector.Read
                    p = lector("orden")
                End While
                lector.Close()
                c.cerrarConexion()
                ' Example: if the maximum is 3 and 5 is typed, a message appears and the text
                ' becomes 3 with the handler detached, so record 3 is not loaded by this change.
                If Integer.Parse(TextBox1.Text) > p Then
                    MsgBox("el orden maximo que puede introducior es " & p)
                    RemoveHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                    TextBox1.Text = p
                    AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                Else
                    If Not c.isOpen Then c.abrirConexion()
                    sql = "SELECT id_not FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot = @n_ot AND orden= @orden"
                    Dim cmdId As New MySqlCommand(sql, c.conexion)
                    cmdId.Parameters.AddWithValue("@n_ot", ComboBox5_1.Text)
                    cmdId.Parameters.AddWithValue("@orden", TextBox1.Text)
                    lector = cmdId.ExecuteReader()
                    While lector.Read
                        ' Sets the form-level n_ot and p1 only when a match exists. Without a
                        ' match, n_ot keeps its previous id and that record is reloaded.
                        n_ot = lector("id_not")
                        p1 = 1
                    End While
                    lector.Close()
                    c.cerrarConexion()
                    ComboBox5_1.SelectedValue = n_ot
                    ' The reload ends in establecer_orden, which rewrites TextBox1. Because the
                    ' text is the same orden, normally no further change event fires.
                    actualizar_previsto_a_fin()
                End If
            End If
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
    Private Sub NOT_Cliente_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Try
            ' The lists in Form_Produccion are rebuilt only when actualizar_not_form_produccion is
            ' 1. The selection is passed back in either case.
            If actualizar_not_form_produccion = 1 Then
                Dim o As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_) 'aquí estamos pasando las variables que vamos a utilizar para el cambio
                Form_Produccion.todosnot = o.GetNot()
                Form_Produccion.todosnotNueva = o.GetNot_nueva()
                Form_Produccion.ComboBox5.DataSource = Form_Produccion.todosnot
                Form_Produccion.ComboBox4.DataSource = Form_Produccion.todosnotNueva
            End If


            If Not IsNothing(ComboBox5_1.SelectedValue) Then
                Form_Produccion.ComboBox5.SelectedValue = ComboBox5_1.SelectedValue
            Else
                ' With no selection here, the form falls back to N_ot_.
                Form_Produccion.ComboBox5.SelectedValue = N_ot_
            End If
        Catch ex As Exception
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            ' Keeps fecha_fin_oculta in step with the checkbox: the picker's date while checked,
            ' and the text "Null" while unchecked.
            If CheckBox1.Checked = True Then
                DateTimePicker2.Visible = True
                fecha_fin_oculta = DateTimePicker2.Value
            Else
                DateTimePicker2.Visible = False
                fecha_fin_oculta = "Null"
            End If
        Catch ex As Exception
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
    Private Sub ComboBox5_1_LostFocus(sender As Object, e As EventArgs) Handles ComboBox5_1.LostFocus
        Dim n_ot As Integer
        Try
            ' This local n_ot shadows the form-level one. A Nothing selection converts to 0.
            n_ot = ComboBox5_1.SelectedValue
            ' Or evaluates all three conditions. Any one of them resets the position to 1 and
            ' clears the text fields without querying.
            If ComboBox5_1.Text = "" Or IsNothing(ComboBox5_1.SelectedValue) Or N_ot_ = -1 Then
                RemoveHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                TextBox1.Text = 1
                AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                TextBox8.ResetText()
                TextBox9.ResetText()
                TextBox10.ResetText()
                TextBox14.ResetText()
                TextBox3.ResetText()
                TextBox4.ResetText()
                TextBox6.ResetText()
                TextBox7.ResetText()
                TextBox15.ResetText()
                TextBox16.ResetText()
                TextBox12.ResetText()
                TextBox13.ResetText()
            Else
                Dim c As New Conexion
                If Not c.isOpen Then c.abrirConexion()
                Dim lector As MySqlDataReader
                Dim sql As String
                Dim id_ex As Object
                ' MAX without GROUP BY returns one row even when nothing matches. In that case
                ' orden is DBNull and TextBox1 becomes 1.
                sql = "SELECT id_not, MAX(orden) as orden FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot= @n_ot AND id_asunto = @id_asunto"
                Dim Da As New MySqlDataAdapter(sql, c.conexion)
                Dim cmdOrden As New MySqlCommand(sql, c.conexion)
                cmdOrden.Parameters.AddWithValue("@n_ot", ComboBox5_1.Text)
                cmdOrden.Parameters.AddWithValue("@id_asunto", id_asunto_)
                lector = cmdOrden.ExecuteReader()
                While lector.Read
                    id_ex = lector("orden")
                    RemoveHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                    If IsDBNull(lector("orden")) = True Then
                        TextBox1.Text = 1
                    Else
                        TextBox1.Text = lector("orden")
                    End If
                    AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                End While
                lector.Close()

                ' The reload runs only when a live record exists for this order number and
                ' id_asunto.
                If IsDBNull(id_ex) = False Then
                    p1 = 0
                    ' TextChanged stays detached during the reload, so establecer_orden's write to
                    ' TextBox1 does not start another lookup.
                    RemoveHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                    actualizar_previsto_a_fin()
                    AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                End If

                c.cerrarConexion()
                'buscando el valor del catálogo del asunto
                Dim todosasunto As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
                ' The subasunto value comes from Consultas_Form_Produccion for this n_ot. The
                ' selection is then set back to n_ot, because the reload can change it.
                ComboBox2.SelectedValue = todosasunto.GetSubasuntoOT(n_ot)
                ComboBox5_1.SelectedValue = n_ot
            End If
        Catch ex As Exception
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        Dim id_valoracion As Integer

        Try
            'con esto forzamos que se seleccione los tabla control
            Select Case e.TabPageIndex
                Case 0
                    Button1.Visible = True
                    Button4.Visible = True
                    Button5.Visible = True
                    Button6.Visible = True
                    If s0 = 0 Then
                        s0 = 1
                    End If
                Case 1
                    Button1.Visible = True
                    Button4.Visible = True
                    Button5.Visible = True
                    Button6.Visible = True
                    If s1 = 0 Then
                        s1 = 1
                    End If
                Case 2
                    Button1.Visible = False
                    Button4.Visible = False
                    Button5.Visible = False
                    Button6.Visible = False
                    If s2 = 0 Then
                        RemoveHandler ComboBox9.SelectedIndexChanged, AddressOf ComboBox9_SelectedIndexChanged
                        ' Valuations are loaded first because the revision query reads
                        ' ComboBox9.SelectedValue. SelectedIndexChanged is detached while the data
                        ' source is replaced.
                        cargar_valoracion(ComboBox9, tabla9)
                        AddHandler ComboBox9.SelectedIndexChanged, AddressOf ComboBox9_SelectedIndexChanged
                        cargar_revision_valoracion(ComboBox18, tabla10)
                        RemoveHandler ComboBox8.SelectedIndexChanged, AddressOf ComboBox8_SelectedIndexChanged
                        cargar_lineas_contrato(ComboBox8, tabla12)
                        AddHandler ComboBox8.SelectedIndexChanged, AddressOf ComboBox8_SelectedIndexChanged
                        ' When no valuation is shown, -1 is passed.
                        id_valoracion = IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue) ' no hay nada seleccionado se pasa -1
                        actualizar_valoracion(id_valoracion) 'cargamos los datos de bd
                        s2 = 1
                    End If
            End Select
        Catch ex As Exception
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
    Private Function precargar_tnp(id_not_tnp As Integer, id_linea_tnp As Integer) As DataTable
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim sql As String
        sql = "SELECT 
sum(e.cantidad) as cantidad, 
GROUP_CONCAT(DISTINCT e.observaciones ORDER BY e.fecha SEPARATOR '\r\n') as texto, 
e.id_not, 
e.linea, 
p.precio_unitario as precio 
FROM gstpr_prod_ejecutado AS e 
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario = e.linea AND p.fecha_fin_preciario IS NULL 
WHERE e.fecha_eliminacion IS NULL AND e.id_not = " & id_not_tnp & " AND e.linea = " & id_linea_tnp

        Dim Da As MySqlDataAdapter = New MySqlDataAdapter(sql, c.conexion)
        todosprecargartnp.Clear()
        Da.Fill(todosprecargartnp)
        c.cerrarConexion()
        Return todosprecargartnp
    End Function
    Private Sub cargar_valoracion(ByVal sender As ComboBox, ByVal tbl As DataTable)
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim sql As String
        Dim str As String
        Try
            ' With no order selected, valuations are listed for the whole id_asunto, and otherwise
            ' only for the selected id_not.
            If ComboBox5_1.Text = "" Then
                str = "id_asunto= " & id_asunto_
            Else
                str = "id_not= " & ComboBox5_1.SelectedValue
            End If
            sql = "SELECT nombre AS nombre, id_valoracion AS codigo FROM gstpr_prod_valoraciones WHERE fecha_eliminacion IS NULL AND " & str
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, c.conexion)
            ' The table is cleared before filling so rows from an earlier load do not accumulate
            ' in the combo bound to it.
            tbl.Clear()
            da.Fill(tbl)
            c.cerrarConexion()

            sender.DataSource = tbl
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try

    End Sub
    Private Sub cargar_revision_valoracion(ByVal sender As ComboBox, ByVal tbl As DataTable)
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim sql As String
        Try
            ' The value read here is the valuation id from ComboBox9. It filters the revisions,
            ' which are sorted newest first so the latest revision is the first item.
            Dim id_revision_valoracion As Integer = ComboBox9.SelectedValue
            sql = "SELECT revision AS nombre, id_revision_valoracion AS codigo FROM gstpr_prod_revision_valoraciones WHERE fecha_eliminacion IS NULL AND id_valoracion= " & id_revision_valoracion & " ORDER BY revision DESC"
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, c.conexion)
            tbl.Clear()
            da.Fill(tbl)
            c.cerrarConexion()
            sender.DataSource = tbl
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Sub
End Class
