Imports Xunit

''' <summary>
''' Resumen_Asunto as Form_Produccion's summary labels open it, Rendimientos as Resumen_Asunto opens
''' it, and the attendance sheets of PartesPresenciaNorravex, on these rows of db/seed.sql:
''' OTs OT-R12A (finished, certified, accepted), OT-R12B (finished, not certified) and OT-R12C
''' (open) of project 1, worked in March 2026 by Amaia Rendimiento (MOD) and Bruno Jornada (MOI).
''' </summary>
Public Class ResumenAsuntoTests

    ' Opens Form_Produccion from the start and double-clicks its summary label with that caption.
    Private Shared Function Abrir(etiqueta As String) As Resumen_Asunto
        ' Button4 of the start window opens Form_Produccion, which holds the summary labels, so
        ' every test reaches Resumen_Asunto the way a user does rather than by constructing it.
        Dim fp = VentanasTests.Abrir(Of Form_Produccion)("Button4")
        Dim label = VentanasTests.Todos(fp).OfType(Of Label)().First(Function(l) l.Text = etiqueta AndAlso l.Name <> "Label24")
        ' OnDoubleClick is protected, so Evento reaches it through reflection. The label's
        ' double-click handler is what opens the Resumen_Asunto window read on the next line.
        Evento(label, "OnDoubleClick", EventArgs.Empty)
        ' Last picks the most recently opened Resumen_Asunto, so a window of that type still open
        ' from an earlier step is not the one returned.
        Dim ra = Application.OpenForms.OfType(Of Resumen_Asunto)().Last()
        ' A DataSource on ComboBox1 is taken as the sign that the window has finished loading its
        ' lists. Dates set before that point could be overwritten by the load.
        VentanasTests.Esperar(Function() CType(C(ra, "ComboBox1"), ComboBox).DataSource IsNot Nothing)
        ' Every date picker first gets the seed month's last day, so each period the window reads
        ' ends with that month.
        For Each p In VentanasTests.Todos(ra).OfType(Of DateTimePicker)()
            p.Value = New Date(2026, 3, 31)
        Next
        ' This loop must run after the one above. It moves the pickers in this list back to the
        ' month's first day, making them period starts, while the rest keep the end.
        ' DateTimePicker1 thus opens a range that DateTimePicker2 closes, which the period test
        ' further down narrows.
        For Each n In {1, 3, 9, 12, 14, 16, 21, 24, 8}
            Fecha(ra, "DateTimePicker" & n) = New Date(2026, 3, 1)
        Next
        Return ra
    End Function

    ' Closes the windows and lets the finalizers of what they left (default instances never shown)
    ' run now: Mono's finalizer thread tearing down controls while the next test builds a window
    ' crashes the test host.
    Private Shared Sub Cerrar()
        VentanasTests.Cerrar()
        ' Both calls are needed. Collect only queues the finalizers of the unreachable forms, and
        ' WaitForPendingFinalizers blocks until the finalizer thread has run them all.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    Private Shared Function C(f As Control, nombre As String) As Control
        ' Find with True searches the whole control tree. Indexing the empty result throws, so a
        ' renamed control fails the test right here. With several matches, the first one found is
        ' used.
        Return f.Controls.Find(nombre, True)(0)
    End Function

    ''' <summary>
    ''' The property is write-only so tests can write Fecha(form, name) = date. The cast throws if
    ''' the named control is not a DateTimePicker. Setting Value raises ValueChanged only when the
    ''' value differs, as a user's change would.
    ''' </summary>
    Private Shared WriteOnly Property Fecha(f As Form, nombre As String) As Date
        Set(value As Date)
            CType(C(f, nombre), DateTimePicker).Value = value
        End Set
    End Property

    ' Raises an event the way the control does (OnDoubleClick, OnClick...).
    Private Shared Sub Evento(c As Control, metodo As String, e As EventArgs)
        ' GetMethod is asked for the exact runtime type of e, so a DataGridViewCellEventArgs
        ' selects the overload taking that type. If no non-public instance method matches, Invoke
        ' is called on Nothing and throws.
        c.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ' Selects the page holding the control, as the user does before clicking it, and clicks it.
    Private Shared Function Pulsar(f As Form, boton As String) As List(Of String)
        Dim b = C(f, boton)
        Dim p = b.Parent
        ' Climbs the parents to the nearest TabPage. A button outside any tab page leaves p as
        ' Nothing, and then no tab is changed.
        While p IsNot Nothing AndAlso Not TypeOf p Is TabPage
            p = p.Parent
        End While
        If p IsNot Nothing Then CType(C(f, "TabControl1"), TabControl).SelectedTab = p
        ' Button.PerformClick raises Click only while the button can be selected, which requires
        ' it to be visible. A button on an unselected tab page would therefore not fire without
        ' the selection above.
        Return Contestando(Sub() CType(b, Button).PerformClick())
    End Function

    ' The Y value of a chart's series at the X value given, with the points read from the chart's
    ' DataSource as the chart reads them to draw.
    Private Shared Function Punto(f As Form, grafico As String, serie As String, x As String) As Decimal
        Dim g = CType(C(f, grafico), DataVisualization.Charting.Chart)
        ' DataBind reads the DataSource into the series points now rather than at paint time, so
        ' the values exist without the chart being drawn.
        g.DataBind()
        ' Only the first Y value of the matching point is returned. First throws when no point's X
        ' value, converted to text, equals x.
        Return CDec(g.Series(serie).Points.First(Function(p) Convert.ToString(p.XValue) = x).YValues(0))
    End Function

    Private Shared Function Filas(g As Control) As List(Of DataGridViewRow)
        ' The blank row a grid shows for adding records is left out, so it is never counted and
        ' never summed as Nothing.
        Return CType(g, DataGridView).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    Private Shared Function Columna(g As Control, nombre As String) As List(Of String)
        ' An empty cell holding Nothing becomes "", and a DBNull's ToString is "" as well, so a
        ' column with gaps still compares without throwing.
        Return Filas(g).Select(Function(r) CStr(If(r.Cells(nombre).Value, "").ToString())).ToList()
    End Function

    Private Shared Function Suma(g As Control, nombre As String) As Decimal
        ' DBNull cells count as zero. For example, cells of 400, DBNull and 60 sum to 460.
        Return Filas(g).Sum(Function(r) If(IsDBNull(r.Cells(nombre).Value), 0D, CDec(r.Cells(nombre).Value)))
    End Function

    ' The box a user reads beside a caption: the next cell of its table, or the nearest box to its right on its row.
    Private Shared Function Junto(contenedor As Control, etiqueta As String) As Control
        ' Only direct children are searched. Single throws if no label, or more than one, carries
        ' the caption.
        Dim l = contenedor.Controls.OfType(Of Label)().Single(Function(x) x.Text = etiqueta)
        Dim tabla = TryCast(contenedor, TableLayoutPanel)
        ' In a table, the answer is whatever control sits in the next column of the same row, of
        ' any type. GetControlFromPosition returns Nothing for an empty cell.
        If tabla IsNot Nothing Then Return tabla.GetControlFromPosition(tabla.GetColumn(l) + 1, tabla.GetRow(l))
        ' Otherwise it takes the leftmost TextBox to the right whose Top is within 10 pixels of
        ' the label's. For a label at Top 100 and Left 20, boxes at (105, 150) and (98, 300) give
        ' the one at Left 150.
        Return contenedor.Controls.OfType(Of TextBox)().Where(Function(t) Math.Abs(t.Top - l.Top) < 10 AndAlso t.Left > l.Left).OrderBy(Function(t) t.Left).First()
    End Function

    Private Shared Function Numero(t As Control) As Decimal
        ' The euro sign and surrounding spaces are removed, and the rest is parsed with the
        ' current culture. So "560,00 €" reads as 560 only where the comma is the decimal
        ' separator, which matches the texts these tests expect.
        Return Decimal.Parse(t.Text.Replace("€", "").Trim())
    End Function

    <Fact>
    Public Sub desglose_de_OT_terminadas_con_descripcion_suma_cada_columna_por_su_nombre()
        Dim ra = Abrir("TT")
        ' Label2 repeats the caption that was double-clicked, showing which summary opened.
        Assert.Equal("TT", C(ra, "Label2").Text)
        ' Label22's double-click fills DataGridView1 with the breakdown the test name describes.
        Evento(C(ra, "Label22"), "OnDoubleClick", EventArgs.Empty)
        Dim g = C(ra, "DataGridView1")
        Assert.Contains("OT-R12A-1", Columna(g, "not_nueva"))
        Assert.Contains("Cambio de bomba", Columna(g, "descripcion"))
        ' Each total box is compared with the sum of its grid column, looked up by name, so
        ' reordering the grid's columns does not change the check.
        Assert.Equal(Suma(g, "ejecutado"), Numero(C(ra, "TextBox2")))
        Assert.Equal(Suma(g, "certificado"), Numero(C(ra, "TextBox4")))
        Assert.Equal(Suma(g, "hr"), Numero(C(ra, "TextBox93")))
        ' Button55 is pressed without any check. Its messages are discarded, and only an exception
        ' would fail the test.
        Pulsar(ra, "Button55")
        ' "Dias sin actividad" leaves out a deleted order.
        AccesoTests.Escalar("UPDATE gstpr_prod_not SET fecha_eliminacion = NOW() WHERE id_not = 1203")
        ' Label3 refills the same grid. Deleting id_not 1203 beforehand ties that order to the
        ' OT-R12C absence asserted next, while OT-I14-C proves the list is not simply empty.
        Evento(C(ra, "Label3"), "OnDoubleClick", EventArgs.Empty)
        Assert.Contains("OT-I14-C", Columna(g, "n_ot"))
        Assert.DoesNotContain("OT-R12C", Columna(g, "n_ot"))
        Cerrar()
    End Sub

    <Fact>
    Public Sub informe_de_produccion_totales_de_terminadas_por_columna()
        Dim ra = Abrir("TC")
        ' Button1 fills DataGridView2 with the production report that the three total boxes
        ' summarise.
        Pulsar(ra, "Button1")
        Dim g = C(ra, "DataGridView2")
        Assert.Contains("OT-R12A-1", Columna(g, "not_nueva"))
        ' Checking the radio button is enough to refilter the grid, with no click. From then on
        ' the open order must be missing, and every total must match the filtered rows.
        CType(C(ra, "RadioButton66"), RadioButton).Checked = True
        Assert.DoesNotContain("OT-R12C-1", Columna(g, "not_nueva"))
        Assert.Equal(Suma(g, "hr"), Numero(C(ra, "TextBox6")))
        Assert.Equal(Suma(g, "ejecutado"), Numero(C(ra, "TextBox8")))
        Assert.Equal(Suma(g, "certificado"), Numero(C(ra, "TextBox17")))
        ' Button11 is pressed without any check, so only an exception would fail the test.
        Pulsar(ra, "Button11")
        Cerrar()
    End Sub

    <Fact>
    Public Sub informe_de_produccion_sin_horas_de_cliente_da_cero()
        ' Client hours of project 1 are zeroed before the window opens, so its load and the report
        ' both see them at zero.
        AccesoTests.Escalar("UPDATE gstpr_prod_produccion SET hcl = 0 WHERE id_asunto = 1")
        Dim ra = Abrir("TC")
        ' An empty list means Button1 raised no message, even with no client hours to work from.
        Assert.Empty(Pulsar(ra, "Button1"))
        ' The box shows zero in the form's euro format rather than an error or an empty text.
        Assert.Equal("0,00 €", C(ra, "TextBox10").Text)
        Cerrar()
    End Sub

    <Fact>
    Public Sub horas_MOD_MOI_descuentan_el_reten_solo_de_las_directas()
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button6")
        ' Fila returns the first row whose not_nueva text matches; it throws if there is none.
        Dim ot = Fila(C(ra, "DataGridView3"), "not_nueva", "OT-R12A-1")
        ' Per the test name, the retention comes off the direct hours only, which leaves 6 direct
        ' hours against 8 indirect for this order.
        Assert.Equal(6D, CDec(ot.Cells("HN_directos").Value))
        Assert.Equal(8D, CDec(ot.Cells("HN_indirectos").Value))
        Cerrar()
    End Sub

    <Fact>
    Public Sub consulta_general_agrupa_por_carga_de_trabajo()
        Dim ra = Abrir("TC")
        ' The radio button chooses the grouping by workload that Button9 applies.
        CType(C(ra, "RadioButton8"), RadioButton).Checked = True
        Pulsar(ra, "Button9")
        Dim g = C(ra, "DataGridView4")
        ' Period keys in this grid are year, dash, month, with no leading zero.
        Assert.Contains("2026-3", Columna(g, "PERIODO"))
        Assert.Equal(Suma(g, "certificado"), Numero(C(ra, "TextBox51")))
        ' The pie has a slice per group of Panel3, of the group's contract hours.
        Dim grupo = Textos(ra, "Panel3")
        Assert.Equal(Numero(C(ra, "Hcl_contrato10")), Punto(ra, "Chart1", "Series1", grupo(0)))
        ' With no hours recorded the average price is 0.
        AccesoTests.Escalar("UPDATE gstpr_prod_produccion SET hr = 0")
        ' Pressing Button9 again rebuilds every figure from the rows changed just above, in the
        ' same window.
        Pulsar(ra, "Button9")
        Assert.Equal(0D, Numero(C(ra, "TextBox56")))
        Cerrar()
    End Sub

    <Fact>
    Public Sub previsto_a_fin_de_contrato_por_mes()
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button10")
        Dim g = CType(C(ra, "DataGridView6"), DataGridView)
        Dim marzo = Fila(g, "PERIODO", "2026-3")
        ' A content click on the first column of the seed month's row is what writes the running
        ' total into TextBox25.
        Evento(g, "OnCellContentClick", New DataGridViewCellEventArgs(0, marzo.Index))
        ' Sums Total_pte_acta over every row up to and including that row's index. With rows of
        ' 100, 50 and 30 and the month second, the expected value is 150.
        Dim acumulado = Filas(g).Where(Function(r) r.Index <= marzo.Index).Sum(Function(r) CDec(r.Cells("Total_pte_acta").Value))
        ' Requiring a positive sum keeps the next check from passing as zero equals zero.
        Assert.True(acumulado > 0)
        Assert.Equal(acumulado, Numero(C(ra, "TextBox25")))
        ' The chart plots each month's own value, not the running total.
        Assert.Equal(CDec(marzo.Cells("Total_pte_acta").Value), Punto(ra, "Chart9", "Total_pte_acta", "2026-3"))
        Cerrar()
    End Sub

    <Fact>
    Public Sub certifica_horas_de_administracion_de_una_OT_y_no_de_dos()
        ' Both lines become administration lines with no certificate, so either can be picked to
        ' certify.
        AccesoTests.Escalar("UPDATE gstpr_prod_produccion SET cert_administracion = NULL, administracion = 1 WHERE id_produccion IN (1203, 1204)")
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button22")
        Dim g = CType(C(ra, "DataGridView15"), DataGridView)
        ' Single fails if the line is missing or listed twice.
        Dim b = Filas(g).Single(Function(r) CInt(r.Cells("id_produccion").Value) = 1203)
        Dim otra = Filas(g).Single(Function(r) CInt(r.Cells("id_produccion").Value) = 1204)
        ' 1201 is the contract line to certify against; it reappears as linea in the row checked
        ' at the end.
        CType(C(ra, "ComboBox17"), ComboBox).SelectedValue = 1201
        ' Clearing the selection first leaves exactly the two lines chosen below as the selection.
        g.ClearSelection()
        b.Selected = True
        otra.Selected = True
        ' Lines of two different orders are refused with this single message, and the line stays
        ' without a certificate, as the next assertion reads.
        Assert.Equal({"Solo puede certificar lineas de la misma orden de trabajo"}, Pulsar(ra, "Button23"))
        Assert.IsType(Of DBNull)(AccesoTests.Escalar("SELECT cert_administracion FROM gstpr_prod_produccion WHERE id_produccion = 1203"))
        otra.Selected = False
        ' With one line selected, the certification goes through without any message.
        Assert.Empty(Pulsar(ra, "Button23"))
        ' cert_administracion now holds the id of the gstpr_prod_ejecutado row the click created.
        Dim id_ejecutado = AccesoTests.Escalar("SELECT cert_administracion FROM gstpr_prod_produccion WHERE id_produccion = 1203")
        Assert.Equal("1|1201|2.00|1202|1|" & Now.ToString("yyyy-MM-dd"), AccesoTests.Escalar(
            "SELECT CONCAT_WS('|', asunto, linea, cantidad, id_not, administracion, fecha) FROM gstpr_prod_ejecutado WHERE id_ejecutado = " & id_ejecutado))
        Cerrar()
    End Sub

    <Fact>
    Public Sub informe_diario_de_las_OT_que_terminan_el_dia_en_Word_y_PDF()
        Dim ra = Abrir("TC")
        Fecha(ra, "DateTimePicker24") = New Date(2026, 3, 6)
        ' The report's path is built from the contract, the month, the day and the order, so it
        ' must match the day set just above.
        Dim carpeta = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\C-0001\marzo-2026\06-03-2026\SOLVIREL_INFORME_NOT_OT-R12A_U12-BOMBA"
        For Each ext In {".doc", ".pdf"}
            ' Files left from earlier runs are deleted, so the checks below read only what this
            ' click writes.
            If IO.File.Exists(carpeta & ext) Then IO.File.Delete(carpeta & ext)
        Next
        Pulsar(ra, "Button78")
        ' A PDF file begins with the %PDF header.
        Assert.StartsWith("%PDF", IO.File.ReadAllText(carpeta & ".pdf"))
        ' The Word document is markup text that embeds an image tag.
        Assert.Contains("<img", IO.File.ReadAllText(carpeta & ".doc"))
        ' The order's description must appear among the PDF's bytes as read as text.
        Assert.Contains("Cambio de bomba", IO.File.ReadAllText(carpeta & ".pdf"))
        Cerrar()
    End Sub

    ' Texts of the boxes a job builds or fills inside a container.
    Private Shared Function Textos(f As Form, contenedor As String) As List(Of String)
        Return VentanasTests.Todos(C(f, contenedor)).OfType(Of TextBox)().Select(Function(t) t.Text).ToList()
    End Function

    <Fact>
    Public Sub resumen_por_tipo_de_actividad_de_las_certificadas_y_de_las_terminadas_sin_certificar()
        Mes_propio()
        Dim ra = Abrir("TC")
        ' Certified: OT-R12A's 400 € under its activity type 1 (BB), and its 16 hours.
        Pulsar(ra, "Button2")
        ' The row holds the period, an order count, the amounts and hours; fields are joined in
        ' left-to-right box order, so a moved box changes the string.
        Assert.Equal("2026-10|1|400,00 €|0,00 €|0,00 €|0,00 €|0,00 €|400,00 €|0,00 €|0,00 €|400,00 €|16,00", String.Join("|", Fila_de_Panel2(ra, "2026-10")))
        ' Finished without certification: OT-R12B's 2 client hours at the rate of TextBox11 (30) under type 2 (R-M).
        Pulsar(ra, "Button3")
        ' The same period row is read again, so Button3 has to rebuild Panel2 in place rather than
        ' append to it.
        Assert.Equal("2026-10|1|60,00 €|60,00 €|0,00 €|0,00 €|0,00 €|0,00 €|0,00 €|0,00 €|60,00 €|2,00", String.Join("|", Fila_de_Panel2(ra, "2026-10")))
        ' The second summary's headers replace the first one's; the caption of the rate box stays.
        Dim rotulos = C(ra, "TabPage3").Controls.OfType(Of Label)().Select(Function(l) l.Text).ToList()
        ' A single PERIODO header proves the second summary replaced the first one's headers
        ' instead of adding to them.
        Assert.Single(rotulos.Where(Function(t) t = "PERIODO"))
        Assert.Contains("Precio hcl", rotulos)
        ' Button5 is pressed without any check.
        Pulsar(ra, "Button5")
        Cerrar()
    End Sub

    ' The OTs of those rows begin in October 2026, a month no other OT of the project begins in,
    ' so that the month rows of the summaries hold them alone.
    Private Shared Sub Mes_propio()
        ' Only the three seed orders move, seven months forward, which takes them from the seed
        ' month into their own month.
        AccesoTests.Escalar("UPDATE gstpr_prod_not SET fecha = fecha + INTERVAL 7 MONTH WHERE id_not IN (1201, 1202, 1203)")
    End Sub

    ' Texts of the boxes of one month's row of Panel2, from left to right.
    Private Shared Function Fila_de_Panel2(f As Form, periodo As String) As List(Of String)
        Dim cajas = VentanasTests.Todos(C(f, "Panel2")).OfType(Of TextBox)().ToList()
        ' The row is located by the Top of the box that holds the period text; First throws when
        ' no box holds it.
        Dim y = cajas.First(Function(t) t.Text = periodo).Top
        ' Boxes must share that Top exactly to count as the same row, and they are then ordered by
        ' Left.
        Return cajas.Where(Function(t) t.Top = y).OrderBy(Function(t) t.Left).Select(Function(t) t.Text).ToList()
    End Function

    <Fact>
    Public Sub horas_extra_por_mes_piden_valor_y_precio()
        Dim ra = Abrir("TC")
        ' With the window's defaults, Button13 runs without any message and fills TextBox39 and
        ' DataGridView9.
        Assert.Empty(Pulsar(ra, "Button13"))
        Assert.Equal("8", C(ra, "TextBox39").Text)
        Assert.NotEmpty(Filas(C(ra, "DataGridView9")))
        C(ra, "TextBox39").Text = ""
        ' Emptying that one box is enough for the click to stop with this message.
        Assert.Equal({"Introduce un valor y un precio"}, Pulsar(ra, "Button13"))
        Cerrar()
    End Sub

    <Fact>
    Public Sub horas_del_mes_dia_a_dia_por_empleado_y_sus_incidencias()
        Dim ra = Abrir("TC")
        ' A day is picked, and the grid's columns are named after the day numbers of its month.
        Fecha(ra, "DateTimePicker18") = New Date(2026, 3, 2)
        Pulsar(ra, "Button30")
        Dim amaia = Filas(C(ra, "DataGridView18")).Single(Function(r) CStr(r.Cells("nombre_completo").Value) = "Amaia Rendimiento")
        ' The MOD employee of the seed has 8 hours under the column of day 2.
        Assert.Equal(8D, CDec(amaia.Cells("2").Value))
        Pulsar(ra, "Button30")
        ' After a second press of the same button the grid has no rows, and the test relies on
        ' that before Button48 fills it again.
        Assert.Empty(Filas(C(ra, "DataGridView18")))
        Pulsar(ra, "Button48")
        Dim bruno = Filas(C(ra, "DataGridView18")).Single(Function(r) CStr(r.Cells("nombre_completo").Value) = "Bruno Jornada")
        ' Button48 shows incidents as text in the day columns; here, day 5 of the MOI employee.
        Assert.Equal("+IT", CStr(bruno.Cells("5").Value))
        Cerrar()
    End Sub

    <Fact>
    Public Sub improductivos_de_un_dia()
        Dim ra = Abrir("TC")
        Fecha(ra, "DateTimePicker21") = New Date(2026, 3, 4)
        Pulsar(ra, "Button44")
        ' Single fails if the open order has no row, or more than one, on that day.
        Dim fila = Filas(C(ra, "DataGridView21")).Single(Function(r) CStr(r.Cells("Numero_OT").Value) = "OT-R12C-1")
        Assert.Equal(6D, CDec(fila.Cells("Hr").Value))
        ' Contains is used because the reason may carry text beyond the seed's wording.
        Assert.Contains("Espera de permiso", CStr(fila.Cells("Motivo_Impr").Value))
        Cerrar()
    End Sub

    <Fact>
    Public Sub partes_de_presencia_control_para_certificar_y_horas_del_dia()
        Dim ra = Abrir("TC")
        ' A small window forces the grid to need horizontal scrolling, which the scrolled check
        ' further down depends on.
        ra.Size = New Drawing.Size(800, 600)
        Pulsar(ra, "Button59")
        Assert.DoesNotContain("OT-R12A", Columna(C(ra, "DataGridView22"), "n_ot"))
        ' The accepted order is counted in the box beside the Aceptados caption, while it is
        ' missing from the list.
        Assert.Equal("1", Junto(C(ra, "TableLayoutPanel2"), "Aceptados").Text)
        Pulsar(ra, "Button49")
        ' Button49 brings the accepted order into the list; Button59 then takes it out again while
        ' keeping the finished order that is not yet certified.
        Assert.Contains("OT-R12A", Columna(C(ra, "DataGridView22"), "n_ot"))
        Pulsar(ra, "Button59")
        Assert.DoesNotContain("OT-R12A", Columna(C(ra, "DataGridView22"), "n_ot"))
        Assert.Contains("OT-R12B", Columna(C(ra, "DataGridView22"), "n_ot"))
        Pulsar(ra, "Button49")
        ' After Button49, the finished but uncertified order is listed in the second grid as well.
        Assert.Contains("OT-R12B", Columna(C(ra, "DataGridView23"), "n_ot"))
        ' Scrolled to its right end in a small window, the grid is filled with the day's hours.
        OrdenesMaterialesTests.Desplazar(C(ra, "DataGridView22"))
        Fecha(ra, "DateTimePicker24") = New Date(2026, 3, 2)
        ' Button68 fills the grid with the hours of the chosen day.
        Pulsar(ra, "Button68")
        Dim g = C(ra, "DataGridView22")
        ' Names are sorted, so the order of the grid's rows does not matter; both employees must
        ' have worked the order that day.
        Assert.Equal({"Amaia Rendimiento", "Bruno Jornada"}, Filas(g).Where(Function(r) CStr(r.Cells("n_ot").Value) = "OT-R12A").Select(Function(r) CStr(r.Cells("empleado").Value)).OrderBy(Function(x) x))
        Cerrar()
    End Sub

    <Fact>
    Public Sub importa_el_libro_de_partes_y_numera_el_parte_del_dia_y_supervisor()
        ' The number, state and assignment of seed sheet 1201 are cleared, so only the import can
        ' set them again.
        AccesoTests.Escalar("UPDATE gstpr_prod_partes_presencia_norravex SET parte_presencia_norravex = NULL, estado_parte_norravex = NULL, asignado = 0 WHERE id_parte_presencia_norravex = 1201")
        Dim libro = IO.Path.Combine(IO.Path.GetTempPath(), "partes_r12.xlsx")
        Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
        Dim hoja = wb.CreateSheet("Partes")
        ' Nine cells: the sheet number, five placeholders, the state, a day in dd/MM/yyyy form and
        ' the supervisor's code.
        Dim valores = {"P-R12-0001", "-", "-", "-", "-", "-", "Pendiente de Aceptación", "02/03/2026", "SUP-01"}
        For i = 0 To 8
            hoja.CreateRow(0).CreateCell(i).SetCellValue("c" & i)
        Next
        Dim fila = hoja.CreateRow(1)
        For i = 0 To 8
            fila.CreateCell(i).SetCellValue(valores(i))
        Next
        ' A row with no date nor supervisor does not stop the import.
        hoja.CreateRow(2).CreateCell(0).SetCellValue("P-R12-0002")
        ' The Using block closes the file, so the workbook is complete on disk before the form
        ' opens it.
        Using fs = IO.File.Create(libro)
            wb.Write(fs)
        End Using
        Dim ra = Abrir("TC")
        ' Index 16 is the page that holds Button56 and ComboBox19.
        CType(C(ra, "TabControl1"), TabControl).SelectedIndex = 16
        ' The form's private field holding its OpenFileDialog is given the workbook's path through
        ' reflection, before the click shows the dialog.
        CType(ra.GetType().GetField("_OpenFileDialog1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ra), OpenFileDialog).FileName = libro
        Dim b = CType(C(ra, "Button56"), Button)
        ' The second callback deals with every dialog the click opens: it presses Open on a file
        ' dialog and answers Yes to message boxes.
        Dim mensajes = Contestando(Sub() b.PerformClick(), Sub(d)
                                                               Dim abrir = VentanasTests.Todos(d).OfType(Of Button)().FirstOrDefault(Function(x) x.Text = "Open")
                                                               ' Return comes straight after Open, so the file
                                                               ' dialog is never closed a second time.
                                                               If abrir IsNot Nothing Then abrir.PerformClick() : Return
                                                               ' A message box is recognised by its type name or by
                                                               ' a private msgbox_text field; any other dialog is
                                                               ' just closed.
                                                               If d.GetType().Name.Contains("MsgBox") OrElse d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) IsNot Nothing Then Responder(d, DialogResult.Yes)
                                                               d.Close()
                                                           End Sub)
        ' The last message shown must be the completion notice, so the row without a date or
        ' supervisor did not end the import early.
        Assert.Equal("El proceso ha terminado", mensajes.Last())
        ' Sheet 1201 takes the imported number and state and is marked as assigned.
        Assert.Equal("P-R12-0001|Pendiente de Aceptación|1", AccesoTests.Escalar(
            "SELECT CONCAT_WS('|', parte_presencia_norravex, estado_parte_norravex, asignado) FROM gstpr_prod_partes_presencia_norravex WHERE id_parte_presencia_norravex = 1201"))
        Cerrar()
        ' A fresh window must list the sheet in ComboBox19, which shows the import was stored and
        ' not only held in the first window.
        ra = Abrir("TC")
        CType(C(ra, "TabControl1"), TabControl).SelectedIndex = 16
        Dim partes = CType(C(ra, "ComboBox19"), ComboBox)
        ' GetItemText applies the combo's display member, so items are compared as the user reads
        ' them.
        Assert.Contains("P-R12-0001", partes.Items.Cast(Of Object)().Select(Function(i) partes.GetItemText(i)))
        Cerrar()
    End Sub

    <Fact>
    Public Sub mueve_lineas_de_una_OT_a_otro_subasunto()
        ' Any earlier line of order 1203 in subasunto 1201 is removed, so the final query can find
        ' only the moved line.
        AccesoTests.Escalar("DELETE FROM gstpr_prod_produccion WHERE id_not = 1203 AND id_subasunto = 1201")
        AccesoTests.Escalar("UPDATE gstpr_prod_produccion SET fecha_elimina = NULL, trat_termico = 1 WHERE id_produccion = 12001")
        Dim ra = Abrir("TC")
        Dim pestañas = CType(C(ra, "TabControl1"), TabControl)
        ' The page is selected, then left, then selected again before the order is chosen.
        pestañas.SelectedIndex = 17
        pestañas.SelectedIndex = 0
        pestañas.SelectedIndex = 17
        ' Choosing order 1203 fills dtg_lineas_modificar with its lines.
        CType(C(ra, "cb_mot_not_nueva"), ComboBox).SelectedValue = 1203
        Dim g = CType(C(ra, "dtg_lineas_modificar"), DataGridView)
        g.ClearSelection()
        Filas(g).Single(Function(r) CInt(r.Cells("id_produccion").Value) = 12001).Selected = True
        Dim boton = C(ra, "bt_mot_subasunto")
        CType(boton, Button).PerformClick()
        ' The button turns pale green to mark the subasunto as a field being changed.
        Assert.Equal(Drawing.Color.PaleGreen, boton.BackColor)
        CType(C(ra, "cb_mot_subasunto"), ComboBox).SelectedValue = 1201
        ' The supervisor is replaced too; the heat treatment mark goes with the line.
        CType(C(ra, "bt_mot_supervisor"), Button).PerformClick()
        Dim supervisor = CType(C(ra, "cb_mot_supervisor"), ComboBox)
        ' The last supervisor in the list is used, and its value is read back in the check below.
        supervisor.SelectedIndex = supervisor.Items.Count - 1
        Pulsar(ra, "bt_mot_modificar")
        ' The original line is not updated but stamped with fecha_elimina.
        Assert.IsType(Of Date)(AccesoTests.Escalar("SELECT fecha_elimina FROM gstpr_prod_produccion WHERE id_produccion = 12001"))
        ' The replacement line keeps 4.00 hours, employee 1201 and the heat-treatment mark, and
        ' takes the new supervisor.
        Assert.Equal("4.00|1201|" & supervisor.SelectedValue & "|1", AccesoTests.Escalar("SELECT CONCAT_WS('|', hr, id_empleado, id_supervisor, trat_termico) FROM gstpr_prod_produccion WHERE id_not = 1203 AND id_subasunto = 1201 AND fecha_elimina IS NULL"))
        ' The list shows the new line, not the one just replaced.
        Assert.DoesNotContain("12001", Columna(g, "id_produccion"))
        Cerrar()
    End Sub

    <Fact>
    Public Sub Rendimientos_por_empleado_frente_a_jefes_de_equipo_del_certificado_con_detalle_y_exportacion()
        Dim ra = Abrir("TC")
        ' Button51 opens the Rendimientos window; Last takes the newest one.
        Pulsar(ra, "Button51")
        Dim r = Application.OpenForms.OfType(Of Rendimientos)().Last()
        Dim b = Function(n As String) CType(C(r, n), Button)
        ' Computing before choosing either side shows no message and leaves the grid empty.
        Assert.Empty(Contestando(Sub() b("Button26").PerformClick()))
        Assert.Empty(Filas(C(r, "DataGridView1")))
        ' Button2 and Button15 fill the two lists of employees and team leaders that Button26
        ' compares.
        b("Button2").PerformClick()
        Assert.Contains("Amaia Rendimiento", Columna(C(r, "DataGridView1"), "nombre"))
        b("Button15").PerformClick()
        Assert.Contains("Amaia Rendimiento", Columna(C(r, "DataGridView2"), "nombre"))
        b("Button26").PerformClick()
        Dim g = CType(C(r, "DataGridView1"), DataGridView)
        Assert.NotEmpty(Filas(g))
        ' Double-clicking the first row fills the detail grid DataGridView3.
        Evento(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.NotEmpty(Filas(C(r, "DataGridView3")))
        ' The export button is pressed without any check.
        b("Button44").PerformClick()
        Cerrar()
    End Sub

    Private Shared Function Fila(g As Control, columna As String, valor As String) As DataGridViewRow
        ' Returns the first matching row, treating an empty cell as "", and throws if no row
        ' matches.
        Return Filas(g).First(Function(r) CStr(If(r.Cells(columna).Value, "").ToString()) = valor)
    End Function

    <Fact>
    Public Sub produccion_frente_a_ejecutado_por_dia()
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button52")
        ' Button52 lists the open order as well.
        Assert.Contains("OT-R12C-1", Columna(C(ra, "DataGridView2"), "not_nueva"))
        Pulsar(ra, "Button53")
        Dim g = C(ra, "DataGridView2")
        ' Button53 refills the same grid with one row per order and day; Single fails on a missing
        ' or repeated day.
        Dim dia = Filas(g).Single(Function(r) CStr(r.Cells("not_nueva").Value) = "OT-R12A-1" AndAlso CDate(r.Cells("fecha").Value) = New Date(2026, 3, 6))
        Assert.Equal(480D, CDec(dia.Cells("total").Value))
        Cerrar()
    End Sub

    ' Guards that the period view keeps the rows dated on the first and on the last day of the period.
    <Fact>
    Public Sub produccion_frente_a_ejecutado_del_periodo_incluye_su_primer_y_ultimo_dia()
        Dim ra = Abrir("TC")
        ' The radio button switches to the period view bounded by DateTimePicker1 and
        ' DateTimePicker2.
        CType(C(ra, "RadioButton2"), RadioButton).Checked = True
        Fecha(ra, "DateTimePicker1") = New Date(2026, 3, 2)
        Fecha(ra, "DateTimePicker2") = New Date(2026, 3, 6)
        Pulsar(ra, "Button53")
        ' Single fails if a bound's row is missing or repeated, so a range that excluded either
        ' end would fail the test.
        Dim dia = Function(d As Date) Filas(C(ra, "DataGridView2")).Single(Function(r) CStr(r.Cells("not_nueva").Value) = "OT-R12A-1" AndAlso CDate(r.Cells("fecha").Value) = d)
        Assert.Equal(16D, CDec(dia(New Date(2026, 3, 2)).Cells("hr").Value))
        Assert.Equal(480D, CDec(dia(New Date(2026, 3, 6)).Cells("total").Value))
        Cerrar()
    End Sub

    <Fact>
    Public Sub evolucion_mensual_frente_al_contrato_y_por_mes()
        Mes_propio()
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button8")
        ' The columns are running totals: October's own amounts are its row less September's.
        Dim g = C(ra, "DataGridView5")
        ' The previous month's row is subtracted because every column is a running total.
        Dim octubre = Function(columna As String) CDec(Fila(g, "PERIODO", "2026-10").Cells(columna).Value) - CDec(Fila(g, "PERIODO", "2026-9").Cells(columna).Value)
        Assert.Equal(400D, octubre("certificado"))
        Assert.Equal(80D, octubre("TT_no_certif"))
        ' The chart plots the running total, not the month's own amount.
        Assert.Equal(CDec(Fila(g, "PERIODO", "2026-10").Cells("certificado").Value), Punto(ra, "Chart7", "certificado", "2026-10"))
        Fecha(ra, "DateTimePicker12") = New Date(2026, 10, 1)
        Fecha(ra, "DateTimePicker11") = New Date(2026, 10, 31)
        Pulsar(ra, "Button18")
        ' This grid writes its period keys with an underscore instead of a dash.
        Dim mes = Fila(C(ra, "DataGridView11"), "PERIODO", "2026_10")
        Assert.Equal(3D, CDec(mes.Cells("Not_finaliz").Value))
        Assert.Equal(560D, CDec(mes.Cells("Importe_Cert").Value))
        ' The caption boxes sit in TextBox58's container, and Junto reads the box to the right of
        ' each caption.
        Assert.Equal("560,00 €", Junto(C(ra, "TextBox58").Parent, "Importe").Text)
        Assert.EndsWith("€/h", Junto(C(ra, "TextBox58").Parent, "Precio medio").Text)
        Assert.Equal(560D, Punto(ra, "Chart14", "Importe_Cert", "2026_10"))
        ' The export writes table09 into a new workbook with each of the five charts' pictures.
        Dim desde = Now.AddSeconds(-1)
        Assert.Empty(Pulsar(ra, "Button17"))
        Assert.Contains("2026_10", ExportarTests.Libro_mostrado(desde, "Importe_Cert"))
        ' Of the workbooks written since then in Documents, Single keeps the one whose first row
        ' of Hoja1 has an Importe_Cert header, and fails if there are none or several.
        Dim libro = New IO.DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)).GetFiles("Libro*.xlsx").Where(Function(f) f.LastWriteTime >= desde).
            Select(Function(f) New NPOI.XSSF.UserModel.XSSFWorkbook(f.FullName)).Single(Function(w) w.GetSheet("Hoja1")?.GetRow(0)?.Cells.Any(Function(c) c.ToString() = "Importe_Cert"))
        Assert.Equal(5, libro.GetAllPictures().Count)
        C(ra, "TextBox13").Text = "0"
        ' A zero in TextBox13 still lets Button8 run without any message.
        Assert.Empty(Pulsar(ra, "Button8"))
        Cerrar()
    End Sub

    <Fact>
    Public Sub carga_de_trabajo_N1_N2_por_mes_de_carga()
        Dim ra = Abrir("TC")
        ' The carga view starts with the month before the seed month.
        Fecha(ra, "DateTimePicker14") = New Date(2026, 2, 1)
        CType(C(ra, "RadioButton56"), RadioButton).Checked = True
        Pulsar(ra, "Button20")
        Dim g = CType(C(ra, "DataGridView13"), DataGridView)
        Assert.True(CInt(Fila(g, "PERIODO", "2026-2").Cells("Total_OT_n1").Value) >= 1)
        ' The box beside the OT N1 caption must hold the sum of the column over all rows, not just
        ' the first month's.
        Assert.Equal(Filas(g).Sum(Function(r) CDec(r.Cells("Total_OT_n1").Value)), Numero(Junto(g.Parent, "OT N1")))
        ' Clicking the month's row fills the detail grid DataGridView12.
        Evento(g, "OnCellClick", New DataGridViewCellEventArgs(0, Fila(g, "PERIODO", "2026-2").Index))
        Assert.NotEmpty(Filas(C(ra, "DataGridView12")))
        Cerrar()
    End Sub

    <Fact>
    Public Sub produccion_frente_a_fichajes_de_un_dia()
        Dim ra = Abrir("TC")
        Fecha(ra, "DateTimePicker17") = New Date(2026, 3, 2)
        Pulsar(ra, "Button24")
        Dim amaia = Fila(C(ra, "DataGridView17"), "nombre_completo", "Amaia Rendimiento")
        ' The MOD employee's recorded hours on that day are 8.
        Assert.Equal(8D, CDec(amaia.Cells("hr_Norlalor").Value))
        Assert.Equal(Filas(C(ra, "DataGridView17")).Sum(Function(r) CDec(r.Cells("hr_Norlalor").Value)), Numero(Junto(C(ra, "Button24").Parent, "Norlalor")))
        Assert.Equal(CDec(AccesoTests.Escalar("SELECT SUM(hcl) FROM gstpr_prod_produccion WHERE id_asunto = 1 AND fecha_elimina IS NULL")), Numero(Junto(C(ra, "Button24").Parent, "Todo")))
        Cerrar()
    End Sub

    <Fact>
    Public Sub informe_diario_de_mantenimiento_y_su_libro_sin_produccion_avisa()
        Dim plantilla As New NPOI.XSSF.UserModel.XSSFWorkbook()
        plantilla.CreateSheet("Hoja1")
        ' An empty template with sheet Hoja1 is written where the form reads it, so the report has
        ' something to copy.
        Using fs = IO.File.Create("C:\GESTION_DE_PPRODUCCION_SOLVIREL\CONTROL DIARIO MTO.xlsx")
            plantilla.Write(fs)
        End Using
        Dim ra = Abrir("TC")
        Fecha(ra, "DateTimePicker19") = New Date(2026, 3, 1)
        ' The month's first day has no production, so only the warning appears.
        Assert.Equal({"No hay producción introducida para el día indicado"}, Pulsar(ra, "Button35"))
        Fecha(ra, "DateTimePicker19") = New Date(2026, 3, 2)
        ' The 10 is the factor that multiplies the day's hours in TextBox191.
        C(ra, "TextBox193").Text = "10"
        CType(C(ra, "CheckBox6"), CheckBox).Checked = True
        Pulsar(ra, "Button35")
        Dim mod_dia = Numero(C(ra, "TextBox187")), moi_dia = Numero(C(ra, "TextBox188"))
        ' With 8 MOD and 8 MOI hours, for example, the expected value is (8 + 8) × 10 = 160.
        Assert.Equal((mod_dia + moi_dia) * 10, Numero(C(ra, "TextBox191")))
        Dim libro = IO.Directory.GetFiles(".", "C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORME_MTO\CONTROL DIARIO MTO_*_2026-03-02.xlsx").Single()
        Using fs = IO.File.OpenRead(libro)
            Dim hoja = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheet("Hoja1")
            ' Row indexes are zero-based, so the MOD hours sit in the third column of the fourth
            ' row and the MOI hours one row below.
            Assert.Equal(CDbl(mod_dia), hoja.GetRow(3).GetCell(2).NumericCellValue)
            Assert.Equal(CDbl(moi_dia), hoja.GetRow(4).GetCell(2).NumericCellValue)
        End Using
        ' The written workbook is deleted, so a later run finds only its own.
        IO.File.Delete(libro)
        Cerrar()
    End Sub

    <Fact>
    Public Sub lineas_de_contrato_ejecutadas_y_certificadas()
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button16")
        Dim a = Fila(C(ra, "DataGridView10"), "not_nueva", "OT-R12A-1")
        Assert.Equal("1201", CStr(a.Cells("linea").Value))
        Assert.Equal(400D, CDec(a.Cells("total").Value))
        ' Button15 is pressed without any check.
        Pulsar(ra, "Button15")
        Cerrar()
    End Sub

    <Fact>
    Public Sub observaciones_jefe_de_equipo_y_desmarcar_administracion()
        AccesoTests.Escalar("UPDATE gstpr_prod_produccion SET administracion = 1 WHERE id_produccion IN (1203, 1204)")
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button22")
        Dim g = CType(C(ra, "DataGridView15"), DataGridView)
        Dim fila = Filas(g).Single(Function(r) CInt(r.Cells("id_produccion").Value) = 1204)
        g.ClearSelection()
        fila.Selected = True
        ' The observation is typed straight into the grid cell; Button28 is what saves it, along
        ' with the team leader from ComboBox5.
        fila.Cells("observaciones").Value = "Revisar permiso R12"
        CType(C(ra, "ComboBox5"), ComboBox).SelectedValue = 1202
        Assert.Equal({"Se han añadido las observaciones indicadas"}, Pulsar(ra, "Button28"))
        Pulsar(ra, "Button29")
        ' Button29 and then Button27 leave the line with its administration mark cleared, as the
        ' database check shows.
        Pulsar(ra, "Button27")
        Assert.Equal("Revisar permiso R12|1202|0", AccesoTests.Escalar(
            "SELECT CONCAT_WS('|', observaciones_administracion, id_jefeequipo, administracion) FROM gstpr_prod_produccion WHERE id_produccion = 1204"))
        ' The administration mark and the original team leader 1201 are restored after the checks.
        AccesoTests.Escalar("UPDATE gstpr_prod_produccion SET administracion = 1, id_jefeequipo = 1201 WHERE id_produccion = 1204")
        Cerrar()
    End Sub

    <Fact>
    Public Sub doble_clic_en_el_fondo_cierra_la_ventana()
        Dim ra = Abrir("TC")
        Evento(ra, "OnDoubleClick", EventArgs.Empty)
        ' The window's own double-click handler closes it and disposes it.
        Assert.True(ra.IsDisposed)
        Cerrar()
    End Sub

    <Fact>
    Public Sub Rendimientos_limitado_a_un_periodo()
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button51")
        Dim r = Application.OpenForms.OfType(Of Rendimientos)().Last()
        Dim b = Function(n As String) CType(C(r, n), Button)
        b("Button2").PerformClick()
        b("Button15").PerformClick()
        Fecha(r, "DateTimePicker1") = New Date(2026, 4, 1)
        Fecha(r, "DateTimePicker2") = New Date(2026, 4, 30)
        ' Button6 applies the period bounds before Button26 computes.
        b("Button6").PerformClick()
        b("Button26").PerformClick()
        ' With only the following month as the period, the seed's work is left out and the grid is
        ' empty.
        Assert.Empty(Filas(C(r, "DataGridView1")))
        Fecha(r, "DateTimePicker1") = New Date(2026, 3, 1)
        Fecha(r, "DateTimePicker2") = New Date(2026, 3, 31)
        b("Button26").PerformClick()
        ' The name is searched in every cell, whichever column holds it.
        Assert.Contains("Amaia Rendimiento", Filas(C(r, "DataGridView1")).SelectMany(Function(f) f.Cells.Cast(Of DataGridViewCell)()).Select(Function(c) CStr(If(c.Value, "").ToString())))
        ' The detail of a row, in a period with no certified order, is empty.
        Fecha(r, "DateTimePicker1") = New Date(2026, 4, 1)
        Fecha(r, "DateTimePicker2") = New Date(2026, 4, 30)
        ' The dates change without a new calculation, so the detail uses the pickers as they stand
        ' at the double-click, not those of the rows shown.
        Evento(C(r, "DataGridView1"), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Empty(Filas(C(r, "DataGridView3")))
        Cerrar()
    End Sub

    <Fact>
    Public Sub Rendimientos_por_supervisor_y_frente_a_supervisores()
        Dim ra = Abrir("TC")
        Pulsar(ra, "Button51")
        Dim r = Application.OpenForms.OfType(Of Rendimientos)().Last()
        Dim b = Function(n As String) CType(C(r, n), Button)
        ' Button4 and Button17 set up the grouping by supervisor, with SUP-01 taken from the
        ' seed's sheets.
        b("Button4").PerformClick()
        b("Button17").PerformClick()
        b("Button26").PerformClick()
        Assert.Contains("SUP-01", Columna(C(r, "DataGridView1"), "cod_supervisor"))
        ' Button2 and Button16 compare employees with supervisors; the double-click then lists the
        ' supervisors in DataGridView2.
        b("Button2").PerformClick()
        b("Button16").PerformClick()
        b("Button26").PerformClick()
        Evento(C(r, "DataGridView1"), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Contains("SUP-01", Columna(C(r, "DataGridView2"), "supervisor"))
        Cerrar()
    End Sub

End Class
