Imports Renci.SshNet

Partial Public Class Isometrico
    Inherits Form


    ''' <summary>
    ''' Saves the report named in ComboBox54 into the folder chosen in ComboBox14, unless that
    ''' folder is marked complete. The report's number is one past the highest document number
    ''' already in that folder. Afterwards both report lists are reloaded and the new report is
    ''' selected in each.
    ''' </summary>
    Private Sub Button53_Click_1(sender As Object, e As EventArgs) Handles Button53.Click
        ' Backslashes and single quotes are doubled because the text is placed inside a quoted SQL
        ' literal, e.g. Lab's\A becomes Lab''s\\A.
        Dim informe As String = ComboBox54.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_remesa As Integer = ComboBox22.SelectedValue
        Dim id_laboratorio As Integer = ComboBox29.SelectedValue
        Dim fecha As DateTime = DateTimePicker6.Value
        Dim carpeta As Integer = ComboBox14.SelectedValue
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        Dim documento As Integer
        ' Numbering is per folder, so two folders can each hold a document 1.
        Dim sql As String = "Select max(documento) As documento FROM gstpr_iso_informe WHERE id_carpeta= " & carpeta
        lect = cnx.consulta(sql)
        ' MAX without GROUP BY returns one row even when the folder has no reports, so the number
        ' comes from the loop below. There a NULL maximum becomes 0 and then 1.
        If lect.HasRows = False Then
            documento = 1
        Else
            While lect.Read
                ' Example: if the folder's highest document is 7, this gives 8.
                documento = IIf(IsDBNull(lect!documento), 0, lect!documento)
                documento += 1
            End While
        End If
        lect.Close()
        Dim completa As Integer
        Dim sql_car As String = "Select completa FROM gstpr_ubicacion_carpetas WHERE id_carpeta= " & carpeta
        lect = cnx.consulta(sql_car)
        ' If the folder id matches no row, completa stays 0 and the report is still saved.
        While lect.Read
            completa = lect!completa
        End While
        lect.Close()
        cnx.cerrarConexion()
        Dim id_new As Integer
        ' completa is 0 for an open folder. Folder creation writes 0 and the complete-folder
        ' button sets 1.
        If completa = 0 Then
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            ' The date goes through ToShortDateString and is parsed as '%d/%m/%Y', so it only
            ' reads as intended under a day/month/four-digit-year culture. asunto and
            ' obra_generica take the plant and site combo values.
            Dim query As String = "INSERT INTO gstpr_iso_informe (informe, id_remesa, id_laboratorio, fecha, id_carpeta, documento, asunto, obra_generica) VALUES " &
        "('" & informe & "', " & id_remesa & ", " & id_laboratorio & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), '" & carpeta & "', '" & documento & "', " & ComboBox23.SelectedValue & ", " & ComboBox30.SelectedValue & ")"
            cnx.manipuladorDatos(query)
            ' The new id is read through cnx.ultimo_id before cnx closes, and is used below to
            ' select the saved report.
            id_new = cnx.ultimo_id("gstpr_iso_informe")
            cnx.cerrarConexion()
            ' Shows the document number just assigned within the folder.
            TextBox20.Text = documento
        Else
            MsgBox("Lacarpeta está completa, no se ha guardado el informe, cree una nueva y vuelva a guardar el informe")
            ' id_new stays 0 on this path, so the reselection below sets value 0 on both report
            ' lists.
            TextBox20.Text = ""
        End If
        ' Both report lists are reloaded before selecting, because the new id is only present in
        ' the fresh data.
        cargar_informe(ComboBox54, tabla15)
        cargar_informe(ComboBox65, tabla15_1)
        ComboBox54.SelectedValue = id_new
        ComboBox65.SelectedValue = id_new
    End Sub

    Private Sub Button56_Click(sender As Object, e As EventArgs) Handles Button56.Click ' recargar remesas
        buscar_remesa(ComboBox22, tabla)
    End Sub

    Private Sub Button55_Click(sender As Object, e As EventArgs) Handles Button55.Click 'ir a informes :: remesa_a_informe
        ' The automatic marking creates batches named "requerido " plus the plant text. Any batch
        ' whose name contains "requerido" is therefore refused here as having no results to
        ' report.
        If ComboBox22.Text.Contains("requerido") Then
            MsgBox("La remesa seleccionada no contiene datos para informe, seleccione una remesa con datos a informar")
            Exit Sub
        End If
        ' The tab is switched and the laboratory is copied from ComboBox21 into ComboBox29 before
        ' dibujar_remesa_resultados_informes runs.
        TabControl2.SelectedTab = TabPage8
        ComboBox29.SelectedValue = ComboBox21.SelectedValue
        dibujar_remesa_resultados_informes()
    End Sub


    ''' <summary>
    ''' Creates a storage folder for the chosen plant and site, refusing a name that already exists
    ''' for that plant, then reloads the folder list and selects the folder.
    ''' </summary>
    Private Sub Button59_Click(sender As Object, e As EventArgs) Handles Button59.Click 'boton guardar de carpetas
        Dim carpeta As String = ComboBox14.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue
        Dim fecha As DateTime = DateTimePicker6.Value
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        Dim id_new As Integer
        ' Uniqueness is checked by name and plant only, so the same name under another site of the
        ' same plant is still refused.
        Dim sql As String = "SELECT carpeta FROM gstpr_ubicacion_carpetas WHERE carpeta= '" & carpeta & "' AND id_asunto = " & id_asunto
        lect = cnx.consulta(sql)
        If lect.HasRows = False Then
            lect.Close()
            ' New folders start open, with completa 0, so reports can be filed in them.
            Dim query As String = "INSERT INTO gstpr_ubicacion_carpetas (carpeta, id_obra_generica, id_asunto, fecha, completa) VALUES " &
                "('" & carpeta & "', " & id_obra_generica & ", " & id_asunto & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), 0)"
            cnx.manipuladorDatos(query)
            ' Read before cnx closes. When the folder already exists, id_new stays 0 and the list
            ' below ends with value 0 selected.
            id_new = cnx.ultimo_id("gstpr_ubicacion_carpetas")
        Else
            lect.Close()
            MsgBox("La carpeta ya existe, no se ha guardado")
        End If
        cnx.cerrarConexion()
        cargar_carpeta_ubicacion(ComboBox14)
        ComboBox14.SelectedValue = id_new
    End Sub

    Private Sub Button58_Click(sender As Object, e As EventArgs) Handles Button58.Click ' recargar informes
        buscar_informe(ComboBox54)
    End Sub

    Private Sub Button60_Click(sender As Object, e As EventArgs) Handles Button60.Click ' recargar carpetas
        buscar_carpeta(ComboBox14)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click  'completar_carpeta
        ' Marks the selected folder complete, after which the report save shows its folder-full
        ' message for it. Nothing in this code sets completa back to 0.
        Dim carpeta As String = ComboBox14.SelectedValue
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        Dim query As String = "UPDATE gstpr_ubicacion_carpetas SET completa = 1 WHERE id_carpeta = " & carpeta
        cnx.manipuladorDatos(query)
        cnx.cerrarConexion()
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click  'generar en excel una remesa
        _id_imprimir = ComboBox22.SelectedValue
        _id_imprimir_nombre_archivo = ComboBox22.Text
        Dim exportar_excel = New Exportar(_asunto, _auth_id, id_cliente)
        exportar_excel.imprimir_remesa(ComboBox22.Text, ComboBox22.SelectedValue)
        ' The file name in the message is the batch text, "_" and _asunto, with every "/" turned
        ' into "_". For example, batch R/1 with _asunto P gives remesa_calidad_R_1_P.xlsx.
        MsgBox("La remesa ya está disponible en mis documentos con el nombre remesa_calidad_" & Replace(ComboBox22.Text & "_" & _asunto, "/", "_") & ".xlsx")
    End Sub

    ''' <summary>
    ''' Reloads every concept list, each into its combo and, where one is passed, its own table.
    ''' ComboBox56 and ComboBox59 both take materials, but through separate tables.
    ''' </summary>
    Private Sub actualizar_conceptos()
        cargar_system(ComboBox3, tabla8)
        cargar_unidad(ComboBox5)
        cargar_modulo(ComboBox4)
        cargar_linea(ComboBox7, tabla4)
        cargar_hoja(ComboBox6)
        cargar_categoria(ComboBox58, tabla25)
        cargar_servicio(ComboBox55, tabla26)
        cargar_material(ComboBox56, tabla28)
        cargar_especificacion(ComboBox57, tabla27)
        cargar_rating(ComboBox15, tabla6)
        cargar_schedule(ComboBox16, tabla7)
        cargar_tipo_union(ComboBox18, tabla9)
        cargar_diametro(ComboBox19, tabla2_1)
        cargar_ubicacion(ComboBox17, tabla12)
        cargar_material(ComboBox59, tabla28_1)
        cargar_circuito(ComboBox20, tabla29_1)
    End Sub

    ''' <summary>
    ''' Adds the system typed in ComboBox3 for the current client, plant and site when no such row
    ''' exists, then reloads the system list. The unit, module and line handlers below follow the
    ''' same steps on their own tables.
    ''' </summary>
    Private Sub Label3_DoubleClick(sender As Object, e As EventArgs) Handles Label3.DoubleClick 'Certificadora
        Dim system As String = ComboBox3.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        ' The client comes from the plant's contract. With several rows the last one read wins;
        ' with none, the class field cliente keeps whatever value it held before.
        Dim sql As String = "SELECT id_cliente FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto
        lect = cnx.consulta(sql)
        While lect.Read()
            cliente = lect!id_cliente
        End While
        lect.Close()

        ' A system counts as existing only when text, client, plant and site all match, so the
        ' same name under another site gets a row of its own.
        sql = "SELECT id_system FROM gstpr_iso_system
WHERE system = '" & system & "' AND cliente = " & cliente & " AND id_asunto = " & id_asunto & " AND centro = " & id_obra_generica
        lect = cnx.consulta(sql)

        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_system (system, id_asunto, cliente, centro) VALUES " &
                "('" & system & "', " & id_asunto & ", " & cliente & ", " & id_obra_generica & ")"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If

        lect.Close()
        cnx.cerrarConexion()
        cargar_system(ComboBox3, tabla8)
    End Sub

    ''' <summary>
    ''' Same steps as the system handler, for the unit typed in ComboBox5 and the gstpr_iso_unidad
    ''' table.
    ''' </summary>
    Private Sub Label4_DoubleClick(sender As Object, e As EventArgs) Handles Label4.DoubleClick 'Unidad
        Dim unidad As String = ComboBox5.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_cliente FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto
        lect = cnx.consulta(sql)
        While lect.Read()
            cliente = lect!id_cliente
        End While
        lect.Close()

        sql = "SELECT id_unidad FROM gstpr_iso_unidad
WHERE unidad = '" & unidad & "' AND cliente = " & cliente & " AND id_asunto = " & id_asunto & " AND centro = " & id_obra_generica
        lect = cnx.consulta(sql)
        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_unidad (unidad, id_asunto, cliente, centro) VALUES " &
                "('" & unidad & "', " & id_asunto & ", " & cliente & ", " & id_obra_generica & ")"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If

        lect.Close()
        cnx.cerrarConexion()
        cargar_unidad(ComboBox5)
    End Sub

    ''' <summary>
    ''' Same steps as the system handler, for the module in ComboBox4 and the gstpr_iso_modulo
    ''' table.
    ''' </summary>
    Private Sub Label5_DoubleClick(sender As Object, e As EventArgs) Handles Label5.DoubleClick 'Modulo
        Dim modulo As String = ComboBox4.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_cliente FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto
        lect = cnx.consulta(sql)
        While lect.Read()
            cliente = lect!id_cliente
        End While
        lect.Close()

        sql = "SELECT id_modulo FROM gstpr_iso_modulo
WHERE modulo = '" & modulo & "' AND cliente = " & cliente & " AND id_asunto = " & id_asunto & " AND centro = " & id_obra_generica
        lect = cnx.consulta(sql)
        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_modulo (modulo, id_asunto, cliente, centro) VALUES " &
                "('" & modulo & "', " & id_asunto & ", " & cliente & ", " & id_obra_generica & ")"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If
        cnx.cerrarConexion()
        cargar_modulo(ComboBox4)
    End Sub


    ''' <summary>
    ''' Same steps as the system handler, for the line in ComboBox7. Rows of gstpr_iso_linea are
    ''' what the automatic marking matches joints against through l.id_linea.
    ''' </summary>
    Private Sub Label6_DoubleClick(sender As Object, e As EventArgs) Handles Label6.DoubleClick 'line
        Dim linea As String = ComboBox7.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_cliente FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto
        lect = cnx.consulta(sql)
        While lect.Read()
            cliente = lect!id_cliente
        End While
        lect.Close()

        sql = "SELECT id_linea FROM gstpr_iso_linea
WHERE linea = '" & linea & "' AND cliente = " & cliente & " AND id_asunto = " & id_asunto & " AND centro = " & id_obra_generica
        lect = cnx.consulta(sql)
        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_linea (linea, id_asunto, cliente, centro) VALUES " &
                "('" & linea & "', " & id_asunto & ", " & cliente & ", " & id_obra_generica & ")"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If
        cnx.cerrarConexion()

        cargar_linea(ComboBox7, tabla4)
    End Sub


    ''' <summary>
    ''' Adds a sheet for the plant. Unlike the system, unit, module and line handlers, it looks up
    ''' no client and checks existence by text and plant only, though the new row also stores the
    ''' site.
    ''' </summary>
    Private Sub Label7_DoubleClick(sender As Object, e As EventArgs) Handles Label7.DoubleClick 'hoja
        Dim hoja As String = ComboBox6.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_hoja FROM gstpr_iso_hoja
