' Rebuilds Panel19 as an indented, colour-coded organisation chart of labels for department 2 and
' the current _asunto, read from MySQL through the shared cnx connection. One query fetches every
' configured row ordered by c.orden, and each unseen employee becomes a top label. Nested queries,
' one per depth, then fetch subordinates by their superior code. Each depth fills its own
' form-level table (tabla64 to tabla69), is indented 20 pixels further and gets its own colour.
' The codigos list keeps each employee to a single label, and every label's click goes to
' etiquetas_organigramas.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears old labels, then lays out new ones top to bottom with a running y coordinate; the
    ''' nesting goes five levels below the top rows, so anyone deeper is not shown.
    ''' </summary>
    Private Sub dibujar_organigrama_calidad()
        Panel19.VerticalScroll.Visible = True
        ' Walks backwards because disposing a control removes it from Panel19.Controls, which
        ' would shift the indexes of a forward loop.
        For i As Integer = Panel19.Controls.Count - 1 To 0 Step -1
            ' The font is read before the control is disposed; a label with no font of its own
            ' returns Panel19's font, which must not be disposed because the panel still uses it.
            Dim fuente As Font = Panel19.Controls(i).Font
            Dim heredada As Boolean = fuente Is Panel19.Font
            Panel19.Controls(i).Dispose()
            If Not heredada Then fuente.Dispose()
        Next
        ' The disposes above have already emptied the collection; Clear makes sure nothing is left
        ' before new labels are added.
        Panel19.Controls.Clear()

        ' The connection is opened only when closed, but it is closed unconditionally at the end
        ' of this method, whatever its state on entry.
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        ' Holds employee codes already drawn. Every candidate row is checked against it, so an
        ' employee listed under two superiors, or again as a top row, appears only once, at the
        ' first place reached.
        Dim codigos As New ArrayList
        ' There is no filter on superior here, so every row of the department comes back, not just
        ' the roots. Rows already drawn as someone's subordinate are skipped later through
        ' codigos.
        Dim q As String = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
