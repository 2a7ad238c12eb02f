' Draws the production organigram for the current _asunto into Panel18 as an indented list of
' clickable labels, one per employee. dibujar_organigrama_produccion first disposes the panel's
' old labels, then reads every department-1 position for _asunto ordered by cargo orden. For each
' employee not yet drawn it walks down through their subordinates, running one query per drawn
' employee, to at most six levels. The fields tabla64 to tabla69 hold one result set per depth,
' and the local lista_id keeps any employee code from being drawn twice.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Layout is one column built depth-first, so an employee's whole subtree appears before their
    ''' next sibling. Y starts at 11 and grows by 23 for every label at any level. The x offset
    ''' marks depth: 10 for level one plus 20 per level, so a level-4 label sits at x 70. The third
    ''' label drawn, whatever its level, is at Y 11 + 2*23 = 57.
    ''' </summary>
    Private Sub dibujar_organigrama_produccion()
        Panel18.VerticalScroll.Visible = True
        ' Walks backwards because disposing a control removes it from Panel18.Controls, which
        ' shifts the indexes of the controls after it. A forward loop would skip every other
        ' control.
        For i As Integer = Panel18.Controls.Count - 1 To 0 Step -1
            Dim ctl As Control = Panel18.Controls(i)
            ' The font must be read before Dispose, while the control is still intact.
            Dim fuente As System.Drawing.Font = ctl.Font
            ctl.Dispose()
            ' A label whose Font was never set returns the panel's font as its own. Disposing that
            ' shared object would break the panel and every other label using it, so only fonts
            ' created for a label, such as the bold level-one font, are released.
            If fuente IsNot Panel18.Font Then fuente.Dispose()
        Next
        ' Normally finds the collection already empty, since each disposed control left it during
        ' the loop.
        Panel18.Controls.Clear()
        ' The connection is opened here, outside the Try, so a failure to open never reaches the
        ' Finally that closes it. If it was already open, the Finally still closes it at the end.
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Try

        ' Employee codes already drawn, shared by all six levels for the whole call. Whichever
        ' level first meets a code is the only place that employee appears.
        Dim lista_id As New ArrayList
        Dim Query As String
        ' Returns every position for the asunto, not only top-level ones, so subordinates also
        ' come back as rows here and rely on lista_id to be skipped. In MySQL, ascending ORDER BY
        ' places rows whose c.orden is NULL first.
        Query = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior" & vbCrLf &
                "FROM gstpr_config_organigrama AS o" & vbCrLf &
                "LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo" & vbCrLf &
                "LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado" & vbCrLf &
                "WHERE o.id_asunto = @asunto AND o.id_departamento = 1 ORDER BY c.orden"
        Dim Adaptador As New MySqlConnector.MySqlDataAdapter(Query, cnx.conexion)
        ' The asunto goes in as a parameter rather than being concatenated into the SQL, and every
        ' deeper query binds it the same way.
        Adaptador.SelectCommand.Parameters.AddWithValue("@asunto", _asunto)
        ' Fill adds to whatever rows the table already holds, so clearing first keeps rows from an
        ' earlier drawing out of this one.
        tabla64.Clear()
        Adaptador.Fill(tabla64)
        ' First row's top edge; every label below adds 23, which is its 20-pixel height plus a
        ' 3-pixel gap.
        Dim Y = 11
        Dim aux_orden As Integer = 0
        'NIVEL 1
        For Each row In tabla64.Rows
            Dim valido = 0
            ' Linear scan over every drawn code, compared through Object equality. For example, if
            ' employee 7 was drawn at level 2 under employee 3, the later row for 7 in tabla64 is
            ' skipped here.
            For Each aux_id As Object In lista_id
                If aux_id = row("cod_empleado") Then
                    valido = 1
                End If
            Next
            If valido = 0 Then
                ' A row whose position has no cargo match, left by the LEFT JOIN, brings DBNull
                ' here, which is read as 0.
                Dim orden As Integer = If(IsDBNull(row("orden")), 0, row("orden"))
                Dim myLabel1 As New Label
                ' The name carries the employee code, giving each label a distinct name as long as
                ' lista_id keeps codes unique within the panel.
                myLabel1.Name = "label_" & row("cod_empleado") & "_Panel18"
                myLabel1.Text = row("nombre_completo") & " (" & row("cargo") & ")"
                myLabel1.Height = 20
                myLabel1.AutoSize = True
                myLabel1.Location = New Point(10, Y)
                myLabel1.Visible = True
                myLabel1.ForeColor = Color.Blue
                ' Creates a font owned by this label alone. This is the font the clearing loop
                ' disposes on the next redraw.
                myLabel1.Font = New System.Drawing.Font(myLabel1.Font, FontStyle.Bold)
                ' Every level wires the same handler, so the clicked label reaches it only as the
                ' sender.
                AddHandler myLabel1.Click, AddressOf etiquetas_organigramas
                Panel18.Controls.Add(myLabel1)
                Y += 23
                aux_orden = orden
                ' The code is recorded before its subordinates are fetched. If someone's superior
                ' chain loops back, for example A over B and B over A, A's row under B is skipped,
                ' so the nesting cannot repeat A.
                lista_id.Add(row("cod_empleado"))
                'UNA VEZ AQUI, DETECTAR SI TIENE SUS PROPIOS SUBORDINADOS...
                Query = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                    FROM gstpr_config_organigrama AS o
                    LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                    LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                    WHERE o.id_asunto = @asunto AND o.id_departamento = 1 AND o.superior= @superior ORDER BY c.orden"
                Dim Adaptador2 As New MySqlConnector.MySqlDataAdapter(Query, cnx.conexion)
                Adaptador2.SelectCommand.Parameters.AddWithValue("@asunto", _asunto)
                ' Each inner query binds @superior to the code of the employee just drawn, so it
                ' returns that person's direct reports.
                Adaptador2.SelectCommand.Parameters.AddWithValue("@superior", row("cod_empleado"))
                ' Each depth has its own table because an inner table is cleared and refilled
                ' while the outer loops are still walking their own rows. Sharing one table would
                ' change rows that an outer For Each is enumerating.
                tabla65.Clear()
                Adaptador2.Fill(tabla65)
                Dim aux_orden2 = 0

                'NIVEL 2
                For Each row2 In tabla65.Rows
                    Dim id_aux2 = 0
                    For Each aux_id2 In lista_id
                        If aux_id2 = row2("cod_empleado") Then
                            id_aux2 = 1
                        End If
                    Next
                    ' The same duplicate rule holds at every depth. A report already placed higher
                    ' up, or under an earlier manager, is left out here.
                    If id_aux2 = 0 Then
                        Dim orden2 As Integer = If(IsDBNull(row2("orden")), 0, row2("orden"))
                        Dim myLabel2 As New Label
                        myLabel2.Name = "label_" & row2("cod_empleado") & "_Panel18"
                        myLabel2.Text = row2("nombre_completo") & " (" & row2("cargo") & ")"
                        myLabel2.Height = 20
                        myLabel2.AutoSize = True
                        ' Level two is indented 20 pixels past level one.
                        myLabel2.Location = New Point(30, Y)
                        myLabel2.Visible = True
                        ' No Font is set from level two down, so these labels share the panel's
                        ' font and the clearing loop leaves that font alone.
                        myLabel2.ForeColor = Color.Black
                        AddHandler myLabel2.Click, AddressOf etiquetas_organigramas
                        Panel18.Controls.Add(myLabel2)
                        Y += 23
                        aux_orden2 = orden2
                        ' Recorded before this employee's subordinates are queried, for the same
                        ' loop-stopping reason as at level one.
                        lista_id.Add(row2("cod_empleado"))
                        'UNA VEZ AQUI, DETECTAR SI TIENE SUS PROPIOS SUBORDINADOS...
                        Query = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                FROM gstpr_config_organigrama AS o
                                LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                WHERE o.id_asunto = @asunto AND o.id_departamento = 1 AND o.superior= @superior ORDER BY c.orden"
                        Dim Adaptador3 As New MySqlConnector.MySqlDataAdapter(Query, cnx.conexion)
                        Adaptador3.SelectCommand.Parameters.AddWithValue("@asunto", _asunto)
                        ' The connection stays open between these many small queries. A data
                        ' adapter leaves an already-open connection open after Fill.
                        Adaptador3.SelectCommand.Parameters.AddWithValue("@superior", row2("cod_empleado"))
                        ' tabla66 is refilled once per level-2 employee, after the previous
                        ' employee's level-3 loop has finished with it.
                        tabla66.Clear()
                        Adaptador3.Fill(tabla66)
                        Dim aux_orden3 = 0
                        'NIVEL 3
                        For Each row3 In tabla66.Rows
                            Dim id_aux3 = 0
                            For Each aux_id3 In lista_id
                                If aux_id3 = row3("cod_empleado") Then
                                    id_aux3 = 1
                                End If
                            Next
                            ' The level-three check runs only against codes drawn so far. An
                            ' employee who appears later in an outer table is skipped there,
                            ' because they are already drawn here.
                            If id_aux3 = 0 Then
                                Dim orden3 As Integer = If(IsDBNull(row3("orden")), 0, row3("orden"))
                                Dim myLabel3 As New Label
                                myLabel3.Name = "label_" & row3("cod_empleado") & "_Panel18"
                                myLabel3.Text = row3("nombre_completo") & " (" & row3("cargo") & ")"
                                myLabel3.Height = 20
                                myLabel3.AutoSize = True
                                ' The x offset is 50 for level three.
                                myLabel3.Location = New Point(50, Y)
                                myLabel3.Visible = True
                                myLabel3.ForeColor = Color.Red
                                AddHandler myLabel3.Click, AddressOf etiquetas_organigramas
                                Panel18.Controls.Add(myLabel3)
                                Y += 23
                                aux_orden3 = orden3
                                ' The code stays in lista_id until the method returns, including
                                ' across sibling branches.
                                lista_id.Add(row3("cod_empleado"))
                                'UNA VEZ AQUI, DETECTAR SI TIENE SUS PROPIOS SUBORDINADOS...
                                Query = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                            FROM gstpr_config_organigrama AS o
                                            LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                            LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                            WHERE o.id_asunto = @asunto AND o.id_departamento = 1 AND o.superior= @superior ORDER BY c.orden"
                                Dim Adaptador4 As New MySqlConnector.MySqlDataAdapter(Query, cnx.conexion)
                                Adaptador4.SelectCommand.Parameters.AddWithValue("@asunto", _asunto)
                                Adaptador4.SelectCommand.Parameters.AddWithValue("@superior", row3("cod_empleado"))
                                ' Cleared for the same reason as the outer tables. Fill would
                                ' otherwise append this employee's reports after the previous
                                ' one's.
                                tabla67.Clear()
                                Adaptador4.Fill(tabla67)
                                Dim aux_orden4 = 0
                                'NIVEL 4
                                For Each row4 In tabla67.Rows
                                    Dim id_aux4 = 0
                                    For Each aux_id4 In lista_id
                                        If aux_id4 = row4("cod_empleado") Then
                                            id_aux4 = 1
                                        End If
                                    Next
                                    ' Every level ends up with identical label-building steps,
                                    ' differing only in x offset and color.
                                    If id_aux4 = 0 Then
                                        Dim orden4 As Integer = If(IsDBNull(row4("orden")), 0, row4("orden"))
                                        Dim myLabel4 As New Label
                                        myLabel4.Name = "label_" & row4("cod_empleado") & "_Panel18"
                                        myLabel4.Text = row4("nombre_completo") & " (" & row4("cargo") & ")"
                                        myLabel4.Height = 20
                                        myLabel4.AutoSize = True
                                        ' The x offset is 70 for level four.
                                        myLabel4.Location = New Point(70, Y)
                                        myLabel4.Visible = True
                                        myLabel4.ForeColor = Color.BlueViolet
                                        AddHandler myLabel4.Click, AddressOf etiquetas_organigramas
                                        Panel18.Controls.Add(myLabel4)
                                        Y += 23
                                        aux_orden4 = orden4
                                        ' Added before the level-five query, keeping the
                                        ' loop-stopping rule at this depth.
                                        lista_id.Add(row4("cod_empleado"))
                                        'UNA VEZ AQUI, DETECTAR SI TIENE SUS PROPIOS SUBORDINADOS...
                                        Query = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                                        FROM gstpr_config_organigrama AS o
                                                        LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                                        LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                                        WHERE o.id_asunto = @asunto AND o.id_departamento = 1 AND o.superior= @superior ORDER BY c.orden"
                                        Dim Adaptador5 As New MySqlConnector.MySqlDataAdapter(Query, cnx.conexion)
                                        Adaptador5.SelectCommand.Parameters.AddWithValue("@asunto", _asunto)
                                        Adaptador5.SelectCommand.Parameters.AddWithValue("@superior", row4("cod_empleado"))
                                        ' The level-five table is cleared before each fill for the
                                        ' same reason as the others.
                                        tabla68.Clear()
                                        Adaptador5.Fill(tabla68)
                                        Dim aux_orden5 = 0

                                        'NIVEL 5
                                        For Each row5 In tabla68.Rows
                                            Dim id_aux5 = 0
                                            For Each aux_id5 In lista_id
                                                If aux_id5 = row5("cod_empleado") Then
                                                    id_aux5 = 1
                                                End If
                                            Next
                                            ' Level five follows the same skip rule.
                                            If id_aux5 = 0 Then
                                                Dim orden5 As Integer = If(IsDBNull(row5("orden")), 0, row5("orden"))
                                                Dim myLabel5 As New Label
                                                myLabel5.Name = "label_" & row5("cod_empleado") & "_Panel18"
                                                myLabel5.Text = row5("nombre_completo") & " (" & row5("cargo") & ")"
                                                myLabel5.Height = 20
                                                myLabel5.AutoSize = True
                                                ' The x offset is 90 for level five.
                                                myLabel5.Location = New Point(90, Y)
                                                myLabel5.Visible = True
                                                myLabel5.ForeColor = Color.Chocolate
                                                AddHandler myLabel5.Click, AddressOf etiquetas_organigramas
                                                Panel18.Controls.Add(myLabel5)
                                                Y += 23
                                                aux_orden5 = orden5
                                                ' Added before the level-six query.
                                                lista_id.Add(row5("cod_empleado"))
                                                'UNA VEZ AQUI, DETECTAR SI TIENE SUS PROPIOS SUBORDINADOS...
                                                Query = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                                                    FROM gstpr_config_organigrama AS o
                                                                    LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                                                    LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                                                    WHERE o.id_asunto = @asunto AND o.id_departamento = 1 AND o.superior= @superior ORDER BY c.orden"
                                                Dim Adaptador6 As New MySqlConnector.MySqlDataAdapter(Query, cnx.conexion)
                                                Adaptador6.SelectCommand.Parameters.AddWithValue("@asunto", _asunto)
                                                Adaptador6.SelectCommand.Parameters.AddWithValue("@superior", row5("cod_empleado"))
                                                ' tabla69 feeds the deepest level drawn.
                                                tabla69.Clear()
                                                Adaptador6.Fill(tabla69)
                                                Dim aux_orden6 = 0

                                                'NIVEL 6
                                                For Each row6 In tabla69.Rows
                                                    ' Sixth and last indented level. Its rows get
                                                    ' labels, but no query runs for their reports, so a
                                                    ' chain of more than six people ends here.
                                                    Dim id_aux6 = 0
                                                    For Each aux_id6 In lista_id
                                                        If aux_id6 = row6("cod_empleado") Then
                                                            id_aux6 = 1
                                                        End If
                                                    Next
                                                    If id_aux6 = 0 Then
                                                        Dim orden6 As Integer = If(IsDBNull(row6("orden")), 0, row6("orden"))
                                                        Dim myLabel6 As New Label
                                                        myLabel6.Name = "label_" & row6("cod_empleado") & "_Panel18"
                                                        myLabel6.Text = row6("nombre_completo") & " (" & row6("cargo") & ")"
                                                        myLabel6.Height = 20
                                                        myLabel6.AutoSize = True
                                                        ' Level six sits at x 110, the widest indent.
                                                        myLabel6.Location = New Point(110, Y)
                                                        myLabel6.Visible = True
                                                        myLabel6.ForeColor = Color.Green
                                                        AddHandler myLabel6.Click, AddressOf etiquetas_organigramas
                                                        Panel18.Controls.Add(myLabel6)
                                                        Y += 23
                                                        aux_orden6 = orden6
                                                        ' Recording the code here still keeps this employee
                                                        ' out of any later branch or top-level row.
                                                        lista_id.Add(row6("cod_empleado"))
                                                        'UNA VEZ AQUI, DETECTAR SI TIENE SUS PROPIOS SUBORDINADOS...
                                                        Query = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                                                    FROM gstpr_config_organigrama AS o
                                                                    LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                                                    LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                                                    WHERE o.id_asunto = @asunto AND o.id_departamento = 1 AND o.superior= @superior ORDER BY c.orden"
                                                    End If
                                                Next


                                            End If
                                        Next

                                    End If
                                Next
                            End If
                        Next

                    End If
                Next
            End If
        Next
        Finally
        ' Runs whether drawing finishes or throws. An exception thrown partway through leaves
        ' the panel partly filled.
        cnx.cerrarConexion()
        End Try
    End Sub

End Class
