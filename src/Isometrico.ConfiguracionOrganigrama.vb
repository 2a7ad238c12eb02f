' Manages the organisation chart of the current asunto on this form. It adds or updates an
' employee's department, cargo, superior and per-event communication flags in
' gstpr_config_organigrama and gstpr_config_evento_organigrama, reloads those choices into the
' panels when an employee is picked, and builds cargo radios and isometric and circuit checkboxes
' at run time. Each built control carries its database id in its name, read back as the second
' "_"-separated piece, so "rbut_7_Panel21" gives 7. The shared cnx and lect fields are opened and
' closed around each step, and the tabla fields keep query results between calls. seleccion_cargos
' rebuilds the cargo radios from a department radio, and clicking one of those cargo radios
' refills ComboBox70 with candidate superiors.
Imports MySqlConnector
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds the employee chosen in ComboBox69 to the current asunto's chart. It stops if a row for
    ''' that employee and asunto already exists; otherwise it inserts the main row and then one
    ''' event row per Panel22 checkbox.
    ''' </summary>
    Private Sub Button65_Click(sender As Object, e As EventArgs) Handles Button65.Click
        Dim existe, id_config, departamento, cargo, id_empleado, superior As Integer
        Dim comunicar, id_insertar As Integer
        Dim sql As String
        existe = 0
        id_empleado = ComboBox69.SelectedValue
        ' departamento holds the asunto id only for the duplicate check. It is replaced by the
        ' checked department radio's id before the insert.
        departamento = _asunto
        If Not (cnx.isOpen()) Then cnx.abrirConexion()
        sql = "SELECT id_config FROM gstpr_config_organigrama WHERE cod_empleado = " & id_empleado & " AND id_asunto = " & departamento
        lect = cnx.consulta(sql)
        ' No row means the employee and asunto pair is new, so existe becomes 1 and the insert
        ' branch runs.
        If Not (lect.HasRows) Then
            existe = 1
            lect.Close()
        Else
            MsgBox("El empleado ya está generado en este asunto.")
            lect.Close()
            Exit Sub
        End If
        cnx.cerrarConexion()
        If existe = 1 Then
            superior = ComboBox70.SelectedValue
            ' FirstOrDefault returns Nothing when no radio in Panel20 is checked, which ends the
            ' save with a prompt.
            Dim departamentos As IEnumerable(Of RadioButton) = Panel20.Controls.OfType(Of RadioButton)()
            Dim radio_departamento = departamentos.FirstOrDefault(Function(r) r.Checked)
            If IsNothing(radio_departamento) Then
                MsgBox("Introduce departamento")
                Exit Sub
            Else
                ' Radio names follow "rbut_<id>_Panel20", so piece 1 is the department id; for
                ' example, "rbut_3_Panel20" stores 3.
                departamento = radio_departamento.Name.Split("_")(1)
            End If

            Dim cargos As IEnumerable(Of RadioButton) = Panel21.Controls.OfType(Of RadioButton)()
            Dim radio_cargos = cargos.FirstOrDefault(Function(r) r.Checked)
            If IsNothing(radio_cargos) Then
                MsgBox("Introduce cargo")
                Exit Sub
            Else
                cargo = radio_cargos.Name.Split("_")(1)
            End If

            If Not (cnx.isOpen()) Then cnx.abrirConexion()
            sql = "INSERT INTO gstpr_config_organigrama (cod_empleado, id_cargo, superior, id_asunto, id_departamento, empleado_creacion, fecha_creacion) VALUES " _
            & "(" & id_empleado & ", " & cargo & ", " & superior & ", " & _asunto & ", " & departamento & ", " & _auth_id & ",Now())"
            cnx.manipuladorDatos(sql)

            ' The new row's id is read right after the insert and before the event inserts, so
            ' each event row points at this chart entry.
            id_insertar = cnx.ultimo_id("gstpr_config_organigrama")

            ' Every checkbox in Panel22 produces a row, checked or not, with comunicar set to 1 or
            ' 0. The checkbox name carries the event id, even though it is stored in id_config.
            For Each c As CheckBox In Panel22.Controls
                id_config = c.Name.Split("_")(1)
                comunicar = IIf(c.Checked, 1, 0)

                sql = "INSERT INTO gstpr_config_evento_organigrama (id_config, id_eventos, comunicar) VALUES " _
                    & "(" & id_insertar & ", " & id_config & ", " & comunicar & ")"
                cnx.manipuladorDatos(sql)
            Next


            cnx.cerrarConexion()
            dibujar_organigrama_produccion()
            MsgBox("Empleado añadido a organigrama")
        End If

    End Sub

    ''' <summary>
    ''' Updates the chart row of the chosen employee in the current asunto with the checked
    ''' department, the checked cargo and the ComboBox70 superior. It then syncs the event flags,
    ''' updating event rows that exist and inserting the ones that don't.
    ''' </summary>
    Private Sub Button66_Click(sender As Object, e As EventArgs) Handles Button66.Click
        Dim existe, id_config, departamento, cargo, id_empleado, superior, actualizado As Integer
        Dim sql As String
        Dim dt As MySqlDataAdapter
        Dim comunicar, id_evento, id_config_asignar As Integer
        id_empleado = ComboBox69.SelectedValue
        departamento = _asunto
        superior = ComboBox70.SelectedValue

        Dim departamentos As IEnumerable(Of RadioButton) = Panel20.Controls.OfType(Of RadioButton)()
        Dim radio_departamento = departamentos.FirstOrDefault(Function(r) r.Checked)
        If IsNothing(radio_departamento) Then
            MsgBox("Introduce departamento")
            Exit Sub
        Else
            departamento = radio_departamento.Name.Split("_")(1)
        End If

        Dim cargos As IEnumerable(Of RadioButton) = Panel21.Controls.OfType(Of RadioButton)()
        Dim radio_cargos = cargos.FirstOrDefault(Function(r) r.Checked)
        If IsNothing(radio_cargos) Then
            MsgBox("Introduce cargo")
            Exit Sub
        Else
            cargo = radio_cargos.Name.Split("_")(1)
        End If

        If Not (cnx.isOpen()) Then cnx.abrirConexion()
        ' Style 3 shows Yes/No/Cancel buttons. Only Yes goes on; No or Cancel close the connection
        ' and leave.
        If MsgBox("Va a modificar los datos del empleado, desea continuar", 3) = MsgBoxResult.Yes Then
            sql = "SELECT id_config FROM gstpr_config_organigrama WHERE cod_empleado= " & id_empleado & " AND id_asunto = " & _asunto
            lect = cnx.consulta(sql)
            ' If several rows match, the last one read wins. id_config stays 0 when no row
            ' matches.
            While lect.Read
                id_config = lect("id_config")
            End While
            lect.Close()
            If id_config = 0 Then
                cnx.cerrarConexion()
                MsgBox("El empleado no está generado en este asunto.")
                Exit Sub
            End If

            sql = "UPDATE gstpr_config_organigrama SET id_cargo = " & cargo & ", superior= " & superior & ", id_departamento = " & departamento & ", empleado_modifica = " _
                                & _auth_id & ", fecha_modifica = Now() WHERE id_config = " & id_config
            cnx.manipuladorDatos(sql)

            ' The LEFT JOIN returns at least one row for an existing config even when it has no
            ' events, with the e columns null. This lets the empleado column supply id_config for
            ' the inserts below.
            sql = "SELECT e.*, c.id_config as empleado FROM gstpr_config_organigrama as c
