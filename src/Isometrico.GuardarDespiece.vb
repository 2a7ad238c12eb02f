' Splits standard-length stock into cut pieces and records the result in gstpr_prod_list_despiece,
' along with the form controls that feed it. The three list-mode radio buttons load the elements
' of the list chosen in ComboBox44 into ComboBox45 through tabla53. ComboBox45's value
' (id_elementos_lista) is the element that every saved row is tied to. Button57 runs
' guardar_despiece, which reads each edited grid row, checks that stock is enough and writes
' piece, whole-standard and offcut rows. The shared connection cnx is opened before each database
' step and closed after it, and ComboBox46 fills material fields from a client material record.
Imports MySqlConnector


Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cutting rule per row: each standard of length Estandar yields Int(Estandar / largo) pieces.
    ''' A request that fits in one standard takes the Else branch; otherwise pieces are spread over
    ''' several standards and up to four kinds of rows are inserted. Each inserted row stores the
    ''' grid row's id_despiece as origen, or Null when the grid row has none.
    ''' </summary>
    Private Sub guardar_despiece()
        ' The element id the new rows belong to, taken from the codigo column bound in
        ' RadioButton45_CheckedChanged.
        Dim id_elemento As Integer = CInt(ComboBox45.SelectedValue)

        Try
            ' Recorremos las filas del DataGridView12 
            For Each fila In DataGridView12.Rows
                ' Only rows where the user typed a requested quantity are processed; blank rows
                ' are skipped.
                If Not fila.cells("Nueva_pieza").value = "" Then
                    ' Decimal.Parse follows the current culture, so values may carry a decimal
                    ' comma; the SQL strings below swap it for a point.
                    Dim piezas_necesarias As Decimal = Decimal.Parse(fila.cells("Nueva_pieza").value) 'El n° de pz necesaias
                    Dim piezas_disponibles As Decimal = Decimal.Parse(fila.cells("Pz_Disp").value) ' N° de pz disponibles
                    Dim longitud_total_disponible As Decimal = Decimal.Parse(fila.cells("Estandar").value) ' Long. estandard
                    Dim long_busc_piezas As Decimal = Decimal.Parse(fila.cells("largo").value) ' Long. de la pz buscada
                    ' Int floors the quotient, so 6000 / 1400 = 4.28 gives 4. A piece longer than
                    ' the standard gives 0, which the stock check below rejects for any positive
                    ' request. A largo of zero throws and lands in the Catch.
                    Dim maxperm_pz_por_std = System.Convert.ToInt32(Int(longitud_total_disponible / long_busc_piezas)) 'Cuantas pz cogen en cada std
                    Dim idSTD As Integer
                    ' A grid row without id_despiece has no source record; -1 marks that case and
                    ' is written as Null in the origen column.
                    If IsDBNull(fila.cells("id_despiece").value) Then
                        idSTD = -1
                    Else
                        idSTD = Integer.Parse(fila.cells("id_despiece").value)
                    End If

                    ' Capacity check: 5 standards at 4 pieces each hold 20, so a request of 21
                    ' stops here. Return leaves the whole loop, so earlier grid rows have already
                    ' been sent through manipuladorDatos and later rows are not processed.
                    If maxperm_pz_por_std * piezas_disponibles < piezas_necesarias Then
                        MsgBox("no se puede establecer la combinación seleccionada")
                        Return
                    End If

                    'Borramos los restos de la fila que se elimina
                    If Not idSTD = -1 Then
                        ' The connection is closed after each step, so every step reopens it
                        ' first.
                        If Not cnx.isOpen = True Then
                            cnx.abrirConexion()
                        End If
                        ' Clears id_resto on the source record before new rows are derived from
                        ' it.
                        Dim cadena_elimina_resto As String = "UPDATE gstpr_prod_list_despiece SET id_resto= Null WHERE id_despiece=" & idSTD
                        cnx.manipuladorDatos(cadena_elimina_resto)
                        cnx.cerrarConexion()
                    End If
                    ' si qw necesita mas de un estandard
                    If piezas_necesarias > maxperm_pz_por_std Then
                        ' Standards left whole: 5 available, 10 needed at 4 per standard cut 3, so 2
                        ' are left.
                        Dim s_as_std_list = System.Convert.ToInt32(piezas_disponibles - Math.Ceiling(piezas_necesarias / maxperm_pz_por_std))
                        ' Offcut left on each fully cut standard: 6000 - 4 * 1400 = 400.
                        Dim restalist = longitud_total_disponible - maxperm_pz_por_std * long_busc_piezas
                        ' Offcut of the last standard cut: what the cut standards leave over the pieces
                        ' and the full standards' offcuts. With the numbers above, 3 * 6000 - 10 * 1400
                        ' - 2 * 400 = 3200; 0 when the full standards hold all.
                        Dim std_con_resto = (piezas_disponibles - s_as_std_list) * longitud_total_disponible - piezas_necesarias * long_busc_piezas - Int(piezas_necesarias / maxperm_pz_por_std) * restalist

                        'insertamos en la BBDD piezas enteras         
                        If Not cnx.isOpen = True Then
                            cnx.abrirConexion()
                        End If
                        ' Row for the cut pieces themselves: the requested quantity at the piece
                        ' length. ToString.Replace turns a decimal comma into the point that the
                        ' SQL literal needs.
                        Dim cadena As String = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, origen, id_resto, usuario, fecha_alta) VALUES
