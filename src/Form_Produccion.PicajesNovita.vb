' Records production hours and executed contract lines from the production form, and keeps the
' work-order selection in step with the typed order number. obtener_historico_contrato fills the
' shared fields id_contrato and id_hist_picaje. insertarBBDD and Norlalor_envia_Cybenor read those
' fields right after calling it. insertarBBDD also calls crear_parte_novita to set id_parte_hora
' before it writes historico_picajes and desglose_picaje in one transaction. The ComboBox12 and
' NumericUpDown7 handlers show a line total from the rate, and Button6 stores an executed line.
' ComboBox5 and TextBox1 share the flag p1, so choosing an order number selects its work order
' without the combo's full reload running again.
Imports MySqlConnector
Imports Renci.SshNet
Imports Excel = Microsoft.Office.Interop.Excel
Imports MiExcel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports DataGridViewAutoFilter
Imports System.Net.Mail

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the order number (orden) of the selected work order. Code that sets its text detaches
    ''' TextBox1_TextChanged first, so that setting the text does not start a new lookup.
    ''' </summary>
    Friend WithEvents TextBox1 As TextBox

    ''' <summary>
    ''' These are passed unchanged to NOT_Cliente in Label7_DoubleClick.
    ''' </summary>
    Public _permisos As ArrayList
    Public asunto_ As String

    ''' <summary>
    ''' Finds the contract in force on fecha, meaning f_alta &lt;= fecha and f_baja is either NULL
    ''' or &gt;= fecha, and stores its id in id_contrato. It then looks for an existing
    ''' historico_picajes row for the same subasunto and date and stores that id in id_hist_picaje.
    ''' The lookup uses the contract when one was found and the employee code when none was found.
    ''' </summary>
    Private Sub obtener_historico_contrato(ByVal cod_empleado As Long, ByVal fecha As String, ByVal subasunto As String)
        Dim c As New Conexion
        Dim consulta As MySqlDataReader = Nothing

        ' Both shared fields are cleared first. When a lookup finds no row, the field stays
        ' Nothing, and callers read that as "no contract" or "no existing entry".
        id_hist_picaje = Nothing
        id_contrato = Nothing

        'Coger el contrato del trabajdor:
        If Not c.isOpen() Then c.abrirConexion()
        Dim query_hist_contrato As String = "SELECT 
                                               e.cod_empleado,
                                               e.cod_RRHH,
                                               CONCAT(e.apellidos, ', ', e.nombre) AS nombre_completo,
                                               GROUP_CONCAT(IF(l.num_corto IS NOT NULL AND l.num_largo IS NOT NULL, CONCAT(IFNULL(l.num_corto, ''), IF(l.num_corto IS NULL OR l.num_largo IS NULL, '', ' - ') , IFNULL(l.num_largo, '')), 'N/A')) AS tlf_empleado,
                                               cc.id_centro_cotizacion,
                                               IF(cc.centro_cotizacion IS NOT NULL, CONCAT(cc.centro_cotizacion, ' (', emp.empresa, ')'),NULL) AS centro_cotizacion,
                                               CONCAT(IFNULL(IF(hc.h <> 'H','S',hc.h), ''),IFNULL(hc.id_contrato, '')) AS retribucion,
                                               IF(hc.d_i <> 'I','D',hc.d_i) AS d_i,
                                               hc.id_historico_contrato,
                                         z.email,
                                               If(hc.f_baja IS NULL, if(hc.f_alta > NOW(), 'Prevision de entrada', if(hc.f_alta < NOW(),'Alta', 'Sin Histórico')),if(hc.f_baja < NOW(),'En Cartera', 'Alta (con Baja planificada)')) as estado_empleado,
                                               hc.f_alta,
                                               hc.f_baja
                                FROM empleados AS e 
                                INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND (@fecha >= hc.f_alta AND (@fecha <= hc.f_baja OR hc.f_baja IS NULL))
                                LEFT JOIN centros_cotizacion AS cc ON cc.id_centro_cotizacion = hc.id_centro_cotizacion
                                LEFT JOIN empresas AS emp ON emp.cod_empresa = cc.cod_empresa
                                LEFT JOIN emails_zimbra AS z ON z.id_email = e.id_email
                                LEFT JOIN historico_lineas_empleados AS hl On hl.id_empleado = e.cod_empleado AND hl.f_fin IS NULL
                                LEFT JOIN lineas_telefonicas AS l On l.id_linea = hl.id_linea
                                WHERE e.cod_empleado = @cod_empleado GROUP BY e.cod_empleado
                                ORDER BY e.apellidos ASC, e.nombre ASC"

        ' @fecha is compared against f_alta and f_baja in the join, so only a contract in force on
        ' that day can produce a row.
        Dim cmd_hist_contrato As New MySqlCommand(query_hist_contrato, c.conexion)
        cmd_hist_contrato.Parameters.AddWithValue("@fecha", fecha)
        cmd_hist_contrato.Parameters.AddWithValue("@cod_empleado", cod_empleado)

        consulta = cmd_hist_contrato.ExecuteReader()

        ' The query groups by employee, so it returns at most one row. If nothing is in force, the
        ' loop does not run and id_contrato stays Nothing.
        While consulta.Read
            id_contrato = consulta.Item("id_historico_contrato")
        End While

        ' The reader is closed before the next command on the same connection, because the
        ' connection can have only one open reader at a time.
        consulta.Close()

        'coger si el empleado tiene ya un picaje creado para esa id_subasunto-fecha-cod_empledo
        If id_contrato = "" Or id_contrato = Nothing Then
            'Coger el historico de picaje que se pude crear con este contrato el trabajador
            Dim query_hist_picaje As String = "SELECT 
                                id_hist_picaje
                                FROM historico_picajes 
                                WHERE id_empleado = @cod_empleado AND id_subasunto = @subasunto AND f_picaje = @fecha"

            ' When no contract is in force, the existing entry is looked up by employee instead.
            ' This matches insertarBBDD, which stores the employee id on historico_picajes only in
            ' that case.
            Dim cmd_hist_picaje As New MySqlCommand(query_hist_picaje, c.conexion)
            cmd_hist_picaje.Parameters.AddWithValue("@cod_empleado", cod_empleado)
            cmd_hist_picaje.Parameters.AddWithValue("@subasunto", subasunto)
            cmd_hist_picaje.Parameters.AddWithValue("@fecha", fecha)

            consulta = cmd_hist_picaje.ExecuteReader()
            While consulta.Read
                ' If no row matches, id_hist_picaje stays Nothing, and insertarBBDD then creates a
                ' new entry.
                id_hist_picaje = IIf(IsNothing(consulta.Item("id_hist_picaje")), 0, consulta.Item("id_hist_picaje"))
            End While
            consulta.Close()
        Else

            'Coger el historico de picaje que se pude crear con este contrato el trabajador
            Dim query_hist_picaje As String = "SELECT 
                                id_hist_picaje
                                FROM historico_picajes 
                                WHERE id_historico_contrato = @id_contrato AND id_subasunto = @subasunto AND f_picaje = @fecha"

            ' When a contract was found, entries are matched by contract. insertarBBDD stores
            ' id_empleado as NULL in that case, so a lookup by employee would not find them.
            Dim cmd_hist_picaje As New MySqlCommand(query_hist_picaje, c.conexion)
            cmd_hist_picaje.Parameters.AddWithValue("@id_contrato", id_contrato)
            cmd_hist_picaje.Parameters.AddWithValue("@subasunto", subasunto)
            cmd_hist_picaje.Parameters.AddWithValue("@fecha", fecha)

            consulta = cmd_hist_picaje.ExecuteReader()
            While consulta.Read
                id_hist_picaje = IIf(IsNothing(consulta.Item("id_hist_picaje")), 0, consulta.Item("id_hist_picaje"))
            End While
            consulta.Close()
        End If

        c.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Makes sure a partes_horas row exists for the employee chosen in ComboBox1 and the day in
    ''' DateTimePicker1, and leaves its id in the shared id_parte_hora. It reads these form
    ''' controls, not the employee and date passed to insertarBBDD.
    ''' </summary>
    Private Sub crear_parte_novita()
        Dim c As New Conexion
        If Not c.isOpen() Then c.abrirConexion()
        Dim consulta As MySqlDataReader = Nothing
        Dim id As Integer = ComboBox1.SelectedValue
        Dim fecha As Date = DateTimePicker1.Value
        ' The date is formatted as yyyy-MM-dd so it can be compared directly with fh_parte_hora.
        Dim query As String = "SELECT id_parte_hora FROM partes_horas WHERE fh_parte_hora = '" & fecha.ToString("yyyy-MM-dd") & "' AND id_empleado_parte= " & id
        consulta = c.consulta(query)

        ' parte_hora starts at 0, which stands for "no row found". In that case the insert below
        ' runs and the new id replaces the 0.
        Dim parte_hora As Integer
        While (consulta.Read())
            parte_hora = IIf(IsNothing(consulta.Item("id_parte_hora")), 0, consulta.Item("id_parte_hora"))
        End While
        consulta.Close()
        id_parte_hora = parte_hora

        If parte_hora = 0 Then
            query = "INSERT INTO partes_horas (fh_parte_hora, id_empleado_parte) VALUES ('" & fecha.ToString("yyyy-MM-dd") & "', " & id & ")"
            c.manipuladorDatos(query)
            ' The id of the row just inserted is read back through the same Conexion instance that
            ' ran the insert.
            id_parte_hora = c.ultimo_id("partes_horas")
        End If

        c.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Turns Nothing and the marker text "null" into DBNull.Value, so callers can mark a column as
    ''' SQL NULL with a string. Any other value passes through unchanged, so "57" stays "57".
    ''' </summary>
    Private Function valor_o_nulo(ByVal valor As String) As Object
        If valor Is Nothing OrElse valor = "null" Then Return DBNull.Value
        Return valor
    End Function

    ''' <summary>
    ''' Queues one hour entry in gsepr_prod_envio_cybenor. The employee code is always stored, and
    ''' the contract only when one is in force.
    ''' </summary>
    Private Sub Norlalor_envia_Cybenor(ByVal e As String, ByVal id_subasunto As String, ByVal f As String, ByVal id_tipo_hora As String, ByVal hr As Double, ByVal id_produccion As Integer)
        'recojo el id_historico_contrato del cod_empledo de cod_RRHH

        obtener_historico_contrato(e, f, id_subasunto)

        Dim c As New Conexion
        Dim consulta As MySqlDataReader = Nothing
        Dim pendiente = 0
        Dim contrato As String = ""
        Dim empleado As String = ""
        ' With no contract in force, id_historico_contrato is sent as NULL and pendiente is 1.
        ' With a contract, the contract id is sent and pendiente is 0.
        If id_contrato = Nothing Then
            contrato = "null"
            empleado = e
            pendiente = 1
        Else
            contrato = id_contrato
            empleado = "null"
        End If

        If Not c.isOpen() Then c.abrirConexion()

        Try
            ' The insert runs inside a transaction. If it fails, the transaction is rolled back
            ' and the error is shown. The connection is closed on both paths.
            c.mytrans = c.conexion.BeginTransaction()
            'Cargar datos
            Dim consulta_insert As String = "INSERT INTO gsepr_prod_envio_cybenor (id_responsable_parte_norlalor, id_produccion_norlalor, id_historico_contrato, pendiente, id_empleado, id_subasunto, fecha, id_tipo_hora, horas, 
