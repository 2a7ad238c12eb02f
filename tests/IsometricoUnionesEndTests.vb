Imports System.Drawing
Imports Xunit

''' <summary>
''' Isometrico's jobs (header and pages 0-5: isometrics and joints, production, NDT batches and
''' reports, circuits, NDT percentages), each through the window as the start form opens it with the
''' seed project OBRA-PRUEBA chosen. Each test works on its own isometric (codes with "I8A").
''' </summary>
Public Class IsometricoUnionesEndTests
    Implements IDisposable

    ' The isometrics a test made are deleted (logically) when it ends, so that the lists of the
    ' project's isometrics in the other windows stay as the seed leaves them.
    Public Sub Dispose() Implements IDisposable.Dispose
        AccesoTests.Escalar("UPDATE gstpr_iso_isometricos SET fecha_eliminar = CURDATE() WHERE cod_isometrico LIKE '%LI8A%' AND fecha_eliminar IS NULL")
    End Sub

    Private Shared Function C(Of T As Control)(v As Form, nombre As String) As T
        Return CType(AccesoTests.Control(v, nombre), T)
    End Function

    Private Shared Sub Clic(v As Form, boton As String)
        C(Of Button)(v, boton).PerformClick()
    End Sub

    Private Shared Function Num(sql As String) As Long
        Return Convert.ToInt64(AccesoTests.Escalar(sql))
    End Function

    ' Creates an isometric through the header (number typed in TextBox19) and leaves it chosen in
    ' ComboBox1 with its joint grid drawn. Returns its id.
    Private Shared Function Nuevo_isometrico(v As Isometrico, numero As String) As Integer
        Pagina(v, 0)
        Elegir(v, "ComboBox2", 2)
        C(Of ComboBox)(v, "ComboBox7").Text = "LI8A"
        C(Of TextBox)(v, "TextBox19").Text = numero
        Contestando(Sub() Clic(v, "Button1"))
        Return C(Of ComboBox)(v, "ComboBox1").SelectedValue
    End Function

    ' The program's start form is Formulario_Acceso's default instance, whose log-in signs the mail
    ' each new joint sends; the test's start form is another instance, so its log-in goes there too.
    Private Shared Sub Firmar_correo()
        Dim my = GetType(Isometrico).Assembly.GetType("NorlaLor.My.MyProject")
        Dim forms = my.GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim acceso As Formulario_Acceso = forms.GetType().GetProperty("Formulario_Acceso").GetValue(forms)
        acceso.usuario = "tecnico"
        acceso.contraseña = "norlalor"
    End Sub

    ' A double click on a label, as the user gives it (labels have no PerformClick).
    Private Shared Sub DobleClic(v As Form, etiqueta As String)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(AccesoTests.Control(v, etiqueta), {EventArgs.Empty})
    End Sub

    ' A click on a control, as the user gives it (a check box toggles, then raises Click).
    Private Shared Sub Pulsar(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' The list box the user finds right of a caption of a group.
    Private Shared Function Junto_a(grupo As Control, rotulo As String) As ComboBox
        Dim l = grupo.Controls.OfType(Of Label)().Single(Function(x) x.Text = rotulo)
        Return grupo.Controls.OfType(Of ComboBox)().Where(Function(x) Math.Abs(x.Top - l.Top) < 8 AndAlso x.Left > l.Left).OrderBy(Function(x) x.Left).First()
    End Function

    ' The joint boxes a page drew in a panel (names "remesauni_<id_union>_..."), by joint code.
    Private Shared Function Casillas(v As Form, panel As String) As Dictionary(Of String, CheckBox)
        Return VentanasTests.Todos(AccesoTests.Control(v, panel)).OfType(Of CheckBox)().Where(Function(c) c.Name.StartsWith("remesauni_")).ToDictionary(Function(c) c.Text.Split("-"c)(1).Trim())
    End Function

    ' Opens page n of TabControl1, as a user clicks its tab (a hidden page's buttons do not click).
    Private Shared Sub Pagina(v As Form, n As Integer)
        C(Of TabControl)(v, "TabControl1").SelectedIndex = n
        Application.DoEvents()
    End Sub

    ' Picks the isometric in the header box (from another one, as the box may show it already).
    Private Shared Sub Elegir_isometrico(v As Isometrico, id As Integer)
        C(Of ComboBox)(v, "ComboBox1").SelectedValue = 501
        C(Of ComboBox)(v, "ComboBox1").SelectedValue = id
    End Sub

    ' Picks a value as a user does from the list (the code blanks the combos after binding them).
    Private Shared Sub Elegir(v As Form, combo As String, valor As Object)
        Dim lista = C(Of ComboBox)(v, combo)
        If Equals(lista.SelectedValue, valor) Then
            ' Picking the item the box already holds: the box raises its change as for another.
            lista.Text = lista.GetItemText(lista.SelectedItem)
            GetType(ComboBox).GetMethod("OnSelectedIndexChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lista, {EventArgs.Empty})
        Else
            lista.SelectedValue = valor
        End If
    End Sub

    ' Creates a circuit of the project on the circuits page and reloads the header lists. Returns its id.
    Private Shared Function Nuevo_circuito(v As Isometrico, numero As String) As Integer
        Pagina(v, 4)
        C(Of ComboBox)(v, "ComboBox35").Text = numero
        C(Of RadioButton)(v, "RadioButton29_0").Checked = True
        C(Of TextBox)(v, "TextBox42").Text = "15 bar"
        Clic(v, "Button18")
        Pagina(v, 0)
        Clic(v, "Button2")
        Return Num("SELECT MAX(id_circuito) FROM gstpr_calidad_circuitos WHERE numero_circuito = '" & numero & "'")
    End Function

    ' Generates n joints (6" butt welds of the circuit) from the start number and saves them.
    Private Shared Sub Nuevas_uniones(v As Isometrico, circuito As Integer, inicio As Integer, n As Integer)
        Elegir(v, "ComboBox19", 3)
        Elegir(v, "ComboBox18", 1)
        Elegir(v, "ComboBox59", 1)
        Elegir(v, "ComboBox20", circuito)
        C(Of TextBox)(v, "TextBox16").Text = inicio
        C(Of TextBox)(v, "TextBox5").Text = ""
        C(Of TextBox)(v, "TextBox5").Text = n
        ' A generated row that is not saved yet cannot be deleted from the database.
        C(Of DataGridView)(v, "DataGridView1").Rows(0).Selected = True
        Assert.Equal("La union aun no ha sido creada, tiene que utilizar el botón de borrar", Contestando(Sub() Clic(v, "Button51"), Sub(d) Responder(d, DialogResult.OK)).Last())
        Firmar_correo()
        Assert.Equal({"Las uniones se han guardado según los datos indicados"}, Contestando(Sub() Clic(v, "Button8")))
    End Sub

    ' A laboratory batch of the test date with the ultrasonics (test 3) of two new joints of a new
    ' isometric, marked by hand and passed from the requirement to the batch. Returns the batch id.
    Private Shared Function Remesa_de_laboratorio(v As Isometrico, numero As String, fecha As Date) As Integer
        Dim id = Nuevo_isometrico(v, numero)
        Nuevas_uniones(v, Nuevo_circuito(v, "CI8A-" & numero), 1, 2)
        Elegir_isometrico(v, id)
        Pagina(v, 5)
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton40_3").Checked = True)
        For Each b In VentanasTests.Todos(AccesoTests.Control(v, "Panel1")).OfType(Of CheckBox)().Where(Function(c) c.Name.Contains("_union_"))
            b.Checked = True
        Next
        Contestando(Sub() Clic(v, "Button23"), Sub(d) Responder(d, DialogResult.Yes))
        Pagina(v, 2)
        C(Of DateTimePicker)(v, "DateTimePicker7").Value = fecha
        Elegir(v, "ComboBox21", 1)
        Contestando(Sub() Clic(v, "Button49"), Sub(d) Responder(d, DialogResult.Yes))
        Dim remesa = CInt(Num("SELECT MAX(id_remesa) FROM gstpr_calidad_remesas WHERE remesa LIKE '" & fecha.ToString("yyyyMMdd") & "_%'"))
        Elegir(v, "ComboBox22", remesa)
        For Each b In VentanasTests.Todos(AccesoTests.Control(v, "Panel3")).OfType(Of CheckBox)().Where(Function(c) c.BackColor = Color.Cyan)
            b.Checked = True
        Next
        Contestando(Sub() Clic(v, "Button24"), Sub(d) Responder(d, DialogResult.Yes))
        Return remesa
    End Function

    <Fact>
    Public Sub buscar_por_palabras_y_elegir_muestra_las_uniones_y_la_revision()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Pagina(v, 0)
        Dim iso = C(Of ComboBox)(v, "ComboBox1")
        iso.Text = "ISO 001"
        Clic(v, "Button52")
        Assert.Equal({"ISO-001"}, iso.Items.Cast(Of DataRowView)().Select(Function(r) r("cod_isometrico")).ToArray())
        Assert.Equal(501, iso.SelectedValue)
        Dim uniones = C(Of DataGridView)(v, "DataGridView1")
        Assert.Equal({"1", "2", "3"}, uniones.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("cod_union").Value)).Take(3).ToArray())
        Assert.Equal(Convert.ToDouble(AccesoTests.Escalar("SELECT SUM(d.diametro_centesimal) FROM gstpr_iso_union u JOIN gstpr_iso_diametros d USING (id_diametro) WHERE u.fecha_eliminar IS NULL AND u.id_isometrico = 501")), CDbl(C(Of TextBox)(v, "TextBox8").Text))
        Assert.Equal("0", C(Of TextBox)(v, "TextBox1").Text)
        Assert.Equal("1", C(Of TextBox)(v, "TextBox4").Text)
        ' An empty search lists every isometric of the project.
        iso.Text = ""
        Clic(v, "Button52")
        Assert.Contains("ISO-001", iso.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("cod_isometrico"))))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub crear_modificar_revisar_y_eliminar_un_isometrico()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        C(Of TextBox)(v, "TextBox51").Text = "Emisión I8A"
        Dim id = Nuevo_isometrico(v, "801")
        Assert.Equal("4,00--LI8A--801-", AccesoTests.Escalar("SELECT cod_isometrico FROM gstpr_iso_isometricos WHERE id_isometrico = " & id))
        Assert.Equal("Emisión I8A", AccesoTests.Escalar("SELECT observaciones FROM gstpr_iso_revision WHERE revision = 0 AND id_isometrico = " & id))
        ' Modify: another number.
        C(Of TextBox)(v, "TextBox19").Text = "802"
        Clic(v, "Button54")
        Assert.Equal("4,00--LI8A--802-", AccesoTests.Escalar("SELECT cod_isometrico FROM gstpr_iso_isometricos WHERE id_isometrico = " & id))
        ' New revision 1 from the "next revision" box.
        C(Of TextBox)(v, "TextBox4").Text = "1"
        Clic(v, "Button5")
        Assert.Equal("1", C(Of TextBox)(v, "TextBox1").Text)
        Assert.Equal(2L, Num("SELECT COUNT(*) FROM gstpr_iso_revision WHERE id_isometrico = " & id))
        ' Delete (logical) after confirming.
        Contestando(Sub() Clic(v, "Button3"), Sub(d) Responder(d, DialogResult.OK))
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_iso_isometricos WHERE fecha_eliminar IS NOT NULL AND id_empleado_eliminar = 1 AND id_isometrico = " & id))
        ' A search by its words no longer lists it.
        C(Of ComboBox)(v, "ComboBox1").Text = "LI8A 802"
        Clic(v, "Button52")
        Assert.DoesNotContain(id, C(Of ComboBox)(v, "ComboBox1").Items.Cast(Of DataRowView)().Select(Function(r) CInt(r("id_isometrico"))))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub el_unico_sistema_elegido_con_el_raton_se_guarda()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim sistema = C(Of ComboBox)(v, "ComboBox3")
        sistema.Text = "SYS-I8A"
        DobleClic(v, "Label3")
        ' The user opens the list and clicks its only item: the loop hands the click to the message
        ' filters, then to the open list.
        sistema.DroppedDown = True
        Dim lista As Control = GetType(ComboBox).GetField("listbox_ctrl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(sistema)
        Dim clic = Message.Create(lista.Handle, &H202, IntPtr.Zero, New IntPtr(&H50005))
        Application.FilterMessage(clic)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lista, {clic})
        Assert.Equal("SYS-I8A", sistema.Text)
        Dim id = Nuevo_isometrico(v, "802")
        Assert.Equal("SYS-I8A", AccesoTests.Escalar("SELECT s.system FROM gstpr_iso_isometricos i JOIN gstpr_iso_system s USING (id_system) WHERE i.id_isometrico = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub generar_guardar_y_eliminar_uniones()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim id = Nuevo_isometrico(v, "810")
        Dim circuito = Nuevo_circuito(v, "CI8A-10")
        ' Without a start number the code asks for one and adds nothing.
        C(Of TextBox)(v, "TextBox16").Text = ""
        Assert.Equal({"Introduzca numero inicial"}, Contestando(Sub() C(Of TextBox)(v, "TextBox5").Text = "2"))
        Nuevas_uniones(v, circuito, 7, 3)
        Assert.Equal(3L, Num("SELECT COUNT(*) FROM gstpr_iso_union WHERE id_diametro = 3 AND id_tipo_union = 1 AND id_revision_creacion IS NOT NULL AND id_isometrico = " & id))
        Assert.Equal("7,8,9", AccesoTests.Escalar("SELECT GROUP_CONCAT(cod_union ORDER BY cod_union) FROM gstpr_iso_union WHERE id_isometrico = " & id))
        ' The grid reloads the saved joints; the second is deleted (logically).
        Elegir_isometrico(v, id)
        Dim uniones = C(Of DataGridView)(v, "DataGridView1")
        uniones.ClearSelection()
        uniones.Rows(1).Selected = True
        Contestando(Sub() Clic(v, "Button51"), Sub(d) Responder(d, DialogResult.OK))
        Assert.Equal("8", AccesoTests.Escalar("SELECT GROUP_CONCAT(cod_union) FROM gstpr_iso_union WHERE fecha_eliminar IS NOT NULL AND id_isometrico = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub doble_clic_en_la_etiqueta_añade_el_valor_escrito_una_vez()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Pagina(v, 0)
        For Each vez In {1, 2}
            C(Of ComboBox)(v, "ComboBox3").Text = "SYS-I8A"
            DobleClic(v, "Label3")
            C(Of ComboBox)(v, "ComboBox7").Text = "LIN-I8A"
            DobleClic(v, "Label6")
            C(Of ComboBox)(v, "ComboBox58").Text = "CAT-I8A"
            DobleClic(v, "Label106")
        Next
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_iso_system WHERE system = 'SYS-I8A' AND id_asunto = 1 AND cliente = 1 AND centro = 1"))
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_iso_linea WHERE linea = 'LIN-I8A' AND id_asunto = 1"))
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_iso_categoria WHERE categoria = 'CAT-I8A'"))
        Assert.Contains("LIN-I8A", C(Of ComboBox)(v, "ComboBox7").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("nombre"))))
        ' Each value typed beside its caption goes to the caption's list.
        Dim grupo = AccesoTests.Control(v, "GroupBox13")
        For Each r In {"Módulo", "Unidad", "Hoja", "Línea"}
            Junto_a(grupo, r).Text = r & "-I8A"
            DobleClic(v, grupo.Controls.OfType(Of Label)().Single(Function(x) x.Text = r).Name)
        Next
        Assert.Equal("Módulo-I8A Unidad-I8A Hoja-I8A Línea-I8A", AccesoTests.Escalar("SELECT CONCAT_WS(' ', (SELECT GROUP_CONCAT(modulo) FROM gstpr_iso_modulo), (SELECT GROUP_CONCAT(unidad) FROM gstpr_iso_unidad), (SELECT GROUP_CONCAT(hoja) FROM gstpr_iso_hoja), (SELECT GROUP_CONCAT(linea) FROM gstpr_iso_linea WHERE linea <> 'LIN-I8A'))"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub crear_un_spool_con_su_fecha_de_trameado()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim id = Nuevo_isometrico(v, "813")
        C(Of ComboBox)(v, "ComboBox47").Text = "SP-I8A-1"
        C(Of DateTimePicker)(v, "DateTimePicker8").Value = New Date(2026, 3, 2)
        Elegir(v, "ComboBox42", 8801)
        Elegir(v, "ComboBox43", 1)
        Clic(v, "Button47")
        Assert.Equal(New Date(2026, 3, 2), AccesoTests.Escalar("SELECT fecha_trameado FROM gstpr_iso_spool WHERE spool = 'SP-I8A-1' AND empleado_tramear = 8801 AND responsable_ejecucion = 1 AND id_isometrico = " & id))
        Assert.Equal("SP-I8A-1", C(Of DataGridView)(v, "DataGridView20").Rows(0).Cells("spool").Value)
        ' Another spool with two joints, one fitted and welded and one with no dates yet, counts one done
        ' and one still to do of each.
        AccesoTests.Escalar("INSERT INTO gstpr_iso_spool (spool, id_isometrico) VALUES ('SP-I8A-2', " & id & ")")
        Dim sp = AccesoTests.Escalar("SELECT id_spool FROM gstpr_iso_spool WHERE spool = 'SP-I8A-2' AND id_isometrico = " & id)
        AccesoTests.Escalar("INSERT INTO gstpr_iso_union (cod_union, id_isometrico, spool) VALUES ('S1', " & id & ", " & sp & "), ('S2', " & id & ", " & sp & ")")
        AccesoTests.Escalar("INSERT INTO gstpr_iso_produccion (id_union, fecha_armado, fecha_soldado) SELECT id_union, IF(cod_union = 'S1', '2026-03-03', NULL), IF(cod_union = 'S1', '2026-03-04', NULL) FROM gstpr_iso_union WHERE spool = " & sp)
        ' A deleted joint and a deleted production row do not count.
        AccesoTests.Escalar("INSERT INTO gstpr_iso_union (cod_union, id_isometrico, spool, fecha_eliminar) VALUES ('S3', " & id & ", " & sp & ", '2026-03-05')")
        AccesoTests.Escalar("INSERT INTO gstpr_iso_produccion (id_union, fecha_armado, fecha_soldado, fecha_eliminar) SELECT id_union, '2026-03-03', '2026-03-04', NOW() FROM gstpr_iso_union WHERE cod_union = 'S2' AND spool = " & sp)
        Elegir_isometrico(v, id)
        C(Of ComboBox)(v, "ComboBox47").SelectedValue = sp
        Assert.Equal({"2", "1", "1", "1", "1"}, {"TextBox21", "TextBox14", "TextBox12", "TextBox13", "TextBox10"}.Select(Function(t) C(Of TextBox)(v, t).Text).ToArray())
        Assert.Equal(1L, C(Of DataGridView)(v, "DataGridView20").Rows(1).Cells("total_fabricadas").Value)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub produccion_armado_soldado_coladas_y_wps()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim id = Nuevo_isometrico(v, "815")
        Nuevas_uniones(v, Nuevo_circuito(v, "CI8A-15"), 1, 2)
        Elegir_isometrico(v, id)
        Pagina(v, 1)
        Dim uniones = Casillas(v, "Panel5")
        Assert.Equal({"1", "2"}, uniones.Keys.OrderBy(Function(k) k).ToArray())
        For Each u In uniones.Values
            u.Checked = True
        Next
        Elegir(v, "ComboBox61", 8801)
        C(Of DateTimePicker)(v, "DateTimePicker24").Value = New Date(2026, 3, 3)
        Clic(v, "Button30")
        Elegir(v, "ComboBox62", 8802)
        C(Of DateTimePicker)(v, "DateTimePicker25").Value = New Date(2026, 3, 4)
        Clic(v, "Button50")
        Assert.Equal(2, C(Of DataGridView)(v, "DataGridView17").Rows.Count)
        Clic(v, "Button31")
        Dim sql = "SELECT COUNT(*) FROM gstpr_iso_produccion p JOIN gstpr_iso_union u USING (id_union) WHERE armado1 = 8801 AND fecha_armado = '2026-03-03' AND soldado1 = 8802 AND fecha_soldado = '2026-03-04' AND u.id_isometrico = " & id
        Assert.Equal(2L, Num(sql))
        ' A heat and a WPS typed and added by double click, then given to the checked joints.
        C(Of ComboBox)(v, "ComboBox31").Text = "COL-I8A"
        DobleClic(v, "Label41")
        C(Of ComboBox)(v, "ComboBox34").Text = "WPS-I8A"
        DobleClic(v, "Label49")
        Dim colada = Num("SELECT MAX(id_colada) FROM gstpr_calidad_coladas WHERE colada = 'COL-I8A'")
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_calidad_coladas_asunto WHERE id_asunto = 1 AND id_colada = " & colada))
        Pagina(v, 0)
        Elegir_isometrico(v, id)
        Pagina(v, 1)
        For Each u In Casillas(v, "Panel5").Values
            u.Checked = True
        Next
        Elegir(v, Junto_a(AccesoTests.Control(v, "GroupBox18"), "Colada 1").Name, CInt(colada))
        Elegir(v, "ComboBox31", CInt(colada))
        Elegir(v, "ComboBox34", CInt(Num("SELECT MAX(id_wps) FROM gstpr_calidad_wps WHERE procedimiento = 'WPS-I8A'")))
        Contestando(Sub() Clic(v, "Button16"), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal(2L, Num("SELECT COUNT(*) FROM gstpr_iso_union u JOIN gstpr_iso_produccion p USING (id_union) JOIN gstpr_calidad_wps w ON w.id_wps = p.id_wps WHERE w.procedimiento = 'WPS-I8A' AND u.colada1 = " & colada & " AND u.colada2 = " & colada & " AND u.id_isometrico = " & id))
        ' A joint tested twice, its repetitions recorded as the program records them: the WPS goes to the
        ' production row of the latest one.
        Dim union = Num("SELECT MIN(id_union) FROM gstpr_iso_union WHERE id_isometrico = " & id)
        For Each r In {1, 2}
            Num("INSERT INTO gstpr_iso_repeticion_ensayos (fecha, id_union, id_informe, cod_repeticion, cod_repeticion_siguiente) VALUES (Now(), " & union & ", 1, " & r & ", " & r + 1 & ")")
            Num("INSERT INTO gstpr_iso_produccion (id_union, id_cod_repeticion) SELECT " & union & ", MAX(id_repeticion) FROM gstpr_iso_repeticion_ensayos WHERE id_union = " & union)
        Next
        For Each u In Casillas(v, "Panel5").Values
            u.Checked = True
        Next
        Contestando(Sub() Clic(v, "Button16"), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal(2L, Num("SELECT p.cod_repeticion FROM gstpr_iso_produccion x JOIN gstpr_iso_repeticion_ensayos p ON p.id_repeticion = x.id_cod_repeticion WHERE x.id_wps IS NOT NULL AND x.id_union = " & union))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub circuito_subcircuitos_uniones_cambio_y_prueba()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        C(Of ComboBox)(v, "ComboBox7").Text = "LIN-I8A-29"
        DobleClic(v, "Label6")
        Elegir(v, "ComboBox7", CInt(Num("SELECT MAX(id_linea) FROM gstpr_iso_linea WHERE linea = 'LIN-I8A-29'")))
        Dim id = Nuevo_isometrico(v, "829")
        Dim destino = Nuevo_circuito(v, "CI8A-29B")
        Nuevas_uniones(v, Nuevo_circuito(v, "CI8A-29A"), 1, 2)
        Pagina(v, 4)
        ' Without the kind of test the circuit is not saved.
        C(Of ComboBox)(v, "ComboBox35").Text = "CI8A-29C"
        C(Of RadioButton)(v, "RadioButton29_0").Checked = False
        Assert.Equal({"Seleccione Prueba Hidráulica o Dosier Mecánico"}, Contestando(Sub() Clic(v, "Button18")))
        Assert.Equal(0L, Num("SELECT COUNT(*) FROM gstpr_calidad_circuitos WHERE numero_circuito = 'CI8A-29C'"))
        ' The circuit: a subcircuit, then its pressure and kind changed.
        Dim circuito = Num("SELECT MAX(id_circuito) FROM gstpr_calidad_circuitos WHERE numero_circuito = 'CI8A-29A'")
        Elegir(v, "ComboBox35", CInt(circuito))
        C(Of ComboBox)(v, "ComboBox40").Text = "SUB-I8A"
        Pulsar(AccesoTests.Control(v, "Label146"))
        Dim sub_ = Num("SELECT id_subcircuito FROM gstpr_calidad_subcircuitos WHERE subcircuito = 'SUB-I8A' AND id_circuito = " & circuito)
        C(Of TextBox)(v, "TextBox42").Text = "20 bar"
        C(Of RadioButton)(v, "RadioButton30_1").Checked = True
        Clic(v, "Button13")
        Assert.Equal("20 bar|1|" & sub_, AccesoTests.Escalar("SELECT CONCAT_WS('|', presion, tipo_prueba, agrupacion_01) FROM gstpr_calidad_circuitos WHERE id_circuito = " & circuito))
        ' The joints of the isometric, picked by line, go into the circuit with the subcircuit.
        Elegir(v, "ComboBox37", CInt(Num("SELECT MAX(id_linea) FROM gstpr_iso_linea WHERE linea = 'LIN-I8A-29'")))
        Elegir(v, "ComboBox36", id)
        Assert.Equal(2, C(Of DataGridView)(v, "DataGridView3").SelectedRows.Count)
        Clic(v, "Button17")
        Assert.Equal(2L, Num("SELECT COUNT(*) FROM gstpr_iso_union WHERE agrupacion_01 = " & sub_ & " AND id_circuito = " & circuito & " AND id_isometrico = " & id))
        ' The circuit drawn with its joints; one is moved to the other circuit.
        Elegir(v, "ComboBox35", CInt(circuito))
        Dim uniones = VentanasTests.Todos(AccesoTests.Control(v, "Panel2")).OfType(Of CheckBox)().Where(Function(b) b.Name.Contains("union")).ToList()
        Assert.Equal(2, uniones.Count)
        uniones(0).Checked = True
        Elegir(v, "ComboBox38", destino)
        Assert.Equal({"Las uniones indicadas se han cambiado de circuito"}, Contestando(Sub() Clic(v, "Button21")))
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_iso_union WHERE id_circuito = " & destino & " AND id_isometrico = " & id))
        ' The pressure test result: accepted.
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton5").Checked = True, Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal(1L, Num("SELECT prueba_realizada FROM gstpr_calidad_circuitos WHERE id_circuito = " & circuito))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub el_ensayo_liberado_de_la_union_sale_en_cian_en_el_circuito()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Remesa_de_laboratorio(v, "830", New Date(2031, 3, 30))
        Dim circuito = CInt(Num("SELECT MAX(id_circuito) FROM gstpr_calidad_circuitos WHERE numero_circuito = 'CI8A-830'"))
        Dim union = Num("SELECT MIN(id_union) FROM gstpr_iso_union WHERE id_circuito = " & circuito)
        ' The ultrasonics of the joint accepted and released, as the results page saves them.
        AccesoTests.Escalar("INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_union, Resultado, liberado) VALUES (3, " & union & ", 1, 1)")
        Pagina(v, 4)
        Elegir(v, "ComboBox35", circuito)
        Dim ensayos = VentanasTests.Todos(AccesoTests.Control(v, "Panel2")).OfType(Of CheckBox)().Where(Function(b) b.Name.StartsWith("circckbox_" & union & "_union_") AndAlso b.Name.Split("_"c).Length = 5).ToList()
        Assert.NotEmpty(ensayos)
        Assert.All(ensayos, Sub(b) Assert.Equal(Color.Cyan, b.BackColor))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub porcentajes_marcado_remesa_de_laboratorio_y_resultado()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim id = Nuevo_isometrico(v, "834")
        Nuevas_uniones(v, Nuevo_circuito(v, "CI8A-34"), 1, 4)
        Elegir_isometrico(v, id)
        Pagina(v, 5)
        ' Ultrasonics (test 3): 50 % of the carbon-steel joints of type 1.
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton40_3").Checked = True)
        C(Of NumericUpDown)(v, "AC_1").Value = 50
        Assert.Equal({"Se han guardado los porcentajes indicados"}, Contestando(Sub() Clic(v, "Button19")))
        Assert.Equal(50L, Num("SELECT porcentaje FROM gstpr_calidad_porcentajes_end WHERE id_tipo_union = 1 AND id_material_porcentaje_end = 1 AND id_tipoensayo = 3 AND id_asunto = 1 ORDER BY fecha_modificacion DESC LIMIT 1"))
        ' Manual marking of three joints for ultrasonics, then one unmarked.
        Dim marcas = VentanasTests.Todos(AccesoTests.Control(v, "Panel1")).OfType(Of CheckBox)().Where(Function(b) b.Name.Contains("_union_")).ToList()
        Assert.Equal(4, marcas.Count)
        For Each b In marcas.Take(3)
            b.Checked = True
        Next
        Assert.Contains("Se han marcado las uniones seleccionadas. Total 3", Contestando(Sub() Clic(v, "Button23"), Sub(d) Responder(d, DialogResult.Yes)))
        Dim requeridas = "SELECT COUNT(*) FROM gstpr_calidad_datos_remesa d JOIN gstpr_calidad_remesas r ON r.id_remesa = d.remesa WHERE r.remesa = 'requerido OBRA-PRUEBA' AND d.requerida = 1 AND d.id_tipo_ensayo = 3 AND d.fecha_eliminacion IS NULL AND d.id_isometrico = " & id
        Assert.Equal(3L, Num(requeridas))
        marcas = VentanasTests.Todos(AccesoTests.Control(v, "Panel1")).OfType(Of CheckBox)().Where(Function(b) b.Name.Contains("_union_")).ToList()
        marcas(0).Checked = True
        Assert.Contains("Se han desmarcado las uniones seleccionadas. Total 1", Contestando(Sub() Clic(v, "Button35"), Sub(d) Responder(d, DialogResult.Yes)))
        Assert.Equal(2L, Num(requeridas))
        ' The two marked joints go from the requirement to a laboratory batch.
        Pagina(v, 2)
        Dim fecha = New Date(2032, 1, 1).AddDays(Now.Ticks \ TimeSpan.TicksPerSecond Mod 3000)
        C(Of DateTimePicker)(v, "DateTimePicker7").Value = fecha
        Elegir(v, "ComboBox21", 1)
        Contestando(Sub() Clic(v, "Button49"), Sub(d) Responder(d, DialogResult.Yes))
        Dim remesa = CInt(Num("SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa LIKE '" & fecha.ToString("yyyyMMdd") & "_%'"))
        Elegir(v, "ComboBox22", remesa)
        Dim cian = VentanasTests.Todos(AccesoTests.Control(v, "Panel3")).OfType(Of CheckBox)().Where(Function(b) b.BackColor = Color.Cyan).ToList()
        Assert.Equal(2, cian.Count)
        ' Two joints ticked one right after the other: each click looks up the joint's tests.
        Dim uniones = VentanasTests.Todos(AccesoTests.Control(v, "Panel3")).OfType(Of CheckBox)().Where(Function(b) b.Name.EndsWith("_union_" & id)).ToList()
        Pulsar(uniones(0))
        Pulsar(uniones(1))
        Dim consulta = CType(v.GetType().GetProperty("BackgroundWorker1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(v), ComponentModel.BackgroundWorker)
        VentanasTests.Esperar(Function() Not consulta.IsBusy)
        uniones(0).Checked = False
        uniones(1).Checked = False
        For Each b In cian
            b.Checked = True
        Next
        Assert.Contains("las uniones seleccionadas se han agregado a la remesa", Contestando(Sub() Clic(v, "Button24"), Sub(d) Responder(d, DialogResult.Yes)))
        Assert.Equal(2L, Num("SELECT COUNT(*) FROM gstpr_calidad_datos_remesa WHERE id_tipo_ensayo = 3 AND fecha_eliminacion IS NULL AND remesa = " & remesa & " AND id_isometrico = " & id))
        ' A report of the batch, then the result of one joint: accepted, and the tick taken back.
        C(Of TabControl)(v, "TabControl4").SelectedIndex = 1
        Dim carpeta = "CARP-I8A-" & fecha.ToString("yyyyMMdd")
        C(Of ComboBox)(v, "ComboBox14").Text = carpeta
        Clic(v, "Button59")
        Elegir(v, "ComboBox22", remesa)
        Elegir(v, "ComboBox29", 1)
        C(Of ComboBox)(v, "ComboBox54").Text = "INF-I8A-" & fecha.ToString("yyyyMMdd")
        Clic(v, "Button53")
        Dim informe = Num("SELECT id_informe FROM gstpr_iso_informe WHERE informe = 'INF-I8A-" & fecha.ToString("yyyyMMdd") & "'")
        Clic(v, "Button55")
        Dim aceptados = VentanasTests.Todos(AccesoTests.Control(v, "Panel4")).OfType(Of CheckBox)().Where(Function(b) b.Name.StartsWith("aceptado_3_")).ToList()
        Assert.Equal(2, aceptados.Count)
        Contestando(Sub() Pulsar(aceptados(0)), Sub(d) Responder(d, DialogResult.Yes))
        Dim resultado = "SELECT COUNT(*) FROM gstpr_calidad_resultados_ensayos WHERE Resultado = 1 AND liberado = 1 AND id_ensayo = 3 AND id_informe = " & informe
        Assert.Equal(1L, Num(resultado))
        Contestando(Sub() Pulsar(aceptados(0)), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal(0L, Num(resultado))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub remesa_carpeta_informe_y_su_pdf()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Pagina(v, 2)
        ' A batch for the laboratory, named by the test date and the window.
        Elegir(v, "ComboBox21", 1)
        ' (a test date of its own: batch names are unique across projects)
        Dim fecha = New Date(2031, 1, 1).AddDays(Now.Ticks \ TimeSpan.TicksPerSecond Mod 3000)
        C(Of DateTimePicker)(v, "DateTimePicker7").Value = fecha
        C(Of RadioButton)(v, "RadioButton2").Checked = True
        Dim nombre = fecha.ToString("yyyyMMdd") & "_" & C(Of RadioButton)(v, "RadioButton2").Text
        Contestando(Sub() Clic(v, "Button49"), Sub(d) Responder(d, DialogResult.Yes))
        Dim remesa = Num("SELECT id_remesa FROM gstpr_calidad_remesas WHERE id_laboratorio = 1 AND id_asunto = 1 AND remesa = '" & nombre & "'")
        Assert.Equal(CInt(remesa), C(Of ComboBox)(v, "ComboBox64").SelectedValue)
        ' The same batch again is refused.
        Assert.Equal({"la remesa ya existe"}, Contestando(Sub() Clic(v, "Button49")))
        ' A folder, then a report in it (page "Informes"): document 1.
        C(Of TabControl)(v, "TabControl4").SelectedIndex = 1
        Dim carpeta = "CARP-I8A-" & nombre
        C(Of ComboBox)(v, "ComboBox14").Text = carpeta
        Clic(v, "Button59")
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_ubicacion_carpetas WHERE completa = 0 AND id_asunto = 1 AND carpeta = '" & carpeta & "'"))
        ' The same folder typed again is refused.
        C(Of ComboBox)(v, "ComboBox14").Text = carpeta
        Assert.Equal({"La carpeta ya existe, no se ha guardado"}, Contestando(Sub() Clic(v, "Button59")))
        ' Another folder; a word of the first finds it alone.
        C(Of ComboBox)(v, "ComboBox14").Text = "OTRA-" & nombre
        Clic(v, "Button59")
        C(Of ComboBox)(v, "ComboBox14").Text = "I8A"
        Clic(v, "Button60")
        Assert.Equal({carpeta}, C(Of ComboBox)(v, "ComboBox14").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("carpeta"))).ToArray())
        Elegir(v, "ComboBox14", CInt(Num("SELECT id_carpeta FROM gstpr_ubicacion_carpetas WHERE carpeta = '" & carpeta & "'")))
        Elegir(v, "ComboBox22", CInt(remesa))
        Elegir(v, "ComboBox29", 1)
        C(Of ComboBox)(v, "ComboBox54").Text = "INF-I8A-1"
        Clic(v, "Button53")
        Assert.Equal("1", C(Of TextBox)(v, "TextBox20").Text)
        ' The report is picked from its list: the upload reads the name the box shows.
        Elegir(v, "ComboBox54", CInt(Num("SELECT id_informe FROM gstpr_iso_informe WHERE informe = 'INF-I8A-1'")))
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_iso_informe i JOIN gstpr_ubicacion_carpetas c USING (id_carpeta) WHERE c.carpeta = '" & carpeta & "' AND i.informe = 'INF-I8A-1' AND i.id_remesa = " & remesa))
        ' A PDF picked for the report goes to the SFTP server's upload folder (the report
        ' takes the upload only once the file is sent).
        Dim pdf = IO.Path.Combine(IO.Path.GetTempPath(), "informe_i8a_" & nombre & ".pdf")
        IO.File.WriteAllText(pdf, "%PDF-1.4 I8A")
        C(Of ListBox)(v, "ListBox1").Items.Add(pdf)
        Assert.Equal({"Los archivos seleccionados han sido subidos"}, Contestando(Sub() Clic(v, "Button32")))
        Dim subida = Num("SELECT id_upload FROM gstpr_iso_informe WHERE informe = 'INF-I8A-1' AND id_remesa = " & remesa)
        Assert.Equal("pdf", AccesoTests.Escalar("SELECT extension FROM uploads WHERE id_tipo_fichero = 45 AND id_upload = " & subida))
        ' A full folder takes no more reports.
        Clic(v, "Button6")
        C(Of ComboBox)(v, "ComboBox54").Text = "INF-I8A-2"
        Assert.Contains("Lacarpeta está completa, no se ha guardado el informe, cree una nueva y vuelva a guardar el informe", Contestando(Sub() Clic(v, "Button53")))
        Assert.Equal(0L, Num("SELECT COUNT(*) FROM gstpr_iso_informe WHERE informe = 'INF-I8A-2'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub requeridas_por_linea_y_marcado_automatico()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Pagina(v, 0)
        Dim linea = "L36-" & (Now.Ticks \ TimeSpan.TicksPerSecond Mod 100000)
        C(Of ComboBox)(v, "ComboBox7").Text = linea
        DobleClic(v, "Label6")
        Dim id_linea = CInt(Num("SELECT MAX(id_linea) FROM gstpr_iso_linea WHERE linea = '" & linea & "'"))
        Elegir(v, "ComboBox7", id_linea)
        Dim id = Nuevo_isometrico(v, "836")
        Nuevas_uniones(v, Nuevo_circuito(v, "CI8A-36"), 1, 4)
        Pagina(v, 5)
        C(Of RadioButton)(v, "RadioButton55").Checked = True
        ' A line without a test chosen: the code asks for the test.
        Assert.Contains("No ha seleccionado ningún ensayo", Contestando(Sub() Elegir(v, "ComboBox39", id_linea)))
        ' Penetrant (test 2) on 50 % of the carbon-steel butt welds (type 1) of the line.
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton36_2").Checked = True)
        C(Of NumericUpDown)(v, "AC_1").Value = 50
        Contestando(Sub() Clic(v, "Button19"))
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton40_3").Checked = True)
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton36_2").Checked = True)
        Assert.Equal("2 / 4", C(Of TextBox)(v, "tb_AC_1").Text)
        Assert.Contains("Los ensayos indicados se han insertado", Contestando(Sub() Clic(v, "Button22"), Sub(d) Responder(d, DialogResult.Yes)))
        Assert.Equal(2L, Num("SELECT COUNT(*) FROM gstpr_calidad_datos_remesa WHERE requerida = 1 AND id_tipo_ensayo = 2 AND id_isometrico = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub copiar_atributos_y_quitar_filas()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim id = Nuevo_isometrico(v, "808")
        Elegir(v, "ComboBox19", 3)
        C(Of TextBox)(v, "TextBox16").Text = "1"
        C(Of TextBox)(v, "TextBox5").Text = ""
        C(Of TextBox)(v, "TextBox5").Text = "3"
        Dim uniones = C(Of DataGridView)(v, "DataGridView1")
        ' A click on a caption marks the box beside it.
        Dim grupo = AccesoTests.Control(v, "GroupBox5")
        For Each l In grupo.Controls.OfType(Of Label)().Where(Function(x) x.Top < 30 AndAlso x.Text <> "Diámetro")
            Pulsar(l)
            Assert.Equal(Color.Orange, Junto_a(grupo, l.Text).BackColor)
            Pulsar(l)
        Next
        ' The diameter is switched on and copied onto the second row only.
        Pulsar(grupo.Controls.OfType(Of Label)().Single(Function(x) x.Text = "Diámetro"))
        Elegir(v, "ComboBox19", 1)
        uniones.ClearSelection()
        uniones.Rows(1).Selected = True
        Clic(v, "Button10")
        Assert.Equal({3, 1, 3}, uniones.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells("id_diametro").Value)).ToArray())
        ' A row is dropped from the grid only: nothing was saved.
        uniones.ClearSelection()
        uniones.Rows(0).Selected = True
        Clic(v, "Button9")
        Assert.Equal(2, uniones.Rows.Count)
        Elegir_isometrico(v, id)
        Assert.Equal(0, uniones.Rows.Count)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub duplicar_dos_veces_la_union_elegida()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Pagina(v, 0)
        C(Of ComboBox)(v, "ComboBox1").Text = "ISO 001"
        Clic(v, "Button52")
        Dim uniones = C(Of DataGridView)(v, "DataGridView1")
        Dim n = uniones.Rows.Count
        uniones.CurrentCell = uniones.Rows(0).Cells("cod_union")
        Clic(v, "Button11")
        Clic(v, "Button11")
        Assert.Equal(n + 2, uniones.Rows.Count)
        Assert.Equal({"1", "", ""}, uniones.Rows.Cast(Of DataGridViewRow)().Take(3).Select(Function(r) CStr(If(r.Cells("cod_union").Value, "").ToString())).ToArray())
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub pulgadas_equivalentes_de_la_union_y_de_los_atributos_elegidos()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim id = Nuevo_isometrico(v, "812")
        Dim circuito = Nuevo_circuito(v, "CI8A-12")
        Elegir(v, "ComboBox16", 1)
        Nuevas_uniones(v, circuito, 1, 2)
        Elegir_isometrico(v, id)
        ' A 2" joint of schedule STD has no coefficient: 0.
        Elegir(v, "ComboBox19", 1)
        Assert.Equal("0,00", C(Of TextBox)(v, "TextBox6").Text)
        ' A click on a saved 6" butt weld of schedule STD: coefficient 1,5 x 6,00.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C(Of DataGridView)(v, "DataGridView1"), {New DataGridViewCellEventArgs(0, 0)})
        Assert.Equal(3, C(Of ComboBox)(v, "ComboBox19").SelectedValue)
        Assert.Equal("9,00", C(Of TextBox)(v, "TextBox6").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub pegar_filas_en_la_lista_de_materiales_del_cliente()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Pagina(v, 13)
        Clic(v, "Button100")
        Dim materiales = C(Of DataGridView)(v, "DataGridView22")
        ' A row of as many cells as the grid has columns (code, description, client, type, standard, unit and
        ' the buttons' texts), and one of two cells, which is left out.
        Dim fila = {"0", "MC-I8A-14", "Tubo pegado", "1", "", "Tuberia", "", "", "", "", "", "6000", "Mts", "+", "M", "-", "B"}
        Assert.Equal(materiales.ColumnCount, fila.Length)
        Clipboard.SetText(String.Join(vbTab, fila) & vbCrLf & "I8A" & vbTab & "2" & vbCrLf)
        Dim filas = materiales.Rows.Count
        Assert.Empty(Contestando(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(materiales, {New KeyEventArgs(Keys.Control Or Keys.V)})))
        Clipboard.Clear()
        Assert.Equal(filas + 1, materiales.Rows.Count)
        ' Its "+" saves it as a material of the client.
        Dim nueva = materiales.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = "MC-I8A-14").Index
        Contestando(Sub() GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(materiales, {New DataGridViewCellEventArgs(13, nueva)}), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal("Tubo pegado|Mts", AccesoTests.Escalar("SELECT CONCAT_WS('|', descripcion, id_unidad_medida) FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'MC-I8A-14'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub remesa_de_laboratorio_a_excel()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim remesa = Remesa_de_laboratorio(v, "822", New Date(2034, 2, 2))
        Dim nombre = CStr(AccesoTests.Escalar("SELECT remesa FROM gstpr_calidad_remesas WHERE id_remesa = " & remesa))
        Elegir(v, "ComboBox22", remesa)
        ' The batch sheet is filled into the user's template remesa_calidad.xlsx of My Documents.
        Dim documentos = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim plantilla As New NPOI.XSSF.UserModel.XSSFWorkbook()
        plantilla.CreateSheet("Remesa")
        Using f = IO.File.Create(documentos & "\remesa_calidad.xlsx")
            plantilla.Write(f)
        End Using
        Dim salida = "remesa_calidad_" & nombre & "_1.xlsx"
        Assert.Equal({"La remesa ya está disponible en mis documentos con el nombre " & salida}, Contestando(Sub() Clic(v, "Button14")))
        Dim textos As New List(Of String)
        Using f = IO.File.OpenRead(documentos & "\" & salida)
            For Each fila As NPOI.SS.UserModel.IRow In NPOI.SS.UserModel.WorkbookFactory.Create(f).GetSheet("Remesa")
                textos.AddRange(fila.Cells.Select(Function(c) c.ToString()))
            Next
        End Using
        Assert.Contains("OBRA-PRUEBA - " & nombre, textos)
        Assert.Equal(2, textos.Where(Function(t) t = "4,00--LI8A--822-").Count())
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub resultados_de_un_informe_a_otro_informe_y_a_otra_remesa_e_historial_de_la_union()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim remesa = Remesa_de_laboratorio(v, "827", New Date(2034, 2, 7))
        Dim nombre = CStr(AccesoTests.Escalar("SELECT remesa FROM gstpr_calidad_remesas WHERE id_remesa = " & remesa))
        ' A second batch, of the afternoon window.
        C(Of RadioButton)(v, "RadioButton2").Checked = True
        Contestando(Sub() Clic(v, "Button49"), Sub(d) Responder(d, DialogResult.Yes))
        Dim otra = CInt(Num("SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa = '20340207_Tarde'"))
        ' Two reports of the first batch; both joints accepted in the first.
        C(Of TabControl)(v, "TabControl4").SelectedIndex = 1
        C(Of ComboBox)(v, "ComboBox14").Text = "CARP-I8A-27"
        Clic(v, "Button59")
        Elegir(v, "ComboBox22", remesa)
        Elegir(v, "ComboBox29", 1)
        For Each informe In {"INF-I8A-27A", "INF-I8A-27B"}
            C(Of ComboBox)(v, "ComboBox54").Text = informe
            Clic(v, "Button53")
        Next
        Dim a = CInt(Num("SELECT id_informe FROM gstpr_iso_informe WHERE informe = 'INF-I8A-27A'"))
        Dim b = CInt(Num("SELECT id_informe FROM gstpr_iso_informe WHERE informe = 'INF-I8A-27B'"))
        Elegir(v, "ComboBox54", a)
        Clic(v, "Button55")
        For Each aceptado In VentanasTests.Todos(AccesoTests.Control(v, "Panel4")).OfType(Of CheckBox)().Where(Function(c) c.Name.StartsWith("aceptado_3_")).ToList()
            Contestando(Sub() Pulsar(aceptado), Sub(d) Responder(d, DialogResult.Yes))
        Next
        ' The report's results, one box a joint.
        Clic(v, "Button12")
        Dim uniones = VentanasTests.Todos(AccesoTests.Control(v, "Panel4")).OfType(Of CheckBox)().Where(Function(c) c.Name.Contains("_union_")).ToList()
        Assert.Equal(2, uniones.Count)
        ' A click on a joint shows its batch and report under its test (ultrasonics, order 3).
        Pulsar(uniones(0))
        VentanasTests.Esperar(Function() C(Of RichTextBox)(v, "RichTextBox3").Text <> "")
        Assert.Equal(nombre & vbLf & "INF-I8A-27A", C(Of RichTextBox)(v, "RichTextBox3").Text)
        ' The checked joint's result goes to the second report.
        Elegir(v, "ComboBox65", b)
        Assert.Equal({"Las uniones indicadas se han cambiado de informe"}, Contestando(Sub() Clic(v, "Button25")))
        Dim union0 = Split(uniones(0).Name, "_")(1)
        Assert.Equal(CLng(b), Num("SELECT id_informe FROM gstpr_calidad_resultados_ensayos WHERE id_ensayo = 3 AND id_union = " & union0))
        ' The other joint, left alone in the first report, goes with its batch line to the second batch.
        uniones = VentanasTests.Todos(AccesoTests.Control(v, "Panel4")).OfType(Of CheckBox)().Where(Function(c) c.Name.Contains("_union_")).ToList()
        Assert.Single(uniones)
        uniones(0).Checked = True
        Elegir(v, "ComboBox64", otra)
        Assert.Equal({"Las uniones indicadas se han cambiado de remesa"}, Contestando(Sub() Clic(v, "Button26")))
        Assert.Equal(CLng(otra), Num("SELECT remesa FROM gstpr_calidad_datos_remesa WHERE id_tipo_ensayo = 3 AND fecha_eliminacion IS NULL AND id_union = " & Split(uniones(0).Name, "_")(1)))
        Assert.Equal(CLng(remesa), Num("SELECT remesa FROM gstpr_calidad_datos_remesa WHERE id_tipo_ensayo = 3 AND fecha_eliminacion IS NULL AND id_union = " & union0))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub todo_A_mira_la_soldadura_de_cada_union()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim remesa = Remesa_de_laboratorio(v, "838", New Date(2034, 2, 11))
        Dim u = Num("SELECT MIN(id_union) FROM gstpr_calidad_datos_remesa WHERE id_tipo_ensayo = 3 AND remesa = " & remesa)
        ' The first joint was welded after the test date; the second one's batch line is a repetition's.
        Num("INSERT INTO gstpr_iso_produccion (id_union, fecha_soldado) VALUES (" & u & ", '2034-02-16')")
        Num("UPDATE gstpr_calidad_datos_remesa SET id_cod_repeticion = 1 WHERE id_tipo_ensayo = 3 AND remesa = " & remesa & " AND id_union > " & u)
        C(Of TabControl)(v, "TabControl4").SelectedIndex = 1
        C(Of ComboBox)(v, "ComboBox14").Text = "CARP-I8A-38"
        Clic(v, "Button59")
        Elegir(v, "ComboBox22", remesa)
        Elegir(v, "ComboBox29", 1)
        C(Of ComboBox)(v, "ComboBox54").Text = "INF-I8A-38"
        Clic(v, "Button53")
        Dim informe = CInt(Num("SELECT id_informe FROM gstpr_iso_informe WHERE informe = 'INF-I8A-38'"))
        Elegir(v, "ComboBox54", informe)
        Clic(v, "Button55")
        For Each b In VentanasTests.Todos(AccesoTests.Control(v, "Panel4")).OfType(Of CheckBox)().Where(Function(c) c.Name.Contains("_union_"))
            b.Checked = True
        Next
        Dim m = Contestando(Sub() Pulsar(AccesoTests.Control(v, "Label159")), Sub(d) Responder(d, DialogResult.Yes))
        ' Only the joint welded late is refused.
        Assert.Contains("Ha introducido 1 resultados con valor A", m)
        Assert.Equal(1L, Num("SELECT COUNT(*) FROM gstpr_calidad_resultados_ensayos WHERE id_ensayo = 3 AND id_informe = " & informe & " AND id_union > " & u))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub la_casilla_del_isometrico_elige_sus_uniones_y_limpiar_las_deja()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim id = Nuevo_isometrico(v, "837")
        Nuevas_uniones(v, Nuevo_circuito(v, "CI8A-37"), 1, 3)
        Elegir_isometrico(v, id)
        Pagina(v, 5)
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton40_3").Checked = True)
        Dim casillas = VentanasTests.Todos(AccesoTests.Control(v, "Panel1")).OfType(Of CheckBox)().ToList()
        Pulsar(casillas.Single(Function(c) c.Name = "ckbox_" & id & "_iso_Panel1"))
        Assert.Equal(3, casillas.Where(Function(c) c.Name.Contains("_union_") AndAlso c.Checked).Count())
        Clic(v, "Button4")
        Assert.DoesNotContain(casillas, Function(c) c.Checked)
        VentanasTests.Cerrar()
    End Sub
End Class
