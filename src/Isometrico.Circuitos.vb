' Manages test circuits on the isometric form: it inserts or updates a circuit record, lets the
' user pick a line, isometric and joints, and draws the selected circuit as a panel of checkboxes.
' Changing the circuit combo reloads that circuit's pressure, test type and groupings, then calls
' dibujar_circuito. dibujar_circuito walks the circuit's isometrics and joints in order and, for
' each joint, calls añadir_ensayos_a_circuito to add one box per test. The two private fields
' carry the current joint's name and row position from dibujar_circuito into
' añadir_ensayos_a_circuito, so each must be set before that call.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Vertical position of the joint row being drawn; its test checkboxes are placed at this same
    ''' y.
    ''' </summary>
    Private localizadory As Integer
    ''' <summary>
    ''' Name of the joint checkbox being drawn, in the form
    ''' circckbox_&lt;id_union&gt;_union_&lt;id_isometrico&gt;; the joint id is read back from its
    ''' second segment.
    ''' </summary>
    Private nombrex As String

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim circuito As String = ComboBox35.Text
        Dim radioButton1 = TabPage5.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        If IsNothing(radioButton1) Then
            MsgBox("Seleccione Prueba Hidráulica o Dosier Mecánico", vbOKOnly, Nothing)
        Else
            ' The test type is the text after the first underscore of the checked radio button's
            ' name, so RadioButton29_0 gives 0 and RadioButton30_1 gives 1.
            Dim tipo_ensayo As Integer = Val(Split(radioButton1.Name, "_")(1))
            Dim agrupacion_01 As Integer = ComboBox40.SelectedValue
            Dim agrupacion_02 As Integer = ComboBox41.SelectedValue
            Dim presion As String = TextBox42.Text
            Dim id_asunto As Integer = ComboBox23.SelectedValue
            Dim id_obra As Integer = ComboBox30.SelectedValue
            Dim fecha_crear As Date = DateTimePicker26.Value
            Dim fecha_limite As Date = DateTimePicker14.Value
            Dim cnx As New Conexion()
            If cnx.isOpen Then
            Else
                cnx.abrirConexion()
            End If
            ' Both dates go through ToShortDateString and are parsed with the day/month/year
            ' pattern, so the stored date is right only when the current culture writes short
            ' dates in that order.
            Dim query As String = "INSERT INTO gstpr_calidad_circuitos (agrupacion_01, agrupacion_02, numero_circuito, presion, id_asunto, id_obra_generica, tipo_prueba, fecha_limite, usuario, fecha_crear) " &
                    "VALUES (" & agrupacion_01 & ", " & agrupacion_02 & ", @circuito, @presion, " & id_asunto & ", " & id_obra & ", " & tipo_ensayo & ", STR_TO_DATE('" & fecha_limite.ToShortDateString & "', '%d/%m/%Y'), " & _auth_id & ", STR_TO_DATE('" & fecha_crear.ToShortDateString & "', '%d/%m/%Y'))"
            Dim comando As New MySqlCommand(query, cnx.conexion)
            comando.Parameters.AddWithValue("@circuito", circuito)
            comando.Parameters.AddWithValue("@presion", presion)
            Try
                comando.ExecuteNonQuery()
            Finally
                cnx.cerrarConexion()
            End Try
            ' The new circuit joins the circuit lists of this page and of the new joints.
            RemoveHandler ComboBox35.SelectedIndexChanged, AddressOf ComboBox35_SelectedIndexChanged
            ' Detaching the handler keeps the reload of ComboBox35 from firing its selection
            ' handler, which would query the database and redraw Panel2 while the list is rebuilt.
            cargar_circuito(ComboBox35, tabla36)
            AddHandler ComboBox35.SelectedIndexChanged, AddressOf ComboBox35_SelectedIndexChanged
            cargar_circuito(ComboBox20, tabla29_1)
            cargar_circuito(ComboBox38, tabla29_2)
        End If
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Uses the circuit currently selected in ComboBox35 as the row to update.
        Dim id_circuito As String = ComboBox35.SelectedValue
        Dim radioButton1 = TabPage5.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        If IsNothing(radioButton1) Then
            MsgBox("Seleccione Prueba Hidráulica o Dosier Mecánico", vbOKOnly, Nothing)
        Else
            Dim tipo_ensayo As Integer = Val(Split(radioButton1.Name, "_")(1))
            Dim agrupacion_01 As Integer = ComboBox40.SelectedValue
            Dim agrupacion_02 As Integer = ComboBox41.SelectedValue
            Dim presion As String = TextBox42.Text
            Dim id_asunto As Integer = ComboBox23.SelectedValue
            Dim id_obra As Integer = ComboBox30.SelectedValue
            Dim fecha_crear As Date = DateTimePicker26.Value
            Dim cnx As New Conexion()
            If cnx.isOpen Then
            Else
                cnx.abrirConexion()
            End If
            ' The form's creation date picker is written to fecha_modif here; the creation date
            ' itself is not changed.
            Dim query As String = "UPDATE gstpr_calidad_circuitos SET agrupacion_01 = " & agrupacion_01 & ", agrupacion_02 = " & agrupacion_02 & " , presion = @presion , id_asunto = " & id_asunto & ", id_obra_generica = " & id_obra & " , tipo_prueba = " & tipo_ensayo & " , usuario = " & _auth_id & " , fecha_modif = STR_TO_DATE('" & fecha_crear.ToShortDateString & "', '%d/%m/%Y') WHERE id_circuito = " & id_circuito
            Dim comando As New MySqlCommand(query, cnx.conexion)
            comando.Parameters.AddWithValue("@presion", presion)
            comando.ExecuteNonQuery()
            cnx.cerrarConexion()
            cargar_circuito(ComboBox26, tabla29)
            cargar_circuito(ComboBox20, tabla29_1)
            cargar_circuito(ComboBox38, tabla29_2)
        End If
    End Sub

    ''' <summary>
    ''' Choosing a line fills ComboBox36 with that line's undeleted isometrics for the selected
    ''' matter.
    ''' </summary>
    Private Sub ComboBox37_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox37.SelectedIndexChanged
        ' The joint handler is off while the isometric list is rebound, so binding a new
        ' DataSource does not run the joint query for an intermediate selection.
        RemoveHandler ComboBox36.SelectedIndexChanged, AddressOf ComboBox36_SelectedIndexChanged
        If cnx.isOpen Then
        Else
            cnx.abrirConexion()
        End If
        Dim consulta As String = "SELECT id_isometrico, cod_isometrico FROM gstpr_iso_isometricos WHERE id_asunto = " & ComboBox23.SelectedValue & " AND id_linea = " & ComboBox37.SelectedValue & " AND fecha_eliminar IS NULL"
        Dim adaptador As New MySqlDataAdapter(consulta, cnx.conexion)
        ' tabla23_12 is cleared in place; if it is already ComboBox36's source, the combo empties
        ' at this point.
        tabla23_12.Clear()
        adaptador.Fill(tabla23_12)
        cnx.cerrarConexion()
        ' When the line has no isometrics, ComboBox36 keeps its earlier binding to the emptied
        ' table.
        If tabla23_12.Rows.Count = 0 Then
        Else
            ComboBox36.DataSource = tabla23_12
            ComboBox36.DisplayMember = "cod_isometrico"
            ComboBox36.ValueMember = "id_isometrico"
        End If
        AddHandler ComboBox36.SelectedIndexChanged, AddressOf ComboBox36_SelectedIndexChanged
        ' The joint grid is emptied because its rows belong to the previously selected isometric.
        DataGridView3.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Lists the undeleted joints of the chosen isometric in DataGridView3 and then selects every
    ''' row.
    ''' </summary>
    Private Sub ComboBox36_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox36.SelectedIndexChanged
        If cnx.isOpen Then
        Else
            cnx.abrirConexion()
        End If
        Dim consulta As String = "SELECT u.id_union, u.cod_union, u.id_diametro, d.diametro_pulgadas, t.tipo_union, s.schedule, m.material, u.id_isometrico FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
LEFT JOIN gstpr_iso_schedule AS s ON s.id_schedule=u.id_schedule
WHERE u.id_isometrico = " & ComboBox36.SelectedValue & " AND u.fecha_eliminar IS NULL"
        Dim adaptador As New MySqlDataAdapter(consulta, cnx.conexion)
        tabla35.Clear()
        adaptador.Fill(tabla35)
        cnx.cerrarConexion()
        Dim vez As Integer
        DataGridView3.Rows.Clear()
        For Each Fila As Object In tabla35.Rows
            vez = 0
            ' A joint is added only if no grid row already holds its id_union in column 5, the
            ' sixth column.
            For Each ROW As Object In DataGridView3.Rows()
                If DataGridView3.Rows(ROW.index).Cells(5).Value = Fila("id_union") Then
                    vez = 1
                Else

                End If
            Next
            If vez = 0 Then
                Dim numFila As Integer = DataGridView3.Rows.Count
                DataGridView3.Rows.Add(
                    Fila("cod_union"),
                    Fila("tipo_union"),
                    Fila("diametro_pulgadas"),
                    Fila("schedule"),
                    Fila("material"),
                    Fila("id_union"),
                    Fila("id_isometrico")
                )

                ' Turning off the new-row placeholder keeps Rows.Count equal to the number of real
                ' joints for the selection loop below.
                DataGridView3.AllowUserToAddRows = False
            End If
        Next

        If DataGridView3.Rows.Count > 0 Then
            For i As Integer = 0 To DataGridView3.Rows.Count - 1
                DataGridView3.Rows(i).Selected = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected circuit's pressure and test type, its two groupings, and redraws the
    ''' circuit panel.
    ''' </summary>
    Private Sub ComboBox35_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox35.SelectedIndexChanged
        If cnx.isOpen Then
        Else
            cnx.abrirConexion()
        End If
        Dim consulta As String = "SELECT * FROM gstpr_calidad_circuitos WHERE id_circuito = " & ComboBox35.SelectedValue
        Dim presion As String
        Dim tipo_prueba As Integer
        lect = cnx.consulta(consulta)
        ' If several rows came back, the values of the last one are kept.
        While lect.Read
            ' A null pressure is shown as 1 and a null test type is taken as 1, which checks
            ' RadioButton30_1.
            presion = IIf(IsDBNull(lect.Item("presion")), 1, lect.Item("presion"))
            tipo_prueba = IIf(IsDBNull(lect.Item("tipo_prueba")), 1, lect.Item("tipo_prueba"))
        End While
        lect.Close()
        cnx.cerrarConexion()
        TextBox42.Text = presion
        ' A test type other than 0 or 1 leaves both radio buttons as they were.
        If tipo_prueba = 0 Then
            RadioButton29_0.Checked = True
            RadioButton30_1.Checked = False
        ElseIf tipo_prueba = 1 Then
            RadioButton29_0.Checked = False
            RadioButton30_1.Checked = True
        End If
        cargar_subcircuito(ComboBox40, tabla49, ComboBox35.SelectedValue)
        cargar_subcircuito(ComboBox41, tabla49_1, ComboBox35.SelectedValue)
        dibujar_circuito()
        Panel2.Select()
    End Sub

    ''' <summary>
    ''' Rebuilds Panel2: one enabled checkbox per isometric and, indented 30 px below it, one
    ''' disabled checkbox per joint with its test boxes to the right.
    ''' </summary>
    Private Sub dibujar_circuito()
        Panel2.VerticalScroll.Visible = True
        ' Controls are disposed from a copied list, because disposing a control removes it from
        ' the collection being enumerated.
        For Each ctl As Control In Panel2.Controls.Cast(Of Control)().ToList()
            ctl.Dispose()
        Next
        Panel2.Controls.Clear()
        Dim circuito As Integer = ComboBox35.SelectedValue
        If cnx.isOpen Then
        Else
            cnx.abrirConexion()
        End If
        ' Rows are ordered by isometric and joint, which the previous-id comparisons below depend
        ' on; a joint with several repetitions yields several rows, but only the first is drawn.
        Dim consulta2 As String = "SELECT i.id_isometrico, u.id_union, u.id_tipo_union, rr.id_repeticion, i.cod_isometrico, u.cod_union, t.tipo_union, d.diametro_pulgadas, rr.cod_repeticion FROM gstpr_iso_isometricos AS i
LEFT JOIN gstpr_iso_union AS u ON u.id_isometrico=i.id_isometrico
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union=u.id_union
WHERE u.id_circuito= " & circuito & " ORDER BY i.id_isometrico, u.id_union"
        Dim adaptador2 As New MySqlDataAdapter(consulta2, cnx.conexion)
        tabla37.Clear()
        adaptador2.Fill(tabla37)
        cnx.cerrarConexion()
        ' Every checkbox row is 30 px below the last, starting at y = 16; for example, an
        ' isometric with two joints uses y = 16, 46 and 76.
        Dim y As Integer = 16
        Dim previo_isometrico As Integer = -1
        Dim previo_union As Integer = -1
        Dim chck As New CheckBox
        For Each FILA_iso As Object In tabla37.Rows()
            Dim temp As Integer = FILA_iso("id_isometrico")
            If temp <> previo_isometrico Then
                Dim chck_new As New CheckBox
                ' The isometric id sits between the first two underscores, and the click handler
                ' uses these boxes to act on that isometric's joints.
                chck_new.Name = "circckbox_" & FILA_iso("id_isometrico") & "_iso_Panel2"
                chck_new.Text = FILA_iso("cod_isometrico")
                chck_new.Height = 20
                chck_new.Width = 250
                chck_new.Location = New Point(16, y)
                chck_new.Visible = True
                AddHandler chck_new.Click, AddressOf seleccionar_uniones_del_isometrico_panel2
                Panel2.Controls.Add(chck_new)
                y = y + 30
                previo_isometrico = temp
            End If
            Dim temp2 As Integer = FILA_iso("id_union")
            If temp2 <> previo_union Then
                Dim chck_new As New CheckBox
                chck_new.Name = "circckbox_" & FILA_iso("id_union") & "_union_" & temp
                ' nombrex and localizadory must hold this joint's name and row before
                ' añadir_ensayos_a_circuito runs, because it reads both.
                nombrex = chck_new.Name
                chck_new.Text = FILA_iso("tipo_union") & " - " & FILA_iso("cod_union") & " - " & FILA_iso("cod_repeticion") & " -Ø " & FILA_iso("diametro_pulgadas")
                chck_new.Height = 20
                chck_new.Width = 150
                chck_new.Location = New Point(16 + 30, y)
                localizadory = y
                chck_new.Visible = True
                chck_new.Enabled = False
                Panel2.Controls.Add(chck_new)
                y = y + 30
                previo_union = temp2
                añadir_ensayos_a_circuito()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one checkbox per test recorded for the current joint, colored by whether its result is
    ''' released, and marks the joint itself when every test is released.
    ''' </summary>
    Private Sub añadir_ensayos_a_circuito()
        Dim cont As Integer = 0

        ' The joint id is the second segment of the name; for circckbox_57_union_12 it is 57.
        Dim arianna As Integer = Val(Split(nombrex, "_")(1))

        If cnx.isOpen Then
        Else
            cnx.abrirConexion()
        End If

        ' Grouping by joint and test type leaves one row per test even when several results exist.
        Dim lammia As String = "SELECT d.id_union, d.id_tipo_ensayo, t.orden, e.liberado AS liberado FROM gstpr_calidad_datos_remesa AS d
        LEFT JOIN gstpr_calidad_tipos_ensayos AS t ON t.id_ensayo=d.id_tipo_ensayo
        LEFT JOIN gstpr_calidad_resultados_ensayos AS e ON e.id_ensayo = d.id_tipo_ensayo AND e.id_union = d.id_union
        WHERE d.id_union = " & arianna & " GROUP BY d.id_union, d.id_tipo_ensayo"
        Dim abreme As New MySqlDataAdapter(lammia, cnx.conexion)
        tabla38.Clear()
        abreme.Fill(tabla38)
        cnx.cerrarConexion()

        ' A joint with no recorded tests gets no test boxes and its own checkbox stays unchecked.
        If tabla38.Rows.Count = 0 Then
        Else
            For Each FILA As Object In tabla38.Rows
                Dim chck_new_ensayos As New CheckBox
                chck_new_ensayos.Name = nombrex & "_" & FILA("orden")
                chck_new_ensayos.Height = 14
                chck_new_ensayos.Width = 13
                ' Each test's orden picks its column: orden 2 gives x = 230 + 160 = 390 on the
                ' joint's row.
                chck_new_ensayos.Location = New Point(230 + (FILA("orden") * 80), localizadory)
                chck_new_ensayos.Visible = True
                chck_new_ensayos.FlatStyle = FlatStyle.Flat
                ' A null liberado counts as not released.
                If IIf(IsDBNull(FILA("liberado")), 0, FILA("liberado")) = 1 Then
                    chck_new_ensayos.BackColor = Color.Cyan
                    chck_new_ensayos.Checked = True
                    chck_new_ensayos.Enabled = False
                Else
                    chck_new_ensayos.BackColor = Color.Red
                    chck_new_ensayos.Enabled = False
                    ' One unreleased test is enough to keep the joint checkbox from being marked.
                    cont = 1
                End If
                Panel2.Controls.Add(chck_new_ensayos)
            Next
            If cont = 0 Then
                For Each chk As Control In Panel2.Controls()
                    If TypeOf chk Is CheckBox Then
                        Dim uni = DirectCast(chk, CheckBox)
                        ' Only the joint checkbox matches exactly; its test boxes carry an extra
                        ' _orden suffix in their names.
                        If uni.Name = nombrex Then
                            uni.Checked = True
                            uni.BackColor = Color.Cyan
                        Else
                        End If
                    End If
                Next
            End If
        End If
    End Sub
End Class