(" & id_elemento & ", " & piezas_necesarias.ToString.Replace(",", ".") & ", " & long_busc_piezas.ToString.Replace(",", ".") & ", Null, " & IIf(idSTD = -1, "Null", idSTD) & ",Null , " & _auth_id & ", Now())"
                        cnx.manipuladorDatos(cadena)

                        ' Flags the source record as passed to cutting. The same update is
                        ' repeated after each insert below with the same effect.
                        cadena = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece=" & idSTD
                        cnx.manipuladorDatos(cadena)
                        cnx.cerrarConexion()

                        '' insertamos STDS enteros
                        If s_as_std_list > 0 Then
                            ' Standards not needed for cutting are kept as one row at the full
                            ' standard length; nothing is written when all of them are used.
                            If Not cnx.isOpen = True Then
                                cnx.abrirConexion()
                            End If
                            cadena = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_enteras, origen, id_resto, usuario, fecha_alta) VALUES
(" & id_elemento & ", " & s_as_std_list.ToString.Replace(",", ".") & ", " & longitud_total_disponible.ToString.Replace(",", ".") & ", Null," & IIf(idSTD = -1, "Null", idSTD) & ", Null, " & _auth_id & ", Now())"
                            cnx.manipuladorDatos(cadena)

                            cadena = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece=" & idSTD
                            cnx.manipuladorDatos(cadena)
                            cnx.cerrarConexion()

                        End If

                        'insertamos la pz resto
                        If Not restalist = 0 Then
                            ' Each fully cut standard leaves one offcut, so the row takes Int(10 /
                            ' 4) = 2 offcuts of 400 in the example. When restalist is 0 the
                            ' standard divides exactly and no offcut row is written.
                            Dim cuantas_pz_meter = System.Convert.ToInt32(Int(piezas_necesarias / maxperm_pz_por_std))
                            If Not cnx.isOpen = True Then
                                cnx.abrirConexion()
                            End If


                            cadena = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta) VALUES
(" & id_elemento & ", " & cuantas_pz_meter.ToString.Replace(",", ".") & ", " & restalist.ToString.Replace(",", ".") & ", Null, Null, " & IIf(idSTD = -1, "Null", idSTD) & ", Null, " & _auth_id & ", Now())"
                            cnx.manipuladorDatos(cadena)

                            cadena = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece=" & idSTD
                            cnx.manipuladorDatos(cadena)
                            cnx.cerrarConexion()

                        End If

                        ' The partly used last standard becomes a single offcut row of length
                        ' std_con_resto. This is skipped when the full standards held every piece.
                        If Not std_con_resto = 0 Then
                            If Not cnx.isOpen = True Then
                                cnx.abrirConexion()
                            End If
                            ' The values follow this column order, in which usuario comes before
                            ' pz_enteras.
                            cadena = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, origen, id_resto, usuario, pz_enteras, fecha_alta) VALUES
