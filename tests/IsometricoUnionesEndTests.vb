Imports Xunit

''' <summary>
''' Isometrico's jobs 1-37 (header and pages 0-5: isometrics and joints, production, NDT batches and
''' reports, circuits, NDT percentages), each through the window as the start form opens it with the
''' seed project OBRA-PRUEBA chosen. Each test works on its own isometric (codes with "I8A").
''' </summary>
Public Class IsometricoUnionesEndTests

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
        C(Of ComboBox)(v, combo).SelectedIndex = -1
        C(Of ComboBox)(v, combo).SelectedValue = valor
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
        Elegir(v, "ComboBox20", circuito)
        C(Of TextBox)(v, "TextBox16").Text = inicio
        C(Of TextBox)(v, "TextBox5").Text = n
        ' A generated row that is not saved yet cannot be deleted from the database.
        C(Of DataGridView)(v, "DataGridView1").Rows(0).Selected = True
        Assert.Equal("La union aun no ha sido creada, tiene que utilizar el botón de borrar", Contestando(Sub() Clic(v, "Button51"), Sub(d) Responder(d, DialogResult.OK)).Last())
        Firmar_correo()
        Assert.Equal({"Las uniones se han guardado según los datos indicados"}, Contestando(Sub() Clic(v, "Button8")))
    End Sub

    <Fact>
    Public Sub Job01_buscar_por_palabras_y_elegir_muestra_las_uniones_y_la_revision()
        Dim v = VentanasTests.Abrir(Of Isometrico)("Button3")
        Dim iso = C(Of ComboBox)(v, "ComboBox1")
        iso.Text = "ISO 001"
        Clic(v, "Button52")
        Assert.Equal({"ISO-001"}, iso.Items.Cast(Of DataRowView)().Select(Function(r) r("cod_isometrico")).ToArray())
        Assert.Equal(501, iso.SelectedValue)
        Dim uniones = C(Of DataGridView)(v, "DataGridView1")
        Assert.Equal({"1", "2", "3"}, uniones.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("cod_union").Value).ToArray())
        Assert.Equal(8.0, CDbl(C(Of TextBox)(v, "TextBox8").Text))
        Assert.Equal("0", C(Of TextBox)(v, "TextBox1").Text)
        Assert.Equal("1", C(Of TextBox)(v, "TextBox4").Text)
        ' An empty search lists every isometric of the project.
        iso.Text = ""
        Clic(v, "Button52")
        Assert.Contains("ISO-001", iso.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("cod_isometrico"))))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Job02_05_crear_modificar_revisar_y_eliminar_un_isometrico()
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
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Job07_10_11_generar_guardar_y_eliminar_uniones()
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
End Class