LEFT JOIN gstpr_config_evento_organigrama AS e ON e.id_config=c.id_config
WHERE c.id_config = " & id_config

            dt = New MySqlDataAdapter(sql, cnx.conexion)
            tabla61.Clear()
            dt.Fill(tabla61)

            For Each cknacio As CheckBox In Panel22.Controls
                actualizado = 0
                id_evento = cknacio.Name.Split("_")(1)
                comunicar = IIf(cknacio.Checked, 1, 0)

                ' A row matches when its id_eventos equals the checkbox's event id; null ids
                ' become -1, so they never match. Once actualizado is 1, the UPDATE runs for the
                ' matching row and again for each remaining row, with the same values.
                For Each dtrCK As DataRow In tabla61.Rows
                    id_config = dtrCK("empleado")
                    If id_evento = IIf(IsDBNull(dtrCK("id_eventos")), -1, dtrCK("id_eventos")) Then
                        id_config_asignar = dtrCK("id_evento_organigrama")
                        actualizado = 1
                    End If

                    If actualizado = 1 Then
                        sql = "UPDATE gstpr_config_evento_organigrama SET comunicar = " & comunicar & " WHERE id_evento_organigrama = " & id_config_asignar
                        cnx.manipuladorDatos(sql)
                    End If
                Next

                ' No matching row means this event has no record for the config yet, so one is
                ' inserted.
                If actualizado = 0 Then
                    sql = "INSERT INTO gstpr_config_evento_organigrama (id_config, id_eventos, comunicar) VALUES " _
                        & "(" & id_config & ", " & id_evento & ", " & comunicar & ")"
                    cnx.manipuladorDatos(sql)
                End If
            Next
        Else
            cnx.cerrarConexion()
            Exit Sub
        End If

        cnx.cerrarConexion()
        ' Both the production and the quality charts are redrawn, since the department may have
        ' changed.
        dibujar_organigrama_produccion()
        dibujar_organigrama_calidad()
        MsgBox("Se ha modificado el organigrama")
    End Sub

    ''' <summary>
    ''' Clears every panel selection. If the employee has a chart row in the current asunto, it then
    ''' restores the department, cargo, superior and ticked events from the database.
    ''' </summary>
    Private Sub ComboBox69_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox69.SelectedIndexChanged
        Dim id_departamento As Integer = _asunto
        Dim id_empleado As Integer = ComboBox69.SelectedValue
        Dim eventos, id_config, superior As Integer
        Dim sql As String
        For Each ck As CheckBox In Panel22.Controls
            ck.Checked = False
        Next

        For Each ck As RadioButton In Panel20.Controls
            ck.Checked = False
        Next


        For Each ck As RadioButton In Panel21.Controls
            ck.Checked = False
        Next

        If Not (cnx.isOpen()) Then cnx.abrirConexion()
        sql = "SELECT * FROM gstpr_config_organigrama 