hora_envio_documento) VALUES (@id_responsable, @id_produccion, @id_contrato, @pendiente, @id_empleado, @id_subasunto, @fecha, @id_tipo_hora, @horas, Now())"

            Dim cmd_insert As New MySqlCommand(consulta_insert, c.conexion)
            cmd_insert.Transaction = c.mytrans
            ' The logged-in user's id (_auth_id) is recorded as the responsible person for the
            ' queued row.
            cmd_insert.Parameters.AddWithValue("@id_responsable", _auth_id)
            cmd_insert.Parameters.AddWithValue("@id_produccion", id_produccion)
            cmd_insert.Parameters.AddWithValue("@id_contrato", valor_o_nulo(contrato))
            cmd_insert.Parameters.AddWithValue("@pendiente", pendiente)
            cmd_insert.Parameters.AddWithValue("@id_empleado", e)
            cmd_insert.Parameters.AddWithValue("@id_subasunto", id_subasunto)
            cmd_insert.Parameters.AddWithValue("@fecha", f)
            cmd_insert.Parameters.AddWithValue("@id_tipo_hora", id_tipo_hora)
            cmd_insert.Parameters.AddWithValue("@horas", hr)
            cmd_insert.ExecuteNonQuery()
            c.mytrans.Commit()
            c.cerrarConexion()
        Catch ex As Exception
            If c.mytrans IsNot Nothing Then c.mytrans.Rollback()
            MsgBox("No se ha podido insertar el picaje: " & ex.Message)
            c.cerrarConexion()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the contract and any existing entry, makes sure the day's hours sheet exists, then
    ''' writes to the database. If there is no entry yet, it creates a historico_picajes row. It
    ''' always adds one desglose_picaje row with the hour type and hours. Repeated calls for the
    ''' same employee, subasunto and date therefore add breakdown rows under one entry.
    ''' </summary>
    Private Sub insertarBBDD(ByVal e As String, ByVal id_subasunto As String, ByVal f As String,
                             ByVal id_tipo_hora As String, ByVal hr As Double)
        'recojo el id_historico_contrato del cod_empledo de cod_RRHH
        obtener_historico_contrato(e, f, id_subasunto)

        Dim c As New Conexion
        Dim consulta As MySqlDataReader = Nothing
        Dim pendiente = 0
        Dim contrato As String = ""
        Dim empleado As String = ""
        ' Exactly one of contract and employee is stored. With a contract, id_empleado becomes
        ' NULL. Without one, id_historico_contrato becomes NULL and pendiente = 1 goes into
        ' is_pdte_revisar.
        If id_contrato = Nothing Then
            contrato = "null"
            empleado = e
            pendiente = 1
        Else
            contrato = id_contrato
            empleado = "null"
        End If

        If Not c.isOpen() Then c.abrirConexion()

        Try
            'con parte de hora
            crear_parte_novita()
            c.mytrans = c.conexion.BeginTransaction()
            'Cargar datos
            Dim consulta_insert As String = ""
            ' Nothing, or "0", means obtener_historico_contrato found no entry for this subasunto
            ' and date, so a new one is created. It starts with revision 1 and origin 'Darwing'.
            If id_hist_picaje = "0" Or id_hist_picaje = Nothing Then
                consulta_insert = "INSERT INTO historico_picajes (id_historico_contrato, id_empleado, revision, id_subasunto, f_picaje, observaciones, id_empleado_creacion, fh_creacion_picaje, is_pdte_revisar, origen_picaje, id_parte_hora) VALUES (@id_contrato, @id_empleado, 1, @id_subasunto, @fecha, Null, @id_creacion, NOW(), @pendiente, 'Darwing', @id_parte_hora);"
                Dim cmd_picaje As New MySqlCommand(consulta_insert, c.conexion)
                cmd_picaje.Transaction = c.mytrans
                cmd_picaje.Parameters.AddWithValue("@id_contrato", valor_o_nulo(contrato))
                cmd_picaje.Parameters.AddWithValue("@id_empleado", valor_o_nulo(empleado))
                ' An empty subasunto is stored as NULL instead of an empty string.
                cmd_picaje.Parameters.AddWithValue("@id_subasunto", If(id_subasunto = "", DBNull.Value, CObj(id_subasunto)))
                cmd_picaje.Parameters.AddWithValue("@fecha", f)
                cmd_picaje.Parameters.AddWithValue("@id_creacion", _auth_id)
                cmd_picaje.Parameters.AddWithValue("@pendiente", pendiente)
                cmd_picaje.Parameters.AddWithValue("@id_parte_hora", id_parte_hora)
                cmd_picaje.ExecuteNonQuery()

                ' The new record's id is read back with LAST_INSERT_ID() inside the transaction,
                ' and the breakdown below is attached to it. Appending "" turns a NULL value into
                ' an empty string.
                Dim cmd_ult As New MySqlCommand("SELECT LAST_INSERT_ID() AS ult", c.conexion)
                cmd_ult.Transaction = c.mytrans
                consulta = cmd_ult.ExecuteReader()
                While consulta.Read
                    id_hist_picaje = consulta.Item("ult") & ""
                End While

                consulta.Close()
            End If

            consulta_insert = ""
            ' This runs for both new and existing entries, so each call adds exactly one breakdown
            ' row.
            consulta_insert &= " INSERT INTO desglose_picaje (id_historico_picaje, id_tipo_hora, horas) VALUES (@id_hist_picaje, @id_tipo_hora, @horas); "
            Dim cmd_desglose As New MySqlCommand(consulta_insert, c.conexion)
            cmd_desglose.Transaction = c.mytrans
            cmd_desglose.Parameters.AddWithValue("@id_hist_picaje", id_hist_picaje)
            cmd_desglose.Parameters.AddWithValue("@id_tipo_hora", id_tipo_hora)
            cmd_desglose.Parameters.AddWithValue("@horas", hr)
            cmd_desglose.ExecuteNonQuery()

            c.mytrans.Commit()
            c.cerrarConexion()

        Catch ex As Exception
            ' A rollback undoes the entry and its breakdown together, so an entry is never left
            ' without its hours.
            If c.mytrans IsNot Nothing Then c.mytrans.Rollback()
            MsgBox("No se ha podido insertar el picaje: " & ex.Message)
            c.cerrarConexion()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the client and contract for the current asunto, copies the form's state into
    ''' NOT_Cliente and shows it.
    ''' </summary>
    Private Sub Label7_DoubleClick(sender As Object, e As EventArgs) Handles Label7.DoubleClick
        Dim c As New Conexion
        Dim consulta As MySqlDataReader = Nothing

        If Not c.isOpen() Then c.abrirConexion()

        ' -1 means "no newly created work order to select". When ComboBox5_SelectedIndexChanged
        ' finds a different value here, it selects that id before reloading, then sets this back
        ' to -1.
        id_not_nuevo_alta_ = -1

        Dim cliente As String = ""
        Dim contrato As String = ""

        ' One RadioButton in Panel1 must be checked, because its Text is read on the next line.
        Dim checkedButton = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim texto_asunto As String = checkedButton.Text

        Dim query As String = "SELECT cl.cliente, cc.contrato FROM gstpr_prod_contrato_cliente as cc
