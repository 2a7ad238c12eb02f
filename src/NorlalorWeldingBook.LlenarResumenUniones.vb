' Handles clicks on a drawing or circuit grid by filling the summary panels, records a new drawing
' revision, switches a zone filter on and off, and builds a grid of counters for each union type
' and material. Several form fields are shared by these methods. btn_seleccionado decides what a
' clicked row means, and seleccion_produccion_calidad picks the quality or the production view.
' Filtrar_Uniones_Zona and seleccionar_zona decide whether queries are limited to one zone.
' Turning the filter on clears the zone radio buttons, and the zone is set later, when the user
' checks one of them.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports AxAcroPDFLib
Imports System.Data.SqlClient
Imports DataGridViewAutoFilter
Imports System.Data.DataTableExtensions
Imports System.Net.Mail

Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

#Region "Libreria"
    ''' <summary>
    ''' Reads column 0 of the clicked row and loads its data into the summary panels according to
    ''' btn_seleccionado. Clicks on the header row (index below 0) are ignored.
    ''' </summary>
    Private Sub desplegar_datos_zona2(sender As DataGridView, e As DataGridViewCellMouseEventArgs)
        If e.RowIndex < 0 Then Exit Sub
        Dim consultas_norlalor_ As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        sender.Rows(e.RowIndex).Selected = True
        ' id_iso_ and id_spool both come from column 0. Case 5 treats the value as a circuit and
        ' passes it as id_spool with -1 for the drawing; the other cases treat it as a drawing id.
        Dim id_iso_ As Integer = sender.Rows(e.RowIndex).Cells(0).Value
        Dim id_spool As Integer = sender.Rows(e.RowIndex).Cells(0).Value
        Dim todosIsos As DataTable = consultas_norlalor_.GetDatosIsometrico(id_iso_)
        Dim Ultima_revision_llamada As Integer
        ' This ends holding the revision of the last row returned, or 0 when the drawing has no
        ' rows or no revision (a circuit's id, which GetDatosIsometrico answers with an empty row).
        For Each row In todosIsos.Rows
            If Not IsDBNull(row("revision")) Then Ultima_revision_llamada = row("revision")
        Next

        Select Case btn_seleccionado
            Case 1
                ' The equivalent-inch figure from CalculoPulgEquivalentes is parsed as a Decimal
                ' before it is shown, so a result that is not numeric throws here.
                TextBox13.Text = Decimal.Parse(consultas_norlalor_.CalculoPulgEquivalentes(0, id_iso_, -1, 1))
                TextBox4.Text = id_iso_
                TextBox1.Text = sender.Rows(e.RowIndex).Cells(1).Value
                quitar_objetos_de_uniones(0, 1, 0, 0, 0, 0, 1)
                dtg_resumen_iso_por_uniones(id_iso_, -1, TableLayoutPanel5, 0, 0, 1, 1)
                dtg_resumen_iso_por_uniones_vista_completa(id_iso_, -1, TableLayoutPanel9, 0, 0, 2, 1)
                datos_individuales_isometrico(id_iso_)
            Case 2
                TextBox4.Text = id_iso_
                TextBox1.Text = sender.Rows(e.RowIndex).Cells(1).Value
                ComboBox6.ResetText()
                todosSpool = consultas_norlalor_.GetSpool(id_iso_)
                consultas_norlalor_.cargar_combobox(ComboBox6, todosSpool)
                quitar_objetos_de_uniones(0, 1, 0, 1, 0, 0, 1)
                dtg_resumen_iso_por_uniones(id_iso_, -1, TableLayoutPanel5, 0, 0, 1, 1)
                dtg_resumen_iso_por_uniones_vista_completa(id_iso_, -1, TableLayoutPanel9, 0, 0, 2, 1)
                crear_botones_tipos_ensayos_zona_4()
                ' Not binds to the comparison before And, so this condition is true only when
                ' calidad_porduccion is neither 1 nor 0. For 0 or 1 the Else branch runs and the
                ' union panels are redrawn.
                If Not calidad_porduccion = 1 And calidad_porduccion <> 0 Then
                Else
                    ' If the zone filter is already on, clicking Button29 runs
                    ' Filtrar_Uniones_Zona_Click, which switches it off. That handler also resets
                    ' seleccionar_zona to -1, so the redraw below covers every zone.
                    If Filtrar_Uniones_Zona = 1 Then
                        Button29.PerformClick()

                    End If
                    ' Value 0 draws the quality view with every filter at -1. Value 1 draws the
                    ' production view with the current material, union type and zone selections.
                    If seleccion_produccion_calidad = 0 Then
                        dibujar_TLP_uniones(-1, -1, -1, -1)
                    ElseIf seleccion_produccion_calidad = 1 Then
                        dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)


                    End If
                    tlp_resumen_uniones()
                    ' Walks the panel's controls backwards and clicks the one named
                    ' "Configurar_Uniones". Going from the end keeps the index valid if the click
                    ' handler adds or removes controls in this panel.
                    For i = TableLayoutPanel11.Controls.Count - 1 To 0 Step -1
                        Dim control = TableLayoutPanel11.Controls(i)
                        If TypeOf control Is Button Then
                            Dim convert = DirectCast(control, Button)
                            If convert.Name = "Configurar_Uniones" Then
                                convert.PerformClick()
                            End If
                        End If
                    Next
                End If
            ' Buttons 3 and 4 have no action on a row click.
            Case 3
            Case 4
            Case 5
                quitar_objetos_de_uniones(0, 1, 0, 0, 0, 0, 1)
                dtg_resumen_iso_por_uniones(-1, id_spool, TableLayoutPanel5, 0, 0, 1, 1)
                dtg_resumen_iso_por_uniones_vista_completa(-1, id_spool, TableLayoutPanel9, 0, 0, 2, 1)
                datos_individuales_circuito(id_spool)

        End Select
    End Sub

    ''' <summary>
    ''' Inserts a revision row for the drawing in TextBox4 with the picker date and the notes, then
    ''' shows the part of GetUltimaRevision's result that follows its first underscore in TextBox8.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Dim Conexion = New Conexion

        ' TextBox4 must hold the drawing id and TextBox10 the revision number, both integers.
        If TextBox4.Text = "" Or TextBox10.Text = "" Then
            MsgBox("Indicar numero de revisión")
            Exit Sub
        End If
        ' These implicit string-to-Long conversions run before the Try block, so text that is not
        ' numeric raises its error outside the handler below.
        Dim isometrico As Long = TextBox4.Text
        ' The date is formatted as yyyy-MM-dd so it can go straight into the SQL text as a quoted
        ' literal.
        Dim fecha_revision As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        Dim revision As Long = TextBox10.Text
        Dim observaciones As String = TextBox12.Text
        Try
            If Not Conexion.isOpen Then
                Conexion.abrirConexion()
            End If
            ' In the notes, each backslash is doubled first and then each single quote, so a quote
            ' or backslash typed by the user stays inside the quoted string. Doing it in the other
            ' order would double the backslashes added for escaping.
            Dim query As String = "INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (" & isometrico & ", " & revision & ", '" & fecha_revision & "', '" & observaciones.Replace("\", "\\").Replace("'", "''") & "')"

            Conexion.manipuladorDatos(query)
            Dim consultas_norlalor_ As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            ' The result is expected to have the form "x_y", and only the part after the first
            ' underscore is kept. A value with no underscore makes index 1 throw, and the Catch
            ' then closes the connection.
            TextBox8.Text = consultas_norlalor_.GetUltimaRevision(CInt(isometrico)).ToString.Split("_")(1)


            Conexion.cerrarConexion()
        Catch ex As Exception
            Conexion.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
        ' TextBox4 and TextBox12 are cleared whether the insert succeeded or failed. TextBox10
        ' keeps the revision number.
        TextBox4.ResetText()
        TextBox12.ResetText()

    End Sub

    ''' <summary>
    ''' Switches the zone filter on or off and shows its state with the button colour, PaleGreen
    ''' when on and the system control colour when off.
    ''' </summary>
    Private Sub Filtrar_Uniones_Zona_Click(sender As Button, e As EventArgs) Handles Button29.Click
        If Filtrar_Uniones_Zona = 0 Then

            Filtrar_Uniones_Zona = 1
            sender.BackColor = Color.PaleGreen
            ' The zone handler is detached while the three radio buttons are unchecked, so
            ' clearing them does not trigger a redraw. It is attached again right after, so the
            ' next zone the user checks sets the filter.
            RemoveHandler rb_1.CheckedChanged, AddressOf rb_seleccionar_zona_CheckedChanged
            RemoveHandler rb_3.CheckedChanged, AddressOf rb_seleccionar_zona_CheckedChanged
            RemoveHandler rb_4.CheckedChanged, AddressOf rb_seleccionar_zona_CheckedChanged
            rb_1.Checked = False
            rb_3.Checked = False
            rb_4.Checked = False
            AddHandler rb_1.CheckedChanged, AddressOf rb_seleccionar_zona_CheckedChanged
            AddHandler rb_3.CheckedChanged, AddressOf rb_seleccionar_zona_CheckedChanged
            AddHandler rb_4.CheckedChanged, AddressOf rb_seleccionar_zona_CheckedChanged


        ElseIf Filtrar_Uniones_Zona = 1 Then

            Filtrar_Uniones_Zona = 0
            ' -1 is the zone value that the redraw and count queries are given when no zone is
            ' selected.
            seleccionar_zona = -1
            sender.BackColor = SystemColors.Control

        End If

    End Sub

    ''' <summary>
    ''' Runs only for the radio button becoming checked while the filter is on. It sets
    ''' seleccionar_zona and redraws the quality or production grid plus the summary for that zone.
    ''' </summary>
    Private Sub rb_seleccionar_zona_CheckedChanged(sender As Object, e As EventArgs) Handles rb_4.CheckedChanged, rb_1.CheckedChanged, rb_3.CheckedChanged

        If sender.Checked = True Then

            If Filtrar_Uniones_Zona = 1 Then

                ' Takes the first checked radio button in GroupBox10, so the zone buttons are
                ' expected to sit in that group box.
                Dim selectedRadioButton As RadioButton = GroupBox10.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                ' The zone number is the text after the underscore in the button name. For
                ' example, "rb_3" gives zone 3, and rb_1 and rb_4 give zones 1 and 4.
                seleccionar_zona = Integer.Parse(selectedRadioButton.Name.Split("_")(1))
                Dim consultas_norlalor_ As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

                If seleccion_produccion_calidad = 0 Then
                    dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)
                ElseIf seleccion_produccion_calidad = 1 Then
                    dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)
                End If
                tlp_resumen_uniones()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Clears the counter panels inside the container at cell (0,1) of TableLayoutPanel7, then adds
    ''' one small counter panel per result row. The rows come from required unions in the quality
    ''' view or fabricated unions in the production view.
    ''' </summary>
    Private Function llenar_tlp_resumen_uniones()
        Dim tlp_resaltar As TableLayoutPanel

        ' Row 1 height of TableLayoutPanel7 sets the row size of the production counter panels.
        ' The quality counter panels use a fixed height.
        Dim nuevo_tamaño As Integer = Integer.Parse(TableLayoutPanel7.GetRowHeights()(1))


        Dim consultas_norlalor_ As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        ' If TableLayoutPanel7 holds no TableLayoutPanel, tlp_demo stays this new panel, which is
        ' not on the form, so the counters built below are not displayed.
        Dim tlp_demo As New TableLayoutPanel
        For Each contenedor As Control In TableLayoutPanel7.Controls

            If TypeOf contenedor Is TableLayoutPanel Then
                tlp_demo = DirectCast(contenedor, TableLayoutPanel)
                ' Whatever container the loop finds, the panel actually cleared is the one at
                ' column 0, row 1. Removing from the end keeps the index valid as nested panels
                ' are taken out.
                tlp_demo = DirectCast(TableLayoutPanel7.GetControlFromPosition(0, 1), TableLayoutPanel)
                For i = tlp_demo.Controls.Count - 1 To 0 Step -1
                    Dim control = tlp_demo.Controls(i)

                    If TypeOf control Is TableLayoutPanel Then
                        tlp_demo.Controls.Remove(control)
                    End If

                Next
            End If

        Next

        If seleccion_produccion_calidad = 0 Then
            If Filtrar_Uniones_Zona = 1 Then

                ' Passing the zone only when the filter is on limits the count to that zone.
                ' Otherwise -1 counts every zone.
                TodosUnionesTotalesRequeridas = consultas_norlalor_.calculo_uniones_totales_requeridas(btn_seleccionado, TextBox4.Text, Tipo_Ensayo_Seleccionado, -1, -1, seleccionar_zona)
            Else
                TodosUnionesTotalesRequeridas = consultas_norlalor_.calculo_uniones_totales_requeridas(btn_seleccionado, TextBox4.Text, Tipo_Ensayo_Seleccionado, -1, -1, -1)

            End If

            For Each Union In TodosUnionesTotalesRequeridas.Rows
                tlp_resaltar = New TableLayoutPanel
                ' The cell name joins the union type id and the material, for example
                ' "tlp_uniones_2_5", and each text box adds a suffix to it. Each pair therefore
                ' gets its own name as long as the rows are unique.
                tlp_resaltar.Name = "tlp_uniones_" & Union.Item("id_tipo_union") & "_" & Union.Item("material")
                tlp_resaltar.Dock = DockStyle.Fill
                tlp_resaltar.Margin = New Padding(0)
                ' Union type id gives the column and material gives the row, so both values must
                ' be valid cell indexes in the container.
                tlp_demo.Controls.Add(tlp_resaltar, Union.Item("id_tipo_union"), Union.Item("material"))

                Dim textbox_total As New TextBox
                textbox_total.Name = tlp_resaltar.Name & "tb_total"
                textbox_total.Text = Union.Item("Total")
                textbox_total.TextAlign = HorizontalAlignment.Center
                textbox_total.Enabled = False
                textbox_total.Dock = DockStyle.Fill
                textbox_total.Margin = New Padding(0)
                textbox_total.Multiline = True
                Dim textbox_marcadas As New TextBox
                textbox_marcadas.Name = tlp_resaltar.Name & "tb_marcadas"
                textbox_marcadas.Text = Union.Item("Marcadas")
                textbox_marcadas.TextAlign = HorizontalAlignment.Center
                textbox_marcadas.Enabled = False
                textbox_marcadas.Dock = DockStyle.Fill
                textbox_marcadas.Margin = New Padding(0)
                Dim textbox_realizadas As New TextBox
                textbox_realizadas.Name = tlp_resaltar.Name & "tb_realizadas"
                textbox_realizadas.Text = Union.Item("realizadas")
                textbox_realizadas.TextAlign = HorizontalAlignment.Center
                textbox_realizadas.Enabled = False
                textbox_realizadas.Dock = DockStyle.Fill
                textbox_realizadas.Margin = New Padding(0)
                Dim textbox_ppmarcadas As New TextBox
                textbox_ppmarcadas.Name = tlp_resaltar.Name & "tb_%Marcadas"
                textbox_ppmarcadas.Text = Union.Item("% Marcadas")
                textbox_ppmarcadas.TextAlign = HorizontalAlignment.Center
                textbox_ppmarcadas.Enabled = False
                textbox_ppmarcadas.Dock = DockStyle.Fill
                textbox_ppmarcadas.Margin = New Padding(0)
                Dim textbox_pprealizadas As New TextBox
                textbox_pprealizadas.Name = tlp_resaltar.Name & "tb_%Realizadas"
                ' A null percentage, as for a row with nothing counted, is shown as "0 %" instead
                ' of failing the text assignment.
                If IsDBNull(Union.Item("% Realizadas")) Then
                    textbox_pprealizadas.Text = "0 %"
                Else
                    textbox_pprealizadas.Text = Union.Item("% Realizadas")
                End If

                textbox_pprealizadas.TextAlign = HorizontalAlignment.Center
                textbox_pprealizadas.Enabled = False
                textbox_pprealizadas.Dock = DockStyle.Fill
                textbox_pprealizadas.Margin = New Padding(0)
                ' Each counter panel has three 29-pixel columns and two 20-pixel rows. The total
                ' spans both rows in column 0, marked and done are in the top row, and their
                ' percentages sit beneath them.
                tlp_resaltar.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 29))
                tlp_resaltar.RowStyles.Add(New RowStyle(SizeType.Absolute, 40 / 2))
                tlp_resaltar.RowStyles.Add(New RowStyle(SizeType.Absolute, 40 / 2))
                tlp_resaltar.Controls.Add(textbox_total, 0, 0)
                tlp_resaltar.SetRowSpan(textbox_total, 2)
                tlp_resaltar.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 29))
                tlp_resaltar.Controls.Add(textbox_marcadas, 1, 0)
                tlp_resaltar.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 29))
                tlp_resaltar.Controls.Add(textbox_realizadas, 2, 0)
                tlp_resaltar.Controls.Add(textbox_ppmarcadas, 1, 1)
                tlp_resaltar.Controls.Add(textbox_pprealizadas, 2, 1)
            Next
        ElseIf seleccion_produccion_calidad = 1 Then
            If Filtrar_Uniones_Zona = 1 Then
                ' The production counts take no test type, unlike the quality query, and use the
                ' same rule of -1 for no zone.
                TodosUnionesTotalesfabricadas = consultas_norlalor_.calculo_uniones_totales_fabricadas(btn_seleccionado, TextBox4.Text, -1, -1, seleccionar_zona)

            Else
                TodosUnionesTotalesfabricadas = consultas_norlalor_.calculo_uniones_totales_fabricadas(btn_seleccionado, TextBox4.Text, -1, -1, -1)

            End If
            For Each Union In TodosUnionesTotalesfabricadas.Rows
                Dim tlp_resaltar_ As New TableLayoutPanel
                tlp_resaltar_.Name = "tlp_uniones_" & Union.Item("id_tipo_union") & "_" & Union.Item("material")
                tlp_resaltar_.Dock = DockStyle.Fill
                tlp_resaltar_.Margin = New Padding(0)
                tlp_demo.Controls.Add(tlp_resaltar_, Union.Item("id_tipo_union"), Union.Item("material"))

                Dim textbox_total As New TextBox
                textbox_total.Name = tlp_resaltar_.Name & "tb_total"
                textbox_total.Text = Union.Item("Total")
                textbox_total.TextAlign = HorizontalAlignment.Center
                textbox_total.Enabled = False
                textbox_total.Dock = DockStyle.Fill
                textbox_total.Margin = New Padding(0)
                textbox_total.Multiline = True
                Dim textbox_fabricadas As New TextBox
                textbox_fabricadas.Name = tlp_resaltar_.Name & "tb_fabricadas"
                textbox_fabricadas.Text = Union.Item("fabricadas")
                textbox_fabricadas.TextAlign = HorizontalAlignment.Center
                textbox_fabricadas.Enabled = False
                textbox_fabricadas.Dock = DockStyle.Fill
                textbox_fabricadas.Margin = New Padding(0)
                Dim textbox_soldadas As New TextBox
                textbox_soldadas.Name = tlp_resaltar_.Name & "tb_soldadas"
                textbox_soldadas.Text = Union.Item("soldadas")
                textbox_soldadas.TextAlign = HorizontalAlignment.Center
                textbox_soldadas.Enabled = False
                textbox_soldadas.Dock = DockStyle.Fill
                textbox_soldadas.Margin = New Padding(0)
                Dim textbox_ppfabricadas As New TextBox
                textbox_ppfabricadas.Name = tlp_resaltar_.Name & "tb_%fabricadas"
                textbox_ppfabricadas.Text = Union.Item("% fabricadas")
                textbox_ppfabricadas.TextAlign = HorizontalAlignment.Center
                textbox_ppfabricadas.Enabled = False
                textbox_ppfabricadas.Enabled = False
                textbox_ppfabricadas.Dock = DockStyle.Fill
                textbox_ppfabricadas.Margin = New Padding(0)
                Dim textbox_ppsoldadas As New TextBox
                textbox_ppsoldadas.Name = tlp_resaltar_.Name & "tb_%soldadas"
                ' As in the quality view, a null welded percentage shows "0 %".
                If IsDBNull(Union.Item("% soldadas")) Then
                    textbox_ppsoldadas.Text = "0 %"
                Else
                    textbox_ppsoldadas.Text = Union.Item("% soldadas")
                End If

                textbox_ppsoldadas.TextAlign = HorizontalAlignment.Center
                textbox_ppsoldadas.Enabled = False
                textbox_ppsoldadas.Dock = DockStyle.Fill
                textbox_ppsoldadas.Margin = New Padding(0)
                tlp_resaltar_.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 29))
                ' Each counter row gets one sixth of the row height minus 42 pixels. For example,
                ' a height of 162 gives (162 - 42) / 3 / 2 = 20 pixels per row.
                tlp_resaltar_.RowStyles.Add(New RowStyle(SizeType.Absolute, (nuevo_tamaño - 42) / 3 / 2))
                tlp_resaltar_.RowStyles.Add(New RowStyle(SizeType.Absolute, (nuevo_tamaño - 42) / 3 / 2))
                tlp_resaltar_.Controls.Add(textbox_total, 0, 0)
                tlp_resaltar_.SetRowSpan(textbox_total, 2)
                tlp_resaltar_.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 29))
                tlp_resaltar_.Controls.Add(textbox_fabricadas, 1, 0)
                tlp_resaltar_.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 29))
                tlp_resaltar_.Controls.Add(textbox_soldadas, 2, 0)
                tlp_resaltar_.Controls.Add(textbox_ppfabricadas, 1, 1)
                tlp_resaltar_.Controls.Add(textbox_ppsoldadas, 2, 1)


            Next
        End If
    End Function

#End Region

End Class
