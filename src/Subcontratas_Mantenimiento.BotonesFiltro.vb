' Fills the form's edit controls from one albarán line when a grid row is clicked, and drives a
' set of cycling buttons that each keep their mode in a form-level integer.
' DataGridView1_CellContentClick stores the clicked row's ids in form fields and calls
' VerLineaAlbaran. VerLineaAlbaran queries the line's rows through
' Consultas_Subcontratas_Mantenimiento, writes the first row's values into the combo boxes,
' pickers, radio buttons and text boxes, ticks the increment checkboxes in Panel6 for every row,
' and finally calls calculo_valor_incremento. Every other handler only advances its state field
' and relabels or recolours its button; the two action buttons also reset each other, so at most
' one of accionesAlbaran and accionesLineaAlbaran is non-zero at a time.
Partial Public Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row 0 of the query result carries the line's header values plus its own increment. Each
    ''' later row adds only another id_incremento/cantidad_incremento pair. An increment is matched
    ''' to controls by name: checkbox "&lt;id_incremento&gt;_ck_&lt;tipo&gt;" and text box
    ''' "&lt;id_incremento&gt;_tk_cantidad", with tipo taken from row 0 only. The parameter is ByVal
    ''' and is overwritten from the row, so the caller's value is untouched.
    ''' </summary>
    Private Sub VerLineaAlbaran(id_articulo_albaran As Integer)
        Dim VerLineaAlbaran_ As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_.ToString, _auth_id)
        LineaAlbaran = VerLineaAlbaran_.GetVerLineaAlbaran(id_articulo_albaran)
        ' Assigning Nothing to a value type gives its default. Here id_posicion starts at 0 and
        ' the Decimal fields below start at 0.
        Dim id_posicion As Integer = Nothing
        Dim id_not_li As String = Nothing
        Dim id_subcontratista_li As String = Nothing
        Dim id_pedido_li As String = Nothing
        Dim factura_li As String = Nothing
        Dim id_albaran_li As Integer = Nothing
        Dim cargo_cliente_li As Integer = Nothing
        Dim cerrado_li As Integer = Nothing
        Dim f_inicio_li As String = Nothing
        Dim f_fin_li As String = Nothing
        Dim h_inicio As String = Nothing
        Dim h_fin As String = Nothing
        Dim observaciones_li As String = Nothing
        Dim cantidad As Decimal = 0
        Dim cota_li As Decimal = 0
        Dim alto_li As Decimal = 0
        Dim largo_li As Decimal = 0
        Dim ancho_li As Decimal = 0
        Dim id_incremento_li As Integer
        Dim tipo_li As Integer
        Dim cantidad_incremento_li As Decimal
        ' The query result is stored in the form-level LineaAlbaran rather than in a local, so it
        ' outlives this call.
        For Each row In LineaAlbaran.Rows
            ' IndexOf identifies the first row. Only that row sets the header controls and clears
            ' unmatched checkboxes; the Else branch handles the remaining rows.
            If LineaAlbaran.Rows.IndexOf(row) = 0 Then
                If Not IsDBNull(row("id_not")) Then
                    id_not_li = CType(row("id_not"), String)
                    ' Mono's ComboBox looks SelectedValue up with Equals, so the String id matches no
                    ' Integer item as it does on .NET: the row's own value is given.
                    ComboBox4.SelectedValue = row("id_not")
                End If
                Dim fecha As Date
                Dim f As String
                ' Formatting to "yyyy-MM-dd" and converting back to a Date drops any time of day,
                ' so the picker receives midnight of the stored day.
                f = Format(row("fecha"), "yyyy-MM-dd")
                fecha = f
                DateTimePicker2.Value = fecha

                ' id_posicion both selects the position in ComboBox14 and decides below how the
                ' start and end times are read.
                id_posicion = CType(row("id_posicion"), Integer)
                ComboBox14.SelectedValue = id_posicion
                id_subcontratista_li = CType(row("id_subcontratista"), String)
                ComboBox19.SelectedValue = id_subcontratista_li
                id_pedido_li = CType(row("id_pedido"), String)
                ComboBox23.SelectedValue = id_pedido_li
                If Not IsDBNull(row("factura")) Then
                    factura_li = CType(row("factura"), String)
                    ComboBox5.Text = factura_li
                End If
                id_articulo_albaran = CType(row("id_articulo"), Integer)
                ComboBox16.SelectedValue = id_articulo_albaran
                id_albaran_li = CType(row("id_albaran"), Integer)
                ComboBox3.SelectedValue = id_albaran_li
                ' A value of 1 selects RadioButton2; any other value, including 0, selects
                ' RadioButton1. A DBNull here is not guarded and the CType would fail.
                cargo_cliente_li = CType(row("cargo_cliente"), Integer)
                If cargo_cliente_li = 1 Then
                    RadioButton2.Checked = True
                Else
                    RadioButton1.Checked = True
                End If
                ' A null tipo becomes -1, which ends up in the checkbox name. For example,
                ' increment 7 with a null tipo looks for "7_ck_-1".
                tipo_li = CType(IIf(IsDBNull(row("tipo")), -1, row("tipo")), Integer)
                If Not IsDBNull(row("observaciones")) Then
                    observaciones_li = CType(row("observaciones"), String)
                    TextBox3.Text = observaciones_li
                End If
                ' Lines of position 5 store full date-times in f_inicio and f_fin. When cerrado is
                ' not 1, the end picker shows the current moment instead of a stored end.
                If id_posicion = 5 Then
                    cerrado_li = CType(row("cerrado"), Integer)
                    If cerrado_li = 1 Then
                        f_fin_li = CType(row("f_fin"), String)
                        CheckBox1.Checked = True
                    Else
                        ' Now.ToString and the CType below both use the current culture, so the
                        ' round trip through a string gives back the same moment to the second.
                        f_fin_li = Now.ToString
                        CheckBox1.Checked = False
                    End If
                    DateTimePicker4.Value = CType(f_fin_li, DateTime)
                    f_inicio_li = CType(row("f_inicio"), String)
                    DateTimePicker5.Value = CType(f_inicio_li, DateTime)
                Else
                    ' For other positions, f_inicio and f_fin hold dates and the time comes from
                    ' h_inicio and h_fin. The formatted date ends in "00:00:00", and Replace swaps
                    ' that for the hour text (e.g. "08:30:00") before parsing it back. If the
                    ' stored date already has a non-midnight time, nothing is replaced and that
                    ' time is kept.
                    h_inicio = row("h_inicio").ToString
                    DateTimePicker5.Value = CType(Format(CType(row("f_inicio"), DateTime), "yyyy-MM-dd HH:mm:ss").Replace("00:00:00", h_inicio), DateTime)

                    h_fin = row("h_fin").ToString
                    DateTimePicker4.Value = CType(Format(CType(row("f_fin"), DateTime), "yyyy-MM-dd HH:mm:ss").Replace("00:00:00", h_fin), DateTime)
                End If
                cantidad = CType(row("cantidad"), Decimal)
                TextBox4.Text = CType(cantidad, String)
                ' Null dimensions are shown as 0 rather than left blank. IIf evaluates both
                ' branches, which is harmless here because neither branch has side effects.
                cota_li = CType(IIf(IsDBNull(row("cota")), 0, row("cota")), Decimal)
                TextBox15.Text = CType(cota_li, String)
                alto_li = CType(IIf(IsDBNull(row("alto")), 0, row("alto")), Decimal)
                TextBox13.Text = CType(alto_li, String)
                largo_li = CType(IIf(IsDBNull(row("largo")), 0, row("largo")), Decimal)
                TextBox8.Text = CType(largo_li, String)
                ancho_li = CType(IIf(IsDBNull(row("ancho")), 0, row("ancho")), Decimal)
                TextBox14.Text = CType(ancho_li, String)
                ' Runs once the quantity and dimension boxes are filled and before the increment
                ' checkboxes are set. It receives the position now selected in ComboBox14.
                FormulasAlbaran(CInt(ComboBox14.SelectedValue))
                ' When row 0 has no increment, id_incremento_li keeps its default of 0, and the
                ' name matching below then looks for "0_ck_<tipo>".
                If Not IsDBNull(row("id_incremento")) Then id_incremento_li = CType(row("id_incremento"), Integer)
                If Not IsDBNull(row("cantidad_incremento")) Then cantidad_incremento_li = CType(row("cantidad_incremento"), Decimal)
                ' On row 0 every checkbox that does not match is unchecked, which clears whatever
                ' the previously viewed line had ticked.
                For Each control_ck As Control In Panel6.Controls
                    If TypeOf control_ck Is CheckBox Then
                        Dim boton_ck As CheckBox = control_ck
                        If boton_ck.Name = id_incremento_li & "_ck_" & tipo_li Then
                            boton_ck.Checked = True
                            ' A second pass over the same panel finds the quantity box that shares
                            ' the increment's id, then fills it and makes it visible.
                            For Each control_tk As Control In Panel6.Controls
                                If TypeOf control_tk Is TextBox Then

                                    Dim boton_tk As TextBox = control_tk
                                    If boton_tk.Name = id_incremento_li & "_tk_cantidad" Then
                                        boton_tk.Text = CType(cantidad_incremento_li, String)
                                        boton_tk.Visible = True
                                    End If
                                End If
                            Next
                        Else
                            boton_ck.Checked = False
                        End If
                    End If
                Next
            Else
                ' Later rows are read with no DBNull check, unlike row 0. They only ever tick
                ' checkboxes and never untick them, so one line can leave several increments
                ' checked.
                id_incremento_li = CType(row("id_incremento"), Integer)
                cantidad_incremento_li = CType(row("cantidad_incremento"), Decimal)
                For Each control_ck As Control In Panel6.Controls
                    If TypeOf control_ck Is CheckBox Then
                        Dim boton_ck As CheckBox = control_ck
                        If boton_ck.Name = id_incremento_li & "_ck_" & tipo_li Then
                            boton_ck.Checked = True
                            For Each control_tk As Control In Panel6.Controls
                                If TypeOf control_tk Is TextBox Then
                                    Dim boton_tk As TextBox = control_tk
                                    If boton_tk.Name = id_incremento_li & "_tk_cantidad" Then
                                        boton_tk.Visible = True
                                        boton_tk.Text = CType(cantidad_incremento_li, String)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Next

        ' Runs once after all rows are applied, so it sees every ticked increment and its
        ' quantity.
        calculo_valor_incremento(CType(ComboBox14.SelectedValue, Integer))
    End Sub
    ''' <summary>
    ''' Cell 0 of the grid row is taken as the line id and cell 3 as the albarán id. Both are stored
    ''' in form fields before the line is loaded.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        id_articulo_albaran_seleccionado = CType(DataGridView1.Rows(e.RowIndex).Cells(0).Value, Integer)
        id_albaran_seleccionado = CType(DataGridView1.Rows(e.RowIndex).Cells(3).Value, Integer)
        VerLineaAlbaran(id_articulo_albaran_seleccionado)

    End Sub
    ''' <summary>
    ''' CargarOT toggles between 0 and 1; state 1 is labelled "Sin Cargo a OT" and shown in coral.
    ''' Any other stored value matches neither branch, so the click changes nothing.
    ''' </summary>
    Private Sub Cargar_OT(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button23.Click
        If CargarOT = 0 Then
            sender.Text = "Sin Cargo a OT"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            CargarOT = 1
        ElseIf CargarOT = 1 Then
            sender.Text = "Con Cargo a OT"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            CargarOT = 0
        End If
    End Sub
    ''' <summary>
    ''' Each filtrar_* handler of this shape flips its fijar_* field between 0 and 1, with green
    ''' marking 1. A value outside 0 and 1 leaves the button unchanged.
    ''' </summary>
    Private Sub filtrar_posicion(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button17.Click
        If fijar_posicion = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_posicion = 1
        ElseIf fijar_posicion = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_posicion = 0
        End If
    End Sub
    ''' <summary>
    ''' Same two-state toggle, for fijar_subcontratista.
    ''' </summary>
    Private Sub filtrar_subcontratista(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button4.Click
        If fijar_subcontratista = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_subcontratista = 1
        ElseIf fijar_subcontratista = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_subcontratista = 0
        End If
    End Sub
    ''' <summary>
    ''' Same two-state toggle, for fijar_pedido.
    ''' </summary>
    Private Sub filtrar_pedido(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button3.Click
        If fijar_pedido = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_pedido = 1
        ElseIf fijar_pedido = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_pedido = 0
        End If
    End Sub
    ''' <summary>
    ''' Same two-state toggle, for fijar_factura.
    ''' </summary>
    Private Sub filtrar_factura(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button30.Click
        If fijar_factura = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_factura = 1
        ElseIf fijar_factura = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_factura = 0
        End If
    End Sub
    ''' <summary>
    ''' Same two-state toggle, for fijar_albaran.
    ''' </summary>
    Private Sub filtrar_albaran(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button22.Click
        If fijar_albaran = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_albaran = 1
        ElseIf fijar_albaran = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_albaran = 0
        End If
    End Sub
    ''' <summary>
    ''' Same two-state toggle, for fijar_articulo.
    ''' </summary>
    Private Sub filtrar_articulo(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button5.Click
        If fijar_articulo = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_articulo = 1
        ElseIf fijar_articulo = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_articulo = 0
        End If
    End Sub
    ''' <summary>
    ''' Same two-state toggle, for fijar_periodo.
    ''' </summary>
    Private Sub filtrar_periodo(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button16.Click
        If fijar_periodo = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_periodo = 1
        ElseIf fijar_periodo = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_periodo = 0
        End If
    End Sub
    ''' <summary>
    ''' Same two-state toggle, for fijar_not.
    ''' </summary>
    Private Sub filtrar_not(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button18.Click
        If fijar_not = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_not = 1
        ElseIf fijar_not = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_not = 0
        End If
    End Sub
    ''' <summary>
    ''' Three-state cycle 0 → 1 → 2 → 0. 1 means "Con Cargo a Cliente" (green), 2 means "Sin Cargo a
    ''' Cliente" (coral), and 0 is the neutral "Cargo a Cliente".
    ''' </summary>
    Private Sub filtrar_cargo_cliente(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button29.Click
        If fijar_cargo_cliente = 0 Then
            sender.Text = "Con Cargo a Cliente"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_cargo_cliente = 1
        ElseIf fijar_cargo_cliente = 1 Then
            sender.Text = "Sin Cargo a Cliente"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            fijar_cargo_cliente = 2
        ElseIf fijar_cargo_cliente = 2 Then
            sender.Text = "Cargo a Cliente"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_cargo_cliente = 0
        End If
    End Sub
    ''' <summary>
    ''' Same three-state cycle for fijar_abierto_cerrado: 1 Abierto, 2 Cerrado, 0 both.
    ''' </summary>
    Private Sub filtrar_abiert_cerrado(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button9.Click
        If fijar_abierto_cerrado = 0 Then
            sender.Text = "Abierto"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_abierto_cerrado = 1
        ElseIf fijar_abierto_cerrado = 1 Then
            sender.Text = "Cerrado"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            fijar_abierto_cerrado = 2
        ElseIf fijar_abierto_cerrado = 2 Then
            sender.Text = "Abierto/Cerrado"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_abierto_cerrado = 0
        End If
    End Sub
    ''' <summary>
    ''' Same three-state cycle for fijar_facturado_nofact: 1 Facturado, 2 No Facturado, 0 both.
    ''' </summary>
    Private Sub filtrar_facturado_nofact(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button20.Click
        If fijar_facturado_nofact = 0 Then
            sender.Text = "Facturado"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_facturado_nofact = 1
        ElseIf fijar_facturado_nofact = 1 Then
            sender.Text = "No Facturado"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            fijar_facturado_nofact = 2
        ElseIf fijar_facturado_nofact = 2 Then
            sender.Text = "Facturado/No fact."
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_facturado_nofact = 0
        End If
    End Sub
    ''' <summary>
    ''' The line-action button and accionesLineaAlbaran are reset before this button advances, so
    ''' choosing an albarán action always cancels a pending line action. The cycle runs 0 → 1 modify
    ''' → 2 invoice → 3 delete → 0.
    ''' </summary>
    Private Sub Acciones_albaran(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button31.Click
        Button32.Text = "Acciones Línea"
        Button32.BackColor = SystemColors.Control
        Button32.ForeColor = SystemColors.ControlText
        accionesLineaAlbaran = 0
        If accionesAlbaran = 0 Then
            sender.Text = "Modificar Albarán"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            accionesAlbaran = 1
        ElseIf accionesAlbaran = 1 Then
            sender.Text = "Facturar Albarán"
            sender.BackColor = Color.PaleTurquoise
            sender.ForeColor = SystemColors.ControlText
            accionesAlbaran = 2
        ElseIf accionesAlbaran = 2 Then
            sender.Text = "Eliminar Albarán"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            accionesAlbaran = 3
        ElseIf accionesAlbaran = 3 Then
            sender.Text = "Acciones Albarán"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            accionesAlbaran = 0
        End If

    End Sub
    ''' <summary>
    ''' The mirror of Acciones_albaran: it resets Button31 and accionesAlbaran first, then cycles 0
    ''' → 1 modify → 2 delete → 0.
    ''' </summary>
    Private Sub Acciones_linea_albaran(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button32.Click
        Button31.Text = "Acciones Albarán"
        Button31.BackColor = SystemColors.Control
        Button31.ForeColor = SystemColors.ControlText
        accionesAlbaran = 0
        If accionesLineaAlbaran = 0 Then
            sender.Text = "Modificar Línea"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            accionesLineaAlbaran = 1
        ElseIf accionesLineaAlbaran = 1 Then
            sender.Text = "Eliminar Línea"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            accionesLineaAlbaran = 2
        ElseIf accionesLineaAlbaran = 2 Then
            sender.Text = "Acciones Línea"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            accionesLineaAlbaran = 0
        End If
    End Sub
    ''' <summary>
    ''' Agrupaciones cycles through seven states, 0 through 6. 1 to 6 group by position,
    ''' subcontratista, pedido, factura, albarán and artículo in that order, each with its own
    ''' colour, and 6 wraps back to 0. A value above 6 matches no branch and the click does nothing.
    ''' </summary>
    Private Sub Agrupar(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Button28.Click
        If Agrupaciones = 0 Then
            sender.Text = "Agrupar por Posición"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            Agrupaciones = 1
        ElseIf Agrupaciones = 1 Then
            sender.Text = "Agrupar por Subcontratista"
            sender.BackColor = Color.PaleTurquoise
            sender.ForeColor = SystemColors.ControlText
            Agrupaciones = 2
        ElseIf Agrupaciones = 2 Then
            sender.Text = "Agrupar por Pedido"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            Agrupaciones = 3
        ElseIf Agrupaciones = 3 Then
            sender.Text = "Agrupar por Factura"
            sender.BackColor = Color.PaleGoldenrod
            sender.ForeColor = SystemColors.ControlText
            Agrupaciones = 4
        ElseIf Agrupaciones = 4 Then
            sender.Text = "Agrupar por Albarán"
            sender.BackColor = Color.PaleVioletRed
            sender.ForeColor = SystemColors.ControlText
            Agrupaciones = 5
        ElseIf Agrupaciones = 5 Then
            sender.Text = "Agrupar por artículo"
            sender.BackColor = Color.Pink
            sender.ForeColor = SystemColors.ControlText
            Agrupaciones = 6
        ElseIf Agrupaciones = 6 Then
            sender.Text = "Agrupar"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            Agrupaciones = 0
        End If
    End Sub
End Class
