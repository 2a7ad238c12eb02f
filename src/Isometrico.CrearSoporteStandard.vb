' Drives a three-step wizard for building a standard support template, plus the filters for
' listing supports. Step one inserts the checked diameters from Panel36 for the support and
' variant chosen in ComboBox78 and ComboBox84, then clears that panel and opens Panel37. In step
' two the user adds element rows with unit boxes; the checked ones with positive units are
' inserted, and Panel42 is filled with a per-diameter grid of images, labels, combos and
' textboxes. Each cancel button disposes the controls its step generated. The filter handlers
' share five SQL fragments and re-run Consulta_Soportes with all of them, so a fragment set by one
' handler stays active for the others.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Y position for the next checkbox/textbox pair added to Panel37; Button91 resets it to 125
    ''' and Button99 moves it down 25 per pair, so the third pair lands at 175.
    ''' </summary>
    Dim posY_nuevo_elemento As Integer

#Region "Crear Soporte Standart"


    Private Sub Button91_Click(sender As Object, e As EventArgs) Handles Button91.Click
        ' The connection is opened once for the whole loop and closed both on success and in the
        ' Catch.
        If cnx.isOpen = False Then cnx.abrirConexion()
        Try

            For Each ctr As Control In Me.Panel36.Controls
                If TypeOf ctr Is CheckBox Then
                    Dim chk_aux As CheckBox = DirectCast(ctr, CheckBox)
                    If chk_aux.Checked Then
                        ' The checkbox name is split on "_" and the second part is parsed as the
                        ' diameter id; a name without an underscore or with a non-numeric part
                        ' throws, and INSERTs already sent by earlier iterations are not undone.
                        Dim id_elemento As Integer = CInt(chk_aux.Name.Split("_")(1))
                        ' Support and variant come from the combos, so every inserted row for this
                        ' click shares them.
                        Dim id_soporte As Integer = ComboBox78.SelectedValue
                        Dim id_variante As Integer = ComboBox84.SelectedValue

                        ' One row per checked diameter, stamped with the current user and the
                        ' database server's Now().
                        Dim consulta_elemento As String = "INSERT INTO gstpr_iso_ing_diametros_aplicacion (id_soporte, id_variante, id_diametro, empleado_crea, fecha_crea) VALUES
                (" & id_soporte & ", " & id_variante & ", " & id_elemento & ", " & _auth_id & ", Now())"
                        cnx.manipuladorDatos(consulta_elemento)

                    End If
                End If
            Next 'ctr

            ' Iterates backwards because removing a control shrinks the collection; going forward
            ' would skip the control after each removed one. Buttons are kept so the panel can be
            ' reused.
            Dim ult_ctrl As Integer = Me.Panel36.Controls.Count - 1
            For index As Integer = ult_ctrl To 0 Step -1
                Dim ctl As Control = Me.Panel36.Controls(index)
                If TypeOf ctl Is Button = False Then
                    Me.Panel36.Controls.Remove(ctl)
                    ctl.Dispose()
                End If
            Next

            Panel36.Visible = False
            Panel37.BringToFront()
            Panel37.Visible = True

            ' Loads the element list for ComboBox96, which Button99 reads to build the rows of
            ' step two.
            Dim Cons As New Consultas_soportes(_asunto, _auth_id, id_cliente)
            Me.ElementosNuevoSoporte = Cons.GetElementos()
            Me.ComboBox96.DataSource = Me.ElementosNuevoSoporte
            Me.ComboBox96.DisplayMember = "nombre"
            Me.ComboBox96.ValueMember = "codigo"
            ' Restarts the row layout for this new pass through step two.
            Me.posY_nuevo_elemento = 125

            cnx.cerrarConexion()

        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, Me.Text)
            cnx.cerrarConexion()
        End Try
    End Sub

    Private Sub Button99_Click(sender As Object, e As EventArgs) Handles Button99.Click
        ' The checkbox and textbox get names ending in the same element id, which is how Button92
        ' pairs each checkbox with its units box.
        Dim id_elemento As Integer = Me.ComboBox96.SelectedValue
        Dim nombre_elemento As String = Me.ComboBox96.Text

        Dim check As New CheckBox
        check.Name = "elemento_" & id_elemento
        check.Text = nombre_elemento
        check.Location = New System.Drawing.Point(45, Me.posY_nuevo_elemento)
        check.TextAlign = ContentAlignment.TopRight
        Me.Panel37.Controls.Add(check)

        Dim tb As New TextBox
        tb.Name = "TB_" & id_elemento
        tb.Height = 24
        tb.Width = 60
        ' Default quantity is 1; the integer is converted to the text "1".
        tb.Text = 1
        tb.Location = New System.Drawing.Point(200, Me.posY_nuevo_elemento)
        tb.Font = New Font(False, 9.75, FontStyle.Regular, GraphicsUnit.Pixel)
        Me.Panel37.Controls.Add(tb)

        Me.posY_nuevo_elemento += 25
    End Sub

    Private Sub Button92_Click(sender As Object, e As EventArgs) Handles Button92.Click

        Try
            Dim consulta_aux As New Consultas_soportes(_asunto, _auth_id, id_cliente)

            ' Only checked element rows are considered; unchecked ones are ignored even if their
            ' units box has a value.
            For Each ctr As Control In Me.Panel37.Controls
                If TypeOf ctr Is CheckBox Then
                    Dim chk_aux As CheckBox = DirectCast(ctr, CheckBox)
                    If chk_aux.Checked Then
                        Dim id_elemento As Integer = CInt(chk_aux.Name.Split("_")(1))
                        Dim id_soporte As Integer = ComboBox78.SelectedValue
                        Dim id_variante As Integer = ComboBox84.SelectedValue
                        Dim unidades As Decimal
                        ' Scans every control for the textbox whose name is "TB_" plus this
                        ' checkbox's id; if an element was added twice, the last matching textbox
                        ' wins for both checkboxes.
                        For Each tb As Control In Me.Panel37.Controls
                            If TypeOf tb Is TextBox Then
                                Dim aux_tb As TextBox = DirectCast(tb, TextBox)
                                If tb.Name = "TB_" & chk_aux.Name.Split("_")(1) Then
                                    ' Formatting with "N" rounds the value to two decimals before
                                    ' it is converted back, e.g. 2.341 becomes 2.34. Text that is
                                    ' not a number throws and ends the click in the Catch.
                                    unidades = Format(Decimal.Parse(aux_tb.Text), "N")
                                End If
                            End If
                        Next

                        ' Zero or negative units skip the insert.
                        If unidades > 0 Then
                            ' Here the connection is opened and closed around each single insert
                            ' instead of once for the loop.
                            If cnx.isOpen = False Then cnx.abrirConexion()
                            ' Replacing "," with "." keeps the SQL literal valid when the current
                            ' culture uses a decimal comma, e.g. 1,50 is sent as 1.50.
                            Dim consulta_elemento As String = "INSERT INTO gstpr_iso_ing_elementos_soporte (id_soporte_standart, id_variante, id_tipo_elemento, unidades, empleado_crea, fecha_crea) VALUES
                (" & id_soporte & ", " & id_variante & ", " & id_elemento & ", " & unidades.ToString.Replace(",", ".") & ", " & _auth_id & ", Now())"
                            cnx.manipuladorDatos(consulta_elemento)
                            cnx.cerrarConexion()
                        End If
                    End If
                End If
            Next 'ctr

            ' Removes only the generated checkboxes and textboxes, leaving ComboBox96 and the
            ' buttons in place for the next template.
            Dim ult_ctrl As Integer = Me.Panel37.Controls.Count - 1
            For index As Integer = ult_ctrl To 0 Step -1
                Dim ctl As Control = Me.Panel37.Controls(index)
                If TypeOf ctl Is CheckBox Or TypeOf ctl Is TextBox Then
                    Me.Panel37.Controls.Remove(ctl)
                    ctl.Dispose()
                End If
            Next

            Panel37.Visible = False
            Panel42.BringToFront()
            Panel42.Visible = True

            ' Group changes below are detected only by comparing each row with the previous one.
            ' The rows must therefore arrive grouped by diameter and then by element type, or
            ' headers and blocks repeat.
            Me.todosExcelNuevaPlantilla = consulta_aux.GetExcelNuevaPlantilla(ComboBox78.SelectedValue, ComboBox84.SelectedValue)
            Dim fuente As Double = 9.75

            ' Trackers start at 0, so the first row always opens a new diameter column and element
            ' block unless its ids are 0.
            Dim id_elemento_aux As Integer = 0
            Dim id_variable_aux As Integer = 0
            Dim id_diametro_aux As Integer = 0
            ' Each diameter becomes a column 95 px to the right of the previous one. The first
            ' header sits at X 385 and its controls at X 270; the second header sits at X 480 and
            ' its controls at X 365.
            Dim posX_primer_ctrl As Integer = 175
            Dim posY_primer_ctrl As Integer = 100
            Dim posY_primera_columna As Integer = 75
            Dim posX_primera_columna As Integer = 290
            Dim contador_tipoelementos As Integer = 0

            For Each row_excel As Object In Me.todosExcelNuevaPlantilla.Rows

                ' Fetched for every row, although the image is only loaded when an element block
                ' starts.
                Dim imagen As String = consulta_aux.Get_imagen_elemento(row_excel("id_tipo_elemento"))

                ' A new diameter adds a header label, shifts both column positions right and
                ' restarts the vertical position at 100.
                If row_excel("id_diametro") <> id_diametro_aux Then
                    Dim label_titulo As New Label
                    ' Ids are joined with "_" in the name so they can be recovered later by
                    ' splitting the name.
                    label_titulo.Name = row_excel("id_diametro") & "_" & row_excel("id_tipo_elemento") & "_" & row_excel("elemento") & "_diametro_" & "0"
                    label_titulo.Height = 24
                    label_titulo.Width = 90
                    label_titulo.Location = New System.Drawing.Point(posX_primera_columna, posY_primera_columna)
                    label_titulo.Visible = True
                    label_titulo.Text = row_excel("diametro_pulgadas")
                    Me.Panel42.Controls.Add(label_titulo)

                    posX_primera_columna += 95
                    posX_primer_ctrl += 95
                    posY_primer_ctrl = 100
                End If

                ' Starts an image, type label and prontuario combo block whenever the element type
                ' changes or the same type appears under a new diameter.
                If row_excel("id_tipo_elemento") <> id_elemento_aux Or (row_excel("id_tipo_elemento") = id_elemento_aux And row_excel("id_diametro") <> id_diametro_aux) Then
                    posY_primer_ctrl += 15

                    Dim PictureBox_imagen As New PictureBox
                    PictureBox_imagen.Name = row_excel("id_diametro") & "_" & row_excel("id_tipo_elemento") & "_PB_" & "0"
                    PictureBox_imagen.Height = 100
                    PictureBox_imagen.Width = 100
                    PictureBox_imagen.Location = New System.Drawing.Point(20, posY_primer_ctrl)
                    PictureBox_imagen.Visible = True
                    PictureBox_imagen.SizeMode = PictureBoxSizeMode.StretchImage
                    ' The file image is copied into a new Bitmap and disposed at once, so the file
                    ' is not held open while the form shows the picture.
                    Using img_archivo As System.Drawing.Image = System.Drawing.Image.FromFile(imagen)
                        PictureBox_imagen.Image = New System.Drawing.Bitmap(img_archivo)
                    End Using
                    Me.Panel42.Controls.Add(PictureBox_imagen)

                    contador_tipoelementos += 1

                    Dim label_tipo_elemento As New Label
                    label_tipo_elemento.Name = row_excel("id_diametro") & "_" & row_excel("id_tipo_elemento") & "_tipoelemento_" & "0"
                    label_tipo_elemento.Height = 24
                    label_tipo_elemento.Width = 90
                    label_tipo_elemento.Location = New System.Drawing.Point(170, posY_primer_ctrl)
                    label_tipo_elemento.Visible = True
                    label_tipo_elemento.Font = New Font(False, fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                    label_tipo_elemento.Text = row_excel("tipo_elemento")
                    Me.Panel42.Controls.Add(label_tipo_elemento)

                    Dim ComboBox_prontuario As New ComboBox
                    ComboBox_prontuario.Name = row_excel("id_diametro") & "_" & row_excel("id_tipo_elemento") & "_" & row_excel("elemento") & "_prontuario_" & "0"
                    ComboBox_prontuario.Height = 24
                    ComboBox_prontuario.Width = 90
                    ComboBox_prontuario.Location = New System.Drawing.Point(posX_primer_ctrl, posY_primer_ctrl)
                    ComboBox_prontuario.Visible = True
                    ' A separate copy of the table is bound to each combo because combos bound to
                    ' the same DataTable share one currency position and would change selection
                    ' together.
                    todosProntuario = consulta_aux.GetProntuario(row_excel("id_tipo_elemento"))
                    Dim todosProntuario_aux As New DataTable("prontuario" & row_excel("id_tipo_elemento"))
                    todosProntuario_aux = todosProntuario.Copy
                    ComboBox_prontuario.DataSource = todosProntuario_aux
                    ComboBox_prontuario.DisplayMember = "nombre"
                    ComboBox_prontuario.ValueMember = "codigo"
                    ComboBox_prontuario.Font = New Font(False, fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                    Me.Panel42.Controls.Add(ComboBox_prontuario)

                    ' Each control row takes 23 px, plus a 15 px gap before every new element
                    ' block.
                    posY_primer_ctrl += 23

                End If

                ' Adds a label and a value textbox for the row's variable. The textbox name packs
                ' diameter, element type, element, variable id and variable name, ending in
                ' "_valorvariable_".
                If row_excel("id_variable") <> id_variable_aux Or (row_excel("id_variable") = id_variable_aux And row_excel("id_tipo_elemento") <> id_elemento_aux) Then
                    Dim label As New Label
                    label.Name = row_excel("id_diametro") & "_" & row_excel("id_tipo_elemento") & "_variable_" & row_excel("id_variable")
                    label.Height = 24
                    label.Width = 90
                    label.Location = New System.Drawing.Point(170, posY_primer_ctrl)
                    label.Visible = True
                    label.Text = row_excel("nombre_variable")
                    label.TextAlign = ContentAlignment.TopRight
                    label.Font = New Font(False, fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                    Me.Panel42.Controls.Add(label)

                    Dim tb As New TextBox
                    tb.Name = row_excel("id_diametro") & "_" & row_excel("id_tipo_elemento") & "_" & row_excel("elemento") & "_" & row_excel("id_variable") & "_" & row_excel("nombre_variable") & "_valorvariable_"
                    tb.Height = 24
                    tb.Width = 90
                    tb.Location = New System.Drawing.Point(posX_primer_ctrl, posY_primer_ctrl)
                    tb.Visible = True
                    tb.Font = New Font(False, fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                    Me.Panel42.Controls.Add(tb)

                    posY_primer_ctrl += 23
                End If

                ' Remembers this row's diameter and element type for the change checks on the next
                ' row.
                id_diametro_aux = row_excel("id_diametro")
                id_elemento_aux = row_excel("id_tipo_elemento")
            Next
            cnx.cerrarConexion()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, Me.Text)
            cnx.cerrarConexion()
        End Try
    End Sub

    Private Sub Button93_Click(sender As Object, e As EventArgs) Handles Button93.Click
        ' Cancels step one by disposing everything on Panel36 except its buttons; nothing already
        ' inserted is removed from the database.
        Dim ult_ctrl As Integer = Me.Panel36.Controls.Count - 1
        For index As Integer = ult_ctrl To 0 Step -1
            Dim ctl As Control = Me.Panel36.Controls(index)
            If TypeOf ctl Is Button = False Then
                Me.Panel36.Controls.Remove(ctl)
                ctl.Dispose()
            End If
        Next
        Panel36.Visible = False
        MsgBox("se ha cancelado el proceso de creación de plantilla de soporte standart")
    End Sub

    Private Sub Button94_Click(sender As Object, e As EventArgs) Handles Button94.Click
        ' Cancels step two; only the generated checkboxes and textboxes are disposed, as in
        ' Button92.
        Dim ult_ctrl As Integer = Me.Panel37.Controls.Count - 1
        For index As Integer = ult_ctrl To 0 Step -1
            Dim ctl As Control = Me.Panel37.Controls(index)
            If TypeOf ctl Is CheckBox Or TypeOf ctl Is TextBox Then
                Me.Panel37.Controls.Remove(ctl)
                ctl.Dispose()
            End If
        Next
        Panel37.Visible = False
        MsgBox("se ha cancelado el proceso de creación de plantilla de soporte standart")
    End Sub

    Private Sub Button97_Click(sender As Object, e As EventArgs) Handles Button97.Click
        Dim ult_ctrl As Integer = Me.Panel42.Controls.Count - 1
        For index As Integer = ult_ctrl To 0 Step -1
            Dim ctl As Control = Me.Panel42.Controls(index)
            If TypeOf ctl Is Button = False Then
                Me.Panel42.Controls.Remove(ctl)
                ' The bitmaps created in Button92 are disposed explicitly before their PictureBox
                ' is disposed.
                If TypeOf ctl Is PictureBox AndAlso DirectCast(ctl, PictureBox).Image IsNot Nothing Then DirectCast(ctl, PictureBox).Image.Dispose()
                ctl.Dispose()
            End If
        Next
        Panel42.Visible = False
        MsgBox("se ha cancelado el proceso de creación de plantilla de soporte standart")
    End Sub
#End Region

#Region "Consultar soportes"
    Private Sub CheckBox9_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox9.CheckedChanged
        ' Checked limits the list to orders missing either the liquids result or the visual
        ' inspection.
        If sender.Checked Then
            end_pendientes = " AND (ISNULL(o.liquidos) or ISNULL(o.insp_visual)) "
        Else
            end_pendientes = ""
        End If
        Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox8.CheckedChanged
        ' Works in reverse of the other checkboxes. When checked, deleted supports are included;
        ' when unchecked, only supports without a deletion date are shown.
        If sender.Checked Then
            orden_cancelada = ""
        Else
            orden_cancelada = " AND ISNULL(s.fecha_elimina) "
        End If
        Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
    End Sub

    Private Sub CheckBox10_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox10.CheckedChanged
        ' Checked keeps only orders that have a programmed fabrication date.
        If sender.Checked Then
            orden_en_fabricacion = " AND NOT ISNULL(o.fecha_fabricacion_programada) "
        Else
            orden_en_fabricacion = ""
        End If
        Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
    End Sub

    Private Sub CheckBox11_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox11.CheckedChanged
        ' Checked keeps only orders that have an actual fabrication date.
        If sender.Checked Then
            orden_fabricada = " AND NOT ISNULL(o.fecha_fabricacion_real) "
        Else
            orden_fabricada = ""
        End If
        Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
    End Sub

    ''' <summary>
    ''' One handler serves five radio buttons and branches on the control name. The button being
    ''' unchecked also raises CheckedChanged, so the Checked test lets only the newly selected one
    ''' run the query.
    ''' </summary>
    Private Sub RadioButton_1_CheckedChanged(sender As RadioButton, e As EventArgs) Handles _
        RadioButton67.CheckedChanged, RadioButton66.CheckedChanged, RadioButton64.CheckedChanged, RadioButton63.CheckedChanged, RadioButton65.CheckedChanged

        If sender.Checked Then

            If sender.Name = "RadioButton63" Then
                ' Shows every support that has a name.
                filtro = " WHERE NOT ISNULL(s.nombre) "
                Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)

            ElseIf sender.Name = "RadioButton64" Then
                ' With nothing selected the message is shown and filtro keeps its previous value,
                ' so later checkbox changes still use the old filter.
                If ComboBox1.Text = "" Then
                    MsgBox("No hay isometrico seleccionado")
                    Exit Sub
                Else
                    Dim id_isometrico As Integer = ComboBox1.SelectedValue
                    filtro = " WHERE i.id_isometrico = " & id_isometrico
                    Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
                End If

            ElseIf sender.Name = "RadioButton65" Then
                If ComboBox39.Text = "" Then
                    MsgBox("No hay línea seleccionada")
                    Exit Sub
                Else
                    Dim id_linea As Integer = ComboBox39.SelectedValue
                    ' filtro carries its own JOINs ahead of the WHERE, so the AND fragments from
                    ' the checkboxes can be appended after it.
                    filtro = " Left Join gstpr_iso_linea as l on l.id_linea=i.id_linea WHERE l.id_linea = " & id_linea
                    Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
                End If

            ElseIf sender.Name = "RadioButton66" Then
                If ComboBox26.Text = "" Then
                    MsgBox("No hay circuito seleccionado")
                    Exit Sub
                Else
                    Dim id_circuito As Integer = ComboBox26.SelectedValue
                    ' Circuits are reached through the isometric's unions, so the join to
                    ' gstpr_iso_union must come before the circuit table.
                    filtro = " Left Join gstpr_iso_union as u on u.id_isometrico=i.id_isometrico
                                Left Join gstpr_calidad_circuitos as c on c.id_circuito=u.id_circuito WHERE c.id_circuito = " & id_circuito
                    Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
                End If

            ElseIf sender.Name = "RadioButton67" Then
                If ComboBox49.Text = "" Then
                    MsgBox("No hay spool seleccionado")
                    Exit Sub
                Else
                    Dim id_spool As Integer = ComboBox49.SelectedValue
                    ' Spools are likewise reached through gstpr_iso_union, matching the union's
                    ' spool column to the spool id.
                    filtro = " Left Join gstpr_iso_union as u on u.id_isometrico=i.id_isometrico
                                Left Join gstpr_iso_spool as p on p.id_spool=u.spool WHERE p.id_spool = " & id_spool
                    Consulta_Soportes(filtro, end_pendientes, orden_cancelada, orden_en_fabricacion, orden_fabricada)
                End If
            End If
        End If

    End Sub

#End Region
End Class