FROM gstpr_config_organigrama AS o
LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
WHERE o.id_asunto = " & _asunto & " AND o.id_departamento = 2 ORDER BY c.orden"
        Dim da As New MySqlConnector.MySqlDataAdapter(q, cnx.conexion)
        ' tabla64 is a form field reused on every rebuild; clearing it first stops rows from a
        ' previous call piling up.
        tabla64.Clear()
        da.Fill(tabla64)

        ' Each label sits 23 pixels below the previous one, so the third label drawn lands at y =
        ' 11 + 2 * 23 = 57.
        Dim y As Integer = 11
        Dim x As Integer = 0

        ' For each top row: draw it unless it was already drawn, then descend into its
        ' subordinates before moving on to the next top row.
        For Each r In tabla64.Rows
            Dim existe As Integer = 0
            For Each coda In codigos
                If coda = r.Item("cod_empleado") Then
                    existe = 1
                End If
            Next

            If existe = 0 Then
                Dim c1 As Integer = If(IsDBNull(r.Item("orden")), 0, CInt(r.Item("orden")))
                Dim lb1 As New Label
                ' The name encodes the employee code, for example code 15 gives
                ' "label_15_panel19".
                lb1.Name = "label_" & r.Item("cod_empleado") & "_panel19"
                lb1.Text = r.Item("nombre_completo") & " (" & r.Item("cargo") & ")"
                ' With AutoSize on, the fixed height gives way to the text size; the 23-pixel step
                ' below leaves a small gap between lines.
                lb1.Height = 20
                lb1.AutoSize = True
                lb1.Location = New System.Drawing.Point(10, y)
                lb1.Visible = True
                lb1.ForeColor = Color.Blue()
                ' Only top-level labels get their own bold Font object; the cleanup loop disposes
                ' these on the next rebuild. Deeper labels keep the panel's font.
                lb1.Font = New Font(lb1.Font, FontStyle.Bold)
                AddHandler lb1.Click, AddressOf etiquetas_organigramas
                Panel19.Controls.Add(lb1)
                y += 23
                x = c1
                ' The code is recorded before the subordinate query runs, so a row naming the
                ' employee as their own superior is not drawn a second time.
                codigos.Add(r.Item("cod_empleado"))

                ' Same columns as the top query, narrowed to the direct reports of the current
                ' employee through the @superior parameter.
                q = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                    FROM gstpr_config_organigrama AS o
                    LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                    LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                    WHERE o.id_asunto = " & _asunto & " AND o.id_departamento = 2 AND o.superior= @superior ORDER BY c.orden"
                Dim da1 As New MySqlConnector.MySqlDataAdapter(q, cnx.conexion)
                da1.SelectCommand.Parameters.AddWithValue("@superior", r.Item("cod_empleado"))
                ' Each depth fills a different table, because the outer loop is still enumerating
                ' tabla64; refilling that same table here would clear the rows being iterated.
                tabla65.Clear()
                da1.Fill(tabla65)

                Dim ini1 As Integer = 0
                For Each r1 In tabla65.Rows
                    Dim existe1 As Integer = 0
                    For Each coda In codigos
                        If coda = r1.Item("cod_empleado") Then
                            existe1 = 1
                        End If
                    Next

                    If existe1 = 0 Then
                        Dim c11 As Integer = If(IsDBNull(r1.Item("orden")), 0, CInt(r1.Item("orden")))
                        Dim lb11 As New Label
                        lb11.Name = "label_" & r1.Item("cod_empleado") & "_panel19"
                        lb11.Text = r1.Item("nombre_completo") & " (" & r1.Item("cargo") & ")"
                        lb11.Height = 20
                        lb11.AutoSize = True
                        ' Second level: 20 pixels further right than the top level, in black.
                        lb11.Location = New System.Drawing.Point(30, y)
                        lb11.Visible = True
                        lb11.ForeColor = Color.Black()
                        AddHandler lb11.Click, AddressOf etiquetas_organigramas
                        Panel19.Controls.Add(lb11)
                        y += 23
                        ini1 = c11
                        ' Marked as drawn before its own subordinates are fetched, for the same
                        ' reason as at the top level.
                        codigos.Add(r1.Item("cod_empleado"))

                        q = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                FROM gstpr_config_organigrama AS o
                                LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                WHERE o.id_asunto = " & _asunto & " AND o.id_departamento = 2 AND o.superior= @superior ORDER BY c.orden"
                        Dim da2 As New MySqlConnector.MySqlDataAdapter(q, cnx.conexion)
                        da2.SelectCommand.Parameters.AddWithValue("@superior", r1.Item("cod_empleado"))
                        ' tabla66 is refilled for each second-level employee; each refill happens
                        ' only after the previous employee's subtree has been fully drawn.
                        tabla66.Clear()
                        da2.Fill(tabla66)

                        Dim ini2 As Integer = 0
                        For Each r2 In tabla66.Rows
                            Dim existe2 As Integer = 0
                            For Each coda In codigos
                                If coda = r2.Item("cod_empleado") Then
                                    existe2 = 1
                                End If
                            Next

                            If existe2 = 0 Then
                                Dim c12 As Integer = If(IsDBNull(r2.Item("orden")), 0, CInt(r2.Item("orden")))
                                Dim lb12 As New Label
                                lb12.Name = "label_" & r2.Item("cod_empleado") & "_panel19"
                                lb12.Text = r2.Item("nombre_completo") & " (" & r2.Item("cargo") & ")"
                                lb12.Height = 20
                                lb12.AutoSize = True
                                ' Third level at x = 50, in red; indentation grows by 20 pixels
                                ' per depth: 10, 30, 50, 70, 90, 110.
                                lb12.Location = New System.Drawing.Point(50, y)
                                lb12.Visible = True
                                lb12.ForeColor = Color.Red()
                                AddHandler lb12.Click, AddressOf etiquetas_organigramas
                                Panel19.Controls.Add(lb12)
                                y += 23
                                ini2 = c12
                                codigos.Add(r2.Item("cod_empleado"))

                                q = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                            FROM gstpr_config_organigrama AS o
                                            LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                            LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                            WHERE o.id_asunto = " & _asunto & " AND o.id_departamento = 2 AND o.superior= @superior ORDER BY c.orden"
                                Dim da3 As New MySqlConnector.MySqlDataAdapter(q, cnx.conexion)
                                da3.SelectCommand.Parameters.AddWithValue("@superior", r2.Item("cod_empleado"))
                                ' tabla67 belongs to this depth only, for the same enumeration
                                ' reason as the tables above.
                                tabla67.Clear()
                                da3.Fill(tabla67)

                                Dim ini3 As Integer = 0
                                For Each r3 In tabla67.Rows
                                    Dim existe3 As Integer = 0
                                    For Each coda In codigos
                                        If coda = r3.Item("cod_empleado") Then
                                            existe3 = 1
                                        End If
                                    Next

                                    If existe3 = 0 Then
                                        Dim c13 As Integer = If(IsDBNull(r3.Item("orden")), 0, CInt(r3.Item("orden")))
                                        Dim lb13 As New Label
                                        lb13.Name = "label_" & r3.Item("cod_empleado") & "_panel19"
                                        lb13.Text = r3.Item("nombre_completo") & " (" & r3.Item("cargo") & ")"
                                        lb13.Height = 20
                                        lb13.AutoSize = True
                                        ' Fourth level at x = 70, in blue-violet.
                                        lb13.Location = New System.Drawing.Point(70, y)
                                        lb13.Visible = True
                                        lb13.ForeColor = Color.BlueViolet()
                                        AddHandler lb13.Click, AddressOf etiquetas_organigramas
                                        Panel19.Controls.Add(lb13)
                                        y += 23
                                        ini3 = c13
                                        codigos.Add(r3.Item("cod_empleado"))

                                        q = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                                        FROM gstpr_config_organigrama AS o
                                                        LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                                        LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                                        WHERE o.id_asunto = " & _asunto & " AND o.id_departamento = 2 AND o.superior= @superior ORDER BY c.orden"
                                        Dim da4 As New MySqlConnector.MySqlDataAdapter(q, cnx.conexion)
                                        da4.SelectCommand.Parameters.AddWithValue("@superior", r3.Item("cod_empleado"))
                                        ' tabla68 is cleared and refilled for every fourth-level
                                        ' employee drawn.
                                        tabla68.Clear()
                                        da4.Fill(tabla68)

                                        Dim ini4 As Integer = 0
                                        For Each r4 In tabla68.Rows
                                            Dim existe4 As Integer = 0
                                            For Each coda In codigos
                                                If coda = r4.Item("cod_empleado") Then
                                                    existe4 = 1
                                                End If
                                            Next

                                            If existe4 = 0 Then
                                                Dim c14 As Integer = If(IsDBNull(r4.Item("orden")), 0, CInt(r4.Item("orden")))
                                                Dim lb14 As New Label
                                                lb14.Name = "label_" & r4.Item("cod_empleado") & "_panel19"
                                                lb14.Text = r4.Item("nombre_completo") & " (" & r4.Item("cargo") & ")"
                                                lb14.Height = 20
                                                lb14.AutoSize = True
                                                ' Fifth level at x = 90, in chocolate.
                                                lb14.Location = New System.Drawing.Point(90, y)
                                                lb14.Visible = True
                                                lb14.ForeColor = Color.Chocolate()
                                                AddHandler lb14.Click, AddressOf etiquetas_organigramas
                                                Panel19.Controls.Add(lb14)
                                                y += 23
                                                ini4 = c14
                                                codigos.Add(r4.Item("cod_empleado"))

                                                q = "SELECT e.nombre_completo, c.cargo, c.orden, o.cod_empleado, o.superior
                                                                    FROM gstpr_config_organigrama AS o
                                                                    LEFT JOIN gstpr_cargos AS c ON c.id_cargos=o.id_cargo
                                                                    LEFT JOIN empleados AS e ON e.cod_empleado=o.cod_empleado
                                                                    WHERE o.id_asunto = " & _asunto & " AND o.id_departamento = 2 AND o.superior= @superior ORDER BY c.orden"
                                                Dim da5 As New MySqlConnector.MySqlDataAdapter(q, cnx.conexion)
                                                da5.SelectCommand.Parameters.AddWithValue("@superior", r4.Item("cod_empleado"))
                                                ' Last table in the chain; its rows are drawn but
                                                ' never expanded further.
                                                tabla69.Clear()
                                                da5.Fill(tabla69)

                                                Dim ini5 As Integer = 0
                                                For Each r5 In tabla69.Rows
                                                    Dim existe5 As Integer = 0
                                                    For Each coda In codigos
                                                        If coda = r5.Item("cod_empleado") Then
                                                            existe5 = 1
                                                        End If
                                                    Next

                                                    ' Deepest level shown: these labels are drawn at x =
                                                    ' 110 in green, and no query is made for their
                                                    ' subordinates.
                                                    If existe5 = 0 Then
                                                        Dim c15 As Integer = If(IsDBNull(r5.Item("orden")), 0, CInt(r5.Item("orden")))
                                                        Dim lb15 As New Label
                                                        lb15.Name = "label_" & r5.Item("cod_empleado") & "_panel19"
                                                        lb15.Text = r5.Item("nombre_completo") & " (" & r5.Item("cargo") & ")"
                                                        lb15.Height = 20
                                                        lb15.AutoSize = True
                                                        lb15.Location = New System.Drawing.Point(110, y)
                                                        lb15.Visible = True
                                                        lb15.ForeColor = Color.Green()
                                                        AddHandler lb15.Click, AddressOf etiquetas_organigramas
                                                        Panel19.Controls.Add(lb15)
                                                        y += 23
                                                        ini5 = c15
                                                        ' Recording the code here still matters: it stops a
                                                        ' later top row from drawing this employee again.
                                                        codigos.Add(r5.Item("cod_empleado"))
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

        ' Closes the shared connection even if it was already open when the method started; any
        ' caller that needs it afterwards must reopen it.
        cnx.cerrarConexion()
    End Sub
End Class
