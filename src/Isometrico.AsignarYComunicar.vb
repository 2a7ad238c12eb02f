' Assigns the checked isometrics and circuits to one employee per department, colours employee
' labels to show who already holds an item, and builds and sends a notification mail about a
' union. The button handlers take each record id from the text after the first underscore in a
' checkbox name, then insert an assignment row or, after a Yes, update the existing one.
' datos_a_comunicar gathers recipients from the isometric and circuit assignments and climbs the
' organisation chart through buscar_superior. It then gets the mail body from html_correo and
' hands both to EnvioMail. Each database method creates its own Conexion, and the DataTables
' tabla74 to tabla76 are cleared and refilled on every call.
Imports System.Net.Mail
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Assigns every checked isometric in Panel23 to the employee chosen in ComboBox69, for the
    ''' department whose radio button is checked in Panel20. Each department keeps at most one
    ''' assignment row per isometric: a new pair is inserted, while an existing one is overwritten
    ''' only when the user answers Yes.
    ''' </summary>
    Private Sub Button67_Click(sender As Object, e As EventArgs) Handles Button67.Click
        Dim NCN As New Conexion
        If ComboBox69.Text = "" Then
            MsgBox("Introduce un empleado")
        Else
            Dim dato_dpt = Panel20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            ' The department id is the part of the radio button name after the first underscore,
            ' so a button named "dpt_2" gives department 2.
            Dim dep = CInt(dato_dpt.Name.Split("_"c)(1))
            Dim coduser = CInt(ComboBox69.SelectedValue)

            ' The shared connection cnx runs the existence checks. Writes go through the local
            ' NCN, which is opened and closed around each statement.
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            For Each cb As CheckBox In Panel23.Controls
                If cb.Checked Then
                    ' A checkbox named "iso_15" gives isometric 15. Names without an underscore or
                    ' with a non-numeric suffix make CInt or the index fail.
                    Dim id = CInt(cb.Name.Split("_"c)(1))
                    Dim consultaver As String = "SELECT id_asignar_iso FROM gstpr_config_asignar_isometrico WHERE id_isometrico= " & id & " AND id_departamento= " & dep
                    lect = cnx.consulta(consultaver)

                    ' No row means this isometric has no assignment yet for the chosen department.
                    ' The reader is closed before the INSERT so that cnx is free again when the
                    ' next checkbox is checked.
                    If lect.HasRows = False Then
                        lect.Close()
                        If NCN.isOpen = False Then
                            NCN.abrirConexion()
                        End If
                        ' The creator is the logged-in user (_auth_id) and the creation time is
                        ' the database server's Now(), not the client clock.
                        Dim insertdatos As String = "INSERT INTO gstpr_config_asignar_isometrico (id_isometrico, cod_empleado, empleado_crear, fecha_crear, id_departamento) VALUES (" & id & ", " & coduser & ", " & _auth_id & ",Now(), " & dep & ")"
                        NCN.manipuladorDatos(insertdatos)
                        NCN.cerrarConexion()

                    Else
                        Dim id_asi As Integer
                        ' Only the last row read survives in id_asi. If several assignment rows
                        ' matched, the UPDATE below touches just that one.
                        While lect.Read
                            id_asi = CInt(lect("id_asignar_iso"))
                        End While
                        lect.Close()
                        If NCN.isOpen = False Then
                            NCN.abrirConexion()
                        End If
                        ' Yes overwrites the employee and stamps the modifier. No or Cancel both
                        ' leave the loop, so checkboxes after this one are not processed, yet the
                        ' closing message is still shown.
                        If MsgBox("el isometrico ya estaba asignado, desea cambiarlo", vbYesNoCancel) = MsgBoxResult.Yes Then
                            Dim updatedatos As String = "UPDATE gstpr_config_asignar_isometrico SET " &
                                                        "id_isometrico = " & id &
                                                        " , cod_empleado = " & coduser &
                                                        " , empleado_modificar = " & _auth_id &
                                                        " , fecha_modificar = Now() WHERE id_asignar_iso = " & id_asi
                            NCN.manipuladorDatos(updatedatos)
                            NCN.cerrarConexion()
                        Else
                            NCN.cerrarConexion()
                            lect.Close()
                            Exit For
                        End If
                    End If

                    ' Closing again after a branch already closed keeps both paths ending in the
                    ' same state before the next checkbox.
                    NCN.cerrarConexion()
                    lect.Close()

                End If
            Next

            cnx.cerrarConexion()
            MsgBox("Los isometricos seleccionados se han asignado")

        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button67 but for the circuits checked in Panel24, stored in
    ''' gstpr_config_asignar_circuito with id_asignar_circuito as the key.
    ''' </summary>
    Private Sub Button68_Click(sender As Object, e As EventArgs) Handles Button68.Click
        Dim NCN As New Conexion
        If ComboBox69.Text = "" Then
            MsgBox("Introduce un empleado")
        Else
            Dim dato_dpt = Panel20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            Dim dep = CInt(dato_dpt.Name.Split("_"c)(1))
            Dim coduser = CInt(ComboBox69.SelectedValue)

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            For Each cb As CheckBox In Panel24.Controls
                If cb.Checked Then
                    Dim id = CInt(cb.Name.Split("_"c)(1))
                    ' Checkbox names follow the same "prefix_id" pattern, so "cir_8" looks up
                    ' circuit 8 for the selected department.
                    Dim consultaver As String = "SELECT id_asignar_circuito FROM gstpr_config_asignar_circuito WHERE id_circuito= " & id & " AND id_departamento= " & dep
                    lect = cnx.consulta(consultaver)

                    If lect.HasRows = False Then
                        lect.Close()
                        If NCN.isOpen = False Then
                            NCN.abrirConexion()
                        End If
                        ' Unlike Button67, NCN is not closed here. The close after the If/Else
                        ' handles both the insert and the update paths.
                        Dim insertdatos As String = "INSERT INTO gstpr_config_asignar_circuito (id_circuito, cod_empleado, empleado_crear, fecha_crear, id_departamento) VALUES (" & id & ", " & coduser & ", " & _auth_id & ",Now(), " & dep & ")"
                        NCN.manipuladorDatos(insertdatos)
                    Else
                        Dim id_asi As Integer
                        While lect.Read
                            id_asi = CInt(lect("id_asignar_circuito"))
                        End While
                        lect.Close()
                        ' Answering anything but Yes stops the loop, leaving later checked
                        ' circuits unassigned.
                        If MsgBox("el circuito ya estaba asignado, desea cambiarlo", vbYesNoCancel) = MsgBoxResult.Yes Then
                            Dim updatedatos As String = "UPDATE gstpr_config_asignar_circuito SET " &
                                                        "id_circuito = " & id &
                                                        " , cod_empleado = " & coduser &
                                                        " , empleado_modificar = " & _auth_id &
                                                        " , fecha_modificar = Now() WHERE id_asignar_circuito = " & id_asi
                            NCN.manipuladorDatos(updatedatos)
                        Else
                            NCN.cerrarConexion()
                            lect.Close()
                            Exit For
                        End If
                    End If
                    NCN.cerrarConexion()
                    lect.Close()

                End If
            Next

            cnx.cerrarConexion()
            MsgBox("Los circutos seleccionados se han asignado")

        End If
    End Sub

    ''' <summary>
    ''' Highlights in yellow the employees already assigned to the isometric behind the checkbox,
    ''' Panel18 for department 1 and Panel19 for department 2. The handler is typed to take a
    ''' CheckBox, so it can only be attached where the sender is one.
    ''' </summary>
    Private Sub marcar_isometrico_asignado(sender As CheckBox, e As EventArgs)
        Dim ncn As New Conexion
        Dim uaa, uab As Integer
        If ncn.isOpen = False Then
            ncn.abrirConexion()
        End If
        Dim id_iso = sender.Name.Split("_"c)(1)
        ' Every department's assignment for the isometric is fetched in one query. Each row then
        ' selects its panel by id_departamento.
        Dim consulta = "SELECT cod_empleado, id_departamento FROM gstpr_config_asignar_isometrico WHERE id_isometrico= " & id_iso
        Dim adaptador As New MySqlDataAdapter(consulta, ncn.conexion)
        ' Clearing first keeps rows from an earlier checkbox from mixing with this one, because
        ' tabla74 is a form field reused on every call.
        tabla74.Clear()
        adaptador.Fill(tabla74)
        ncn.cerrarConexion()
        ' With no assignment at all, both panels are reset so that no earlier highlight remains.
        If tabla74.Rows.Count = 0 Then
            For Each la As Label In Me.Panel18.Controls
                la.BackColor = SystemColors.Control
            Next

            For Each la As Label In Me.Panel19.Controls
                la.BackColor = SystemColors.Control
            Next
        End If


        For Each row In tabla74.Rows
            ' Each row repaints its whole panel: the matching label gets the colour and every
            ' other label is reset. For example, a row with department 2 and employee 7 colours
            ' only "label_7_panel19".
            If row("id_departamento") = 1 Then
                For Each la As Label In Me.Panel18.Controls
                    ' The label name is built as "label_" + employee code + "_Panel18". VB string
                    ' equality is case-sensitive by default, so the casing must match the label
                    ' names exactly.
                    If la.Name = "label_" & row("cod_empleado") & "_Panel18" Then
                        la.BackColor = Color.Yellow
                    Else
                        la.BackColor = SystemColors.Control
                    End If
                Next
            ElseIf row("id_departamento") = 2 Then
                For Each la As Label In Me.Panel19.Controls
                    ' Panel19 labels are matched with a lower-case "_panel19" suffix, unlike the
                    ' "_Panel18" suffix used for department 1.
                    If la.Name = "label_" & row("cod_empleado") & "_panel19" Then
                        la.BackColor = Color.Yellow
                    Else
                        la.BackColor = SystemColors.Control
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Circuit counterpart of marcar_isometrico_asignado. It reads gstpr_config_asignar_circuito
    ''' into tabla75 and marks the labels in Aquamarine, so circuit and isometric highlights can be
    ''' told apart.
    ''' </summary>
    Private Sub marcar_circuito_asignado(sender As CheckBox, e As EventArgs)
        Dim ncn As New Conexion
        Dim uaa, uab As Integer
        If ncn.isOpen = False Then
            ncn.abrirConexion()
        End If
        ' The variable is named id_iso, but it holds the circuit id taken from the checkbox name.
        Dim id_iso = sender.Name.Split("_"c)(1)
        Dim consulta = "SELECT cod_empleado, id_departamento FROM gstpr_config_asignar_circuito WHERE id_circuito= " & id_iso
        Dim adaptador As New MySqlDataAdapter(consulta, ncn.conexion)
        tabla75.Clear()
        adaptador.Fill(tabla75)
        ncn.cerrarConexion()
        If tabla75.Rows.Count = 0 Then
            For Each la As Label In Me.Panel18.Controls
                la.BackColor = SystemColors.Control
            Next

            For Each la As Label In Me.Panel19.Controls
                la.BackColor = SystemColors.Control
            Next
        End If

        For Each row In tabla75.Rows
            If row("id_departamento") = 1 Then
                For Each la As Label In Me.Panel18.Controls
                    If la.Name = "label_" & row("cod_empleado") & "_Panel18" Then
                        la.BackColor = Color.Aquamarine
                    Else
                        la.BackColor = SystemColors.Control
                    End If
                Next
            ElseIf row("id_departamento") = 2 Then
                For Each la As Label In Me.Panel19.Controls
                    If la.Name = "label_" & row("cod_empleado") & "_panel19" Then
                        la.BackColor = Color.Aquamarine
                    Else
                        la.BackColor = SystemColors.Control
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mails a notice about one union to the employees assigned to its isometric and to its
    ''' circuit, plus everyone above them in the organisation chart for the current _asunto. The
    ''' subject is evento followed by ComboBox23's text, and motivo opens the body.
    ''' </summary>
    Private Sub datos_a_comunicar(ByVal evento As String, ByVal id_union As Integer, ByVal motivo As String)
        Dim dato As Integer
        Dim fecha_hoy As Date = Now()
        Dim usu_emp As Integer
        Dim nom_empresa As String
        Dim id_circuito As Integer
        Dim id_iso As Integer
        Dim cod_union As String
        Dim cod_iso As String
        Dim num_circuito As String

        Dim responsable_produccion_iso As String
        Dim responsable_calidad_iso As String
        Dim responsable_produccion_circuito As String
        Dim responsable_calidad_circuito As String

        ' array_correos holds the starting employees whose superiors must be walked.
        ' array_usuarios_correos collects every recipient once, starting employees included.
        Dim array_correos As New ArrayList()
        Dim array_usuarios_correos As New ArrayList()

        Dim BDC As New Conexion
        If BDC.isOpen = False Then
            BDC.abrirConexion()
        End If
        ' Only one union row is expected. If several matched, the values from the last one read
        ' would be kept.
        Dim consulta = "SELECT u.id_union, u.id_isometrico, u.id_circuito, u.cod_union, i.cod_isometrico, c.numero_circuito FROM gstpr_iso_union as u
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_calidad_circuitos as c on c.id_circuito=u.id_circuito
WHERE u.id_union= " & id_union
        Dim lector As MySqlDataReader = BDC.consulta(consulta)
        While lector.Read
            ' A union not yet put in a circuit gives circuit 0 and no circuit number.
            id_iso = CInt(lector("id_isometrico"))
            id_circuito = IIf(IsDBNull(lector("id_circuito")), 0, lector("id_circuito"))
            cod_union = CStr(lector("cod_union"))
            cod_iso = CStr(lector("cod_isometrico"))
            num_circuito = IIf(IsDBNull(lector("numero_circuito")), "", lector("numero_circuito"))
        End While
        lector.Close()

        'TL 19 - definicion de destinatarios y vuelta atras del organigrama 

        consulta = "SELECT ci.cod_empleado, ci.id_departamento, e.nombre_completo FROM gstpr_config_asignar_isometrico as ci 
LEFT JOIN empleados as e on e.cod_empleado=ci.cod_empleado WHERE ci.id_isometrico= " & id_iso
        lector = BDC.consulta(consulta)
        While lector.Read
            ' When one department has several rows, the last one read sets the responsible name. A
            ' department with no row leaves its name empty in the mail.
            If lector("id_departamento") = 1 Then
                responsable_produccion_iso = CStr(lector("nombre_completo"))
            ElseIf lector("id_departamento") = 2 Then
                responsable_calidad_iso = CStr(lector("nombre_completo"))
            End If
            usu_emp = CInt(lector("cod_empleado"))
            If array_correos.Contains(usu_emp) = False Then
                array_correos.Add(usu_emp)
            End If

            If array_usuarios_correos.Contains(usu_emp) = False Then
                array_usuarios_correos.Add(usu_emp)
            End If
        End While
        lector.Close()

        ' Walks up the chart from each assigned employee, and stops once a lookup returns the code
        ' it was given. For example, with 5 reporting to 3 and 3 recorded as its own superior: 5
        ' gives 3 (added), 3 gives 3, and the loop ends.
        Dim comprobador As Integer = 0
        For Each elemento In array_correos
            dato = CInt(elemento)
            While dato <> comprobador
                comprobador = dato
                ' buscar_superior returns 0 when an employee has no chart row. The walk then
                ' continues from 0 until a lookup returns the same value.
                dato = CInt(buscar_superior(dato, _asunto))
                If array_usuarios_correos.Contains(dato) = False Then
                    array_usuarios_correos.Add(dato)
                End If
            End While
        Next
        ' Cleared so that the circuit pass walks only the circuit's employees. Recipients already
        ' found stay in array_usuarios_correos.
        array_correos.Clear()

        ' id_circuito is 0 for a union outside any circuit, so this query then looks for
        ' assignments to circuit 0.
        consulta = "SELECT cc.cod_empleado, cc.id_departamento, e.nombre_completo FROM gstpr_config_asignar_circuito as cc 
LEFT JOIN empleados as e on e.cod_empleado=cc.cod_empleado WHERE cc.id_circuito= " & id_circuito
        lector = BDC.consulta(consulta)
        While lector.Read
            usu_emp = CInt(lector("cod_empleado"))
            If lector("id_departamento") = 1 Then
                responsable_produccion_circuito = CStr(lector("nombre_completo"))
            ElseIf lector("id_departamento") = 2 Then
                responsable_calidad_circuito = CStr(lector("nombre_completo"))
            End If
            If array_correos.Contains(usu_emp) = False Then
                array_correos.Add(usu_emp)
            End If

            If array_usuarios_correos.Contains(usu_emp) = False Then
                array_usuarios_correos.Add(usu_emp)
            End If
        End While
        lector.Close()

        'TL 22 - definicion de destinatarios y vuelta atras del organigrama

        comprobador = 0
        ' The second walk mirrors the first. comprobador is reset so that a code left over from
        ' the isometric pass does not stop it early.
        For Each elemento In array_correos
            dato = CInt(elemento)
            While dato <> comprobador
                comprobador = dato
                dato = CInt(buscar_superior(dato, _asunto))
                If array_usuarios_correos.Contains(dato) = False Then
                    array_usuarios_correos.Add(dato)
                End If
            End While
        Next

        BDC.cerrarConexion()

        ' The production and test data are read through html_correo's own connection, after BDC
        ' has already been closed.
        Dim primer_parrafo As String = CStr(html_correo(id_union, cod_union, cod_iso, num_circuito, responsable_produccion_iso, responsable_calidad_iso, responsable_produccion_circuito, responsable_calidad_circuito, motivo))

        EnvioMail(array_usuarios_correos, evento & " " & ComboBox23.Text, primer_parrafo)
    End Sub

    ''' <summary>
    ''' Returns the superior recorded for an employee under a given subject (id_asunto). With no
    ''' matching row it returns 0, and with several rows it returns the last one read.
    ''' </summary>
    Private Function buscar_superior(ByVal cargo As Integer, ByVal asunto As Integer)
        Dim res As Integer
        Dim ncn As New Conexion
        If ncn.isOpen = False Then
            ncn.abrirConexion()
        End If
        Dim consulta As String = "SELECT superior FROM gstpr_config_organigrama WHERE cod_empleado = " & cargo & " AND id_asunto= " & asunto
        Dim lector As MySqlDataReader = ncn.consulta(consulta)
        While lector.Read
            res = CInt(lector("superior"))
        End While
        lector.Close()
        ncn.cerrarConexion()
        Return res
    End Function

    ''' <summary>
    ''' Builds the HTML body: the reason, the identifiers and responsible people passed in, the
    ''' union's assembly and welding records, and one line per test type with orden below 12.
    ''' </summary>
    Private Function html_correo(ByVal id_union As Integer, ByVal union As String, ByVal isometrico As String, ByVal circuito As String, ByVal responsable_produccion_iso As String, ByVal responsable_calidad_iso As String, ByVal responsable_produccion_circuito As String, ByVal responsable_calidad_circuito As String, ByVal motivo As String)
        Dim armado1, armado2, soldado1, soldado2, fecha_armado, fecha_soldado As String
        Dim NCN As New Conexion
        If NCN.isOpen = False Then
            NCN.abrirConexion()
        End If

        ' Each of the four people columns is joined to empleados separately, so a missing or null
        ' code gives an empty name rather than dropping the row.
        Dim consultacod As String = "SELECT e1.nombre_completo as armado1, e2.nombre_completo as armado2, e3.nombre_completo as soldado1, e4.nombre_completo as soldado2, p.fecha_armado, p.fecha_soldado FROM gstpr_iso_produccion as p 
LEFT JOIN empleados as e1 on e1.cod_empleado=p.armado1
LEFT JOIN empleados as e2 on e2.cod_empleado=p.armado2
LEFT JOIN empleados as e3 on e3.cod_empleado=p.soldado1
LEFT JOIN empleados as e4 on e4.cod_empleado=p.soldado2
WHERE p.id_union= " & id_union
        Dim lect As MySqlDataReader = NCN.consulta(consultacod)
        ' Nulls become empty strings. The dates are turned into text by the implicit String
        ' conversion.
        While lect.Read
            armado1 = IIf(IsDBNull(lect("armado1")), "", lect("armado1"))
            armado2 = IIf(IsDBNull(lect("armado2")), "", lect("armado2"))
            soldado1 = IIf(IsDBNull(lect("soldado1")), "", lect("soldado1"))
            soldado2 = IIf(IsDBNull(lect("soldado2")), "", lect("soldado2"))
            fecha_armado = IIf(IsDBNull(lect("fecha_armado")), "", lect("fecha_armado"))
            fecha_soldado = IIf(IsDBNull(lect("fecha_soldado")), "", lect("fecha_soldado"))
        End While
        lect.Close()


        ' For each test type, the subquery picks the highest id_ensayo_union among non-deleted
        ' batch rows for this union, so only the latest batch entry counts. requerida and liberado
        ' are shown as SI/NO, or stay NULL when no row exists. Because of the grouping by liberado
        ' and orden, a test with results of both liberado values appears on two lines.
        consultacod = "SELECT t.orden, t.nombre_ensayo, IF(dr.requerida is NULL, NULL, IF(dr.requerida='1', 'SI','NO')) as requerido, dr.remesa,r.remesa as nombre_remesa, i.informe, IF(ri.liberado is NULL, NULL, IF(ri.liberado=1, 'SI','NO')) as liberado, GROUP_CONCAT(ri.Sector) as sectores FROM gstpr_calidad_tipos_ensayos AS t
	LEFT JOIN (SELECT MAX( d.id_ensayo_union ) AS id_ensayo_union, d.id_tipo_ensayo FROM gstpr_calidad_datos_remesa AS d WHERE
		        d.fecha_eliminacion IS NULL AND d.id_union = " & id_union & " GROUP BY d.id_union, d.id_tipo_ensayo) AS s ON s.id_tipo_ensayo = t.id_ensayo
	LEFT JOIN gstpr_calidad_datos_remesa AS dr ON dr.id_ensayo_union = s.id_ensayo_union 
	LEFT JOIN gstpr_calidad_remesas AS r ON r.id_remesa = dr.remesa 
	LEFT JOIN gstpr_calidad_resultados_ensayos AS ri ON ri.id_union = " & id_union & " AND ri.id_ensayo=t.id_ensayo
	LEFT JOIN gstpr_iso_informe AS i ON i.id_informe = ri.id_informe 
	WHERE t.orden < 12 GROUP BY liberado, orden	ORDER BY t.orden ASC
"
        Dim adaptador As New MySqlDataAdapter(consultacod, NCN.conexion)
        tabla76.Clear()
        adaptador.Fill(tabla76)
        NCN.cerrarConexion()

        ' The text returned is what was read, a line each (the mail is HTML).
        Dim primerparrafo As String = motivo & "<br>Unión: " & union & "<br>Isométrico: " & isometrico & "<br>Circuito: " & circuito &
            "<br>Responsables del isométrico: " & responsable_produccion_iso & " / " & responsable_calidad_iso &
            "<br>Responsables del circuito: " & responsable_produccion_circuito & " / " & responsable_calidad_circuito &
            "<br>Armado: " & armado1 & " " & armado2 & " " & fecha_armado & "<br>Soldado: " & soldado1 & " " & soldado2 & " " & fecha_soldado
        ' Each test row adds its own line. Rows come in ascending orden because of the ORDER BY in
        ' the query.
        For Each rows In tabla76.Rows
            primerparrafo &= "<br>" & rows("nombre_ensayo") & ": requerido " & rows("requerido") & ", remesa " & rows("nombre_remesa") & ", informe " & rows("informe") & ", liberado " & rows("liberado") & ", sectores " & rows("sectores")
        Next

        Return primerparrafo
    End Function
End Class