LEFT JOIN clientes AS cl on cl.id_cliente=cc.id_cliente 
WHERE cc.id_asunto= " & asunto
        Dim da As New MySqlDataAdapter(query, c.conexion)

        consulta = c.consulta(query)

        ' If several rows match, the last one wins. If none match, both names stay empty strings.
        While consulta.Read()
            cliente = consulta.Item("cliente")
            contrato = consulta.Item("contrato")
        End While

        consulta.Close()

        c.cerrarConexion()

        NOT_Cliente.id_asunto_ = asunto
        NOT_Cliente._auth_id = _auth_id
        NOT_Cliente.id_cliente_ = id_cliente
        NOT_Cliente._permisos = _permisos
        NOT_Cliente.id_subasunto = subasunto
        NOT_Cliente.cliente_ = cliente
        NOT_Cliente.contrato_ = contrato
        ' The work order becomes -1 when nothing is selected. The reopening number defaults to "1"
        ' when TextBox1 is empty.
        NOT_Cliente.N_ot_ = IIf(IsNothing(ComboBox5.SelectedValue), -1, ComboBox5.SelectedValue)
        NOT_Cliente.N_ot_texto = ComboBox5.Text
        NOT_Cliente.reapertura_ = IIf(TextBox1.Text = "", "1", TextBox1.Text)

        NOT_Cliente.asunto_ = texto_asunto
        NOT_Cliente.Show()
    End Sub

    ''' <summary>
    ''' Loads the selected rate line's unit price, unit and the two Dorranix values. If a price is
    ''' found, the quantity is reset to 1, the values are shown and the total is recalculated.
    ''' </summary>
    Private Sub ComboBox12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox12.SelectedIndexChanged
        Dim c As New Conexion
        Dim consulta As MySqlDataReader = Nothing

        If Not c.isOpen() Then c.abrirConexion()

        Dim precio_unitario As Double
        Dim unidad As String
        Dim m_od As Double
        Dim m_oi As Double

        Dim query As String = "SELECT p.precio_unitario, p.unidad, tiempo_estimado_dorranix AS m_od, cuenta_equipos_dorranix as m_oi FROM gstpr_prod_preciario AS p
