' Lists subcontractor delivery-note lines in DataGridView1 and applies edits or deletions to the
' selected delivery note or line. Button27 sends the current filter flags and combo and picker
' values to Consultas_Subcontratas_Mantenimiento, binds the result, lays out the columns and
' refreshes the totals boxes beneath the grid. Button33 reads the edit controls and the selected
' ids from the form fields id_albaran_seleccionado and id_articulo_albaran_seleccionado, then runs
' the action picked in accionesAlbaran and accionesLineaAlbaran. It ends by clicking Button27 so
' the grid and totals show the change. Button26 prints a summary through Exportar, and the grid's
' scroll handler keeps Panel2 aligned with the grid.
Partial Public Class Subcontratas_Mantenimiento
    Inherits Form

    ''' <summary>
    ''' Rebuilds the grid from the current filter, so it works both as the filter button and as the
    ''' refresh that Button33 runs at its end.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Dim carga_mov As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        ' Both dates are sent as yyyy-MM-dd text, so the period filter does not depend on the
        ' user's culture. The returned value is kept in filtro_grid as well as bound below.
        filtro_grid = carga_mov.GetFiltroLineaAlbaran(fijar_posicion, fijar_subcontratista, fijar_pedido, fijar_factura,
                                                      fijar_albaran, fijar_not, fijar_articulo, fijar_periodo,
                                                      fijar_cargo_cliente, fijar_abierto_cerrado, fijar_facturado_nofact,
                                                      Agrupaciones, ComboBox14.SelectedValue, ComboBox19.SelectedValue,
                                                      ComboBox23.SelectedValue, ComboBox5.Text, ComboBox3.SelectedValue,
                                                      CargarOT, ComboBox4.SelectedValue, ComboBox16.SelectedValue,
                                                      DateTimePicker6.Value.ToString("yyyy-MM-dd"),
                                                      DateTimePicker7.Value.ToString("yyyy-MM-dd"))

        ' The BindingSource wraps the result so the grid columns are generated from its fields,
        ' and the name lookups below rely on that.
        Dim fs As New BindingSource With {.DataSource = filtro_grid}
        DataGridView1.DataSource = fs

        'Ocultamos los campos que no quiero ver
        DataGridView1.Columns("id_articulo_albaran").Visible = False
        ' Each lookup by name expects the column in the filter result. If a name is missing,
        ' Columns(name) returns Nothing and setting a property on it throws.
        DataGridView1.Columns("id_not").Visible = False
        DataGridView1.Columns("not_nueva").Visible = True
        DataGridView1.Columns("id_albaran").Visible = False
        DataGridView1.Columns("albaran").Visible = True
        DataGridView1.Columns("id_articulo").Visible = False
        DataGridView1.Columns("articulo").Visible = True
        DataGridView1.Columns("id_subcontratista").Visible = False
        DataGridView1.Columns("RazonSocial").Visible = True
        DataGridView1.Columns("id_posicion").Visible = False
        DataGridView1.Columns("posicion").Visible = True
        DataGridView1.Columns("pedido").Visible = True
        DataGridView1.Columns("factura").Visible = True
        DataGridView1.Columns("fecha").Visible = True
        DataGridView1.Columns("f_inicio").Visible = True
        DataGridView1.Columns("f_fin").Visible = True
        DataGridView1.Columns("h_inicio").Visible = True
        DataGridView1.Columns("h_fin").Visible = True
        DataGridView1.Columns("cargo_cliente").Visible = True
        DataGridView1.Columns("observaciones").Visible = True
        DataGridView1.Columns("cota").Visible = True
        DataGridView1.Columns("alto").Visible = True
        DataGridView1.Columns("largo").Visible = True
        DataGridView1.Columns("ancho").Visible = True
        DataGridView1.Columns("cerrado").Visible = True
        DataGridView1.Columns("cantidad").Visible = True
        DataGridView1.Columns("precio").Visible = True
        DataGridView1.Columns("cantidad_ad").Visible = True
        DataGridView1.Columns("precio_ad").Visible = True
        DataGridView1.Columns("cantidad_incr").Visible = True
        DataGridView1.Columns("precio_incr").Visible = True
        DataGridView1.Columns("total").Visible = True
        DataGridView1.Columns("total_ad").Visible = True
        DataGridView1.Columns("total_incr").Visible = True

        'Ancho de las columnas
        DataGridView1.Columns("id_articulo_albaran").Width = 70
        DataGridView1.Columns("id_not").Width = 70
        DataGridView1.Columns("not_nueva").Width = 70
        DataGridView1.Columns("id_albaran").Width = 70
        DataGridView1.Columns("albaran").Width = 50
        DataGridView1.Columns("id_articulo").Width = 70
        DataGridView1.Columns("articulo").Width = 200
        DataGridView1.Columns("id_subcontratista").Width = 70
        DataGridView1.Columns("RazonSocial").Width = 200
        DataGridView1.Columns("id_posicion").Width = 70
        DataGridView1.Columns("posicion").Width = 120
        DataGridView1.Columns("pedido").Width = 120
        DataGridView1.Columns("factura").Width = 120
        DataGridView1.Columns("fecha").Width = 70
        DataGridView1.Columns("f_inicio").Width = 70
        DataGridView1.Columns("f_fin").Width = 70
        DataGridView1.Columns("h_inicio").Width = 70
        DataGridView1.Columns("h_fin").Width = 70
        DataGridView1.Columns("cargo_cliente").Width = 75
        DataGridView1.Columns("observaciones").Width = 250
        DataGridView1.Columns("cota").Width = 50
        DataGridView1.Columns("alto").Width = 50
        DataGridView1.Columns("largo").Width = 50
        DataGridView1.Columns("ancho").Width = 50
        DataGridView1.Columns("cerrado").Width = 70
        DataGridView1.Columns("cantidad").Width = 70
        DataGridView1.Columns("precio").Width = 50
        DataGridView1.Columns("cantidad_ad").Width = 70
        DataGridView1.Columns("precio_ad").Width = 50
        DataGridView1.Columns("cantidad_incr").Width = 70
        DataGridView1.Columns("precio_incr").Width = 50
        DataGridView1.Columns("total").Width = 70
        DataGridView1.Columns("total_ad").Width = 70
        DataGridView1.Columns("total_incr").Width = 70

        ' Formateamos las columnas
        DataGridView1.Columns("cantidad").DefaultCellStyle.Format = "N2"
        ' C2 and N2 use the current culture, so the currency symbol and separators follow the
        ' machine's regional settings.
        DataGridView1.Columns("precio").DefaultCellStyle.Format = "C2"
        DataGridView1.Columns("cantidad_ad").DefaultCellStyle.Format = "N2"
        DataGridView1.Columns("precio_ad").DefaultCellStyle.Format = "C2"
        DataGridView1.Columns("cantidad_incr").DefaultCellStyle.Format = "N2"
        DataGridView1.Columns("precio_incr").DefaultCellStyle.Format = "C2"
        DataGridView1.Columns("total").DefaultCellStyle.Format = "C2"
        DataGridView1.Columns("total_ad").DefaultCellStyle.Format = "C2"
        DataGridView1.Columns("total_incr").DefaultCellStyle.Format = "C2"

        ' Runs after the binding and formatting so the totals read the rows that were just loaded.
        totales_datagridview1()
    End Sub

    ''' <summary>
    ''' A new delivery-note date becomes the default start and end of the line, and both pickers can
    ''' still be changed afterward.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        DateTimePicker4.Value = DateTimePicker2.Value
        DateTimePicker5.Value = DateTimePicker2.Value
    End Sub

    ''' <summary>
    ''' Collects every edit field before any database call. Actions are chosen by the form state in
    ''' accionesAlbaran and accionesLineaAlbaran, so one click can change both the delivery note and
    ''' one of its lines.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click

        Dim result As Integer
        Dim result2 As Integer

        Dim id_albaran As Integer = id_albaran_seleccionado
        Dim id_articulo_albaran As Integer = id_articulo_albaran_seleccionado
        Dim id_subcontratista As Integer = ComboBox14.SelectedValue
        Dim desc_subcontratista As String = ComboBox5.Text
        Dim arti_desc As String = ComboBox19.SelectedValue
        ' Start and end each give a date and a time, from the same picker, in separate strings.
        Dim fecha_albaran As String = DateTimePicker2.Value.ToString("yyyy-MM-dd")
        Dim id_auto As String = ComboBox3.Text
        Dim desc_pedido As String = ComboBox23.SelectedValue
        Dim id_posicion As Integer = ComboBox4.SelectedValue
        Dim cargo_cliente_nuevo As Integer = ComboBox16.SelectedValue
        Dim fecha_fin As String = DateTimePicker5.Value.ToString("yyyy-MM-dd")
        Dim fecha_inicio As String = DateTimePicker4.Value.ToString("yyyy-MM-dd")
        Dim hora_fin As String = DateTimePicker5.Value.ToString("HH:mm:ss")
        Dim hora_inicio As String = DateTimePicker4.Value.ToString("HH:mm:ss")
        ' Checking RadioButton1 stores 0 in cerrado, and any other state stores 1.
        Dim cerrado As Integer = If(RadioButton1.Checked, 0, 1)
        ' An empty description is sent as "x" and is never sent empty.
        Dim desc_articulo As String = If(TextBox3.Text = "", "x", TextBox3.Text)
        Dim cota As Decimal = Decimal.Parse(0)
        If (TextBox15.Text = "") Then
        Else
            ' Each measurement stays 0 when its box is empty. A dot is turned into a comma before
            ' parsing, so "2.5" becomes "2,5", which a culture that uses a comma decimal separator
            ' reads as 2.5.
            cota = Decimal.Parse(TextBox15.Text.Replace(".", ","))
        End If
        Dim largo As Decimal = Decimal.Parse(0)
        If (TextBox13.Text = "") Then
        Else
            largo = Decimal.Parse(TextBox13.Text.Replace(".", ","))
        End If
        Dim ancho As Decimal = Decimal.Parse(0)
        If (TextBox8.Text = "") Then
        Else
            ancho = Decimal.Parse(TextBox8.Text.Replace(".", ","))
        End If
        Dim alto As Decimal = Decimal.Parse(0)
        If (TextBox14.Text = "") Then
        Else
            alto = Decimal.Parse(TextBox14.Text.Replace(".", ","))
        End If
        ' h_m is 1 for every subcontractor except id 5, where CheckBox1 decides between 1 and 0.
        Dim h_m As Integer = 1
        If (id_subcontratista = 5) Then
            If (CheckBox1.Checked = True) Then
                h_m = 1
            Else
                h_m = 0
            End If
        End If
        Dim coste_unidad As Integer
        ' An empty unit-cost combo sends -1 instead of a selected value.
        If (ComboBox2.Text = "") Then
            coste_unidad = -1
        Else
            coste_unidad = ComboBox2.SelectedValue
        End If
        Dim precio_unidad As Decimal = Decimal.Parse(0)
        If (TextBox4.Text = "") Then
        Else
            precio_unidad = Decimal.Parse(TextBox4.Text.Replace(".", ","))
        End If

        ' Each entry is the increment id and its quantity joined by "#", for example "12#3.46",
        ' with the decimal written in the current culture.
        Dim incr As New ArrayList()

        'Datos Incrementos
        Dim idIncr As Integer
        Dim canti As Decimal

        '********** Recorremos los checks del panel **********
        For Each c As Control In Panel6.Controls
            'Miramos todos los checks
            If TypeOf c Is CheckBox Then
                Dim ch As CheckBox = CType(c, CheckBox)

                'Si el check está activado
                If ch.Checked = True Then

                    ' Takes the id from the part of the check box name before the first
                    ' underscore, so a box named "12_x" gives 12. A name without a numeric prefix
                    ' makes the conversion throw.
                    idIncr = CType(ch.Name.Split("_")(0), Integer)
                    '********** Recorremos los textbox **********
                    For Each t As Control In Panel6.Controls
                        If TypeOf t Is TextBox Then
                            Dim txt As TextBox = CType(t, TextBox)

                            If (txt.Name = idIncr & "_tk_cantidad") Then
                                canti = Math.Round(Decimal.Parse(txt.Text.Replace(".", ",")), 2)
                                incr.Add(idIncr & "#" & canti)
                            End If
                        End If
                    Next
                End If
            End If
        Next

        Dim alb1 As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)

        ' Delivery-note actions run only when one is selected: 1 updates it, 2 marks the selected
        ' rows as invoiced, and 3 deletes it. The "#" and -1 arguments fill parameters that the
        ' chosen action does not pass.
        If (id_albaran > 0) Then
            If (accionesAlbaran = 1) Then
                result = alb1.GetAccionesAlbaran("UPDATE", id_albaran, id_auto, arti_desc, id_subcontratista, fecha_albaran, "#")
                MsgBox("Albarán Modificado")
            ElseIf (accionesAlbaran = 2) Then

                For Each fila As DataGridViewRow In DataGridView1.SelectedRows

                    ' Takes the id from cell index 3 of each selected row, which depends on the
                    ' column order of the filter result. A DBNull there becomes 0, and the last
                    ' row sets id_albaran.
                    id_albaran = IIf(IsDBNull(fila.Cells(3).Value), 0, fila.Cells(3).Value)
                    result = alb1.GetAccionesAlbaran("UPDATE", id_albaran, "#", "#", -1, "#", desc_subcontratista)
                Next
                MsgBox("Albarán Facturado")
            ElseIf (accionesAlbaran = 3) Then
                result = alb1.GetAccionesAlbaran("DELETE", id_albaran, "#", "#", -1, "#", "#")
                MsgBox("Albarán Eliminado")
            End If
        End If

        ' Line actions use the value of ComboBox3, while the delivery-note update above sent
        ' ComboBox3's text.
        If (id_articulo_albaran > 0) Then
            id_albaran = ComboBox3.SelectedValue
            If (accionesLineaAlbaran = 1) Then
                result2 = alb1.GetAccionesLineaAlbaran("UPDATE", id_articulo_albaran, id_posicion, id_albaran, cargo_cliente_nuevo, fecha_fin, fecha_inicio, hora_fin, hora_inicio, cerrado, desc_articulo, cota, largo, ancho, alto, h_m, coste_unidad, precio_unidad, incr)
                ' The id returned by the update replaces the selected line id, so later actions
                ' apply to that returned id.
                id_articulo_albaran_seleccionado = result2
                MsgBox("Línea Modificada")
            ElseIf (accionesLineaAlbaran = 2) Then
                ' A delete still passes the increments list, but every other field is a "#" or -1
                ' filler.
                result2 = alb1.GetAccionesLineaAlbaran("DELETE", id_articulo_albaran, -1, -1, -1, "#", "#", "#", "#", -1, "#", -1, -1, -1, -1, -1, -1, -1, incr)
                MsgBox("Línea Eliminada")
            End If
        End If

        ' Clears the increment and cost inputs, then reloads the grid so it reflects what was
        ' saved.
        resetar_incrementos()
        resetear_coste_albaran()
        Button27.PerformClick()
    End Sub

    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        ' The case and client ids go to Exportar as strings.
        Dim import_fact As New Exportar(CStr(id_asunto_), _auth_id, CStr(id_cliente_))
        import_fact.imprimirFiltroResumenSubcontratas()
    End Sub

    Private Sub dtg_scrollV(sender As DataGridView, e As ScrollEventArgs) Handles DataGridView1.Scroll
        ' The single-integer Point constructor takes X from the low 16 bits, so an offset of 300
        ' gives (300, 0) and only horizontal scrolling is mirrored.
        Panel2.AutoScrollPosition = New System.Drawing.Point(DataGridView1.HorizontalScrollingOffset)
    End Sub


    '---TOTALES DATAGRIDVIEW1 INFERIOR---
    Private Sub totales_datagridview1()
        ' Totals are summed by cell position, so they depend on the column order of the filter
        ' result. A DBNull cell counts as 0, so two rows holding 2.5 and DBNull in cell 25 give
        ' 2.5.
        Dim totalq As Decimal = 0
        Dim totality As Decimal = 0
        Dim totalht As Decimal = 0
        Dim totaliq As Decimal = 0
        Dim totalad As Decimal = 0
        Dim totalht_incr As Decimal = 0

        For Each i In DataGridView1.Rows
            totalq += IIf(IsDBNull(i.cells(25).value), 0, i.cells(25).value)
            totality += IIf(IsDBNull(i.cells(27).value), 0, i.cells(27).value)
            totalht += IIf(IsDBNull(i.cells(29).value), 0, i.cells(29).value)
            totaliq += IIf(IsDBNull(i.cells(31).value), 0, i.cells(31).value)
            totalad += IIf(IsDBNull(i.cells(32).value), 0, i.cells(32).value)
            totalht_incr += IIf(IsDBNull(i.cells(33).value), 0, i.cells(33).value)
        Next

        ' "N" writes the totals with two decimals in the current culture, and the last three boxes
        ' also get a euro sign.
        TextBox46.Text = Format(Decimal.Parse(totalq), "N")
        TextBox48.Text = Format(Decimal.Parse(totality), "N")
        TextBox49.Text = Format(Decimal.Parse(totalht), "N")
        TextBox51.Text = Format(Decimal.Parse(totaliq), "N") & " €"
        TextBox53.Text = Format(Decimal.Parse(totalad), "N") & " €"
        TextBox54.Text = Format(Decimal.Parse(totalht_incr), "N") & " €"

    End Sub

End Class