(" & id_elemento & ", " & "1" & ", " & std_con_resto.ToString.Replace(",", ".") & ", Null, " & IIf(idSTD = -1, "Null", idSTD) & ", Null, " & _auth_id & ", Null, Now())"
                            cnx.manipuladorDatos(cadena)

                            cadena = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece=" & idSTD
                            cnx.manipuladorDatos(cadena)
                            cnx.cerrarConexion()
                        End If

                    Else
                        'Insertamos la pz necesaia
                        Dim le_aas As Decimal = longitud_total_disponible - (piezas_necesarias * long_busc_piezas)
                        ' Single-standard case: with a 6000 standard, 1400 pieces and 3 needed,
                        ' le_aas = 6000 - 4200 = 1800, so one offcut row of 1800 is written. An
                        ' exact fit gives 0 and no offcut row.
                        Dim pz_por_std = CInt(IIf(le_aas = 0, 0, 1))
                        ' Here restalist counts untouched standards, not an offcut length: 2
                        ' available minus the 1 that is cut leaves 1.
                        Dim restalist = System.Convert.ToInt32(piezas_disponibles - 1)
                        ' The connection stays open from here until after the whole-standard
                        ' insert, because that command runs directly on cnx.conexion.
                        If Not cnx.isOpen = True Then
                            cnx.abrirConexion()
                        End If

                        Dim cadena As String = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta) VALUES
(" & id_elemento & ", " & piezas_necesarias.ToString.Replace(",", ".") & ", " & long_busc_piezas.ToString.Replace(",", ".") & ", Null, Null, " & IIf(idSTD = -1, "Null", idSTD) & ", Null, " & _auth_id & ", Now())"
                        cnx.manipuladorDatos(cadena)

                        cadena = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece=" & idSTD
                        cnx.manipuladorDatos(cadena)
                        If Not pz_por_std = 0 Then
                            cadena = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta) VALUES
