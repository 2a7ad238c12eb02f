' Shows and prints the welding test reports for the Isometrico form. It can find or create a
' provisional report, fill in dates and the laboratory from a chosen shipment or report, export a
' WeldingBook, and draw a report's results as controls in Panel4. Each database handler opens the
' shared connection cnx if it is closed, runs its query through the shared reader lect or a data
' adapter, closes cnx, and then writes the values back to the pickers and combo boxes. CheckBox4
' puts the report id into ComboBox54, and dibujar_informe later reads that value to choose which
' report to draw.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Passed to the Exportar constructor when Button27 builds the exporter.
    ''' </summary>
    Public _asunto As Integer
    ''' <summary>
    ''' Holds a SQL filter fragment such as "i.id_isometrico = 12", built in Button27 and handed to
    ''' Exportar.imprimir.
    ''' </summary>
    Public _id_imprimir As String
    ''' <summary>
    ''' File-name suffix, for example "asunto_A1isometrico_ISO-3", used both for imprimir and for
    ''' the confirmation message.
    ''' </summary>
    Public _id_imprimir_nombre_archivo As String
    ''' <summary>
    ''' Either "Normal" or "Reducido"; Button27 maps it to 0 or 1 for imprimir.
    ''' </summary>
    Public _id_imprimir_Normal_Reducido As String


    ''' <summary>
    ''' Runs on both check and uncheck, so the lookup, and the insert when the report is absent,
    ''' happen in either case. Only the final step depends on the checked state.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        'NOTA: ESTO SOLO SE USA CUANDO SE ESTÁ AÑADIENDO UN INFORME NUEVO, PARA UN INFORME PROVISIONAL
        '_id_informe será el problema

        Dim informe As String = "Provisional " & ComboBox23.Text
        ' Sent as ToShortDateString and parsed with '%d/%m/%Y', so the stored date is right only
        ' when the current short date format is day/month/year.
        Dim fecha As Date = DateTimePicker6.Value
        Dim _id_informe As Integer
        Dim SQL As String

        'ABRO LA CONEXIÓN CON LA BBDD Y COMPRUEBO PRIMERA SI YA EXISTE EL ISOMETRICO EN LA BBDD
        Dim Conectar2 As New Conexion
        ' The lookup reader runs on the shared cnx, which is closed again at the end of the
        ' handler whichever branch runs.
        If cnx.isOpen() = False Then
            cnx.abrirConexion()
        End If

        ' A report counts as existing when its name matches exactly, for example "Provisional A1"
        ' for asunto text "A1".
        SQL = "SELECT id_informe FROM gstpr_iso_informe WHERE informe= @informe"
        Dim cmdBuscar As New MySqlCommand(SQL, cnx.conexion)
        cmdBuscar.Parameters.AddWithValue("@informe", informe)
        lect = cmdBuscar.ExecuteReader()
        If lect.HasRows = False Then
            lect.Close()
            'CON ESTO ME ASEGURO QUE NO PETA PORQUE CHECKBOX4 ESTÁ CHECKED
            If Conectar2.isOpen() = False Then
                Conectar2.abrirConexion()
            End If
            SQL = "INSERT INTO gstpr_iso_informe (id_remesa, id_laboratorio, informe, fecha, asunto, obra_generica) VALUES 
(@id_remesa, @id_laboratorio, @informe, STR_TO_DATE(@fecha, '%d/%m/%Y'), @asunto, @obra_generica)"
            Using cmdInsertar As New MySqlCommand(SQL, Conectar2.conexion)
                cmdInsertar.Parameters.AddWithValue("@id_remesa", ComboBox22.SelectedValue)
                cmdInsertar.Parameters.AddWithValue("@id_laboratorio", ComboBox29.SelectedValue)
                cmdInsertar.Parameters.AddWithValue("@informe", informe)
                cmdInsertar.Parameters.AddWithValue("@fecha", fecha.ToShortDateString)
                cmdInsertar.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
                cmdInsertar.Parameters.AddWithValue("@obra_generica", ComboBox30.SelectedValue)
                cmdInsertar.ExecuteNonQuery()
            End Using
            _id_informe = Conectar2.ultimo_id("gstpr_iso_informe")
            Conectar2.cerrarConexion()
        Else
            ' If several reports share the name, the id of the last row read is kept.
            While lect.Read
                _id_informe = lect("id_informe")
            End While
            lect.Close()
        End If
        cnx.cerrarConexion()

        'NOTA: CON ESTO LO QUE CONSIGO ES QUE SE ACTUALIZE EL COMBOBOX 54 CUANDO AUN NO EXISTE UN _ID_INFORME Y SE ACTÚA FUERA DE AQUI
        If CheckBox4.Checked = True Then
            ' When the id is one of ComboBox54's items, this changes its selection and so runs
            ' ComboBox54_SelectedIndexChanged, which reloads DateTimePicker6 and ComboBox29.
            ComboBox54.SelectedValue = _id_informe
        Else
            ComboBox54.ResetText()
        End If

    End Sub

    ''' <summary>
    ''' Fills the notice date, test date and laboratory from the selected shipment, so they need not
    ''' be typed again for a new report.
    ''' </summary>
    Private Sub ComboBox22_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox22.SelectedIndexChanged
        'ESTO ME SIRVE PARA AUTOCARGAR LOS DATOS DE FECHA_AVISO Y FECHA_ENSAYO AL SELECCIONAR CUALQUIER VALOR DE LA BBDD DE LA REMESA,
        'ASÍ EN NUEVO INFORME UNA VEZ SE HA INTRODUCIDO LA REMESA Y LA FECHA DE ENSAYO YA NO HAY QUE VOLVER A INTRODUCIRLO
        Dim SQL As String
        If cnx.isOpen() = False Then
            cnx.abrirConexion()
        End If
        SQL = "SELECT * FROM gstpr_calidad_remesas WHERE id_remesa= @id_remesa"
        Dim cmdRemesa As New MySqlCommand(SQL, cnx.conexion)
        ' With no selection the id is -1, so no row is found and both date pickers keep their
        ' current values.
        cmdRemesa.Parameters.AddWithValue("@id_remesa", IIf(IsNothing(ComboBox22.SelectedValue), -1, ComboBox22.SelectedValue))
        lect = cmdRemesa.ExecuteReader()
        ' The date pickers start from their own values so that a missing row leaves them
        ' unchanged. id_laboratorio starts at 0, so ComboBox21 receives 0 when no row is read.
        Dim fecha_aviso As Date = DateTimePicker9.Value
        Dim fecha_ensayo As Date = DateTimePicker7.Value
        Dim id_laboratorio As Integer
        While lect.Read
            fecha_aviso = lect("fecha_aviso")
            fecha_ensayo = lect("fecha_ensayo")
            ' A null laboratory becomes 1.
            id_laboratorio = IIf(IsDBNull(lect("id_laboratorio")), 1, lect("id_laboratorio"))
        End While
        lect.Close()
        cnx.cerrarConexion()
        DateTimePicker9.Value = fecha_aviso
        DateTimePicker7.Value = fecha_ensayo
        ComboBox21.SelectedValue = id_laboratorio
    End Sub


    ''' <summary>
    ''' Builds the print filter and file name from the two radio groups, exports through Exportar,
    ''' then tells the user the file name.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click

        Dim exportador As New Exportar(_asunto, _auth_id, id_cliente)
        ' radiob1 chooses Normal or reduced mode and radiob2 chooses the scope. Only radiob2 is
        ' checked for an empty selection.
        Dim radiob1 = GroupBox45.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True)
        Dim radiob2 = GroupBox19.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True)
        If IsNothing(radiob2) Then
            MsgBox("Elija el WeldingBook que quiere imprimir")
            Exit Sub
        End If

        ' In Normal mode the scope is chosen by the radio button's Name. If that name contains
        ' none of the three words, the three fields keep the values from the previous export.
        If radiob1.Text = "Normal" Then
            _id_imprimir_Normal_Reducido = "Normal"
            If radiob2.Name.Contains("isometrico") Then
                _id_imprimir = "i.id_isometrico = " & ComboBox1.SelectedValue
                ' Example: asunto text "A1" and isometric text "ISO-3" give
                ' "asunto_A1isometrico_ISO-3".
                _id_imprimir_nombre_archivo = "asunto_" & ComboBox23.Text & "isometrico_" & ComboBox1.Text
            ElseIf radiob2.Name.Contains("circuito") Then
                _id_imprimir = "u.id_circuito = " & ComboBox26.SelectedValue
                _id_imprimir_nombre_archivo = "asunto_" & ComboBox23.Text & "circuito_" & ComboBox26.Text
            ElseIf radiob2.Name.Contains("asunto") Then
                _id_imprimir = "i.id_asunto = " & ComboBox23.SelectedValue
                _id_imprimir_nombre_archivo = "asunto_" & ComboBox23.Text
            End If
        Else
            ' Reduced mode always prints a single isometric, whatever radiob2 selects.
            _id_imprimir_Normal_Reducido = "Reducido"
            _id_imprimir = "i.id_isometrico = " & ComboBox1.SelectedValue
            _id_imprimir_nombre_archivo = "asunto_" & ComboBox23.Text & "isometrico_" & ComboBox1.Text
        End If
        ' Exportar.imprimir takes the mode as 0 normal, 1 reduced.
        exportador.imprimir(IIf(_id_imprimir_Normal_Reducido = "Normal", 0, 1), _id_imprimir, _id_imprimir_nombre_archivo, ComboBox1.Text)
        ' The file name in the message is built here from the same suffix and a mode prefix; it is
        ' not read back from the exporter.
        If radiob1.Text = "Normal" Then
            MsgBox("El WeldingBook ya está disponible en mis documentos con el nombre " & "Welding Book- Bilingue_" & _id_imprimir_nombre_archivo & ".xlsx")
        Else
            MsgBox("El WeldingBook ya está disponible en mis documentos con el nombre " & "Welding Book- Bilingue_reducido_" & _id_imprimir_nombre_archivo & ".xlsx")
        End If
    End Sub

    ''' <summary>
    ''' Loads the date and laboratory of the selected report. No selection searches for -1, and a
    ''' null laboratory becomes -1.
    ''' </summary>
    Private Sub ComboBox54_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox54.SelectedIndexChanged
        Dim SQL As String
        If cnx.isOpen() = False Then
            cnx.abrirConexion()
        End If
        SQL = "SELECT * FROM gstpr_iso_informe WHERE id_informe= @id_informe"
        Dim cmdInforme As New MySqlCommand(SQL, cnx.conexion)
        cmdInforme.Parameters.AddWithValue("@id_informe", IIf(IsNothing(ComboBox54.SelectedValue), -1, ComboBox54.SelectedValue))
        lect = cmdInforme.ExecuteReader()
        ' With no matching row the date stays unchanged and ComboBox29 receives 0.
        Dim fecha As Date = DateTimePicker6.Value
        Dim id_laboratorio As Integer
        While lect.Read
            fecha = lect("fecha")
            id_laboratorio = IIf(IsDBNull(lect("id_laboratorio")), -1, lect("id_laboratorio"))
        End While
        lect.Close()
        cnx.cerrarConexion()
        DateTimePicker6.Value = fecha
        ComboBox29.SelectedValue = id_laboratorio
    End Sub


    ''' <summary>
    ''' Switches to the report tab first and then rebuilds its contents.
    ''' </summary>
    Private Sub Button12_Click_1(sender As Object, e As EventArgs) Handles Button12.Click

        TabControl2.SelectedTab = TabPage8
        dibujar_informe()

    End Sub
    ''' <summary>
    ''' Rebuilds Panel4 from scratch for the report in ComboBox54. altura is the running y position
    ''' and grows by 30 for every header and every row. columna1 to columna3 remember the last test
    ''' order, isometric key and union, so headers appear only when those change; this works only
    ''' because the query sorts by te.orden, i.id_isometrico and u.id_union.
    ''' </summary>
    Private Sub dibujar_informe()

        Panel4.VerticalScroll.Visible = True

        Panel4.Controls.Clear()

        ' SelectedValue is converted to Integer; the id goes straight into both queries below.
        Dim _id_informe As Integer = ComboBox54.SelectedValue

        If cnx.isOpen() = False Then
            cnx.abrirConexion()
        End If

        ' GROUP BY re.id_union gives one row per union. Resultado and Sector collect all that
        ' union's values in the report as comma-separated lists.
        Dim SQL = "SELECT
	re.id_ensayo,
	m.material,
	te.orden,
	te.nombre_ensayo,
	i.id_isometrico,
	u.id_union,
	u.id_tipo_union,
	cr.cod_repeticion,
	i.cod_isometrico,
	u.cod_union,
	t.tipo_union,
	d.diametro_pulgadas,
	rr.cod_repeticion AS id_cod_repeticion,
	re.id_resultado_ensayo,
	inf.fecha,
	d.placas,
	GROUP_CONCAT(re.Resultado) AS Resultado,
	GROUP_CONCAT(re.Sector) AS Sector
FROM
	gstpr_calidad_resultados_ensayos AS re
	LEFT JOIN gstpr_iso_informe AS inf ON inf.id_informe = re.id_informe
	LEFT JOIN gstpr_iso_union AS u ON u.id_union = re.id_union
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico
	LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union = u.id_tipo_union
	LEFT JOIN gstpr_iso_material AS m ON m.id_material = u.id_material
	LEFT JOIN gstpr_calidad_tipos_ensayos AS te ON te.id_ensayo = re.id_ensayo
	LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro = u.id_diametro
	LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union = u.id_union
	LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion = rr.cod_repeticion 
WHERE
	re.id_informe = " & _id_informe & " 
GROUP BY
	re.id_union 
ORDER BY
	te.orden,
	i.id_isometrico,
	u.id_union"
        Dim DA1 As New MySqlDataAdapter(SQL, cnx.conexion)
        tabla44.Clear()
        DA1.Fill(tabla44)
        Dim altura As Integer = 16
        Dim columna1 As Integer = -1
        Dim columna2 As Integer = -1
        Dim columna3 As Integer = -1
        Dim codigoBordes As String = ""
        Dim ChckBx As New CheckBox
        Dim ancho As Integer = 0
        Dim indent As Integer = 425
        For Each _row In tabla44.Rows
            Dim _texto_resultado As String = ""
            Dim nombre_ensayo As String = _row("nombre_ensayo")
            Dim _ID1 As Integer = _row("orden")
            ' Adds a blue header label each time the test order changes.
            If _ID1 <> columna1 Then
                Dim LbL As New Label
                LbL.Name = "ensayo_resultado_" & _row("orden")
                LbL.Text = nombre_ensayo
                LbL.Height = 20
                LbL.BackColor = Color.Blue
                LbL.ForeColor = Color.White
                LbL.Location = New Point(16, altura)
                LbL.Visible = True
                Panel4.Controls.Add(LbL)
                altura = altura + 30
                columna1 = _ID1
            End If
            ' The isometric id and the test order are joined as text and then converted, so
            ' isometric 12 with order 3 gives 123. A new isometric checkbox therefore appears
            ' under each test type.
            Dim _ID2 As Integer = _row("id_isometrico") & _row("orden")
            If _ID2 <> columna2 Then
                Dim chckbxname = New CheckBox
                chckbxname.Name = "circckbox_" & _row("id_isometrico") & "_iso_Panel4"
                chckbxname.Text = _row("cod_isometrico")
                chckbxname.Height = 20
                chckbxname.Width = 250
                chckbxname.Location = New Point(16, altura)
                chckbxname.Visible = True
                AddHandler chckbxname.Click, AddressOf seleccionar_uniones_del_isometrico_panel4
                Panel4.Controls.Add(chckbxname)
                altura = altura + 30
                columna2 = _ID2
            End If

            Dim _ID3 As Integer = _row("id_union")
            ' Works out the union's released state. It is 0 if any result row for this union and
            ' report has liberado 0, and 1 otherwise, including when there are no rows.
            If _ID3 <> columna3 Then
                Dim liberado As Integer = 1
                Dim SQL2 = "SELECT liberado FROM gstpr_calidad_resultados_ensayos WHERE id_union = " & _ID3 & " AND id_informe= " & _id_informe
                Dim DA2 As New MySqlDataAdapter(SQL2, cnx.conexion)
                tabla46.Clear()
                DA2.Fill(tabla46)
                For Each _row2 In tabla46.Rows
                    If _row2("liberado") = 0 Then
                        liberado = 0
                    End If
                Next

                indent = 425

                Dim chckbxname = New CheckBox
                ' The name joins the union id, the result id and the isometric id with
                ' underscores. The datos_union click handler receives this control as its sender.
                chckbxname.Name = "circckbox_" & _row("id_union") & "_union_" & _row("id_resultado_ensayo") & "_" & _row("id_isometrico")
                chckbxname.Text = _row("tipo_union") & " - " & _row("cod_union") & _row("cod_repeticion") & " -Ø " & _row("diametro_pulgadas") & " - " & _row("material")
                chckbxname.Height = 20
                chckbxname.Width = 150
                chckbxname.Location = New Point(46, altura)
                chckbxname.Visible = True
                AddHandler chckbxname.Click, AddressOf datos_union
                Panel4.Controls.Add(chckbxname)


                Dim chckbxname4 = New CheckBox
                Dim fecha As Date = _row("fecha")
                ' This read-only A box is checked when the union is released. Its name packs the
                ' test, union, flag 1, user id, date text, result id and union code.
                chckbxname4.Name = "aceptado_" & _row("id_ensayo") & "_" & _row("id_union") & "_1_" & _auth_id & "_" & fecha & "_1_" & _row("id_resultado_ensayo") & "_" & _row("cod_union")
                chckbxname4.Text = "A"
                chckbxname4.Height = 20
                chckbxname4.Width = 50
                chckbxname4.Location = New Point(385, altura)
                chckbxname4.Visible = True
                chckbxname4.Enabled = False
                If liberado = 1 Then
                    chckbxname4.Checked = True
                Else
                    chckbxname4.Checked = False
                End If
                Panel4.Controls.Add(chckbxname4)

                ' This read-only N/A box always shows the opposite state to the A box. Its name is
                ' kept in codigo so that the result label can share it.
                Dim chckbxname2 = New CheckBox
                chckbxname2.Name = "NOaceptado_" & _row("id_ensayo") & "_" & _row("id_union") & "_0_" & _auth_id & "_" & fecha & "_1_" & _row("id_resultado_ensayo") & "_" & _row("cod_union")
                Dim codigo = chckbxname2.Name
                chckbxname2.Text = "N/A"
                chckbxname2.Height = 20
                chckbxname2.Width = 60
                chckbxname2.Location = New Point(445, altura)
                chckbxname2.Visible = True
                chckbxname2.Enabled = False
                If liberado = 1 Then
                    chckbxname2.Checked = False
                Else
                    chckbxname2.Checked = True
                End If
                Panel4.Controls.Add(chckbxname2)

                ' The result label is drawn only when the union has sectors.
                If Not IsDBNull(_row("Sector")) Then

                    Dim Label1 = New Label
                    Label1.Name = "etiqueta_" & codigo
                    ' slots is the last index. Codes 0, 1 and 2 become (N/A), (A) and (RF); any
                    ' other code adds nothing, which shifts the pairing below.
                    Dim slots As Integer = Split(_row("Resultado"), ",").Count - 1

                    For i As Integer = 0 To slots Step 1
                        If Split(_row("Resultado"), ",")(i) = 0 Then
                            _texto_resultado = _texto_resultado & "(N/A),"
                        ElseIf Split(_row("Resultado"), ",")(i) = 1 Then
                            _texto_resultado = _texto_resultado & "(A),"
                        ElseIf Split(_row("Resultado"), ",")(i) = 2 Then
                            _texto_resultado = _texto_resultado & "(RF),"
                        End If
                    Next

                    ' Pairs the i-th sector with the i-th result text. Example: Resultado "1,0"
                    ' and Sector "S1,S2" give "     S1(A)     S2(N/A)".
                    Dim slots2 As Integer = Split(_row("Sector"), ",").Count - 1
                    For i As Integer = 0 To slots2 Step 1
                        Label1.Text = Label1.Text & "     " & Split(_row("Sector"), ",")(i) & Split(_texto_resultado, ",")(i)
                    Next


                    Label1.Location = New Point(545, altura)
                    Label1.Size = New Size(450, 15)
                    Label1.Visible = True
                    Panel4.Controls.Add(Label1)
                End If


                columna3 = _ID3
            End If

            ' Moves down one row for every result row, in addition to any header added above it.
            altura = altura + 30


        Next

        ' Closes the shared reader and the connection that was opened for the adapters.
        lect.Close()
        cnx.cerrarConexion()

    End Sub

End Class