WHERE p.id_preciario= " & IIf(IsNothing(ComboBox12.SelectedValue), -1, ComboBox12.SelectedValue)
        consulta = c.consulta(query)

        While consulta.Read()
            ' A NULL price becomes -1, and the check below then skips updating the display.
            precio_unitario = IIf(IsDBNull(consulta.Item("precio_unitario")), -1, consulta.Item("precio_unitario"))
            unidad = IIf(IsDBNull(consulta.Item("unidad")), "__", consulta.Item("unidad"))
            m_od = IIf(IsDBNull(consulta.Item("m_od")), 0, consulta.Item("m_od"))
            m_oi = IIf(IsDBNull(consulta.Item("m_oi")), 0, consulta.Item("m_oi"))
        End While

        consulta.Close()
        c.cerrarConexion()

        If precio_unitario <> -1 Then
            NumericUpDown7.Text = 1
            TextBox7.Text = precio_unitario
            TextBox90.Text = m_od
            TextBox86.Text = m_oi
            ' The total is quantity times price, formatted with at least three integer digits and
            ' two decimals. For example, 1 × 12.5 gives 012.50 €, using the current culture's
            ' decimal separator.
            TextBox11.Text = Format(Decimal.Parse((Decimal.Parse(NumericUpDown7.Text) * Decimal.Parse(precio_unitario))), "000.00 €")

            Label74.Text = "(" & unidad & ")"
        End If

    End Sub

    Private Sub NumericUpDown7_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown7.ValueChanged
        ' Dots are replaced with commas so Decimal.Parse can read the quantity under a culture
        ' that uses a decimal comma. For example, "2.5" becomes "2,5".
        NumericUpDown7.Text = NumericUpDown7.Text.Replace(".", ",")

        Dim cantidad As Double
        ' An empty quantity counts as 1 and an empty price counts as 0, so blank fields show
        ' 000.00 € instead of failing to parse.
        cantidad = IIf(NumericUpDown7.Text = "", 1, Decimal.Parse(NumericUpDown7.Text))

        TextBox11.Text = Format(Decimal.Parse((Decimal.Parse(cantidad) * Decimal.Parse(IIf(TextBox7.Text = "", 0, TextBox7.Text)))), "000.00 €")
    End Sub
    ''' <summary>
    ''' Looks up the id of the checked asunto by its name and checks that the asunto, line, date and
    ''' work order are filled in. It then stores the executed line in gstpr_prod_ejecutado and
    ''' refreshes the work order through actualizar_not.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        Dim c As New Conexion
        Dim checkedButton = Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim consulta As MySqlDataReader = Nothing

        If Not c.isOpen() Then c.abrirConexion()
        Dim id_asunto As Integer
        Dim query As String = "SELECT id_asunto FROM asuntos WHERE asunto= '" & MySqlHelper.EscapeString(checkedButton.Text) & "'"

        Dim da As New MySqlDataAdapter(query, c.conexion)
        consulta = c.consulta(query)

        While consulta.Read()
            id_asunto = consulta.Item("id_asunto")
        End While

        consulta.Close()

        Dim id_linea As Integer = ComboBox12.SelectedValue
        Dim cantidad As Double = NumericUpDown7.Text

        Dim fecha As Date = DateTimePicker1.Value
        Dim n_ot As Integer = ComboBox5.SelectedValue

        If checkedButton.Text = "" Then
            MsgBox("Falta introducir asunto")
        ElseIf ComboBox12.Text = "" Then
            MsgBox("Falta introducir linea de contrato")
        ElseIf DateTimePicker1.Text = "" Then
            MsgBox("seleccione una fecha")
        ElseIf ComboBox5.Text = "" Then
            MsgBox("Falta introducir n_ot")
        Else
            Dim consulta_insert As String = "INSERT INTO gstpr_prod_ejecutado (asunto, linea, cantidad, fecha, id_not)
        VALUES (" & id_asunto & ", " & id_linea & ", " & cantidad.ToString().Replace(",", ".") & ", STR_TO_DATE('" & fecha.ToShortDateString() & "', '%d/%m/%Y'), " & n_ot & ")"

            c.manipuladorDatos(consulta_insert)

            Dim id_not As Integer = ComboBox5.SelectedValue
            c.cerrarConexion()

            actualizar_not(id_not)
            MsgBox("Se ha añadido una linea de contrato")
        End If

    End Sub

    ''' <summary>
    ''' On a new order-number choice, this takes the highest orden for that n_ot and asunto and
    ''' resolves its id_not. It then reloads the work order and ComboBox12's contract lines, and
    ''' finally runs the documentation and signature-time checks.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged

        Dim c As New Conexion
        Dim consulta As MySqlDataReader = Nothing
        Dim id_not As Integer = -1

        ' p1 = 1 means TextBox1_TextChanged has already resolved the work order, so the reload is
        ' skipped. p1 is set back to 0 at the end of this block and by TextBox1_TextChanged.
        If p1 <> 1 And ComboBox5.Text <> "" Then

            ' A work order just created elsewhere (id_not_nuevo_alta_ not -1) is selected before
            ' the lookup, then the marker is cleared.
            If id_not_nuevo_alta_ = -1 Then
            Else
                ComboBox5.SelectedValue = id_not_nuevo_alta_
            End If
            id_not_nuevo_alta_ = -1

            If Not c.isOpen() Then c.abrirConexion()

            ' MAX(orden) picks the latest reopening of the order number. TextBox1 is set with its
            ' handler detached, so TextBox1_TextChanged does not run a second lookup.
            Dim query_not_asunto As String = "SELECT id_not, MAX(orden) as orden FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot= '" & MySqlHelper.EscapeString(ComboBox5.Text) & "' AND id_asunto= " & asunto
            Dim da_not_asunto As New MySqlDataAdapter(query_not_asunto, c.conexion)

            consulta = c.consulta(query_not_asunto)

            While consulta.Read()
                RemoveHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                TextBox1.Text = IIf(IsDBNull(consulta.Item("orden")), 1, consulta.Item("orden"))
                AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
            End While

            consulta.Close()

            ' This uses the orden just written to TextBox1 to get that reopening's id_not. If
            ' nothing matches, id_not stays -1.
            Dim query_not_asunto2 As String = "SELECT id_not FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot= '" & MySqlHelper.EscapeString(ComboBox5.Text) & "' AND orden= '" & MySqlHelper.EscapeString(TextBox1.Text) & "' AND id_asunto= " & asunto
            Dim da_not_asunto2 As New MySqlDataAdapter(query_not_asunto2, c.conexion)

            consulta = c.consulta(query_not_asunto2)

            While consulta.Read()
                id_not = consulta.Item("id_not")
            End While

            consulta.Close()
            c.cerrarConexion()

            ' The handler is detached so that selecting the resolved id does not re-enter this
            ' method.
            RemoveHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged
            ComboBox5.SelectedValue = id_not
            AddHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged

            actualizar_not(id_not)

            Dim consultas_formProduccion = New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
            Dim fecha As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
            ' The contract lines depend on the work order, the picked date and the value date that
            ' fecha_valor_preciario returns for them.
            Dim fecha_valor As String = fecha_valor_preciario(id_not, fecha)
            todoslineaContrato = consultas_formProduccion.GetLineasContrato(id_not, fecha, fecha_valor)

            actualizar_lineas_preciario_coruña(asunto)
            ' Lines are shown by nombre and selected by codigo. ResetText leaves no line shown as
            ' chosen after the reload.
            ComboBox12.DataSource = todoslineaContrato
            ComboBox12.DisplayMember = "nombre"
            ComboBox12.ValueMember = "codigo"
            ComboBox12.ResetText()

            p1 = 0
        ElseIf p1 = 1 Then
            id_not = n_ot
        End If

        ' These checkboxes are cleared on every selection change, including when the reload above
        ' is skipped. When it is skipped because p1 = 1, id_not is taken from n_ot; otherwise it is
        ' still -1 when it is passed on.
        CheckBox1.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox7.Checked = False
        CheckBox24.Checked = False
        documentacion_ot(id_not)

        comprobar_hora_firma_permisos(id_not, DateTimePicker1.Value.ToString("yyyy-MM-dd"))
    End Sub

    ''' <summary>
    ''' Checks a typed orden against the highest orden for the current order number. A value that is
    ''' too high is replaced with the maximum. Otherwise, the matching work order is selected in
    ''' ComboBox5 with p1 = 1, so the combo does not reload it.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

        Dim c As New Conexion

        Dim consulta As MySqlDataReader = Nothing

        If TextBox1.Text <> "" Then

            If Not c.isOpen() Then c.abrirConexion()

            Dim query_max_orden As String = "SELECT max(orden) AS orden FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot = '" + MySqlHelper.EscapeString(ComboBox5.Text) + "' AND id_asunto= " & asunto
            consulta = c.consulta(query_max_orden)

            If Not consulta.HasRows Then
                consulta.Close()
                c.cerrarConexion()
                Exit Sub
            End If

            Dim max_orden As Integer
            While consulta.Read()
                max_orden = IIf(IsDBNull(consulta.Item("orden")), -1, consulta.Item("orden"))
            End While

            consulta.Close()

            ' When the order number has no rows, MAX returns NULL, which becomes -1, and the
            ' handler ends without changes.
            If max_orden = -1 Then
                c.cerrarConexion()
                Exit Sub
            End If

            ' Text that is not a whole number ends the handler.
            Dim orden_tecleado As Integer
            If Not Integer.TryParse(TextBox1.Text, orden_tecleado) Then
                c.cerrarConexion()
                Exit Sub
            End If
            ' For example, with a maximum of 3 and a typed 5, a message is shown and the text
            ' becomes 3 with the handler detached. No work order is reselected on this path.
            If orden_tecleado > max_orden Then
                MsgBox("el orden maximo que puede introducior es " & max_orden)
                RemoveHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
                TextBox1.Text = max_orden
                AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
            Else
                Dim query_not_asunto2 As String = "SELECT id_not FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL AND n_ot = '" + MySqlHelper.EscapeString(ComboBox5.Text) + "' AND orden= '" & MySqlHelper.EscapeString(TextBox1.Text) & "' AND id_asunto= " & asunto
                consulta = c.consulta(query_not_asunto2)

                ' p1 becomes 1 only when a row matches. If nothing matches, n_ot keeps its earlier
                ' value.
                While consulta.Read()
                    n_ot = consulta.Item("id_not")
                    p1 = 1
                End While

                consulta.Close()

                ' Setting SelectedValue raises ComboBox5_SelectedIndexChanged. Because p1 is
                ' already 1, that handler skips its reload block, clears the checkboxes and runs
                ' its checks with n_ot. p1 is then set back to 0.
                ComboBox5.SelectedValue = n_ot
                p1 = 0
                c.cerrarConexion()

                ' The work order is refreshed here as well as in the combo handler's path, using
                ' the id just resolved.
                actualizar_not(n_ot)
            End If

            c.cerrarConexion()
        End If


    End Sub

End Class
