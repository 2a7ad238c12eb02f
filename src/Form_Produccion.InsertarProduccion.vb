' Data entry for a production form, backed by MySQL through the Conexion helper. Choosing a
' subject radio button looks up its id and rebinds the order and contract-line combos. Choosing a
' sub-subject then resolves its id within that subject. Permit-signing times are checked, inserted
' or updated per order, date and subject, and GroupBox13 is coloured from the stored flag.
' insertar_produccion writes one production row and updates the distinct-employee count, and
' definir_tipohora maps hour kind, night and holiday flags to an hour-type id.
Imports System.ComponentModel
Imports MySqlConnector

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written as empleado_creacion or empleado_modifica in every insert and update here. It is
    ''' concatenated directly into SQL, so it must hold a numeric id.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' Subject id resolved by RadioButton_CheckedChanged_Asunto. Zero means none is chosen yet, and
    ''' the sub-subject handler then does nothing. It is used in every permit and hour-type query.
    ''' </summary>
    Public asunto As Integer
    ''' <summary>
    ''' subasunto is reset to 0 on each sub-subject selection. subasunto_inicial is only assigned
    ''' when a matching row is found, so it keeps the last resolved id.
    ''' </summary>
    Dim subasunto, subasunto_inicial As Integer
    Dim nombre_subasunto As String
    Public id_cliente As Integer

    ''' <summary>
    ''' Shows how many distinct employees insertar_produccion has recorded.
    ''' </summary>
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents ComboBox5 As ComboBox
    ''' <summary>
    ''' Its date, formatted yyyy-MM-dd, drives the contract-line lookup when the subject changes.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As DateTimePicker

    ''' <summary>
    ''' Ctrl+B turns the typed text into a filter and rebinds the combo to the matching supervisors,
    ''' without touching the database.
    ''' </summary>
    Private Sub ComboBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox2.KeyDown

        If e.KeyData = (Keys.B Or Keys.Control) Then

            ' Splitting on single spaces means a double space yields an empty word; its pattern
            ' '%%' matches every row and so narrows nothing.
            Dim words As Integer = sender.Text.ToString.Split(" ").Count
            Dim filtroarticulo As String = ""

            For i As Integer = 0 To ((words) - 1)

                ' Quotes are doubled for the DataTable.Select expression syntax, not for SQL.
                Dim searchValue As String = sender.Text.ToString.Split(" ")(i).Replace("'", "''")

                If i = 0 Then

                    filtroarticulo = "nombre like '%" + searchValue + "%'"

                Else

                    ' Every word must appear somewhere in nombre. For example, "tubo acero"
                    ' becomes nombre like '%tubo%' and nombre like '%acero%'.
                    filtroarticulo = filtroarticulo + " and nombre like '%" + searchValue + "%'"

                End If

            Next

            sender.DataSource = seleccionarDentroTabla(filtroarticulo, todossupervisores)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"

        End If

    End Sub

    ''' <summary>
    ''' Clone copies only the schema, so the result has the same columns and just the rows that
    ''' match the filter. An empty result still binds cleanly to the combo.
    ''' </summary>
    Private Function seleccionarDentroTabla(ByVal selectFilter As String, sourceDataTable As DataTable) As DataTable

        Dim targetTable As DataTable = sourceDataTable.Clone()

        For Each row As DataRow In sourceDataTable.Select(selectFilter)

            targetTable.ImportRow(row)

        Next

        Return targetTable

    End Function

    ''' <summary>
    ''' Nothing is returned unchanged. Backslashes are doubled for MySQL string literals and quotes
    ''' are doubled, so a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function EscaparSql(valor As String) As String

        If valor Is Nothing Then
            Return valor
        End If

        Return valor.Replace("\", "\\").Replace("'", "''")

    End Function

    Private Sub RadioButton_CheckedChanged_Asunto(sender As Object, e As EventArgs)

        Dim conexionbasedatos As New Conexion
        Dim datareader As MySqlDataReader
        Dim asunto_opcion As String
        Dim select_session_command, fecha_valorTodosnotnueva As String
        Dim sqlDa As MySqlDataAdapter

        ' CheckedChanged fires both for the button being unchecked and for the one being checked;
        ' only the newly checked one does the work.
        If sender.checked = True Then

            ' A new subject invalidates any sub-subject choice, so every radio button in Panel2 is
            ' cleared.
            For Each ctl As Control In Panel2.Controls
                If TypeOf ctl Is RadioButton Then
                    With DirectCast(ctl, RadioButton)
                        .Checked = False
                    End With
                End If
            Next

            Dim selectedRadioButton As RadioButton = Panel1.Controls _
                        .OfType(Of RadioButton)() _
                        .FirstOrDefault(Function(r) r.Checked)

            If Not IsNothing(selectedRadioButton) Then
                asunto_opcion = selectedRadioButton.Text
            End If

            If conexionbasedatos.isOpen() = False Then
                Call conexionbasedatos.abrirConexion()
            End If
            select_session_command = "SELECT id_asunto FROM asuntos WHERE asunto= '" + EscaparSql(asunto_opcion) + "'"
            sqlDa = New MySqlDataAdapter(select_session_command, conexionbasedatos.conexion)
            datareader = conexionbasedatos.consulta(select_session_command)
            ' If several rows match, the last one wins. If none match, asunto keeps its previous
            ' value.
            While datareader.Read()
                asunto = datareader("id_asunto")
            End While
            datareader.Close()
            conexionbasedatos.cerrarConexion()

            ' Runs with asunto already set, because the sub-subject list depends on the new
            ' subject.
            añadir_subasuntos_por_obra()

            ' Setting DataSource raises SelectedIndexChanged. The handlers are detached so they do
            ' not run against half-rebound combos, then reattached below.
            RemoveHandler ComboBox12.SelectedIndexChanged, AddressOf ComboBox12_SelectedIndexChanged
            RemoveHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged

            Dim consulta_Form_Produccion As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

            todosnot = consulta_Form_Produccion.GetNot()
            todosnotNueva = consulta_Form_Produccion.GetNot_nueva()

            fecha_valorTodosnotnueva = DateTimePicker1.Value.ToString("yyyy-MM-dd")

            ' Rows(0) requires GetNot to return at least one row for this subject.
            Dim fecha_valor As String = fecha_valor_preciario(todosnot.Rows(0).Item("codigo"), fecha_valorTodosnotnueva)

            ' ComboBox5.SelectedValue is read here, before ComboBox5 is rebound a few lines below.
            todoslineaContrato = consulta_Form_Produccion.GetLineasContrato(ComboBox5.SelectedValue, fecha_valorTodosnotnueva, fecha_valor)

            ComboBox5.DataSource = todosnot
            ComboBox5.DisplayMember = "nombre"
            ComboBox5.ValueMember = "codigo"
            ComboBox5.ResetText()

            ComboBox4.DataSource = todosnotNueva
            ComboBox4.DisplayMember = "nombre"
            ComboBox4.ValueMember = "codigo"
            ComboBox4.ResetText()

            ComboBox12.DataSource = todoslineaContrato
            ComboBox12.DisplayMember = "nombre"
            ComboBox12.ValueMember = "codigo"
            ComboBox12.ResetText()

            AddHandler ComboBox12.SelectedIndexChanged, AddressOf ComboBox12_SelectedIndexChanged
            AddHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged

        End If

        conexionbasedatos.cerrarConexion()

    End Sub

    Private Sub RadioButton_CheckedChanged_Subasunto(sender As Object, e As EventArgs)

        Dim conexionbasedatos As New Conexion
        Dim datareader As MySqlDataReader
        Dim subasunto_opcion, array, nombre_subasunto_opcion As String
        Dim select_session_command As String
        Dim sqlDa As MySqlDataAdapter

        ' Without a subject the sub-subject cannot be resolved, since the query filters by
        ' id_asunto.
        If asunto = 0 Then
            Exit Sub
        Else
            subasunto = 0
        End If

        Dim selectedRadioButton As RadioButton = Panel2.Controls _
                        .OfType(Of RadioButton)() _
                        .FirstOrDefault(Function(r) r.Checked)

        subasunto_opcion = ""
        nombre_subasunto_opcion = ""
        If Not IsNothing(selectedRadioButton) Then
            array = selectedRadioButton.Text
            array.Split(".")
            ' The button text is expected as code_name, e.g. "3.1_Montaje" gives code "3.1" and
            ' name "Montaje". Text without an underscore makes index 1 throw. Any text after a
            ' second underscore is ignored.
            subasunto_opcion = array.Split("_")(0)
            nombre_subasunto_opcion = array.Split("_")(1)
        End If

        If conexionbasedatos.isOpen() = False Then
            Call conexionbasedatos.abrirConexion()
        End If
        select_session_command = "SELECT id_subasunto FROM subasuntos WHERE subasunto= '" + EscaparSql(subasunto_opcion) + "' AND nombre_subasunto= '" + EscaparSql(nombre_subasunto_opcion) + "' AND id_asunto= " & asunto
        sqlDa = New MySqlDataAdapter(select_session_command, conexionbasedatos.conexion)
        datareader = conexionbasedatos.consulta(select_session_command)
        While datareader.Read()
            subasunto = datareader("id_subasunto")
            subasunto_inicial = subasunto
        End While
        datareader.Close()
        conexionbasedatos.cerrarConexion()

        ' Keeps the code part, not the name part.
        nombre_subasunto = subasunto_opcion

    End Sub

    ''' <summary>
    ''' Returns 1 only when this call stored or updated the permit time with no_registrar set to
    ''' '1', otherwise 0. It returns Object because no return type is declared.
    ''' </summary>
    Private Function hora_firma_permisos(firma_not As Integer, fecha As String)

        Dim conexionbasedatos As New Conexion
        Dim conexionbasedatos_select As New Conexion
        Dim datareader As MySqlDataReader
        Dim hora_firma As String
        Dim id_hora_firma_permiso As Integer
        Dim firma_permiso_realizada As Integer = 0
        Dim select_session_command As String
        Dim sqlDa As MySqlDataAdapter

        ' A checked DateTimePicker5 gives an explicit time. Otherwise the GroupBox13 choice maps
        ' to a fixed time: none or "Antes 08:00" gives 07:59:00, "Antes 09:00" gives 08:59:00, and
        ' anything else gives 10:00:00.
        If DateTimePicker5.Checked = True Then

            hora_firma = DateTimePicker5.Value.ToString("HH:mm:ss")

        Else

            Dim selectedRadioButton As RadioButton = GroupBox13.Controls _
                        .OfType(Of RadioButton)() _
                        .FirstOrDefault(Function(r) r.Checked)

            If selectedRadioButton Is Nothing Then
                hora_firma = "07:59:00"
            Else
                If selectedRadioButton.Text = "Antes 08:00" Then
                    hora_firma = "07:59:00"
                ElseIf selectedRadioButton.Text Like "Antes 09:00" Then
                    hora_firma = "08:59:00"
                Else
                    hora_firma = "10:00:00"
                End If
            End If

        End If

        If conexionbasedatos.isOpen() = False Then
            Call conexionbasedatos.abrirConexion()
        End If

        select_session_command = "SELECT id_hora_firma_permiso FROM gstpr_prod_hora_firma_permisos WHERE fecha= '" + EscaparSql(fecha) + "' AND id_not= " & firma_not & " AND id_asunto= " & asunto
        sqlDa = New MySqlDataAdapter(select_session_command, conexionbasedatos.conexion)
        datareader = conexionbasedatos.consulta(select_session_command)

        ' The reader keeps conexionbasedatos busy, so inserts and updates go through the second
        ' connection, conexionbasedatos_select.
        If datareader.HasRows = False Then

            If conexionbasedatos_select.isOpen() = False Then
                Call conexionbasedatos_select.abrirConexion()
            End If

            Dim horafirma As Integer = MsgBox("La OT no tiene hora de firma de permiso para la fecha introducida, desea introducir la hora de firma según su selección", MsgBoxStyle.YesNo)
            ' A row is inserted either way. Yes stores no_registrar '1', and No stores '0' with
            ' the same time, so the next lookup finds an existing record.
            If horafirma = MsgBoxResult.Yes Then

                firma_permiso_realizada = 1
                Dim insert_command3 As String = "INSERT INTO gstpr_prod_hora_firma_permisos (fecha, hora, id_not, id_asunto, empleado_creacion, f_creacion, no_registrar) VALUES ('" + EscaparSql(fecha) + "', '" + hora_firma + "', " & firma_not & ", " & asunto & ", " & _auth_id & ", Now(), '1')"
                conexionbasedatos_select.manipuladorDatos(insert_command3)

            Else

                Dim insert_command4 As String = "INSERT INTO gstpr_prod_hora_firma_permisos (fecha, hora, id_not, id_asunto, empleado_creacion, f_creacion, no_registrar) VALUES ('" + EscaparSql(fecha) + "', '" + hora_firma + "', " & firma_not & ", " & asunto & ", " & _auth_id & ", Now(), '0')"
                firma_permiso_realizada = 0
                conexionbasedatos_select.manipuladorDatos(insert_command4)

            End If

            datareader.Close()
            conexionbasedatos_select.cerrarConexion()
            conexionbasedatos.cerrarConexion()

        Else

            If conexionbasedatos_select.isOpen() = False Then
                Call conexionbasedatos_select.abrirConexion()
            End If

            ' An existing time is only changed when CheckBox12 is ticked. The box is cleared after
            ' the first matching row, so at most one prompt appears.
            While datareader.Read()

                id_hora_firma_permiso = datareader("id_hora_firma_permiso")

                If CheckBox12.Checked = True Then
                    Dim horafirma As Integer = MsgBox("Quiere modificar la hora de firma del permiso correspondiente a la OT y día seleccionados.", MsgBoxStyle.YesNo)
                    If horafirma = MsgBoxResult.Yes Then
                        'modificar en la base de datos
                        firma_permiso_realizada = 1
                        Dim update_command3 As String = "UPDATE gstpr_prod_hora_firma_permisos SET hora= '" + hora_firma + "',  empleado_modifica = " + _auth_id + ", f_modifica= Now(), no_registrar = '1' WHERE id_hora_firma_permiso= " & id_hora_firma_permiso
                        conexionbasedatos_select.manipuladorDatos(update_command3)
                    End If
                    CheckBox12.Checked = False
                End If

            End While

            datareader.Close()
            conexionbasedatos_select.cerrarConexion()
            conexionbasedatos.cerrarConexion()

        End If

        ' This colouring is immediately overridden by comprobar_hora_firma_permisos, which
        ' recolours from the stored no_registrar flag.
        If firma_permiso_realizada = 0 Then

            GroupBox13.BackColor = Color.Red
            GroupBox13.ForeColor = SystemColors.Window

        Else

            GroupBox13.BackColor = SystemColors.ActiveBorder
            GroupBox13.ForeColor = SystemColors.ControlText

        End If

        comprobar_hora_firma_permisos(firma_not, fecha)

        Return firma_permiso_realizada

    End Function

    ''' <summary>
    ''' Re-reads the stored permit record and returns its no_registrar value, or 0 when there is
    ''' none. It also resets the time controls to their default state.
    ''' </summary>
    Private Function comprobar_hora_firma_permisos(firma_not As Integer, fecha As String)

        Dim conexionbasedatos As New Conexion
        Dim datareader As MySqlDataReader
        Dim hora_firma As String
        Dim firma_permiso_realizada As Integer = 0
        Dim select_session_command As String
        Dim sqlDa As MySqlDataAdapter

        If conexionbasedatos.isOpen() = False Then
            Call conexionbasedatos.abrirConexion()
        End If

        select_session_command = "SELECT id_hora_firma_permiso, hora, no_registrar FROM gstpr_prod_hora_firma_permisos WHERE fecha= '" + EscaparSql(fecha) + "' AND id_not= " & firma_not & " AND id_asunto= " & asunto
        sqlDa = New MySqlDataAdapter(select_session_command, conexionbasedatos.conexion)
        datareader = conexionbasedatos.consulta(select_session_command)

        If datareader.HasRows = False Then
            firma_permiso_realizada = 0
        Else

            ' With several matching rows, the last row's flag and time are kept.
            While datareader.Read()

                firma_permiso_realizada = datareader("no_registrar")
                hora_firma = datareader("hora").ToString

            End While

        End If

        datareader.Close()
        conexionbasedatos.cerrarConexion()

        If firma_permiso_realizada = 0 Then
            GroupBox13.BackColor = Color.Red
            GroupBox13.ForeColor = SystemColors.Window
            DateTimePicker5.Checked = False
            RadioButton12.Checked = True
            RadioButton11.Checked = False
            RadioButton8.Checked = False
        Else
            GroupBox13.BackColor = SystemColors.ActiveBorder
            GroupBox13.ForeColor = SystemColors.ControlText
            ' fecha (yyyy-MM-dd) plus the stored time, e.g. "08:59:00", is converted implicitly to
            ' a Date. In both branches the picker is left unchecked, so the radio choice applies
            ' next time.
            DateTimePicker5.Value = fecha + " " + hora_firma
            DateTimePicker5.Checked = False
            RadioButton12.Checked = True
            RadioButton11.Checked = False
            RadioButton8.Checked = False
        End If

        Return firma_permiso_realizada

    End Function

    ''' <summary>
    ''' Inserts one production row and returns its new id through the function name. A value of -1
    ''' for permiso, id_codigo_improductivo, id_tnp or num_linea_tarragona, and the literal string
    ''' "Null" for observ_admin, are written as SQL NULL.
    ''' </summary>
    Public Function insertar_produccion(not_parte As Integer, asunto_parte As Integer, fecha As String, permiso As Integer, subasunto As Integer, id_empleado As Integer, id_tipohora As Integer,
                                        hr_n As Decimal, hcl_n As Decimal, id_codigo_improductivo As Integer, taller As Integer, nocturno As Integer, administracion As Integer,
               trat_termico As Integer, festivo As Integer, id_jefeequipo As Integer, id_tipo_hora_cliente As Integer, grabar As String, observ_admin As String, id_tnp As Integer, num_linea_tarragona As Integer)

        Dim conexionbasedatos As New Conexion
        Dim insert_command As String

        If conexionbasedatos.isOpen() = False Then
            Call conexionbasedatos.abrirConexion()
        End If

        ' Decimals are written with a dot: 7,5 under a comma-decimal culture becomes 7.5.
        ' Improductive remarks are stored only when an improductive code is given and the text is
        ' not Nothing.
        insert_command = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, 
                id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, trat_termico, festiva, id_jefeequipo, 
                id_tipo_hora_cliente, grabar_cliente, observaciones_administracion, observaciones_improductivos, tnp, num_linea, subtipo_improd, empleado_creacion, fecha_creacion) VALUES ('" & EscaparSql(fecha) & "', 
                " & IIf(permiso = -1, "Null", permiso) & ", " & not_parte & ", " & asunto_parte & ", " & subasunto & ", " & id_empleado & ", " & id_tipohora & ", 
                " & hr_n.ToString.Replace(",", ".") & ", " & hcl_n.ToString.Replace(",", ".") & ", 
                " & IIf(id_codigo_improductivo = -1, "Null", id_codigo_improductivo) & ", " & taller & ", " & nocturno & ", 
                " & administracion & ", " & trat_termico & ", " & festivo & ", " & id_jefeequipo & ", " & id_tipo_hora_cliente & ", '" & EscaparSql(grabar) & "', " & IIf(observ_admin = "Null", "Null", "'" & EscaparSql(observ_admin) & "'") & ", 
                " & IIf(id_codigo_improductivo = -1 Or IsNothing(observ_improductivos) = True, "Null", "'" & EscaparSql(observ_improductivos) & "'") & ", " & IIf(id_tnp = -1, "Null", id_tnp) & ", " & IIf(num_linea_tarragona = -1, "Null", num_linea_tarragona) & ", 
                " & IIf(IsNothing(loto), "Null", loto) & ", " & _auth_id & ", Now())"

        conexionbasedatos.manipuladorDatos(insert_command)
        ' Read on the same Conexion that ran the insert, before it is closed.
        insertar_produccion = conexionbasedatos.ultimo_id("gstpr_prod_produccion")
        conexionbasedatos.cerrarConexion()

        ' fecha must be exactly yyyy-MM-dd, or ParseExact throws after the row has already been
        ' inserted.
        ultimo_responsable(id_empleado, id_jefeequipo, Date.ParseExact(fecha, "yyyy-MM-dd", Nothing))

        'Se añade id_empleado a la cuenta de empleados en el reporte si no existe aun'

        If cuenta_empleados.Contains(id_empleado) = False Then
            cuenta_empleados.Add(id_empleado)
        End If

        ' The count is of distinct employees, so a second row for the same employee leaves it
        ' unchanged.
        TextBox6.Text = cuenta_empleados.Count

        consulta_ultimo_responsable(ListBox1)

    End Function

    ''' <summary>
    ''' Returns the shared hour-type id, also storing it in that field. When no branch assigns it,
    ''' for example when mtto is neither 0 nor 1 or id_tipohora is neither 1 nor 2, the previous
    ''' value is returned.
    ''' </summary>
    Public Function definir_tipohora(id_tipohora As Integer, nocturna As Integer, festivo As Integer, existe_inc As Integer, incidencia As String)

        Dim conexionbasedatos As New Conexion
        Dim select_session_command As String
        Dim datareader As MySqlDataReader
        Dim sqlDa As MySqlDataAdapter

        Dim consultas_Form_Produccion As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

        'Buscar mtto o no mtto'

        Dim mtto As Integer = consultas_Form_Produccion.GetasuntosMtto(asunto)

        'Establecer tiempo de novita'
        'existe_inc = 1 si la incidencia viene del designer (hora asignada por Novita), existe_inc = 2 si la incidencia viene del formulario de horas (hora asignada por el administrador)'
        If existe_inc = 1 Then

            ' A numeric incidencia is used as the id directly. Text is looked up by description,
            ' and the last match wins; with no match the previous value stays.
            If IsNumeric(incidencia) = False Then

                If conexionbasedatos.isOpen() = False Then
                    Call conexionbasedatos.abrirConexion()
                End If
                select_session_command = "SELECT id_tipo_hora FROM tipos_horas WHERE descripcion= '" + EscaparSql(incidencia) + "'"
                sqlDa = New MySqlDataAdapter(select_session_command, conexionbasedatos.conexion)
                datareader = conexionbasedatos.consulta(select_session_command)
                While datareader.Read()
                    id_tipohora_novita = datareader("id_tipo_hora")
                End While
                datareader.Close()
                conexionbasedatos.cerrarConexion()

            Else

                id_tipohora_novita = incidencia

            End If

        Else

            ' The holiday flag outranks the night flag: any holiday gives 3 when mtto is 0 and 16
            ' when mtto is 1, whatever nocturna is.
            If mtto = 0 Then

                'Validación'

                If id_tipohora = 1 Then

                    If nocturna = 0 And festivo = 0 Then

                        id_tipohora_novita = 1

                    ElseIf nocturna = 1 And festivo = 0 Then

                        id_tipohora_novita = 6

                    ElseIf nocturna = 0 And festivo = 1 Then

                        id_tipohora_novita = 3

                    ElseIf nocturna = 1 And festivo = 1 Then

                        id_tipohora_novita = 3

                    End If

                ElseIf id_tipohora = 2 Then

                    If nocturna = 0 And festivo = 0 Then

                        id_tipohora_novita = 2

                    ElseIf nocturna = 1 And festivo = 0 Then

                        id_tipohora_novita = 5

                    ElseIf nocturna = 0 And festivo = 1 Then

                        id_tipohora_novita = 3

                    ElseIf nocturna = 1 And festivo = 1 Then

                        id_tipohora_novita = 3

                    End If

                End If

            ElseIf mtto = 1 Then

                'Validación'

                If id_tipohora = 1 Then

                    If nocturna = 0 And festivo = 0 Then

                        id_tipohora_novita = 1

                    ElseIf nocturna = 1 And festivo = 0 Then

                        id_tipohora_novita = 6

                    ElseIf nocturna = 0 And festivo = 1 Then

                        id_tipohora_novita = 16

                    ElseIf nocturna = 1 And festivo = 1 Then

                        id_tipohora_novita = 16

                    End If

                ElseIf id_tipohora = 2 Then

                    ' For example, mtto 1 with id_tipohora 2, nocturna 1 and festivo 0 gives 17.
                    If nocturna = 0 And festivo = 0 Then

                        id_tipohora_novita = 4

                    ElseIf nocturna = 1 And festivo = 0 Then

                        id_tipohora_novita = 17

                    ElseIf nocturna = 0 And festivo = 1 Then

                        id_tipohora_novita = 16

                    ElseIf nocturna = 1 And festivo = 1 Then

                        id_tipohora_novita = 16

                    End If

                End If

            End If

        End If

        Return id_tipohora_novita

    End Function

End Class