WHERE cod_empleado = " & id_empleado & " AND id_asunto = " & id_departamento
        lect = cnx.consulta(sql)
        If Not (lect.HasRows) Then
            lect.Close()
        Else
            Dim rdic20, rdic21 As RadioButton
            Dim dt As MySqlDataAdapter
            While lect.Read
                id_config = lect("id_config")
                superior = lect("superior")
                For Each c As RadioButton In Panel20.Controls
                    ' Department radios are matched by the name pattern
                    ' "rbut_<id_departamento>_Panel20".
                    If c.Name = "rbut_" & lect("id_departamento") & "_Panel20" Then
                        c.Checked = True
                        rdic20 = c
                    Else
                        c.Checked = False
                    End If
                Next
                ' PerformClick fires the department radio's Click handlers before Panel21 is
                ' searched. The cargo match below therefore sees the radios present after that
                ' click.
                rdic20.PerformClick()
                For Each c As RadioButton In Panel21.Controls
                    If c.Name = "rbut_" & lect("id_cargo") & "_Panel21" Then
                        c.Checked = True
                        rdic21 = c
                    Else
                        c.Checked = False
                    End If
                Next
            End While
            lect.Close()

            ' For cargo radios built by seleccion_cargos, this click runs
            ' cargar_combo_de_superiores, which rebinds ComboBox70. Setting SelectedValue
            ' afterwards picks the stored superior from the refreshed list.
            rdic21.PerformClick()
            ComboBox70.SelectedValue = superior
            sql = "SELECT * FROM gstpr_config_evento_organigrama 
