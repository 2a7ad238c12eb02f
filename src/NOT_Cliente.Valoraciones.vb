' Handles the valuation section of the NOT_Cliente form: creating, revising and soft-deleting
' valuations (gstpr_prod_valoraciones), their numbered revisions, and the priced lines attached to
' revisions. Each handler opens its own Conexion, builds SQL by joining escaped text and quoted
' 'yyyy-MM-dd' literals, runs it, and closes the connection; only creation runs inside a
' transaction. Deletions never remove rows: they stamp fecha_eliminacion and the acting employee
' _auth_id, and reads filter on fecha_eliminacion IS NULL. After a change, handlers reload
' ComboBox9 or ComboBox18 and call actualizar_valoracion, which fills the header controls, the
' line grid and the price and hour totals. Line replacement depends on the revise handler running
' first and clearing the reason box on success.
Imports System.Globalization
Imports DataGridViewAutoFilter
Imports MySqlConnector

Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a valuation and its revision 0 in one transaction, so a failure in either insert
    ''' rolls both back; afterwards both combos are reloaded and pointed at the new ids.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' Both inserts and both ultimo_id reads happen between here and Commit; any exception goes
        ' to the Catch, which rolls back.
        c.mytrans = c.conexion.BeginTransaction()
        Try
            Dim r As MySqlDataReader
            Dim id_asunto As Integer = id_asunto_
            Dim id_supervisor As Integer = ComboBox5_1.SelectedValue
            Dim id_ot As Integer = ComboBox3.SelectedValue
            Dim texto As String = "'" & MySqlHelper.EscapeString(TextBox17.Text) & "'"
            ' Format(..., "00") zero-pads month and day, so month 3 and day 7 give '-03-07'; the
            ' surrounding quotes make this a ready SQL literal, reused for both acceptance
            ' columns.
            Dim fecha As String = "'" & DateTimePicker4.Value.Year & "-" & Format(DateTimePicker4.Value.Month, "00") &
            "-" & Format(DateTimePicker4.Value.Day, "00") & "'"
            ' Each acceptance column gets the chosen date when its box is checked, otherwise the
            ' unquoted SQL keyword Null; actualizar_valoracion later only tests these columns for
            ' null.
            Dim aceptada_jefe As String = IIf(CheckBox2.Checked = True, fecha, "Null")
            Dim aceptada_cliente As String = IIf(CheckBox3.Checked = True, fecha, "Null")
            ' The name is the next number within the asunto: MAX of nombre cast to unsigned plus
            ' one, so names '1', '2', '5' give '6'; with no rows MAX is NULL and numbering starts
            ' at 1.
            Dim sSQL As String = "SELECT MAX(CAST(nombre AS UNSIGNED)) as num_ot FROM gstpr_prod_valoraciones WHERE id_asunto = " & id_asunto
            Dim adapter As MySqlConnector.MySqlDataAdapter
            adapter = New MySqlConnector.MySqlDataAdapter(sSQL, c.conexion)
            r = c.consulta(sSQL)
            Dim total_ots As Integer
            While r.Read = True
                If IsDBNull(r.Item("num_ot")) Then
                    total_ots = 1
                Else
                    total_ots = Integer.Parse(r.Item("num_ot")) + 1
                End If
            End While
            r.Close()
            ' Column order matters: ComboBox5_1's value (held in id_supervisor) goes to id_not and
            ' ComboBox3's value (held in id_ot) goes to id_supervisor, matching how the other
            ' handlers read these two combos. nombre is stored quoted, as text.
            sSQL = "INSERT INTO gstpr_prod_valoraciones (id_asunto, id_not, id_supervisor, fecha, texto, aceptada_supervisor, aceptada_cliente, nombre)
        VALUES (" & id_asunto & ", " & id_supervisor & ", " & id_ot & ", " & fecha & ", " & texto & ", " &
            aceptada_jefe & ", " & aceptada_cliente & ", '" & total_ots & "')"
            c.manipuladorDatos(sSQL)
            Dim id_val As Integer = c.ultimo_id("gstpr_prod_valoraciones")

            Dim revision As Integer = 0
            ' Revision 0 copies the header date and text; ComboBox3's value again fills
            ' id_supervisor, and fecha_creacion takes the server's Now().
            sSQL = "INSERT INTO gstpr_prod_revision_valoraciones (id_valoracion, revision, fecha, id_empleado_creacion, fecha_creacion, texto, id_supervisor)
        VALUES (" & id_val & ", " & revision & ", " & fecha & ", " & _auth_id & ", Now(), " & texto & ", " & id_ot & ")"
            c.manipuladorDatos(sSQL)
            Dim id_rev As Integer = c.ultimo_id("gstpr_prod_revision_valoraciones")
            ' The combos are reloaded only after Commit and close, and selecting the new ids
            ' relies on the reloaded lists containing them.
            c.mytrans.Commit()
            c.cerrarConexion()
            cargar_valoracion(ComboBox9, tabla9)
            ComboBox9.SelectedValue = id_val
            cargar_revision_valoracion(ComboBox18, tabla10)
            ComboBox18.SelectedValue = id_rev
        Catch ex As Exception
            ' Rollback undoes the valuation insert when the revision insert or an id read failed.
            c.mytrans.Rollback()
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Requires a reason in TextBox25; saves the form's header onto the selected valuation and
    ''' records it as a new revision carrying that reason. There is no transaction, so if the
    ''' revision insert fails the header update stays.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim r As MySqlDataReader
        Dim texto_motivo As String = TextBox25.Text
        If TextBox25.Text = "" Then
            c.cerrarConexion()
            MsgBox("Por favor indique el motivo de la revisión o modificación y vuelva a pulsar modificar")
        Else
            Try
                Dim id_val As Integer = ComboBox9.SelectedValue
                Dim supervisor As Integer = ComboBox3.SelectedValue
                Dim texto As String = "'" & MySqlHelper.EscapeString(TextBox17.Text) & "'"
                Dim fecha As String = "'" & DateTimePicker4.Value.Year & "-" & Format(DateTimePicker4.Value.Month, "00") &
                "-" & Format(DateTimePicker4.Value.Day, "00") & "'"
                Dim revision As Integer
                ' The next revision number is MAX over live revisions plus one, so live 0 and 1
                ' give 2; with none live it falls back to 0. Deleted revisions are ignored, so the
                ' number of a deleted top revision can be used again.
                Dim sSQL As String = "SELECT MAX(revision) as revision FROM gstpr_prod_revision_valoraciones WHERE fecha_eliminacion IS NULL AND id_valoracion = " & id_val
                Dim adapter As MySqlConnector.MySqlDataAdapter
                adapter = New MySqlConnector.MySqlDataAdapter(sSQL, c.conexion)
                r = c.consulta(sSQL)
                While r.Read = True
                    If IsDBNull(r.Item("revision")) Then
                        revision = 0
                    Else
                        revision = Integer.Parse(r.Item("revision")) + 1
                    End If
                End While
                r.Close()
                sSQL = "UPDATE gstpr_prod_valoraciones SET id_supervisor = " & supervisor & ", fecha = " & fecha & ", texto = " & texto & " WHERE id_valoracion = " & id_val
                c.manipuladorDatos(sSQL)
                ' fecha_creacion here is today's client-side date only, as a 'yyyy-MM-dd' literal,
                ' whereas creation stores the server's Now().
                Dim fecha_act As String = "'" & Now.Year & "-" & Format(Now.Month, "00") &
                "-" & Format(Now.Day, "00") & "'"
                sSQL = "INSERT INTO gstpr_prod_revision_valoraciones (id_valoracion, revision, fecha, id_empleado_creacion, fecha_creacion, texto, id_supervisor, motivo_revision)
        VALUES (" & id_val & ", " & revision & ", " & fecha & ", " & _auth_id & ", " & fecha_act & ", " & texto & ", " & supervisor & ", '" & MySqlHelper.EscapeString(texto_motivo) & "')"
                c.manipuladorDatos(sSQL)
                MsgBox("Se ha modificado la valoracion, se ha creado la revision " & revision)
                cargar_revision_valoracion(ComboBox18, tabla10)
                ' Selects the id returned by ultimo_id after the reload; the success path then
                ' clears TextBox25, which Button11_Click reads as its success signal.
                ComboBox18.SelectedValue = CInt(c.ultimo_id("gstpr_prod_revision_valoraciones"))
                c.cerrarConexion()
                TextBox25.ResetText()
            Catch ex As Exception
                c.cerrarConexion()
                MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Soft-deletes the selected valuation; the fecha_eliminacion IS NULL filter makes a repeat
    ''' click change nothing and keeps the first deletion stamp. The form's lists are not reloaded
    ''' here.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Try
            Dim id_val As Integer = ComboBox9.SelectedValue
            Dim sSQL As String = "UPDATE gstpr_prod_valoraciones SET fecha_eliminacion = Now(), id_empleado_elimina = " & _auth_id & " WHERE fecha_eliminacion IS NULL AND id_valoracion = " & id_val
            c.manipuladorDatos(sSQL)
            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one line to the revision selected in ComboBox18 from the preciario line, quantity,
    ''' hours, optional text and the checked classification, then redraws the grid.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Try
            Dim not_ As Integer = ComboBox5_1.SelectedValue
            ' With no revision shown, the id becomes the SQL keyword Null, so the line is stored
            ' without a revision.
            Dim id_val_rev As String = IIf(ComboBox18.Text = "", "Null", ComboBox18.SelectedValue)
            Dim linea_preciario As Integer = ComboBox8.SelectedValue
            ' Dots become commas before parsing and commas become dots again for SQL, which
            ' assumes the current culture uses a comma decimal separator: "2.5" → "2,5" → 2.5 →
            ' "2.5".
            Dim cantidad As Double = Double.Parse(TextBox19.Text.Replace(".", ","))
            Dim horas As Double = Double.Parse(TextBox20.Text.Replace(".", ","))
            ' Empty text stores NULL, and the grid query then shows the preciario description
            ' instead.
            Dim texto_rev As String = IIf(TextBox24.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox24.Text.ToString) & "'")
            ' If no radio button in Panel3 is checked, rb is Nothing and reading its Text throws,
            ' so the Catch shows the error and nothing is inserted.
            Dim rb As RadioButton = Panel3.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim clasificacion As String = rb.Text
            Dim sSQL As String = "INSERT INTO gstpr_lineas_valoracion (id_revision_valoracion, id_not, id_linea_preciario, cantidad, horas, texto, clasificacion_trabajos)
            VALUES (" & id_val_rev & ", " & not_ & ", " & linea_preciario & ", " & cantidad.ToString.Replace(",", ".") & ", " & horas.ToString.Replace(",", ".") & ", " & texto_rev & ", '" & clasificacion & "')"
            c.manipuladorDatos(sSQL)
            c.cerrarConexion()
            ' An empty ComboBox9 passes -1, and actualizar_valoracion then only closes its
            ' connection.
            Dim valoracion As Integer = IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue)
            actualizar_valoracion(valoracion)
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces every selected grid line. For each one it first creates a new revision through
    ''' Button14, then soft-deletes the old line and inserts a copy built from the current form
    ''' fields into that new revision. Every selected row gets the same form values.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim texto_motivo As String = TextBox25.Text
        If TextBox25.Text = "" Then
            c.cerrarConexion()
            MsgBox("Por favor indique el motivo de la revisión o modificación y vuelva a pulsar modificar")
        Else
            Try
                For Each row As DataGridViewRow In DataGridView3.Rows
                    If row.Selected Then
                        ' This creates a new revision, which is then read from ComboBox18 below.
                        ' Button14 clears TextBox25 on success, so for a second selected row it
                        ' finds the reason empty, shows its message and creates no revision.
                        ' Button14 leaves the reason in the box only when it failed; the loop
                        ' then stops and the row is left as it is.
                        Button14.PerformClick()
                        If TextBox25.Text <> "" Then Exit For
                        Dim not_ As Integer = ComboBox5_1.SelectedValue
                        Dim id_val_rev As Integer = ComboBox18.SelectedValue
                        Dim linea_preciario As Integer = ComboBox8.SelectedValue
                        Dim cantidad As Double = Double.Parse(TextBox19.Text.Replace(".", ","))
                        Dim horas As Double = Double.Parse(TextBox20.Text.Replace(".", ","))
                        Dim texto_rev As String = IIf(TextBox24.Text = "", "Null", "'" & MySqlHelper.EscapeString(TextBox24.Text.ToString) & "'")
                        Dim rb As RadioButton = Panel3.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                        Dim clasificacion As String = rb.Text

                        ' Cell 0 is id_linea_valoracion, the first, hidden column of the grid
                        ' query in actualizar_valoracion, so this depends on that column order.
                        Dim id_linea_val As Long = row.Cells(0).Value
                        Dim sSQL As String = "UPDATE gstpr_lineas_valoracion SET fecha_eliminacion = Now(), id_empleado_elimina = " & _auth_id & " WHERE 
            fecha_eliminacion IS NULL AND id_linea_valoracion = " & id_linea_val
                        c.manipuladorDatos(sSQL)
                        sSQL = "INSERT INTO gstpr_lineas_valoracion (id_revision_valoracion, id_not, id_linea_preciario, cantidad, horas, texto, clasificacion_trabajos)
            VALUES (" & id_val_rev & ", " & not_ & ", " & linea_preciario & ", " & cantidad.ToString.Replace(",", ".") & ", " & horas.ToString.Replace(",", ".") & ", " & texto_rev & ", '" & clasificacion & "')"
                        c.manipuladorDatos(sSQL)
                    End If
                Next
                c.cerrarConexion()
                ' Clearing here also covers the case where no row was selected and Button14 never
                ' ran.
                TextBox25.ResetText()
                Dim valoracion As Integer = IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue)
                actualizar_valoracion(valoracion)
            Catch ex As Exception
                c.cerrarConexion()
                MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Soft-deletes each selected grid line by its hidden id in cell 0, then redraws the grid for
    ''' the current valuation.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Try
            For Each row As DataGridViewRow In DataGridView3.Rows
                If row.Selected Then
                    Dim id_linea_val As Long = row.Cells(0).Value
                    Dim sSQL = "UPDATE gstpr_lineas_valoracion SET fecha_eliminacion = Now(), id_empleado_elimina = " & _auth_id & " 
WHERE fecha_eliminacion IS NULL AND id_linea_valoracion = " & id_linea_val
                    c.manipuladorDatos(sSQL)
                    c.cerrarConexion()
                End If
            Next
            Dim id_valoracion As Integer = IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue)
            actualizar_valoracion(id_valoracion)
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' For -1 this only closes the connection. Otherwise it reloads the revisions combo, fills the
    ''' header controls from the valuation, and rebuilds the line grid and both totals.
    ''' </summary>
    Public Sub actualizar_valoracion(valoracion_1 As Integer)
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim r As MySqlDataReader
        Dim sSQl_val As String

        Try
            If valoracion_1 = -1 Then
                c.cerrarConexion()
            Else
                cargar_revision_valoracion(ComboBox18, tabla10)
                ' The LEFT JOIN takes the revision with the highest live number, so the header row
                ' comes back even with no live revision; fecha and texto are then NULL, the date
                ' picker keeps its value and the text is cleared. A deleted valuation returns no
                ' row and leaves the header controls unchanged.
                sSQl_val = "SELECT r.fecha, r.texto, v.aceptada_supervisor, v.aceptada_cliente FROM gstpr_prod_valoraciones AS v
        LEFT JOIN gstpr_prod_revision_valoraciones as r on r.id_valoracion=v.id_valoracion and r.revision=(SELECT MAX(revision) FROM gstpr_prod_revision_valoraciones 
        WHERE fecha_eliminacion IS NULL AND id_valoracion= " & valoracion_1 & ") WHERE v.fecha_eliminacion IS NULL AND v.id_valoracion = " & valoracion_1
                r = c.consulta(sSQl_val)
                While r.Read = True
                    If Not IsDBNull(r.Item("fecha")) Then
                        DateTimePicker4.Value = CDate(r.Item("fecha"))
                    End If
                    If IsDBNull(r.Item("texto")) Then
                        TextBox17.Text = ""
                    Else
                        TextBox17.Text = r.Item("texto")
                    End If

                    ' The acceptance columns hold a date or NULL, and only whether a value is
                    ' present drives the check boxes.
                    If IsDBNull(r.Item("aceptada_supervisor")) Then
                        CheckBox2.Checked = False
                    Else
                        CheckBox2.Checked = True
                    End If

                    If IsDBNull(r.Item("aceptada_cliente")) Then
                        CheckBox3.Checked = False
                    Else
                        CheckBox3.Checked = True
                    End If

                End While
                r.Close()
                ' Lines come from every revision of the valuation, not only the latest; only each
                ' line's own fecha_eliminacion is filtered. The column order here fixes the cell
                ' indices used by the delete, replace and total code.
                Dim sSQL As String = "SELECT lv.id_linea_valoracion, p.linea, IF(lv.texto is null, p.descripcion, lv.texto) AS texto, p.precio_unitario AS P_U, lv.cantidad, lv.horas, lv.clasificacion_trabajos as Clasif, lv.id_linea_preciario
                    FROM gstpr_lineas_valoracion AS lv
                    LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=lv.id_linea_preciario
                    WHERE lv.fecha_eliminacion IS NULL AND lv.id_revision_valoracion IN (SELECT id_revision_valoracion FROM gstpr_prod_revision_valoraciones 
                    WHERE id_valoracion = " & valoracion_1 & ")"
                Dim CadenaConexion = c.conectionString
                Dim adapter As MySqlConnector.MySqlDataAdapter
                adapter = New MySqlConnector.MySqlDataAdapter
                Dim CB As MySqlConnector.MySqlCommandBuilder
                Dim tablax As DataTable
                Dim bindingSourcex As New BindingSource
                ' The adapter gets the connection string, so Fill opens and closes its own
                ' connection rather than using c.
                adapter = New MySqlConnector.MySqlDataAdapter(sSQL, CadenaConexion)
                CB = New MySqlConnector.MySqlCommandBuilder(adapter)
                tablax = New DataTable
                tablax.Locale = System.Globalization.CultureInfo.InvariantCulture
                adapter.Fill(tablax)
                bindingSourcex.DataSource = tablax
                DataGridView3.DataSource = bindingSourcex
                c.cerrarConexion()
                DataGridView3.Columns("id_linea_valoracion").Visible = False
                DataGridView3.Columns("id_linea_preciario").Visible = False
                DataGridView3.Columns("linea").Width = 50
                DataGridView3.Columns("texto").Width = 345
                DataGridView3.Columns("P_U").Width = 70
                DataGridView3.Columns("cantidad").Width = 75
                DataGridView3.Columns("horas").Width = 75
                DataGridView3.Columns("Clasif").Width = 75

                DataGridView3.Columns("linea").ReadOnly = True
                DataGridView3.Columns("texto").ReadOnly = True
                DataGridView3.Columns("P_U").ReadOnly = True
                DataGridView3.Columns("cantidad").ReadOnly = True
                DataGridView3.Columns("horas").ReadOnly = True
                DataGridView3.Columns("Clasif").ReadOnly = True
                DataGridView3.AllowUserToAddRows = False

                ' The price total adds P_U × cantidad (cells 3 and 4) and counts 0 when P_U is
                ' NULL: rows 10 × 3 and 4.5 × 2 give 39, shown in the current culture's N format
                ' followed by a euro sign. Each product passes through an "N" string and back, so
                ' the sum depends on the culture reading its own format.
                Dim precio_total As Decimal
                For Each dr As DataGridViewRow In DataGridView3.Rows
                    precio_total = precio_total + If(IsDBNull(dr.Cells(3).Value), "0", Format(Decimal.Parse((dr.Cells(3).Value * dr.Cells(4).Value)), "N"))
                Next
                TextBox18.Text = Format(Decimal.Parse(precio_total), "N") & " €"
                Dim total_horas As Decimal
                ' The hours total adds cell 5 and treats NULL as 0.
                For Each row As DataGridViewRow In DataGridView3.Rows
                    total_horas = total_horas + IIf(IsDBNull(row.Cells(5).Value), 0, Format(Decimal.Parse((row.Cells(5).Value)), "N"))
                Next
                TextBox23.Text = total_horas

                c.cerrarConexion()
            End If

        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the live revision returned with the highest revision number. The outer query
    ''' always yields one row, so with no live revisions the id is NULL and the selection is set to
    ''' -1.
    ''' </summary>
    Private Sub orden_revision_valoraciones()
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Try
            ' With no valuation chosen the id is -1, which matches no revision, so the selection
            ' ends at -1.
            Dim id_valoracion As Integer = IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue)
            Dim sSQL As String = "SELECT (SELECT id_revision_valoracion FROM gstpr_prod_revision_valoraciones WHERE fecha_eliminacion IS NULL AND id_valoracion = " & id_valoracion & " ORDER BY revision DESC LIMIT 1) AS id_revision_valoracion"
            Dim r As MySqlDataReader
            r = c.consulta(sSQL)
            While r.Read = True
                If IsDBNull(r.Item("id_revision_valoracion")) Then
                    ComboBox18.SelectedValue = -1
                Else
                    ComboBox18.SelectedValue = r.Item("id_revision_valoracion")
                End If
            End While
            r.Close()
            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
        End Try
    End Sub
End Class