WHERE hoja = '" & hoja & "' AND id_asunto = " & id_asunto
        lect = cnx.consulta(sql)

        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_hoja (hoja, id_asunto, obra_generica) VALUES " &
                "('" & hoja & "', " & id_asunto & ", " & id_obra_generica & ")"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If
        cnx.cerrarConexion()
        cargar_hoja(ComboBox6)
    End Sub

    ''' <summary>
    ''' Categories are matched and stored by text alone, with no plant, site or client, so a
    ''' category added here is shared across plants.
    ''' </summary>
    Private Sub Label106_DoubleClick(sender As Object, e As EventArgs) Handles Label106.DoubleClick 'categoria

        Dim categoria As String = ComboBox58.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_categoria FROM gstpr_iso_categoria
    WHERE categoria = '" & categoria & "'"
        lect = cnx.consulta(sql)

        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_categoria (categoria) VALUES " &
                "('" & categoria & "')"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If
        cnx.cerrarConexion()
        cargar_categoria(ComboBox58, tabla25)
    End Sub

    ''' <summary>
    ''' Same text-only lookup and insert as the category handler, for services.
    ''' </summary>
    Private Sub Label103_DoubleClick(sender As Object, e As EventArgs) Handles Label103.DoubleClick 'servicio

        Dim servicio As String = ComboBox55.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_servicio FROM gstpr_iso_servicio
    WHERE servicio = '" & servicio & "'"
        lect = cnx.consulta(sql)

        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_servicio (servicio) VALUES " &
                "('" & servicio & "')"
            cnx.manipuladorDatos(query)
        End If
        cnx.cerrarConexion()
        cargar_servicio(ComboBox55, tabla26)
    End Sub

    ''' <summary>
    ''' Only the material name is written. id_material_end, through which the marking query finds a
    ''' material's class, is not set by this insert.
    ''' </summary>
    Private Sub Label104_DoubleClick(sender As Object, e As EventArgs) Handles Label104.DoubleClick 'Material end

        Dim material As String = ComboBox56.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_material FROM gstpr_iso_material
    WHERE material = '" & material & "'"
        lect = cnx.consulta(sql)

        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_material (material) VALUES " &
                "('" & material & "')"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If
        cnx.cerrarConexion()
        cargar_material(ComboBox56, tabla28)
    End Sub

    ''' <summary>
    ''' Same text-only lookup and insert as the category handler, for material specifications.
    ''' </summary>
    Private Sub Label105_DoubleClick(sender As Object, e As EventArgs) Handles Label105.DoubleClick 'especificacion material end

        Dim especificacion As String = ComboBox57.Text.Replace("\", "\\").Replace("'", "''")
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_obra_generica As Integer = ComboBox30.SelectedValue

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim sql As String = "SELECT id_especificacion FROM gstpr_iso_especificacion
    WHERE especificacion = '" & especificacion & "'"
        lect = cnx.consulta(sql)

        If lect.HasRows = False Then
            lect.Close()
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_iso_especificacion (especificacion) VALUES " &
                "('" & especificacion & "')"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
        End If
        cnx.cerrarConexion()

        cargar_especificacion(ComboBox57, tabla27)
    End Sub


    ''' <summary>
    ''' Adds a heat number from whichever of three heat combos belongs to the double-clicked label,
    ''' and links it to the current plant.
    ''' </summary>
    Private Sub Label46_DoubleClick(sender As Object, e As EventArgs) Handles Label46.DoubleClick, Label41.DoubleClick, Label45.DoubleClick 'colada
        Dim colada As String
        ' The label name picks the combo: 41 reads ComboBox31, 45 ComboBox32 and 46 ComboBox33. If
        ' none matches, colada stays Nothing, which VB compares equal to "", so nothing is
        ' inserted.
        If sender.Name Like "*41*" Then
            colada = ComboBox31.Text
        ElseIf sender.Name Like "*45*" Then
            colada = ComboBox32.Text
        ElseIf sender.Name Like "*46*" Then
            colada = ComboBox33.Text
        End If
        If colada <> "" Then
            Dim id_asunto As Integer = ComboBox23.SelectedValue
            Dim id_colada As Integer
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            ' No existence check is made, so each double-click adds a new heat row, even for text
            ' already stored.
            Dim query As String = "INSERT INTO gstpr_calidad_coladas (colada) VALUES " &
                "('" & colada.Replace("\", "\\").Replace("'", "''") & "')"
            cnx.manipuladorDatos(query)
            ' The heat id is read on the same open connection and then used for the link row, so
            ' both inserts stay on cnx without closing in between.
            id_colada = cnx.ultimo_id("gstpr_calidad_coladas")
            query = "INSERT INTO gstpr_calidad_coladas_asunto (id_colada, id_asunto) VALUES " &
                "(" & id_colada & ", " & id_asunto & ")"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
            ' All three heat lists are reloaded, each into its own table, so the new heat is
            ' offered in every one.
            cargar_coladas(ComboBox31, tabla47_1)
            cargar_coladas(ComboBox32, tabla47_2)
            cargar_coladas(ComboBox33, tabla47_3)
        End If
    End Sub

    Private Sub Label49_DoubleClick(sender As Object, e As EventArgs) Handles Label49.DoubleClick 'Wps
        ' An empty text stays empty after escaping, so a blank box still inserts nothing. As with
        ' heats, no duplicate check is made.
        Dim wps As String = ComboBox34.Text.Replace("\", "\\").Replace("'", "''")

        If wps <> "" Then
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim query As String = "INSERT INTO gstpr_calidad_wps (procedimiento) VALUES " &
                "('" & wps & "')"
            cnx.manipuladorDatos(query)
            cnx.cerrarConexion()
            cargar_wps(ComboBox34, tabla47)
        End If
    End Sub


    ''' <summary>
    ''' Replaces the stored percentages for the chosen test type, plant and site with the values in
    ''' each joint-type group box. The class numbers 1 for "AC", 2 for "Aleado" and 3 for "Inox"
    ''' match those the automatic marking filters by.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click 'guardar porcentajes end
        Dim rb As RadioButton = GroupBox20.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If IsNothing(rb) Then
            MsgBox("No ha seleccionado ningún ensayo")
        Else
            ' The test type is the number after the first underscore of the radio button name, as
            ' in the marking handler, e.g. "rb_2" gives 2.
            Dim val_end As Integer = CDbl(Val(Split(rb.Name, "_")(1)))
            Dim tipo_union As String
            Dim id_tipo_union As Integer
            Dim tipo_end As Integer
            Dim porcentaje As Integer
            Dim id_asunto As Integer = ComboBox23.SelectedValue
            Dim id_obra_generica As Integer = ComboBox30.SelectedValue
            Dim usuario As Integer = _auth_id
            Dim fecha As DateTime = DateTimePicker26.Value
            ' The saved percentages replace the test's earlier ones, which would otherwise be read
            ' back beside them.
            Dim borrar As New MySqlConnector.MySqlCommand("DELETE FROM gstpr_calidad_porcentajes_end WHERE id_tipoensayo = @ensayo AND id_asunto = @asunto AND id_obra_generica = @obra", cnx.conexion)
            borrar.Parameters.AddWithValue("@ensayo", val_end)
            borrar.Parameters.AddWithValue("@asunto", id_asunto)
            borrar.Parameters.AddWithValue("@obra", id_obra_generica)
            borrar.ExecuteNonQuery()

            For Each ctr As Control In GroupBox23.Controls
                If TypeOf (ctr) Is GroupBox Then
                    Dim gb As GroupBox = CType(ctr, GroupBox)

                    ' Each inner group box's caption is taken as the joint type name and looked up
                    ' to get its id.
                    tipo_union = gb.Text
                    If cnx.isOpen = False Then
                        cnx.abrirConexion()
                    End If
                    Dim sql As String = "SELECT id_tipo_union FROM gstpr_iso_tipo_union
                            WHERE tipo_union = '" & tipo_union & "'"

                    lect = cnx.consulta(sql)
                    ' If the caption matches no joint type, id_tipo_union keeps the previous
                    ' group's id, or 0 for the first group, because it is declared outside the
                    ' loop.
                    While lect.Read
                        id_tipo_union = lect.Item("id_tipo_union")
                    End While

                    lect.Close()
                    cnx.cerrarConexion()
                    For Each nud As Control In gb.Controls
                        If TypeOf (nud) Is NumericUpDown Then
                            Dim playground As NumericUpDown = CType(nud, NumericUpDown)
                            ' Names are tested for "AC" first, then "Aleado", then "Inox", so a
                            ' box whose name contains "AC" always counts as class 1.
                            If playground.Name.Contains("AC") Then
                                tipo_end = 1
                                ' porcentaje is Integer, so a fractional up-down value is rounded
                                ' to even on assignment, e.g. 2.5 becomes 2.
                                porcentaje = playground.Value
                                ' A zero carbon percentage writes no row.
                                If porcentaje = 0 Then

                                Else
                                    If cnx.isOpen = False Then
                                        cnx.abrirConexion()
                                    End If
                                    Dim query As String = "INSERT INTO gstpr_calidad_porcentajes_end (id_tipo_union, id_material_porcentaje_end, porcentaje, id_asunto, id_obra_generica, fecha_modificacion, usuario_modificacion, id_tipoensayo) VALUES " &
                                            "(" & id_tipo_union & ", " & tipo_end & ", " & porcentaje & ", " & id_asunto & ", " & id_obra_generica & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & usuario & ", " & val_end & ")"
                                    cnx.manipuladorDatos(query)
                                    cnx.cerrarConexion()
                                End If

                            ElseIf playground.Name.Contains("Aleado") Then
                                ' Unlike the carbon branch, the alloy and stainless branches write
                                ' a row even when the value is 0.
                                tipo_end = 2
                                porcentaje = playground.Value
                                If cnx.isOpen = False Then
                                    cnx.abrirConexion()
                                End If
                                Dim query As String = "INSERT INTO gstpr_calidad_porcentajes_end (id_tipo_union, id_material_porcentaje_end, porcentaje, id_asunto, id_obra_generica, fecha_modificacion, usuario_modificacion, id_tipoensayo) VALUES " &
                                        "(" & id_tipo_union & ", " & tipo_end & ", " & porcentaje & ", " & id_asunto & ", " & id_obra_generica & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & usuario & ", " & val_end & ")"
                                cnx.manipuladorDatos(query)
                                cnx.cerrarConexion()

                            ElseIf playground.Name.Contains("Inox") Then
                                tipo_end = 3
                                porcentaje = playground.Value
                                If cnx.isOpen = False Then
                                    cnx.abrirConexion()
                                End If
                                Dim query As String = "INSERT INTO gstpr_calidad_porcentajes_end (id_tipo_union, id_material_porcentaje_end, porcentaje, id_asunto, id_obra_generica, fecha_modificacion, usuario_modificacion, id_tipoensayo) VALUES " &
                                        "(" & id_tipo_union & ", " & tipo_end & ", " & porcentaje & ", " & id_asunto & ", " & id_obra_generica & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & usuario & ", " & val_end & ")"
                                cnx.manipuladorDatos(query)
                                cnx.cerrarConexion()
                            End If
                        End If
                    Next
                End If
            Next
            ' Shown after every group has been processed, whether or not any row was written.
            MsgBox("Se han guardado los porcentajes indicados")
        End If
    End Sub
End Class