WHERE id_config = " & id_config
            dt = New MySqlDataAdapter(sql, cnx.conexion)
            tabla72.Clear()
            dt.Fill(tabla72)

            For Each r As DataRow In tabla72.Rows
                For Each c As CheckBox In Panel22.Controls
                    ' Only events stored with comunicar = 1 tick their checkbox, whose name
                    ' follows "rbut_<id_eventos>_Panel22".
                    If c.Name = "rbut_" & r("id_eventos") & "_Panel22" And r("comunicar") = 1 Then
                        c.Checked = True
                        Exit For
                    End If
                Next
            Next

            lect.Close()

        End If
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Fills ComboBox70 with employees in the current asunto and the checked department whose cargo
    ''' is derived from the clicked cargo radio's id.
    ''' </summary>
    Private Sub cargar_combo_de_superiores(sender As RadioButton, e As EventArgs)
        ' Cargo ids 1 and 6 map to themselves, and any other id maps to the one below it. For
        ' example, "rbut_4_Panel21" queries cargo 3, while "rbut_6_Panel21" queries cargo 6.
        Dim id_cargo As Integer = IIf(sender.Name.Split("_")(1) = 1, 1, IIf(sender.Name.Split("_")(1) = 6, 6, sender.Name.Split("_")(1) - 1))
        Dim radio_departamento = Panel20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim id_departamento As Integer
        If IsNothing(radio_departamento) Then
            MsgBox("Introduce departamento")
        Else
            id_departamento = radio_departamento.Name.Split("_")(1)
            Dim id_asunto As Integer = _asunto
            ' This local Conexion shadows the shared cnx field, so the method opens and closes its
            ' own connection.
            Dim cnx As New Conexion
            If Not (cnx.isOpen()) Then cnx.abrirConexion()
            Dim sql As String = "SELECT o.*, e.nombre_completo FROM gstpr_config_organigrama AS o
LEFT JOIN empleados as e on e.cod_empleado=o.cod_empleado
WHERE o.id_cargo = " & id_cargo & " AND o.id_asunto = " & _asunto & " AND o.id_departamento = " & id_departamento
            Dim dt As New MySqlDataAdapter(sql, cnx.conexion)
            tabla73.Clear()
            dt.Fill(tabla73)

            ' ComboBox70's value is cod_empleado, which Button65 and Button66 save as the
            ' superior.
            ComboBox70.DataSource = tabla73
            ComboBox70.DisplayMember = "nombre_completo"
            ComboBox70.ValueMember = "cod_empleado"
            cnx.cerrarConexion()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds Panel23 with one checkbox per non-deleted isometric of the asunto. Each box is
    ''' named "iso_&lt;id_isometrico&gt;" and labelled with its code.
    ''' </summary>
    Private Sub dibujar_isometrico_asignar()
        Dim dt As MySqlDataAdapter
        Dim sql As String
        Dim isometricos As New CheckBox
        Dim linea_localizacion As Integer = 11
        'Isometricos
        Panel23.VerticalScroll.Visible = True
        Panel23.Controls.Clear()

        If Not (cnx.isOpen()) Then cnx.abrirConexion()
        sql = "SELECT * FROM gstpr_iso_isometricos
