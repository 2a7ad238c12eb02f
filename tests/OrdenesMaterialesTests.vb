Imports Xunit

''' <summary>
''' Fabrication orders (OrdenFabricacionIsometrico, with CompararDatosUnion in its right panel) and
''' material control (ControlMateriales), opened from the start form as a user does it, on the
''' isometric ISO-OF-901, its joints OF1-OF7 and the material list LISTA-OF-901 of db/seed.sql.
''' </summary>
Public Class OrdenesMaterialesTests

    ''' <summary>
    ''' Looks a control up by name through AccesoTests.Control and returns it as a plain Control;
    ''' each caller casts it to the type it needs, so a wrong name or type fails at that cast.
    ''' </summary>
    Private Shared Function C(f As Form, nombre As String) As Control
        Return AccesoTests.Control(f, nombre)
    End Function

    Private Shared Sub Clic(f As Form, nombre As String)
        ' PerformClick raises the button's Click handlers in the same way a user click does.
        CType(C(f, nombre), Button).PerformClick()
    End Sub

    ' Clicks and answers Yes to every message box and dialog; returns the messages.
    Private Shared Function ClicSi(f As Form, nombre As String) As List(Of String)
        Return Contestando(Sub() Clic(f, nombre), Sub(d) Responder(d, DialogResult.Yes))
    End Function

    ''' <summary>
    ''' Passes no responder to Contestando, unlike ClicSi; the tests use this to collect the
    ''' messages that a click shows.
    ''' </summary>
    Private Shared Function Mensajes(f As Form, nombre As String) As List(Of String)
        Return Contestando(Sub() Clic(f, nombre))
    End Function

    ''' <summary>
    ''' Takes any action instead of a button name, so a reflected cell click or key press can be
    ''' checked for the messages it shows.
    ''' </summary>
    Private Shared Function Mensajes(f As Form, clic As Action) As List(Of String)
        Return Contestando(clic)
    End Function

    Private Shared Function ClicSi(f As Form, clic As Action) As List(Of String)
        Return Contestando(clic, Sub(d) Responder(d, DialogResult.Yes))
    End Function

    Private Shared Function Rejilla(f As Form, nombre As String) As DataGridView
        Return CType(C(f, nombre), DataGridView)
    End Function

    ''' <summary>
    ''' Compares the text of each cell, so a number such as 902 matches a cell holding 902 or "902";
    ''' it returns the first match, and First throws InvalidOperationException when no row has that
    ''' value.
    ''' </summary>
    Private Shared Function Fila(g As DataGridView, campo As String, valor As Object) As DataGridViewRow
        Dim i = Columna(g, campo)
        Return g.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(i).Value.ToString() = CStr(valor))
    End Function

    ' The grids the window draws at run time name their columns only by the data they show.
    Private Shared Function Columna(g As DataGridView, nombre As String) As Integer
        ' Matches either the column's Name or its DataPropertyName and returns the index of the
        ' first match.
        Return g.Columns.Cast(Of DataGridViewColumn)().First(Function(k) k.Name = nombre OrElse k.DataPropertyName = nombre).Index
    End Function

    Private Shared Sub Elegir(g As DataGridView, ParamArray filas() As DataGridViewRow)
        ' ClearSelection runs first so that only the given rows end up selected; with no rows
        ' passed, the grid is left with nothing selected.
        g.ClearSelection()
        For Each r In filas
            r.Selected = True
        Next
    End Sub

    ' The grid's CellClick, as a click on that cell raises it.
    Private Shared Sub ClicCelda(g As DataGridView, columna As Integer, fila As Integer)
        ' OnCellClick is protected, so it is reached through reflection; this runs the window's
        ' CellClick handlers without needing the cell on screen or a mouse.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(g, {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    Private Shared Function Valor(sql As String) As String
        ' The If operator turns a Nothing result into "", and DBNull.ToString() also gives "", so
        ' the tests compare both a missing row and an SQL NULL with "".
        Return If(AccesoTests.Escalar(sql), "").ToString()
    End Function

    ' ---------- Órdenes de fabricación ----------

    Private Shared Function Ordenes() As OrdenFabricacionIsometrico
        Return VentanasTests.Abrir(Of OrdenFabricacionIsometrico)("Button5")
    End Function

    ' The joints of ISO-OF-901 in the grid the window draws.
    Private Shared Function Uniones(v As Form) As DataGridView
        CType(C(v, "ComboBox1"), ComboBox).SelectedValue = 901
        Return Rejilla(v, "dtg_orden_fabricacion")
    End Function

    Private Shared Sub Fecha(v As Form)
        ' Sets a fixed day on DateTimePicker1; the crew tests call this before they choose any
        ' employee.
        CType(C(v, "DateTimePicker1"), DateTimePicker).Value = New Date(2026, 3, 2)
    End Sub

    Private Shared Sub Elegir_empleado(v As Form, combo As String, boton As String, empleado As Integer)
        ' Setting SelectedValue runs the combo's change handlers, and only then is the button
        ' clicked that takes the selection, so the button reads the new employee.
        CType(C(v, combo), ComboBox).SelectedValue = empleado
        Clic(v, boton)
    End Sub

    <Fact>
    Public Sub Despiece_del_asunto_por_lista_y_estado()
        Dim v = Ordenes()
        Dim g = Rejilla(v, "DataGridView1")
        ' The project filter, on at Load, leaves out the list of project 2.
        Assert.DoesNotContain(g.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("id_elementos_lista").Value.ToString() = "904")
        ' Button5 of the orders window lifts the project filter, so row 904 shows up again.
        Clic(v, "Button5")
        Assert.Contains(g.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("id_elementos_lista").Value.ToString() = "904")
        CType(C(v, "ComboBox5"), ComboBox).SelectedValue = 901
        ' Button4 filters by the list chosen in ComboBox5; after it every row's Material starts
        ' with TUB-901, and row 903 shows as ASIGNADO.
        Clic(v, "Button4")
        Assert.All(g.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.StartsWith("TUB-901", r.Cells("Material").Value.ToString()))
        Assert.Equal("ASIGNADO", Fila(g, "id_despiece", 903).Cells("estado").Value)
        ' Button6 keeps only DISPONIBLE rows, so the assigned row 903 disappears from the grid.
        Clic(v, "Button6")
        Assert.All(g.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal("DISPONIBLE", r.Cells("estado").Value))
        Assert.DoesNotContain(g.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("id_despiece").Value.ToString() = "903")
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Corta_piezas_iguales_de_una_barra()
        Dim v = Ordenes()
        Dim g = Rejilla(v, "DataGridView1")
        ' Button112 switches to equal pieces, where TextBox70 holds the count and TextBox71 the
        ' length; a length with no count is refused, and the count query shows that nothing was
        ' written.
        Elegir(g, Fila(g, "id_despiece", 902))
        Clic(v, "Button112")
        C(v, "TextBox71").Text = "1500"
        Assert.Equal({"Introduzca cantidad y medidas"}, Mensajes(v, "Button111"))
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM gstpr_prod_list_despiece WHERE origen = 902"))
        C(v, "TextBox70").Text = "3"
        Clic(v, "Button111")
        ' Three pieces of 1500 and the 1500 offcut take the place of the bar.
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM gstpr_prod_list_despiece WHERE origen = 902 AND cantidad = 3 AND largo = 1500"))
        ' With the three bars left whole, the rows add up to the four bars cut.
        Assert.Equal("24000", Valor("SELECT ROUND(SUM(cantidad * largo)) FROM gstpr_prod_list_despiece WHERE origen = 902"))
        ' pasa_a_despiece = 1 marks the original row as replaced by its pieces, and the grid then
        ' shows the new rows that have origen 902.
        Assert.Equal("1", Valor("SELECT pasa_a_despiece FROM gstpr_prod_list_despiece WHERE id_despiece = 902"))
        Assert.Contains(g.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("origen").Value.ToString() = "902")
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Corta_piezas_iguales_de_varias_barras()
        Dim v = Ordenes()
        Dim g = Rejilla(v, "DataGridView1")
        Elegir(g, Fila(g, "id_despiece", 901))
        Clic(v, "Button112")
        C(v, "TextBox70").Text = "10"
        C(v, "TextBox71").Text = "1400"
        Clic(v, "Button111")
        ' 10 pieces, 2 bars whole, the 400 offcuts of the 2 full bars and the 3200 offcut of the third.
        Dim filas = "SELECT GROUP_CONCAT(CONCAT(ROUND(cantidad), 'x', ROUND(largo)) ORDER BY largo) FROM gstpr_prod_list_despiece WHERE origen = 901"
        ' The rows are ordered by largo; they add up to 800 + 14000 + 3200 + 12000 = 30000, which
        ' is five 6000 bars.
        Assert.Equal("2x400,10x1400,1x3200,2x6000", Valor(filas))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Deshace_un_corte_a_medida()
        Dim v = Ordenes()
        Dim g = Rejilla(v, "DataGridView1")
        Elegir(g, Fila(g, "id_despiece", 901))
        ' Button113 cuts to a given length, so only TextBox71 is filled before Button111 is
        ' clicked.
        Clic(v, "Button113")
        C(v, "TextBox71").Text = "2500"
        Clic(v, "Button111")
        Assert.Equal("1", Valor("SELECT pasa_a_despiece FROM gstpr_prod_list_despiece WHERE id_despiece = 901"))
        ' The undo is started from one of the child rows that has origen 901, not from the
        ' original row.
        Elegir(g, Fila(g, "origen", 901))
        Assert.Equal({"Se restaura la pieza a su estado inicial"}, Mensajes(v, "Button32"))
        ' After the restore, row 901 has no pasa_a_despiece value, and no child row of 901 is left
        ' with an empty pasa_a_despiece.
        Assert.Equal("", Valor("SELECT pasa_a_despiece FROM gstpr_prod_list_despiece WHERE id_despiece = 901"))
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM gstpr_prod_list_despiece WHERE origen = 901 AND pasa_a_despiece IS NULL"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Cuadrilla_del_dia_en_orden_y_sin_repetir()
        Dim v = Ordenes()
        Fecha(v)
        ' Contestando is called with no responder; the second welder (ComboBox8 with Button13) is
        ' refused while no first welder is set.
        Assert.Equal({"Seleccione el soldador 1 antes"}, Contestando(Sub() Elegir_empleado(v, "ComboBox8", "Button13", 902)))
        Elegir_empleado(v, "ComboBox7", "Button16", 901)
        ' PaleGreen on a crew button shows that the slot has been taken.
        Assert.Equal(Drawing.Color.PaleGreen, C(v, "Button16").BackColor)
        ' The same employee cannot fill the second fitter slot (Button19), and the refused button
        ' keeps the default SystemColors.Control back colour.
        Assert.Equal({"Ambos tuberos no pueden ser el mismo, seleccione otro"}, Contestando(Sub() Elegir_empleado(v, "ComboBox7", "Button19", 901)))
        Assert.Equal(Drawing.SystemColors.Control, C(v, "Button19").BackColor)
        Elegir_empleado(v, "ComboBox7", "Button19", 1)
        Assert.Equal(Drawing.Color.PaleGreen, C(v, "Button19").BackColor)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Reserva_material_1_y_2_para_la_union()
        Dim v = Ordenes()
        Dim g = Rejilla(v, "DataGridView1")
        ' The placeholder {0} takes the column name; only active reservations, those with no
        ' fecha_quitar_asignacion, of joint 1 and user 1 are read.
        Dim reserva = "SELECT {0} FROM gstpr_prod_list_asignacionmateriales WHERE id_union = 1 AND fecha_quitar_asignacion IS NULL AND id_usuario = 1"
        ' The reservation buttons act on the current cell's row; row 903 is refused for lack of
        ' quantity.
        g.CurrentCell = Fila(g, "id_despiece", 903).Cells("Material")
        Assert.Equal({"Cantidad insuficiente o material no disponible"}, Mensajes(v, "Button34"))
        g.CurrentCell = Fila(g, "id_despiece", 901).Cells("Material")
        Clic(v, "Button34")
        ' CurrentCell is set again before Button35, so the second reservation also comes from row
        ' 901 whatever the first click did to the current cell.
        g.CurrentCell = Fila(g, "id_despiece", 901).Cells("Material")
        Clic(v, "Button35")
        Assert.Equal("901", Valor(String.Format(reserva, "id_material1")))
        Assert.Equal("901", Valor(String.Format(reserva, "id_material2")))
        Assert.Equal(Drawing.Color.PaleGreen, C(v, "Button35").BackColor)
        VentanasTests.Cerrar()
        ' After the window closes, the query finds no active reservation, so closing the window
        ' releases it.
        Assert.Equal("", Valor(String.Format(reserva, "id_material1")))
    End Sub

    <Fact>
    Public Sub Uniones_por_isometrico_y_por_spool()
        Dim v = Ordenes()
        ' The lambda reads the grid again on each call, because changing the spool combo reloads
        ' the rows.
        Dim codigos = Function() Rejilla(v, "dtg_orden_fabricacion").Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(Columna(Rejilla(v, "dtg_orden_fabricacion"), "cod_union")).Value.ToString()).ToList()
        Uniones(v)
        ' xUnit's Subset checks that every code in the grid is one of OF1 to OF7.
        Assert.Subset(codigos().ToHashSet(), {"OF1", "OF2", "OF3", "OF4", "OF5", "OF6", "OF7"}.ToHashSet())
        ' Filtering by spool 902 leaves only joint OF7.
        CType(C(v, "ComboBox2"), ComboBox).SelectedValue = 902
        Assert.Equal({"OF7"}, codigos())
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Compara_la_union_y_guarda_lo_elegido()
        Dim v = Ordenes()
        Fecha(v)
        ' A first fitter and a first welder (employee 902) are chosen, so the joint's stored data
        ' differs from the crew of the day.
        Elegir_empleado(v, "ComboBox7", "Button16", 902)
        Elegir_empleado(v, "ComboBox8", "Button17", 902)
        Dim g = Uniones(v)
        ' A click on column 0 opens CompararDatosUnion as a child control of the orders window,
        ' which is why it is found through C on v.
        ClicCelda(g, 0, Fila(g, "cod_union", "OF1").Index)
        Dim cdu = CType(C(v, "CompararDatosUnion"), Form)
        Assert.Equal("OF1", C(cdu, "TextBox2").Text)
        Assert.Equal("ISO-OF-901", C(cdu, "TextBox35").Text)
        Assert.Equal("Gil Arco, Sara_902", C(cdu, "TextBox19").Text)
        ' Fields that differ come chosen; the user leaves out the welder.
        Assert.Equal(Drawing.Color.Blue, C(cdu, "Button15").BackColor)
        Clic(cdu, "Button17")
        Assert.Equal(Drawing.SystemColors.Control, C(cdu, "Button17").BackColor)
        ' Button13 saves only what stays chosen: armado1 gets 902 while soldado1 stays empty.
        Clic(cdu, "Button13")
        Assert.Equal("902", Valor("SELECT armado1 FROM gstpr_iso_produccion WHERE id_union = 901 AND fecha_eliminar IS NULL"))
        Assert.Equal("", Valor("SELECT soldado1 FROM gstpr_iso_produccion WHERE id_union = 901 AND fecha_eliminar IS NULL"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Comparacion_sin_nada_elegido_no_guarda_y_cierra_el_panel()
        Dim v = Ordenes()
        Dim g = Uniones(v)
        ' With no crew chosen, OF3 has nothing that differs, so the save button only reports that
        ' there is nothing to change.
        ClicCelda(g, 0, Fila(g, "cod_union", "OF3").Index)
        Dim cdu = CType(C(v, "CompararDatosUnion"), Form)
        Assert.Equal({"No hay datos para modificar"}, Mensajes(cdu, "Button13"))
        ' The comparison form is looked up again before Button25 is clicked; that click collapses
        ' Panel2 of SplitContainer9, where the form is shown.
        Clic(CType(C(v, "CompararDatosUnion"), Form), "Button25")
        Assert.True(CType(C(v, "SplitContainer9"), SplitContainer).Panel2Collapsed)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Guarda_la_cuadrilla_en_las_uniones_elegidas()
        Dim v = Ordenes()
        Dim g = Uniones(v)
        Elegir(g, Fila(g, "cod_union", "OF2"))
        ' Button40 writes the crew of the day into the selected joints, and while no crew is
        ' chosen it only shows the message.
        Assert.Equal({"No hay datos para modificar"}, Mensajes(v, "Button40"))
        Fecha(v)
        Elegir_empleado(v, "ComboBox7", "Button16", 901)
        Elegir_empleado(v, "ComboBox8", "Button17", 902)
        ' The grid is looked up again after the crew is chosen, and the selection is redone on it.
        g = Rejilla(v, "dtg_orden_fabricacion")
        Elegir(g, Fila(g, "cod_union", "OF2"), Fila(g, "cod_union", "OF3"))
        Clic(v, "Button40")
        ' Each of the two selected joints, 902 and 903, gets the same fitter 901 and welder 902.
        For Each union In {902, 903}
            Assert.Equal("901", Valor("SELECT armado1 FROM gstpr_iso_produccion WHERE fecha_eliminar IS NULL AND id_union = " & union))
            Assert.Equal("902", Valor("SELECT soldado1 FROM gstpr_iso_produccion WHERE fecha_eliminar IS NULL AND id_union = " & union))
        Next
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Crea_modifica_y_borra_una_orden()
        Dim v = Ordenes()
        Dim responsable = CType(C(v, "ComboBox13"), ComboBox)
        ' SelectedIndex -1 leaves no responsible person chosen, so Button27 refuses to create the
        ' order.
        responsable.SelectedIndex = -1
        Assert.Equal({"seleccione un responsable de la orden de fabricacion. No olvide seleccionar una fecha"}, Mensajes(v, "Button27"))
        responsable.SelectedValue = 901
        ClicSi(v, "Button27")
        ' After creation ComboBox6 holds the new order, and its id is used by the queries that
        ' follow.
        Dim orden = CInt(CType(C(v, "ComboBox6"), ComboBox).SelectedValue)
        Assert.Equal("901", Valor("SELECT responsable FROM gstpr_prod_list_ordenfabricacion WHERE id_asunto = 1 AND id_orden_fabricacion = " & orden))
        ' Button8 puts the window in edit mode, so the next Button27 updates this same order
        ' instead of creating another; the query checks the id only.
        Clic(v, "Button8")
        responsable.SelectedValue = 902
        ClicSi(v, "Button27")
        Assert.Equal("902", Valor("SELECT responsable FROM gstpr_prod_list_ordenfabricacion WHERE id_orden_fabricacion = " & orden))
        ClicSi(v, "Button28")
        ' Deletion only stamps f_eliminar; the row stays in the table.
        Assert.NotEqual("", Valor("SELECT f_eliminar FROM gstpr_prod_list_ordenfabricacion WHERE id_orden_fabricacion = " & orden))
        ' Order 902 holds the fabricated joint OF7.
        CType(C(v, "ComboBox6"), ComboBox).SelectedValue = 902
        ' An order holding a fabricated joint is refused and keeps an empty f_eliminar.
        Assert.Equal({"La union se encuentra fabricada, no se puede eliminar"}, Mensajes(v, "Button28"))
        Assert.Equal("", Valor("SELECT f_eliminar FROM gstpr_prod_list_ordenfabricacion WHERE id_orden_fabricacion = 902"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Anade_a_la_orden_solo_las_uniones_pendientes()
        Dim v = Ordenes()
        CType(C(v, "ComboBox6"), ComboBox).SelectedValue = 901
        Dim g = Uniones(v)
        ' OF3 lacks data and is skipped with a warning that names it, while OF4 (id_union 9904) is
        ' added.
        Elegir(g, Fila(g, "cod_union", "OF4"), Fila(g, "cod_union", "OF3"))
        Dim avisos = Mensajes(v, "Button23")
        Assert.Contains(avisos, Function(m) m.Contains("OF3") AndAlso m.Contains("faltan datos por introducir"))
        Assert.Equal("901", Valor("SELECT orden_fabricacion FROM gstpr_iso_produccion WHERE fecha_eliminar IS NULL AND id_union = 9904"))
        ' Joint 9904 then has one active row with orden_fabricacion 901 and one row that has
        ' fecha_eliminar set.
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM gstpr_iso_produccion WHERE fecha_eliminar IS NOT NULL AND id_union = 9904"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Marca_la_orden_soldada_y_una_union_armada()
        Dim v = Ordenes()
        CType(C(v, "ComboBox6"), ComboBox).SelectedValue = 901
        ' Button12 acts on the whole order chosen in ComboBox6; joint 9905 of order 901 ends with
        ' fabricado = 1.
        Clic(v, "Button12")
        Assert.Equal("1", Valor("SELECT fabricado FROM gstpr_iso_produccion WHERE fecha_eliminar IS NULL AND id_union = 9905"))
        CType(C(v, "ComboBox6"), ComboBox).SelectedValue = 902
        ' With RadioButton2 checked, Button39 acts on selected joints only, and it refuses to run
        ' with none selected.
        CType(C(v, "RadioButton2"), RadioButton).Checked = True
        Dim g = Uniones(v)
        g.ClearSelection()
        Assert.Equal({"Selecciona las uniones que quieres marcar como fabricadas"}, Mensajes(v, "Button39"))
        Elegir(g, Fila(g, "cod_union", "OF6"))
        Clic(v, "Button39")
        ' Only OF6 (9906) gets fabricado = 2, while 9907 of the same order keeps 1.
        Assert.Equal("2", Valor("SELECT fabricado FROM gstpr_iso_produccion WHERE fecha_eliminar IS NULL AND id_union = 9906"))
        Assert.Equal("1", Valor("SELECT fabricado FROM gstpr_iso_produccion WHERE fecha_eliminar IS NULL AND id_union = 9907"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Envia_a_pintura_los_spools_fabricados()
        Dim v = Ordenes()
        ' From the joint grid scrolled sideways.
        Desplazar(Uniones(v))
        ' The paint grid is opened while the joint grid is scrolled sideways; DoEvents lets the
        ' window lay it out before it is read.
        Clic(v, "Button10")
        Application.DoEvents()
        Dim g = Rejilla(v, "dtg_pintar_spool")
        g.ClearSelection()
        ' Button42 needs selected spools and shows the message otherwise.
        Assert.Equal({"Selecciona los tramos que vas a comunicar en pintura"}, Mensajes(v, "Button42"))
        ' ComboBox12 gives id_ral_pintura and TextBox5 gives observaciones; both are set before
        ' Button30 and before the spool is sent.
        CType(C(v, "ComboBox12"), ComboBox).SelectedValue = 1
        C(v, "TextBox5").Text = "OT-PINT-901"
        Clic(v, "Button30")
        Elegir(g, Fila(g, "spool", "SP-902"))
        ClicSi(v, "Button42")
        ' Sending a spool writes a painting row for its joint (9907) with estado 0, and the
        ' unselected SP-901 gets none.
        Assert.Equal("9907", Valor("SELECT id_union FROM gstpr_prod_pint_pintura WHERE id_spool = 902 AND estado = 0 AND id_ral_pintura = 1 AND observaciones = 'OT-PINT-901'"))
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM gstpr_prod_pint_pintura WHERE id_spool = 901"))
        ' Received back: SP-902 has two painting rows and still its one joint, fabricated.
        Clic(v, "Button11")
        Elegir(g, Fila(g, "spool", "SP-902"))
        ClicSi(v, "Button42")
        ' Button10 is clicked twice, and the grid is looked up again before the counts are read.
        Clic(v, "Button10")
        Clic(v, "Button10")
        Application.DoEvents()
        g = Rejilla(v, "dtg_pintar_spool")
        ' Total_uniones stays 1 although SP-902 now has two painting rows, so the joint is not
        ' counted once per painting row.
        Assert.Equal("1", Fila(g, "spool", "SP-902").Cells(Columna(g, "Total_uniones")).Value.ToString())
        Assert.Equal("FABRICADO", Fila(g, "spool", "SP-902").Cells(Columna(g, "estado_fabricacion")).Value.ToString())
        VentanasTests.Cerrar()
    End Sub
    ' The user drags the grid's scroll bar, as the window has laid it out, to its right end.
    Friend Shared Sub Desplazar(g As DataGridView)
        ' DoEvents first, so that layout has created the grid's scroll bar; Single then needs
        ' exactly one HScrollBar among the grid's controls.
        Application.DoEvents()
        Dim barra = g.Controls.OfType(Of HScrollBar)().Single()
        ' Maximum - LargeChange is the right end a user can reach by dragging the thumb.
        barra.Value = barra.Maximum - barra.LargeChange
        ' Setting Value does not raise Scroll, so the protected OnScroll is called by reflection
        ' with ThumbPosition, which runs the grid's scroll handling.
        GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(barra, {New ScrollEventArgs(ScrollEventType.ThumbPosition, barra.Value)})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Cambia_de_spool_con_las_uniones_desplazadas()
        Dim v = Ordenes()
        Uniones(v)
        Dim spool = CType(C(v, "ComboBox2"), ComboBox)
        ' Spool 901 is chosen and the grid is scrolled before the switch to 902, whose reload must
        ' still show its single joint OF7.
        spool.SelectedValue = 901
        Desplazar(Rejilla(v, "dtg_orden_fabricacion"))
        spool.SelectedValue = 902
        Application.DoEvents()
        Assert.Equal(1, Rejilla(v, "dtg_orden_fabricacion").Rows.Count)
        VentanasTests.Cerrar()
    End Sub

    ' A click on the row header of a breakdown row, as the mouse gives it.
    Private Shared Sub ClicCabecera(g As DataGridView, fila As DataGridViewRow)
        ' The point is half the row-header width across and the middle of the row's display
        ' rectangle; the row must be on screen, or the rectangle is empty.
        Dim r = g.GetRowDisplayRectangle(fila.Index, False)
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, g.RowHeadersWidth \ 2, r.Top + r.Height \ 2, 0)
        ' Down, up and click are raised in that order, as one real left click raises them.
        For Each evento In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(DataGridView).GetMethod(evento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {m})
        Next
    End Sub

    <Fact>
    Public Sub Reserva_el_material_elegido_por_su_cabecera()
        Dim v = Ordenes()
        Dim g = Rejilla(v, "DataGridView1")
        Application.DoEvents()
        ' The chosen row differs from the current row and is not 903, which lacks quantity, so a
        ' reservation can only come from the header click.
        Dim otra = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Index <> g.CurrentRow.Index AndAlso r.Cells("id_despiece").Value.ToString() <> "903")
        Dim id = otra.Cells("id_despiece").Value.ToString()
        ClicCabecera(g, otra)
        ' Button34 reserves the row that the header click made current, so id_material1 must equal
        ' that row's id_despiece.
        Clic(v, "Button34")
        Assert.Equal(id, Valor("SELECT id_material1 FROM gstpr_prod_list_asignacionmateriales WHERE id_union = 1 AND fecha_quitar_asignacion IS NULL AND id_usuario = 1"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Ordenes_y_materiales_caben_en_una_pantalla_de_1600x1000()
        Dim pantalla As New Drawing.Rectangle(0, 0, 1600, 1000)
        Dim v As Form = Ordenes()
        ' Rectangle.Contains needs the whole Bounds of the window inside the 1600 × 1000 area at
        ' the origin.
        Assert.True(pantalla.Contains(v.Bounds), v.Bounds.ToString())
        VentanasTests.Cerrar()
        v = Materiales()
        Assert.True(pantalla.Contains(v.Bounds), v.Bounds.ToString())
        VentanasTests.Cerrar()
    End Sub

    ' ---------- Control de materiales ----------

    Private Shared Function Materiales() As ControlMateriales
        Dim v = VentanasTests.Abrir(Of ControlMateriales)("Button6")
        ' The form is returned only once ComboBox1 shows text, which VentanasTests.Esperar waits
        ' for.
        VentanasTests.Esperar(Function() C(v, "ComboBox1").Text <> "")
        Return v
    End Function

    ' Loads the catalogue and clicks the cell of material TUB-901 in the given column.
    Private Shared Function Catalogo(v As Form) As DataGridView
        ' Only Button100 is clicked here; the tests click the catalogue cells themselves.
        Clic(v, "Button100")
        Return Rejilla(v, "DataGridView22")
    End Function

    ' Loads the lists and clicks list LISTA-OF-901, whose elements fill DataGridView23.
    Private Shared Function Lista(v As Form) As DataGridView
        Clic(v, "Button117")
        Dim g = Rejilla(v, "DataGridView24")
        ' List 901 is selected and its column 1 clicked; that click fills DataGridView23 with the
        ' elements of the list.
        Dim f = Fila(g, "codigo", 901)
        Elegir(g, f)
        ClicCelda(g, 1, f.Index)
        Return Rejilla(v, "DataGridView23")
    End Function

    <Fact>
    Public Sub Catalogo_modifica_anade_y_con_candado_borra_sin_preguntar()
        Dim v = Materiales()
        Dim g = Catalogo(v)
        Dim f = Fila(g, "Cod_cliente", "TUB-901")
        ' The edited cell is saved by the button in column 15; columns 14, 15 and 16 hold the "+",
        ' "M" and "-" buttons.
        f.Cells("Descripcion").Value = "Tubo 2 pulg. SCH80 A106"
        ClicSi(v, Sub() ClicCelda(g, 15, f.Index))
        Assert.Equal("Tubo 2 pulg. SCH80 A106", Valor("SELECT descripcion FROM gstpr_prod_list_material_cliente WHERE id_material = 901"))
        g = Rejilla(v, "DataGridView22")
        f = Fila(g, "Cod_cliente", "TUB-901")
        ' Adding a row whose client code and description already exist is refused with the message
        ' checked here.
        Assert.Contains(ClicSi(v, Sub() ClicCelda(g, 14, f.Index)), Function(m) m = "Acción no permitida, codigo cliente o descripcion ya existen")
        f.Cells("Cod_cliente").Value = "CM9-CODO"
        f.Cells("Descripcion").Value = "Codo 90 2 pulg. CM9"
        ' With both fields changed, "+" adds a new material that takes tipo_pieza Tuberia.
        ClicSi(v, Sub() ClicCelda(g, 14, f.Index))
        Dim nuevo = Valor("SELECT id_material FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'CM9-CODO' AND descripcion = 'Codo 90 2 pulg. CM9' AND tipo_pieza = 'Tuberia'")
        Assert.NotEqual("", nuevo)
        ' With Button108 on, the "-" button in column 16 deletes without any message, and it only
        ' stamps f_eliminar.
        Clic(v, "Button108")
        g = Rejilla(v, "DataGridView22")
        Assert.Empty(Contestando(Sub() ClicCelda(g, 16, Fila(g, "id_material", nuevo).Index)))
        Assert.NotEqual("", Valor("SELECT f_eliminar FROM gstpr_prod_list_material_cliente WHERE id_material = " & nuevo))
        ' A row pasted with Ctrl+V (as many cells as the grid has columns, the buttons' texts last) joins the
        ' catalogue, and its "+" saves each field from its own column.
        g = Rejilla(v, "DataGridView22")
        ' Worked mapping: item 2 goes to descripcion, item 5 to tipo_pieza, item 13 to
        ' id_unidad_medida, and item 12 ("2") to Estandar, which the query reads back as 2.00.
        Dim pegada = {"0", "CM9-PEGADO", "Brida pegada CM9", "1", "", "Accesorio", "", "", "", "", "", "", "2", "Ud", "+", "M", "-", "B"}
        Assert.Equal(g.ColumnCount, pegada.Length)
        Clipboard.SetText(String.Join(vbTab, pegada) & vbCrLf)
        ' Ctrl+V is sent through the protected OnKeyDown of Control, so the grid's own paste
        ' handling runs.
        Assert.Empty(Mensajes(v, Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New KeyEventArgs(Keys.Control Or Keys.V)})))
        Clipboard.Clear()
        Assert.Empty(Mensajes(v, Sub() ClicCelda(g, 14, Fila(g, "Cod_cliente", "CM9-PEGADO").Index)))
        Assert.Equal("Brida pegada CM9|Accesorio|Ud|2.00", Valor("SELECT CONCAT_WS('|', descripcion, tipo_pieza, id_unidad_medida, Estandar) FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'CM9-PEGADO'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Crea_una_lista_de_primer_nivel()
        Dim v = Materiales()
        Clic(v, "Button117")
        ' Button101 needs a list name in TextBox64.
        Assert.Equal({"Introduzca un nombre de lista"}, Mensajes(v, "Button101"))
        C(v, "TextBox64").Text = "LISTA-CM-901"
        CType(C(v, "DateTimePicker1"), DateTimePicker).Value = New Date(2027, 5, 31)
        ClicSi(v, "Button101")
        ' The saved fecha_limite must be the same day as the picker.
        Assert.Equal("2027-05-31", CDate(AccesoTests.Escalar("SELECT fecha_limite FROM gstpr_prod_list_listademateriales WHERE id_asunto = 1 AND f_eliminar IS NULL AND lista_materiales = 'LISTA-CM-901'")).ToString("yyyy-MM-dd"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Modifica_una_lista_de_segundo_nivel_de_su_lista_padre()
        Dim v = Materiales()
        Clic(v, "Button117")
        Dim padres = Rejilla(v, "DataGridView24")
        Dim g = Rejilla(v, "DataGridView25")
        Dim f = Fila(g, "codigo", 901)
        padres.SelectAll()
        ' With every parent list selected, the save button in column 5 is refused; exactly one
        ' parent is needed.
        Assert.Equal({"Solo puede seleccionar una lista padre"}, Mensajes(v, Sub() ClicCelda(g, 5, f.Index)))
        Elegir(padres, Fila(padres, "codigo", 901))
        ' RadioButton77 makes the list come from a supplier, and the saved row has an empty
        ' solvirel_cliente.
        CType(C(v, "RadioButton77"), RadioButton).Checked = True
        f.Cells("nombre").Value = "SUBLISTA-901-B"
        ClicSi(v, Sub() ClicCelda(g, 5, f.Index))
        Assert.Equal("SUBLISTA-901-B", Valor("SELECT lista_materiales2 FROM gstpr_prod_list_listademateriales_2_nivel WHERE id_lista_materiales2 = 901 AND f_eliminar IS NULL AND solvirel_cliente IS NULL"))
        ' A supplier's list is internal.
        Assert.Equal("Interna", Fila(Rejilla(v, "DataGridView25"), "codigo", 901).Cells("Origen").Value)
        ' Renaming the second-level list leaves the name of its parent list as it was.
        Assert.Equal("LISTA-OF-901", Valor("SELECT lista_materiales FROM gstpr_prod_list_listademateriales WHERE id_lista_mat = 901"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Muestra_los_elementos_de_la_lista()
        Dim v = Materiales()
        Dim elementos = Lista(v).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("id_elementos_lista").Value.ToString()).ToList()
        Assert.Subset(elementos.ToHashSet(), {"901", "902", "903"}.ToHashSet())
        ' Element 904 belongs to another list and must not appear.
        Assert.DoesNotContain("904", elementos)
        ' MTO and Listas empty the grid the two views share: a list picked, or a search typed, after
        ' them fills it again.
        Clic(v, "Button19")
        Clic(v, "Button20")
        Assert.Equal(3, Lista(v).Rows.Count)
        ' The search is clicked with SCH40, then A106 is typed with no click; the grid must show
        ' 901, 902 and 903 in that order.
        C(v, "TextBox65").Text = "SCH40"
        Clic(v, "Button20")
        C(v, "TextBox65").Text = "A106"
        Dim g = Rejilla(v, "DataGridView23")
        Assert.Equal({"901", "902", "903"}, g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(Columna(g, "id_elementos_lista")).Value.ToString()))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Anade_un_material_a_la_lista()
        Dim v = Materiales()
        Dim g = Catalogo(v)
        Dim elementos = Lista(v)
        ' A click on column 1 of a catalogue row picks the material that Button106 adds, with the
        ' quantity taken from TextBox69.
        ClicCelda(g, 1, Fila(g, "Cod_cliente", "TUB-901").Index)
        Assert.Equal({"Falta introducir cantidad"}, Mensajes(v, "Button106"))
        C(v, "TextBox69").Text = "7"
        Assert.Equal({"Se ha añadido un nuevo elemento a la lista de material"}, Mensajes(v, "Button106"))
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM gstpr_prod_list_elementosdelalista WHERE id_lista = 901 AND id_material = 901 AND cantidad = 7"))
        ' The element grid shows the new row after the add, with quantity 7.
        Assert.Contains(Rejilla(v, "DataGridView23").Rows.Cast(Of DataGridViewRow)(), Function(r) CDec(r.Cells("cantidad").Value) = 7)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Prevision_y_recepcion_de_un_elemento()
        Dim v = Materiales()
        Dim g = Lista(v)
        Dim fecha = CType(C(v, "DateTimePicker1"), DateTimePicker)
        Elegir(g, Fila(g, "id_elementos_lista", 902))
        ' Button4 sets up a forecast; Button10 applies it to the selected element with no message,
        ' which leaves state 2 open.
        Clic(v, "Button4")
        fecha.Value = New Date(2027, 5, 3)
        Assert.Empty(Mensajes(v, "Button10"))
        Assert.Equal("2", Valor("SELECT id_estado FROM gstpr_prod_list_estadoselementos WHERE id_elemento = 902 AND fecha_fin_estado IS NULL"))
        g = Rejilla(v, "DataGridView23")
        Elegir(g, Fila(g, "id_elementos_lista", 902))
        ' Button6 sets up a reception, and a day after the list's fecha_limite is refused with no
        ' change made.
        Clic(v, "Button6")
        fecha.Value = New Date(2027, 7, 15)
        Assert.Equal({"La recepcion que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado"}, Mensajes(v, "Button10"))
        fecha.Value = New Date(2027, 5, 10)
        CType(C(v, "RadioButton2"), RadioButton).Checked = True
        C(v, "TextBox2").Text = "B"
        C(v, "TextBox3").Text = "12"
        ' The element is selected again before Button10 so the reception applies to 902.
        Elegir(g, Fila(g, "id_elementos_lista", 902))
        Assert.Empty(Mensajes(v, "Button10"))
        ' Split on both ',' and '.' takes the whole part of cantidad_recibida, whichever decimal
        ' separator the text uses.
        Assert.Equal("4", Valor("SELECT cantidad_recibida FROM gstpr_prod_list_elementosdelalista WHERE id_elementos_lista = 902").Split(","c, "."c)(0))
        ' State 4 is left open with the location built from TextBox2 and TextBox3.
        Assert.Equal("Taller B 12", Valor("SELECT CONCAT_WS(' ', ubicacion_lugar, ubicacion_eje_x, ubicacion_eje_y) FROM gstpr_prod_list_estadoselementos WHERE id_elemento = 902 AND id_estado = 4 AND fecha_fin_estado IS NULL"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Recibe_el_dia_de_la_solicitud()
        Dim v = Materiales()
        Dim g = Catalogo(v)
        Lista(v)
        ClicCelda(g, 1, Fila(g, "Cod_cliente", "TUB-901").Index)
        C(v, "TextBox69").Text = "2"
        Mensajes(v, "Button106")
        ' The highest id in list 901 is the element just added.
        Dim nuevo = Valor("SELECT MAX(id_elementos_lista) FROM gstpr_prod_list_elementosdelalista WHERE id_lista = 901")
        Dim elementos = Rejilla(v, "DataGridView23")
        Clic(v, "Button6")
        ' The reception uses Now, the same day the element was requested, and it must be accepted
        ' as state 4.
        CType(C(v, "DateTimePicker1"), DateTimePicker).Value = Now
        CType(C(v, "RadioButton2"), RadioButton).Checked = True
        Elegir(elementos, Fila(elementos, "id_elementos_lista", nuevo))
        Assert.Empty(Mensajes(v, "Button10"))
        Assert.Equal("4", Valor("SELECT id_estado FROM gstpr_prod_list_estadoselementos WHERE fecha_fin_estado IS NULL AND id_elemento = " & nuevo))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Pulgadas_del_isometrico_y_del_spool()
        Dim v = Materiales()
        CType(C(v, "ComboBox1"), ComboBox).SelectedValue = 901
        ' Decimal.Parse uses the current culture; isometric 901 shows 14 in TextBox8 and spool 902
        ' shows 2 in TextBox9.
        Assert.Equal(14D, Decimal.Parse(C(v, "TextBox8").Text))
        CType(C(v, "ComboBox3"), ComboBox).SelectedValue = 902
        Assert.Equal(2D, Decimal.Parse(C(v, "TextBox9").Text))
        Clic(v, "Button19")
        ' After Button19, Button22 changes its text to "PULG. Eq" and TextBox8 then shows 0.
        Clic(v, "Button22")
        Assert.Equal("PULG. Eq", C(v, "Button22").Text)
        Assert.Equal(0D, Decimal.Parse(C(v, "TextBox8").Text))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Lista_de_proveedores_al_entrar_en_el_campo()
        Dim v = Materiales()
        ' With RadioButton77 checked, focusing TextBox66 shows a ListBox next to it, and Single
        ' needs exactly one ListBox in that parent.
        CType(C(v, "RadioButton77"), RadioButton).Checked = True
        Dim campo = C(v, "TextBox66")
        campo.Focus()
        Dim lista = campo.Parent.Controls.OfType(Of ListBox)().Single()
        Assert.Contains("Tubos del Norte SL", lista.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
        ' Choosing the supplier's entry in the list copies its text into TextBox66.
        lista.SelectedIndex = lista.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = "Tubos del Norte SL")
        Assert.Equal("Tubos del Norte SL", campo.Text)
        VentanasTests.Cerrar()
    End Sub
End Class