(" & id_elemento & ", " & pz_por_std.ToString.Replace(",", ".") & ", " & le_aas.ToString.Replace(",", ".") & ", Null, Null, " & IIf(idSTD = -1, "Null", idSTD) & ", Null, " & _auth_id & ", Now())"
                            cnx.manipuladorDatos(cadena)

                            cadena = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece=" & idSTD
                            cnx.manipuladorDatos(cadena)

                        End If
                        ' The standards left whole (restalist) stay as a row of their own.
                        If restalist > 0 Then
                            ' Unlike the other inserts, this one is parameterized, and origen gets
                            ' DBNull.Value instead of the text Null.
                            Dim enteras As New MySqlCommand("INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, origen, usuario, fecha_alta) VALUES (@id_elemento, @cantidad, @largo, @origen, @usuario, Now())", cnx.conexion)
                            enteras.Parameters.AddWithValue("@id_elemento", id_elemento)
                            enteras.Parameters.AddWithValue("@cantidad", restalist)
                            enteras.Parameters.AddWithValue("@largo", longitud_total_disponible)
                            enteras.Parameters.AddWithValue("@origen", IIf(idSTD = -1, DBNull.Value, idSTD))
                            enteras.Parameters.AddWithValue("@usuario", _auth_id)
                            enteras.ExecuteNonQuery()
                        End If
                        cnx.cerrarConexion()

                    End If
                End If
            Next
        Catch ex As Exception
            ' Inside a Catch block VB fills Err from the caught exception, so the box shows its
            ' number and uses its description as the title.
            MsgBox("Error numero: " & Err.Number, MsgBoxStyle.OkOnly, Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the material fields from the client material chosen in ComboBox46. Null ids leave the
    ''' matching combo as it was instead of clearing it. If the query returned several rows, the
    ''' last row's values would remain.
    ''' </summary>
    Private Sub ComboBox46_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox46.SelectedIndexChanged
        If Not cnx.isOpen = True Then
            cnx.abrirConexion()
        End If
        Dim cadena As String = "SELECT 
l.*
FROM gstpr_prod_list_material_cliente AS l
WHERE l.id_material = " & ComboBox46.SelectedValue
        lect = cnx.consulta(cadena)
        While lect.Read
            TextBox50.Text = IIf(IsDBNull(lect("descripcion")) = True, "", lect("descripcion"))
            Dim id_mat_solvirel As Integer = IIf(IsDBNull(lect("id_material_solvirel")) = True, -1, lect("id_material_solvirel"))
            If Not id_mat_solvirel = -1 Then
                ComboBox51.SelectedValue = id_mat_solvirel
            End If
            Dim id_tipo_union As Integer = IIf(IsDBNull(lect("id_tipo_union")) = True, -1, lect("id_tipo_union"))
            If Not id_tipo_union = -1 Then
                ComboBox66.SelectedValue = id_tipo_union
            End If

            Dim id_diam As Integer = IIf(IsDBNull(lect("id_diametro")) = True, -1, lect("id_diametro"))
            If Not id_diam = -1 Then
                ComboBox67.SelectedValue = id_diam
            End If

            Dim id_shedule As Integer = IIf(IsDBNull(lect("id_schedule")) = True, -1, lect("id_schedule"))
            If Not id_shedule = -1 Then
                ComboBox60.SelectedValue = id_shedule
            End If

            Dim id_rating As Integer = IIf(IsDBNull(lect("id_rating")) = True, -1, lect("id_rating"))
            If Not id_rating = -1 Then
                ComboBox53.SelectedValue = id_rating
            End If

            Dim id_tipo_mat As Integer = IIf(IsDBNull(lect("id_tipo_material")) = True, -1, lect("id_tipo_material"))
            If Not id_tipo_mat = -1 Then
                ComboBox52.SelectedValue = id_tipo_mat
            End If

            ' The unit of measure is set as the combo's text, not as a selected value.
            Dim unidad_medida As String = IIf(IsDBNull(lect("id_unidad_medida")) = True, "", lect("id_unidad_medida"))
            If Not unidad_medida = "" Then
                ComboBox48.Text = unidad_medida
            End If

            Dim tipo_pieza As String = IIf(IsDBNull(lect("tipo_pieza")) = True, "", lect("tipo_pieza"))
            ' Maps the piece type to one of three radio buttons; any other value leaves them as
            ' they were.
            If tipo_pieza = "Chapa" Then
                RadioButton35.Checked = False
                RadioButton36.Checked = False
                RadioButton43.Checked = True

            ElseIf tipo_pieza = "Tuberia" Then
                RadioButton35.Checked = True
                RadioButton36.Checked = False
                RadioButton43.Checked = False

            ElseIf tipo_pieza = "Accesorio" Then
                RadioButton35.Checked = False
                RadioButton36.Checked = True
                RadioButton43.Checked = False
            End If

            TextBox7.Text = IIf(IsDBNull(lect("estandar")) = True, "", lect("estandar"))
        End While
        ' The reader is a form-level field and is closed before its connection.
        lect.Close()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Shared handler for the three list-mode buttons, with the mode chosen by button text. It
    ''' fires both for the button being unchecked and for the one being checked, and only the
    ''' checked one acts.
    ''' </summary>
    Private Sub RadioButton45_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton45.CheckedChanged, RadioButton46.CheckedChanged, RadioButton47.CheckedChanged

        ' Detached while ComboBox45 is rebound, because setting DataSource and its members changes
        ' the selection and would run its SelectedIndexChanged. It is reattached as the last step.
        RemoveHandler ComboBox45.SelectedIndexChanged, AddressOf ComboBox45_SelectedIndexChanged
        Dim rd_btn As RadioButton = CType(sender, RadioButton)
        If rd_btn.Text = "Ver Lista" Then
            If rd_btn.Checked Then
                For Each ctrl As Control In Panel13.Controls
                    If TypeOf ctrl Is TextBox Then
                        Dim text_box As TextBox = CType(ctrl, TextBox)
                        ' Only text boxes with a white or control-gray background are toggled, and
                        ' other colors keep their state. View and create modes disable them, and
                        ' Despiece mode enables them.
                        If text_box.BackColor = Color.White Or text_box.BackColor = SystemColors.Control Then
                            text_box.Enabled = False
                        End If
                    End If
                Next

                If ComboBox44.Text = "" Then
                    MsgBox("No hay lista seleccionada")
                    Return
                End If
                If Not cnx.isOpen = True Then
                    cnx.abrirConexion()
                End If
                ' The WHERE on el drops materials that have no element in the list, so only the
                ' list's elements come back. codigo is the element id that guardar_despiece later
                ' uses.
                Dim cadena As String = "SELECT el.id_elementos_lista AS codigo, CONCAT(mc.cod_material_cliente, ' - ', mc.descripcion) AS nombre FROM gstpr_prod_list_material_cliente AS mc
LEFT JOIN gstpr_prod_list_elementosdelalista AS el on el.id_material=mc.id_material
WHERE el.id_lista= @id_lista"
                Dim query = New MySqlDataAdapter(cadena, cnx.conexion)
                query.SelectCommand.Parameters.AddWithValue("@id_lista", ComboBox44.SelectedValue)
                ' tabla53 is cleared before Fill so rows from a previously loaded list do not pile
                ' up.
                tabla53.Clear()
                query.Fill(tabla53)
                ComboBox45.DataSource = tabla53
                ComboBox45.DisplayMember = "nombre"
                ComboBox45.ValueMember = "codigo"
                cnx.cerrarConexion()
                rellenar_tabla_lista_materiales()
            End If
        ElseIf rd_btn.Text = "Crear lista" Then
            If rd_btn.Checked Then
                For Each ctrl As Control In Panel13.Controls
                    If TypeOf ctrl Is TextBox Then
                        Dim text_box As TextBox = CType(ctrl, TextBox)
                        If text_box.BackColor = Color.White Or text_box.BackColor = SystemColors.Control Then
                            text_box.Enabled = False
                        End If
                    End If
                Next
                ' Create mode fills ComboBox45 and tabla53 through cargar_materiales_lista. Unlike
                ' the other two modes, it needs no list chosen in ComboBox44.
                cargar_materiales_lista(ComboBox45, tabla53)
                rellenar_tabla_lista_materiales()
            End If
        ElseIf rd_btn.Text = "Despiece" Then
            If rd_btn.Checked Then
                For Each ctrl As Control In Panel13.Controls
                    If TypeOf ctrl Is TextBox Then
                        Dim text_box As TextBox = CType(ctrl, TextBox)
                        If text_box.BackColor = Color.White Or text_box.BackColor = SystemColors.Control Then
                            text_box.Enabled = True
                        End If
                    End If
                Next

                If ComboBox44.Text = "" Then
                    MsgBox("No hay lista seleccionada")
                    Return
                End If
                If Not cnx.isOpen = True Then
                    cnx.abrirConexion()
                End If
                Dim cadena As String = "SELECT el.id_elementos_lista AS codigo, CONCAT(mc.cod_material_cliente, ' - ', mc.descripcion) AS nombre FROM gstpr_prod_list_material_cliente AS mc
LEFT JOIN gstpr_prod_list_elementosdelalista AS el on el.id_material=mc.id_material
WHERE el.id_lista= @id_lista"
                Dim query = New MySqlDataAdapter(cadena, cnx.conexion)
                query.SelectCommand.Parameters.AddWithValue("@id_lista", ComboBox44.SelectedValue)
                tabla53.Clear()
                query.Fill(tabla53)
                ComboBox45.DataSource = tabla53
                ComboBox45.DisplayMember = "nombre"
                ComboBox45.ValueMember = "codigo"
                cnx.cerrarConexion()
                ' Despiece mode loads the breakdown table instead of the plain list table used by
                ' the other two modes.
                rellenar_tabla_lista_materiales_por_desglose()

            End If
        End If
        AddHandler ComboBox45.SelectedIndexChanged, AddressOf ComboBox45_SelectedIndexChanged
    End Sub

    Private Sub Button57_Click(sender As Object, e As EventArgs) Handles Button57.Click
        ' This is the save button; all checks and messages come from guardar_despiece.
        guardar_despiece()
    End Sub

    Private Sub groupbox40_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox40.DoubleClick
        ' A click cannot uncheck a radio button, so double-clicking the group box clears every
        ' radio button placed directly inside it.
        For Each radbtn As Control In GroupBox40.Controls
            If TypeOf radbtn Is RadioButton Then
                Dim radbtn_1 As RadioButton = CType(radbtn, RadioButton)
                radbtn_1.Checked = False
            End If
        Next
    End Sub

    Private Sub RadioButton44_DoubleClick(sender As Object, e As EventArgs) Handles RadioButton44.DoubleClick
        ' Double-clicking RadioButton44 unchecks it in the same way.
        RadioButton44.Checked = False
    End Sub

End Class