WHERE fecha_eliminar IS NULL AND id_asunto = " & _asunto
        dt = New MySqlDataAdapter(sql, cnx.conexion)
        tabla70.Clear()
        dt.Fill(tabla70)

        For Each r As DataRow In tabla70.Rows
            isometricos = New CheckBox
            isometricos.Name = "iso_" & r("id_isometrico")
            isometricos.Text = r("cod_isometrico")
            isometricos.Height = 20
            isometricos.Width = 200
            isometricos.Location = New Point(10, linea_localizacion)
            isometricos.Visible = True
            isometricos.Enabled = True
            AddHandler isometricos.Click, AddressOf marcar_isometrico_asignado
            Panel23.Controls.Add(isometricos)

            ' Boxes stack 25 pixels apart starting at y = 11, so the third one sits at 61.
            linea_localizacion = linea_localizacion + 25
        Next

        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Uses the same layout as the isometric list, for Panel24 and the asunto's circuits, with
    ''' boxes named "circ_&lt;id_circuito&gt;". No deletion filter is applied to this query.
    ''' </summary>
    Private Sub dibujar_circuito_asignar()
        Dim dt As MySqlDataAdapter
        Dim sql As String
        Dim circuitos As New CheckBox
        Dim linea_localizacion As Integer = 11
        'Circuitos
        Panel24.VerticalScroll.Visible = True
        Panel24.Controls.Clear()

        If Not (cnx.isOpen()) Then cnx.abrirConexion()
        sql = "SELECT * FROM gstpr_calidad_circuitos
WHERE id_asunto = " & _asunto
        dt = New MySqlDataAdapter(sql, cnx.conexion)
        tabla71.Clear()
        dt.Fill(tabla71)

        For Each r As DataRow In tabla71.Rows
            circuitos = New CheckBox
            circuitos.Name = "circ_" & r("id_circuito")
            circuitos.Text = r("numero_circuito")
            circuitos.Height = 20
            circuitos.Width = 100
            circuitos.Location = New Point(10, linea_localizacion)
            circuitos.Visible = True
            circuitos.Enabled = True
            AddHandler circuitos.Click, AddressOf marcar_circuito_asignado
            Panel24.Controls.Add(circuitos)

            linea_localizacion = linea_localizacion + 25
        Next

        cnx.cerrarConexion()
    End Sub


    ''' <summary>
    ''' Reads the employee id from the clicked label's name, so a name like "x_15" gives 15. Setting
    ''' ComboBox69 to that id lets ComboBox69_SelectedIndexChanged load the employee when the
    ''' selection changes.
    ''' </summary>
    Private Sub etiquetas_organigramas(sender As Label, e As EventArgs)
        ComboBox69.SelectedValue = sender.Name.Split("_")(1)

    End Sub

    ''' <summary>
    ''' Rebuilds Panel21 with the cargo radios of the department whose id is in the sender's name,
    ''' ordered by orden. Each radio is wired to cargar_combo_de_superiores.
    ''' </summary>
    Private Sub seleccion_cargos(sender As RadioButton, e As EventArgs)
        Dim dt As MySqlDataAdapter
        Dim sql As String
        Dim cargos As RadioButton
        Dim linea_localizacion As Integer = 11
        Panel21.Controls.Clear()

        Dim cnx As New Conexion
        If Not (cnx.isOpen()) Then cnx.abrirConexion()
        Dim id_departamento As Integer = sender.Name.Split("_")(1)
        sql = "SELECT * FROM gstpr_cargos WHERE id_departamento = " & id_departamento & " ORDER BY orden"

        dt = New MySqlDataAdapter(sql, cnx.conexion)
        tabla63.Clear()
        dt.Fill(tabla63)

        For Each r As DataRow In tabla63.Rows
            cargos = New RadioButton
            cargos.Name = "rbut_" & r("id_cargos") & "_Panel21"
            cargos.Text = r("cargo")
            cargos.Height = 20
            cargos.Width = 88
            cargos.Location = New Point(10, linea_localizacion)
            cargos.Visible = True
            AddHandler cargos.Click, AddressOf cargar_combo_de_superiores
            Panel21.Controls.Add(cargos)

            ' Radios here are spaced 23 pixels apart, so the second one sits at y = 34.
            linea_localizacion = linea_localizacion + 23
        Next


        cnx.cerrarConexion()
    End Sub

End Class
