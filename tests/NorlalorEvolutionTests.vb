Imports Xunit

''' <summary>
''' The welding-book shell norlalor_evolution as the start form's "Welding Book nuevo" button opens
''' it for the seed project OBRA-PRUEBA, driven through its menu ribbon, its list tabs and their side
''' panels, with the seed rows made for it (isometric I6-ISO-100 with union I6-U1).
''' </summary>
Public Class NorlalorEvolutionTests

    ''' <summary>
    ''' Every Fact starts with this call and ends with VentanasTests.Cerrar(), so each test drives a
    ''' freshly opened shell and no test depends on window state left by another; only the database
    ''' rows a test inserts carry over between its own steps.
    ''' </summary>
    Private Shared Function Abrir() As norlalor_evolution
        Return VentanasTests.Abrir(Of norlalor_evolution)("Button8")
    End Function

    Private Shared Function Hallar(Of T As Control)(c As Control, nombre As String) As T
        Return VentanasTests.Todos(c).OfType(Of T)().First(Function(x) x.Name = nombre)
    End Function

    Private Shared Function Menus(v As Form) As TabControl
        Return Hallar(Of TabControl)(v, "TCmenus")
    End Function

    ''' <summary>
    ''' TCInicio holds the home page at index 0 and one page per opened list. After Cerrar Asunto
    ''' only "Inicio" remains, so index 0 is always the home page.
    ''' </summary>
    Private Shared Function Pestañas(v As Form) As TabControl
        Return Hallar(Of TabControl)(v, "TCInicio")
    End Function

    ' A menu button reacts to the mouse click, as the ribbon wires it.
    Private Shared Sub Menu(v As norlalor_evolution, cod_submenu As String)
        ' The lookup is limited to the ribbon, so the caption-like names passed as cod_submenu
        ' cannot match a same-named control in a list panel.
        Dim bt = Hallar(Of Button)(Menus(v), cod_submenu)
        ' bt.Parent.Parent is taken as the ribbon TabPage, so this expects each button to sit one
        ' container below its page. Selecting that page first matches what a user must do before
        ' the button can be reached.
        Menus(v).SelectedTab = bt.Parent.Parent
        ' Checking Enabled first turns a disabled button into a failure that names the current
        ' list tab, instead of a click that silently does nothing.
        Assert.True(bt.Enabled, cod_submenu & " no está activo en " & Pestañas(v).SelectedTab.Text)
        ' Button.PerformClick raises Click but not MouseClick, so the protected OnMouseClick is
        ' called through Lanzar to reach handlers wired to the mouse event.
        Lanzar(bt, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Private Shared Sub Lanzar(c As Control, evento As String, e As EventArgs)
        ' Looks up a non-public instance method by name on the control's runtime type and invokes
        ' it with e, so the form's handlers run synchronously inside the test. A misspelled name
        ' leaves GetMethod with Nothing, and the Invoke call then throws.
        c.GetType().GetMethod(evento, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    ' The list grid of the selected tab (the one in Panel2 of the tab's SplitContainer).
    Private Shared Function Lista(v As norlalor_evolution) As DataGridView
        ' Expects the selected tab's first control to be a SplitContainer. Single throws if Panel2
        ' holds no grid or more than one. Tests call this again after each action rather than keep
        ' an older grid reference.
        Return CType(Pestañas(v).SelectedTab.Controls(0), SplitContainer).Panel2.Controls.OfType(Of DataGridView)().Single()
    End Function

    Private Shared Function Fila(g As DataGridView, columna As String, valor As String) As DataGridViewRow
        Return g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(columna).Value.ToString()) = valor)
    End Function

    Private Shared Sub Elegir(g As DataGridView, r As DataGridViewRow)
        ' Clearing first leaves r as the only selected row, so a handler that reads the selection
        ' sees only this row.
        g.ClearSelection()
        r.Selected = True
        ' Raises the cell click for column 0 of r with one click, so the form's row-click handler
        ' runs as it would for a user. Elegir_fila, by contrast, only sets Selected.
        Lanzar(g, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
    End Sub

    ' A union of I6-ISO-100 of its own for a test that changes its state.
    Private Shared Function Nueva_union(cod As String) As Object
        ' Every union made here belongs to isometric 1, the seed I6-ISO-100, so it appears in the
        ' union list that Abrir_uniones opens. Callers pass time-stamped codes to keep each test's
        ' union distinct.
        Escalar("INSERT INTO gstpr_wm_uniones (cod_union, id_isometrico, f_crear, e_crear) VALUES ('" & cod & "', 1, Now(), 1)")
        ' The id is read back by code with MAX, so if a code were reused, the newest row is taken.
        Dim u = Escalar("SELECT MAX(id_union) FROM gstpr_wm_uniones WHERE cod_union = '" & cod & "'")
        Escalar("INSERT INTO gstpr_wm_datos_estados_union (id_union, id_estado_activo, id_estado_fabricacion, id_estado_ensayo, f_crear, e_crear) VALUES (" & u & ", 1, 1, 1, Now(), 1)")
        Return u
    End Function

    ' A tramo of I6-ISO-100 of its own, with one union of its own in it, cut as waiting for paint and
    ' heat treatment.
    Private Shared Function Nuevo_tramo(cod As String) As Object
        ' The tramo is also created under isometric 1 and read back by code with MAX, in the same
        ' way as Nueva_union.
        Escalar("INSERT INTO gstpr_wm_tramos (cod_tramo, id_isometrico, f_crear, e_crear) VALUES ('" & cod & "', 1, Now(), 1)")
        Dim t = Escalar("SELECT MAX(id_tramo) FROM gstpr_wm_tramos WHERE cod_tramo = '" & cod & "'")
        Escalar("INSERT INTO gstpr_wm_datos_estados_tramo (id_tramo, id_estado_activo, id_estado_fabricacion, id_estado_ensayo, f_crear, e_crear) VALUES (" & t & ", 1, 1, 1, Now(), 1)")
        Dim u = Nueva_union(cod & "-U")
        Escalar("UPDATE gstpr_wm_uniones SET id_tramo = " & t & " WHERE id_union = " & u)
        Escalar("INSERT INTO gstpr_wm_datos_caracteristicas_tramo (id_tramo, id_caracteristica, id_valor, valor) VALUES (" & t & ", 52, 0, '1'), (" & t & ", 53, 0, '1')")
        ' Paint and heat-treatment state rows both start at 1. The remesa tests expect whichever
        ' of them is sent to read 3 afterwards.
        Escalar("INSERT INTO gstpr_wm_datos_estados_pintura (id_tramo, id_estado_pintura, f_estado_pintura) VALUES (" & t & ", 1, Now())")
        Escalar("INSERT INTO gstpr_wm_datos_estados_tratamiento_termico (id_tramo, id_estado_tratamiento_termico, f_estado_tratamiento_termico) VALUES (" & t & ", 1, Now())")
        Return t
    End Function

    Private Shared Sub Abrir_tramos(v As norlalor_evolution)
        Pestañas(v).SelectedIndex = 0
        Hallar(Of Button)(v, "Button3").PerformClick()
    End Sub

    ' Creates the batch named nombre in the paint or heat-treatment panel, then moves tramo t with
    ' the action button; returns the messages of a second, repeated action.
    Private Shared Function Remesa_y_accion(v As norlalor_evolution, crear As String, accion As String, nombre As String, t As Object) As List(Of String)
        ' The name is typed before the create button is pressed, so the new batch takes it.
        Nombre_nuevo(v, nombre)
        ' Messages from creating the batch and from the first action are gathered into m, and both
        ' must produce none.
        Dim m = Contestando(Sub() Hallar(Of Button)(v, crear).PerformClick())
        Dim g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_tramo", t.ToString()).Selected = True
        m.AddRange(Contestando(Sub() Hallar(Of Button)(v, accion).PerformClick()))
        Assert.Empty(m)
        ' The grid is fetched again and the same tramo reselected, so that the second press acts
        ' on the tramo as it now stands. Its messages are returned for the caller to check; the
        ' callers expect exactly one lock message.
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_tramo", t.ToString()).Selected = True
        Return Contestando(Sub() Hallar(Of Button)(v, accion).PerformClick())
    End Function

    ' An RX test required on a union of its own, as Marcar Requerido leaves it (state 2).
    Private Shared Function Nuevo_requerido(cod As String) As Object
        Dim u = Nueva_union(cod)
        Escalar("INSERT INTO gstpr_wm_end_requeridos (id_union, id_end, f_crear, e_crear) VALUES (" & u & ", 1, Now(), 1)")
        Dim r = Escalar("SELECT MAX(id_end_requerido) FROM gstpr_wm_end_requeridos WHERE id_union = " & u)
        Escalar("INSERT INTO gstpr_wm_datos_estados_end_requerido (id_end_requerido, id_estado_end_requerido, f_estado_end_requerido) VALUES (" & r & ", 2, Now())")
        Escalar("UPDATE gstpr_wm_datos_estados_union SET id_estado_ensayo = 2 WHERE f_eliminar IS NULL AND id_union = " & u)
        Return r
    End Function

    ' Types a new batch name in the panel's name combo.
    Private Shared Sub Nombre_nuevo(v As norlalor_evolution, nombre As String)
        Dim cb = Hallar(Of ComboBox)(v, "cbNombre")
        ' Clearing the selection first means no existing batch stays selected under the typed
        ' text, so the panel sees a name that is not yet in its list.
        cb.SelectedIndex = -1
        cb.Text = nombre
    End Sub

    Private Shared Sub Elegir_fila(v As norlalor_evolution, columna As String, valor As Object)
        ' Unlike Elegir, this raises no click event; it only leaves one row selected for the next
        ' panel button to read. valor is an Object as returned by Escalar and is matched through
        ' its string form.
        Dim g = Lista(v)
        g.ClearSelection()
        Fila(g, columna, valor.ToString()).Selected = True
    End Sub

    ' The unions tab of I6-ISO-100, opened by double-clicking it in the isometric list.
    Private Shared Sub Abrir_uniones(v As norlalor_evolution)
        Abrir_isometricos(v)
        Dim g = Lista(v)
        Dim r = Fila(g, "cod_isometrico", "I6-ISO-100")
        ' The clicks count of 2 in the MouseEventArgs marks this as a double click.
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
    End Sub

    ' From the home page again, as a user does to go back to an open list.
    Private Shared Sub Abrir_isometricos_otra_vez(v As norlalor_evolution)
        Pestañas(v).SelectedIndex = 0
        Abrir_isometricos(v)
    End Sub

    Private Shared Sub Abrir_isometricos(v As norlalor_evolution)
        Hallar(Of Button)(v, "Button1").PerformClick()
    End Sub

    ' Answers a dialog as a user would: types texto in its text box, if it has one, and accepts.
    Private Shared Function Escribiendo(texto As String) As Action(Of Form)
        Return Sub(d)
                   For Each t In VentanasTests.Todos(d).OfType(Of TextBox)()
                       t.Text = texto
                   Next
                   Responder(d, DialogResult.OK)
               End Sub
    End Function

    ' Answers the dialogs that open one after another with textos, in order.
    Private Shared Function Escribiendo_en_orden(ParamArray textos() As String) As Action(Of Form)
        ' The queue is built once when the Action is made, so successive dialogs share it and take
        ' texts in order.
        Dim cola As New Queue(Of String)(textos)
        Return Sub(d)
                   If VentanasTests.Todos(d).OfType(Of TextBox)().Any() Then
                       Escribiendo(cola.Dequeue())(d)
                   Else
                       Responder(d, DialogResult.OK)
                   End If
               End Sub
    End Function

    Private Shared Function Escalar(sql As String) As Object
        ' Results are boxed Objects, and the asserts compare them as such, so an expected literal
        ' must match the boxed type. That is why counts are compared as Long, either as 0L or
        ' through Convert.ToInt64, while state columns are compared with plain Integer literals.
        Return AccesoTests.Escalar(sql)
    End Function

    ''' <summary>
    ''' With only the home page open, Refresh is disabled while Orden de Fabricacion is already
    ''' enabled. Fabricar is disabled, while Tramear and Refresh become enabled once the isometric
    ''' list is open. Hallar reads buttons on ribbon pages that are not selected, so Enabled can be
    ''' checked without switching pages.
    ''' </summary>
    <Fact>
    Public Sub la_cinta_de_menus_se_activa_segun_la_pestaña()
        Dim v = Abrir()
        Assert.Equal({"General", "Listas", "Fabricacion", "Calidad", "Materiales"}, Menus(v).TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
        Assert.False(Hallar(Of Button)(Menus(v), "Refresh").Enabled)
        Menus(v).SelectedIndex = 1
        Assert.True(Hallar(Of Button)(Menus(v), "Orden de Fabricacion").Enabled)
        Menus(v).SelectedIndex = 2
        Assert.False(Hallar(Of Button)(Menus(v), "Fabricar").Enabled)
        Abrir_isometricos(v)
        Assert.True(Hallar(Of Button)(Menus(v), "Tramear").Enabled)
        Menus(v).SelectedIndex = 0
        Assert.True(Hallar(Of Button)(Menus(v), "Refresh").Enabled)
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' BT_asunto shows the project code, and its Tag is 1. Every SQL filter in these tests uses
    ''' id_asunto = 1. A TabCount of 2 at the end means the home page plus a single isometric tab.
    ''' </summary>
    <Fact>
    Public Sub el_asunto_elegido_abre_su_lista_de_isometricos()
        Dim v = Abrir()
        Assert.Equal("OBRA-PRUEBA", Hallar(Of Button)(v, "BT_asunto").Text)
        Assert.Equal(1, CInt(Hallar(Of Button)(v, "BT_asunto").Tag))
        Abrir_isometricos(v)
        Assert.Equal("OBRA-PRUEBA Isometricos", Pestañas(v).SelectedTab.Text)
        Assert.Equal("L-100", Fila(Lista(v), "cod_isometrico", "I6-ISO-100").Cells("Linea").Value)
        Abrir_isometricos_otra_vez(v)
        Assert.Equal("OBRA-PRUEBA Isometricos", Pestañas(v).SelectedTab.Text)
        Assert.Equal(2, Pestañas(v).TabCount)
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The seed union I6-U1 shows diameter 2. The value is compared as a string, because the cell's
    ''' type is not fixed by this test.
    ''' </summary>
    <Fact>
    Public Sub doble_clic_en_un_isometrico_abre_sus_uniones()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Dim g = Lista(v)
        Dim r = Fila(g, "cod_isometrico", "I6-ISO-100")
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
        Assert.Equal("OBRA-PRUEBA Uniones I6-ISO-100", Pestañas(v).SelectedTab.Text)
        Assert.Equal("2", Fila(Lista(v), "cod_union", "I6-U1").Cells("diametro").Value.ToString())
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The Circuitos tab opened from the home page closes with Cerrar Hoja, and the selection falls
    ''' back to the isometric tab. The line characteristic, id 1 (shown in the Linea column), is
    ''' then changed straight in the database. Refresh must show the new value, proving the grid is
    ''' reread rather than kept. The seed value is then put back, and with a list tab selected
    ''' again, Cerrar Asunto leaves only the home page.
    ''' </summary>
    <Fact>
    Public Sub refresca_cierra_la_hoja_y_cierra_el_asunto()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Pestañas(v).SelectedIndex = 0
        Hallar(Of Button)(v, "Button2").PerformClick()
        Assert.Equal("OBRA-PRUEBA Circuitos", Pestañas(v).SelectedTab.Text)
        Menu(v, "Cerrar Hoja")
        Assert.Equal("OBRA-PRUEBA Isometricos", Pestañas(v).SelectedTab.Text)
        Escalar("UPDATE gstpr_wm_datos_caracteristicas_isometrico SET valor = 'L-I6-REFRESCO' WHERE id_isometrico = 1 AND id_caracteristica = 1 AND f_eliminar IS NULL")
        Menu(v, "Refresh")
        Assert.Equal("L-I6-REFRESCO", Fila(Lista(v), "cod_isometrico", "I6-ISO-100").Cells("Linea").Value)
        Escalar("UPDATE gstpr_wm_datos_caracteristicas_isometrico SET valor = 'L-100' WHERE id_isometrico = 1 AND id_caracteristica = 1 AND f_eliminar IS NULL")
        Pestañas(v).SelectedIndex = 0
        Hallar(Of Button)(v, "Button2").PerformClick()
        Menu(v, "Cerrar Asunto")
        Assert.Equal({"Inicio"}, Pestañas(v).TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub el_editor_añade_un_isometrico_con_la_caracteristica_marcada()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Menu(v, "Editar")
        Hallar(Of Button)(v, "btLinea").PerformClick()
        Hallar(Of TextBox)(v, "cbLinea").Text = "L-I6-205"
        Contestando(Sub() Hallar(Of Button)(v, "btn_nuevo").PerformClick(), Escribiendo("I6-ISO-205"))
        Assert.Equal("L-I6-205", Escalar("SELECT d.valor FROM gstpr_wm_datos_caracteristicas_isometrico AS d JOIN gstpr_wm_isometricos AS i ON i.id_isometrico = d.id_isometrico WHERE i.cod_isometrico = 'I6-ISO-205' AND i.id_asunto = 1 AND d.id_caracteristica = 1 AND d.f_eliminar IS NULL ORDER BY d.id_datos_caracteristicas_isometrico DESC LIMIT 1"))
        Dim g = Lista(v)
        Assert.Equal("L-I6-205", Fila(g, "cod_isometrico", "I6-ISO-205").Cells("Linea").Value)
        ' The double click on the new isometric opens its union tab, so the second Editar acts on
        ' unions. btn_nuevo is then looked up inside that tab, because the isometric tab has a
        ' control of the same name.
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, Fila(g, "cod_isometrico", "I6-ISO-205").Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
        Menu(v, "Editar")
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(Pestañas(v).SelectedTab, "btn_nuevo").PerformClick(), Escribiendo("I6-U205")))
        ' The count must be exactly 1: one new union under the new isometric, and no duplicate.
        Assert.Equal(1L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_uniones AS u JOIN gstpr_wm_isometricos AS i ON i.id_isometrico = u.id_isometrico WHERE i.cod_isometrico = 'I6-ISO-205' AND u.cod_union = 'I6-U205'")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub sin_nombre_no_añade_nada_y_lo_dice()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Menu(v, "Editar")
        ' antes is read with the same query before and after, so both values have the same boxed
        ' type and compare equal when no row was added.
        Dim antes = Escalar("SELECT COUNT(*) FROM gstpr_wm_isometricos")
        Dim m = Contestando(Sub() Hallar(Of Button)(v, "btn_nuevo").PerformClick(), Escribiendo(""))
        Assert.Contains("El nombre introducido no es válido, proceso cancelado", m)
        Assert.Equal(antes, Escalar("SELECT COUNT(*) FROM gstpr_wm_isometricos"))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The isometric and its single union are created directly with all states at 1. After
    ''' btn_anular, both active states read 3, while the isometric's fabrication state stays 1. The
    ''' code carries the time to the millisecond, so it is unique between runs.
    ''' </summary>
    <Fact>
    Public Sub anular_un_isometrico_anula_tambien_sus_uniones()
        Dim v = Abrir()
        Dim cod = "I6-AN-" & Now.ToString("HHmmssfff")
        Escalar("INSERT INTO gstpr_wm_isometricos (cod_isometrico, id_asunto, f_crear, e_crear) VALUES ('" & cod & "', 1, Now(), 1)")
        Dim id = Escalar("SELECT MAX(id_isometrico) FROM gstpr_wm_isometricos WHERE cod_isometrico = '" & cod & "'")
        Escalar("INSERT INTO gstpr_wm_datos_estados_isometrico (id_isometrico, id_estado_activo, id_estado_fabricacion, id_estado_ensayo) VALUES (" & id & ", 1, 1, 1)")
        Escalar("INSERT INTO gstpr_wm_uniones (cod_union, id_isometrico) VALUES ('I6-U-ANULAR', " & id & ")")
        Dim u = Escalar("SELECT MAX(id_union) FROM gstpr_wm_uniones WHERE id_isometrico = " & id)
        Escalar("INSERT INTO gstpr_wm_datos_estados_union (id_union, id_estado_activo, id_estado_fabricacion, id_estado_ensayo) VALUES (" & u & ", 1, 1, 1)")
        Abrir_isometricos(v)
        Menu(v, "Editar")
        Elegir(Lista(v), Fila(Lista(v), "cod_isometrico", cod))
        Hallar(Of Button)(v, "btn_anular").PerformClick()
        Assert.Equal(3, Escalar("SELECT id_estado_activo FROM gstpr_wm_datos_estados_isometrico WHERE f_eliminar IS NULL AND id_isometrico = " & id))
        Assert.Equal(1, Escalar("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_isometrico WHERE f_eliminar IS NULL AND id_isometrico = " & id))
        Assert.Equal(3, Escalar("SELECT id_estado_activo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The zone name is time-stamped, so the lookup finds only this run's zone. IsType of Integer
    ''' then fails both when the row is missing and when the id is stored in another type.
    ''' </summary>
    <Fact>
    Public Sub añadir_referencia_da_su_id_a_la_zona_de_trabajo_nueva()
        Dim v = Abrir()
        Dim zona = "Prefabricado " & Now.ToString("HHmmssfff")
        Abrir_uniones(v)
        Menu(v, "Editar")
        Hallar(Of Button)(Pestañas(v).SelectedTab, "btzona_trabajo").PerformClick()
        Hallar(Of ComboBox)(Pestañas(v).SelectedTab, "cbzona_trabajo").Text = zona
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(Pestañas(v).SelectedTab, "btn_anadir_referencia").PerformClick()))
        Assert.IsType(Of Integer)(Escalar("SELECT id_zona_trabajo FROM gstpr_iso_zonas_trabajo WHERE zona_trabajo = '" & zona & "'"))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' Duplicar runs inside Contestando, because its name prompt and its confirmation appear as
    ''' dialogs. The copy must carry the line characteristic L-100 of I6-ISO-100 onto I6-ISO-DUP.
    ''' </summary>
    <Fact>
    Public Sub duplicar_copia_el_isometrico_con_sus_caracteristicas()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Elegir(Lista(v), Fila(Lista(v), "cod_isometrico", "I6-ISO-100"))
        Dim m = Contestando(Sub() Menu(v, "Duplicar"), Escribiendo("I6-ISO-DUP"))
        Assert.Contains("El isométrico I6-ISO-DUP se ha generado correctamente", m)
        Assert.Equal("L-100", Escalar("SELECT d.valor FROM gstpr_wm_datos_caracteristicas_isometrico AS d JOIN gstpr_wm_isometricos AS i ON i.id_isometrico = d.id_isometrico WHERE i.cod_isometrico = 'I6-ISO-DUP' AND i.id_asunto = 1 AND d.id_caracteristica = 1 AND d.f_eliminar IS NULL ORDER BY d.id_datos_caracteristicas_isometrico DESC LIMIT 1"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub duplicar_con_un_nombre_que_no_se_guarda_avisa_y_no_copia_nada()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Elegir(Lista(v), Fila(Lista(v), "cod_isometrico", "I6-ISO-100"))
        ' A database that refuses the new isometric.
        Escalar("CREATE TRIGGER rechazar_isometrico BEFORE INSERT ON gstpr_wm_isometricos FOR EACH ROW SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'rechazado'")
        Dim m = Contestando(Sub() Menu(v, "Duplicar"), Escribiendo("I6-ISO-D1"))
        Assert.Contains("Error al generar el isométrico", m)
        Assert.Equal(0L, Escalar("SELECT COUNT(*) FROM gstpr_wm_datos_caracteristicas_isometrico WHERE id_isometrico = 0"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub revision_isometrico_crea_la_siguiente_revision()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Menu(v, "Editar")
        Elegir(Lista(v), Fila(Lista(v), "cod_isometrico", "I6-ISO-100"))
        ' The expected revision is computed before the button is pressed: one more than the
        ' highest, or 0 when the isometric has none. For example, with revisions 0 and 1 stored,
        ' siguiente is 2.
        Dim siguiente = Escalar("SELECT IFNULL(MAX(revision) + 1, 0) FROM gstpr_iso_revision WHERE id_isometrico = 1")
        Dim m = Contestando(Sub() Hallar(Of Button)(v, "btn_revision").PerformClick(),
                            Sub(d)
                                If TypeOf d Is NuevaRevisionIsometrico Then
                                    Hallar(Of TextBox)(d, "TextBox1").Text = "I6 cambio de trazado"
                                    ' The click is queued with BeginInvoke, so it runs once this
                                    ' handler has returned and the revision dialog is processing
                                    ' messages. Any other form is simply closed, and exactly one
                                    ' message, the creation notice, is expected.
                                    d.BeginInvoke(Sub() Hallar(Of Button)(d, "Button1").PerformClick())
                                Else
                                    d.Close()
                                End If
                            End Sub)
        Assert.Equal("Revisión " & siguiente & " del isométrico I6-ISO-100 creada", m.Single())
        Assert.Equal("I6 cambio de trazado", Escalar("SELECT observaciones FROM gstpr_iso_revision WHERE id_isometrico = 1 AND revision = " & siguiente))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The date picked in dtFecha_Fabricacion is expected back as yyyy-MM-dd text under
    ''' characteristic 43, and the chosen responsible id 1 as id_valor under characteristic 44. The
    ''' new order's active state is 1. The final Fila call checks that the order is listed.
    ''' </summary>
    <Fact>
    Public Sub crea_una_orden_de_fabricacion_con_fecha_y_responsable()
        Dim v = Abrir()
        Menu(v, "Orden de Fabricacion")
        Assert.Equal("OBRA-PRUEBA Ordenes_Fabricacion", Pestañas(v).SelectedTab.Text)
        Hallar(Of Button)(v, "btFecha_Fabricacion").PerformClick()
        Hallar(Of Button)(v, "btResponsable_Fabricacion").PerformClick()
        Hallar(Of DateTimePicker)(v, "dtFecha_Fabricacion").Value = New Date(2024, 5, 10)
        Dim responsable = Hallar(Of ComboBox)(v, "cbResponsable_Fabricacion")
        Assert.Contains("Prueba, Tecnico_1", responsable.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("nombre"))))
        responsable.SelectedValue = 1
        Contestando(Sub() Hallar(Of Button)(v, "btn_nuevo").PerformClick(), Escribiendo("I6-OF-01"))
        Dim id = Escalar("SELECT MAX(id_orden_fabricacion) FROM gstpr_wm_ordenes_fabricacion WHERE cod_orden_fabricacion = 'I6-OF-01' AND id_asunto = 1")
        Assert.Equal("2024-05-10", Escalar("SELECT valor FROM gstpr_wm_datos_caracteristicas_orden_fabricacion WHERE f_eliminar IS NULL AND id_caracteristica = 43 AND id_orden_fabricacion = " & id))
        Assert.Equal(1, Escalar("SELECT id_valor FROM gstpr_wm_datos_caracteristicas_orden_fabricacion WHERE f_eliminar IS NULL AND id_caracteristica = 44 AND id_orden_fabricacion = " & id))
        Assert.Equal(1, Escalar("SELECT id_estado_activo FROM gstpr_wm_datos_estados_orden_fabricacion WHERE f_eliminar IS NULL AND id_orden_fabricacion = " & id))
        Fila(Lista(v), "cod_orden_fabricacion", "I6-OF-01")
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' A single open order is prepared with a date under characteristic 43, and the panel must
    ''' preselect it. With pipefitter 1 chosen and no welders, the save asks a confirmation,
    ''' answered Yes, and that question must be its only message. The production row then holds the
    ''' order, pipefitter and filler heat, and the union's fabrication state moves from 1 to 2. A
    ''' second save of the same union must report it as already included, and Contains allows the
    ''' confirmation to appear as well.
    ''' </summary>
    <Fact>
    Public Sub fabricar_pone_la_union_en_la_orden()
        Dim v = Abrir()
        Dim u = Nueva_union("I6-UF-" & Now.ToString("HHmmssfff"))
        ' The one open order of the project, as the list starts on it.
        Escalar("INSERT INTO gstpr_wm_ordenes_fabricacion (cod_orden_fabricacion, id_asunto, f_crear, e_crear) VALUES ('I6-OF-FAB', 1, Now(), 1)")
        Dim orden = Escalar("SELECT MAX(id_orden_fabricacion) FROM gstpr_wm_ordenes_fabricacion WHERE cod_orden_fabricacion = 'I6-OF-FAB'")
        Escalar("INSERT INTO gstpr_wm_datos_estados_orden_fabricacion (id_orden_fabricacion, id_estado_activo, id_estado_fabricacion, id_estado_ensayo) VALUES (" & orden & ", 1, 1, 1)")
        Escalar("INSERT INTO gstpr_wm_datos_caracteristicas_orden_fabricacion (id_orden_fabricacion, id_caracteristica, id_valor, valor) VALUES (" & orden & ", 43, 0, '2024-05-10')")
        Dim colada = Escalar("SELECT id_colada FROM gstpr_calidad_coladas WHERE colada = 'ER70S-6 C-1801'")
        Abrir_uniones(v)
        Menu(v, "Fabricar")
        Assert.Equal(orden, Hallar(Of ComboBox)(v, "cborden_fabricacion").SelectedValue)
        Hallar(Of ComboBox)(v, "emp_cbtubero1").SelectedValue = 1
        Hallar(Of ComboBox)(v, "cbmaterialaporte").SelectedValue = colada
        Dim g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        Dim m = Contestando(Sub() Hallar(Of Button)(v, "btguardar").PerformClick(), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal({"No ha seleccionado soldadores, continuar?"}, m)
        Assert.Equal(orden, Escalar("SELECT id_orden_fabricacion FROM gstpr_wm_datos_produccion_union WHERE f_eliminar IS NULL AND tubero1 = 1 AND id_union = " & u))
        Assert.Equal(colada, Escalar("SELECT material_aporte FROM gstpr_wm_datos_produccion_union WHERE f_eliminar IS NULL AND id_union = " & u))
        Assert.Equal(2, Escalar("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        m = Contestando(Sub() Hallar(Of Button)(v, "btguardar").PerformClick(), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Contains("La union " & u & " ya esta incluida en la orden de fabricacion " & orden, m)
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The union is placed in the order's production data directly, with pipefitter 1 and no
    ''' welder. Double-clicking the order opens its own tab; double-clicking it again from the order
    ''' list, using the grid kept in g, reselects that tab, and TabCount stays 3: home, order list
    ''' and order. Montada moves the union to fabrication state 3, and Fabricada is refused without
    ''' a welder, leaving it at 3.
    ''' </summary>
    <Fact>
    Public Sub gestion_de_la_orden_marca_la_union_montada_y_pide_soldador_para_fabricada()
        Dim v = Abrir()
        Dim cod = "I6-OF-G" & Now.ToString("HHmmssfff")
        Dim u = Nueva_union("I6-UG-" & Now.ToString("HHmmssfff"))
        Escalar("INSERT INTO gstpr_wm_ordenes_fabricacion (cod_orden_fabricacion, id_asunto, f_crear, e_crear) VALUES ('" & cod & "', 1, Now(), 1)")
        Dim orden = Escalar("SELECT MAX(id_orden_fabricacion) FROM gstpr_wm_ordenes_fabricacion WHERE cod_orden_fabricacion = '" & cod & "'")
        Escalar("INSERT INTO gstpr_wm_datos_estados_orden_fabricacion (id_orden_fabricacion, id_estado_activo, id_estado_fabricacion, id_estado_ensayo) VALUES (" & orden & ", 1, 1, 1)")
        Escalar("INSERT INTO gstpr_wm_datos_caracteristicas_orden_fabricacion (id_orden_fabricacion, id_caracteristica, id_valor, valor) VALUES (" & orden & ", 43, 0, '2024-05-10')")
        Escalar("INSERT INTO gstpr_wm_datos_produccion_union (id_union, id_orden_fabricacion, tubero1, material_aporte, wps, f_crear, e_crear) VALUES (" & u & ", " & orden & ", 1, 0, 1, Now(), 1)")
        Menu(v, "Orden de Fabricacion")
        Dim g = Lista(v)
        Dim r = Fila(g, "cod_orden_fabricacion", cod)
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
        Assert.Equal("Orden " & cod, Pestañas(v).SelectedTab.Text)
        Pestañas(v).SelectedIndex = 1
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
        Assert.Equal("Orden " & cod, Pestañas(v).SelectedTab.Text)
        Assert.Equal(3, Pestañas(v).TabCount)
        Menu(v, "Gestion Ord. Fabric.")
        ' The order's staff is listed as the panel opens on it.
        Assert.NotEmpty(Hallar(Of ComboBox)(v, "emp_cbsoldador1").Items)
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        Hallar(Of Button)(v, "btunion_montada").PerformClick()
        Assert.Equal(3, Escalar("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        Dim m = Contestando(Sub() Hallar(Of Button)(v, "btunion_fabricada").PerformClick())
        Assert.Equal({"Introduzca al menos un soldador. Proceso cancelado"}, m)
        Assert.Equal(3, Escalar("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        ' Modificar with only the second pipefitter keeps the first; a lone welder fills the empty first slot.
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        ' Worked case: pipefitter 1 is already stored. Setting pipefitter 2 to 901 and welder 2 to
        ' 902 stores "1/901/902/", meaning pipefitter 1 is kept, pipefitter 2 is 901, the lone
        ' welder goes into welder 1 and welder 2 stays empty.
        Hallar(Of ComboBox)(v, "emp_cbtubero2").SelectedValue = 901
        Hallar(Of ComboBox)(v, "emp_cbsoldador2").SelectedValue = 902
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "btmodificar").PerformClick()))
        Assert.Equal("1/901/902/", Escalar("SELECT concat(IFNULL(tubero1, ''), '/', IFNULL(tubero2, ''), '/', IFNULL(soldador1, ''), '/', IFNULL(soldador2, '')) FROM gstpr_wm_datos_produccion_union WHERE f_eliminar IS NULL AND id_union = " & u))
        VentanasTests.Cerrar()
    End Sub


    ''' <summary>
    ''' The tramo name comes from the dialog answer. The chosen responsible, id 1, is expected as
    ''' id_valor under characteristic 50, and the tramo's active state as 1.
    ''' </summary>
    <Fact>
    Public Sub tramear_corta_un_tramo_del_isometrico_con_su_responsable()
        Dim v = Abrir()
        Dim cod = "I6-TR-" & Now.ToString("HHmmssfff")
        Abrir_isometricos(v)
        Menu(v, "Tramear")
        Hallar(Of ComboBox)(v, "cbResponsable_Trameado").SelectedValue = 1
        Elegir(Lista(v), Fila(Lista(v), "cod_isometrico", "I6-ISO-100"))
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "btn_tramear").PerformClick(), Escribiendo(cod)))
        Dim tramo = Escalar("SELECT id_tramo FROM gstpr_wm_tramos WHERE id_isometrico = 1 AND cod_tramo = '" & cod & "'")
        Assert.Equal(1, Escalar("SELECT id_valor FROM gstpr_wm_datos_caracteristicas_tramo WHERE f_eliminar IS NULL AND id_caracteristica = 50 AND id_tramo = " & tramo))
        Assert.Equal(1, Escalar("SELECT id_estado_activo FROM gstpr_wm_datos_estados_tramo WHERE f_eliminar IS NULL AND id_tramo = " & tramo))
        VentanasTests.Cerrar()
    End Sub

    ' Picks fichero in the file dialog, as a user types its path and opens it; other dialogs are accepted.
    Private Shared Function Eligiendo(fichero As String) As Action(Of Form)
        Return Sub(d)
                   ' The file dialog fills itself in after it shows: wait until it has its name box.
                   Dim t As New Timer With {.Interval = 200}
                   AddHandler t.Tick, Sub()
                                          Dim cajas = VentanasTests.Todos(d).OfType(Of ComboBox)().ToList()
                                          Dim nombre = cajas.FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                          ' A form with no combo boxes is treated as a plain
                                          ' message and accepted at once.
                                          If cajas.Count = 0 Then
                                              t.Stop()
                                              Responder(d, DialogResult.OK)
                                          ElseIf nombre IsNot Nothing AndAlso d.AcceptButton IsNot Nothing Then
                                              t.Stop()
                                              nombre.Text = fichero
                                              CType(d.AcceptButton, Button).PerformClick()
                                          End If
                                      End Sub
                   t.Start()
               End Sub
    End Function

    <Fact>
    Public Sub sube_ve_y_descarga_el_documento_del_isometrico()
        Dim v = Abrir()
        Dim carpeta = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "i6-documentos-" & Now.Ticks)).FullName
        Dim fichero = IO.Path.Combine(carpeta, "i6-plano-" & Now.ToString("HHmmssfff") & ".pdf")
        IO.File.WriteAllText(fichero, "plano I6 " & Now.Ticks)
        ' The server's folder outlives the database that each test reloads: the upload gets an id of
        ' its own, so that no file of an earlier run shares its name.
        Escalar("INSERT INTO uploads (id_upload, nombre_fichero) VALUES (" & (1000000000 + (Now.Ticks \ 10000000) Mod 1000000000) & ", 'i6-reserva')")
        ' The dialog opens in the folder of the file, as a user goes there first.
        CType(v.GetType().GetProperty("OpenFileDialog1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(v), OpenFileDialog).InitialDirectory = carpeta
        Abrir_isometricos(v)
        Elegir(Lista(v), Fila(Lista(v), "cod_isometrico", "I6-ISO-100"))
        Dim m = Contestando(Sub() Menu(v, "Subir Documento"), Eligiendo(fichero))
        Assert.Equal({"Documento subido"}, m)
        ' The newest live, non-historic document row for element 101 in table 1 is taken. Its
        ' upload must store the file name without its extension.
        Dim id_upload = Escalar("SELECT id_upload FROM gstpr_gestor_documental WHERE fecha_eliminar IS NULL AND fecha_historico IS NULL AND id_elemento_general = 101 AND id_tabla = 1 ORDER BY id_gestor_documentacion DESC LIMIT 1")
        Assert.Equal(IO.Path.GetFileNameWithoutExtension(fichero), Escalar("SELECT nombre_fichero FROM uploads WHERE id_upload = " & id_upload))
        m = Contestando(Sub() Menu(v, "Descargar Documento"))
        ' The download message ends in the saved path, which is read back by stripping the fixed
        ' prefix.
        Dim ruta = m.Single().Replace("Documento descargado: ", "")
        Assert.Equal(IO.File.ReadAllText(fichero), IO.File.ReadAllText(ruta))
        Assert.Empty(Contestando(Sub() Menu(v, "Ver Documento")))
        ' The viewer is expected as the only control in SplitContainer2's second panel, and Cerrar
        ' Visor collapses that panel.
        Assert.Equal(1, Hallar(Of SplitContainer)(v, "SplitContainer2").Panel2.Controls.Count)
        Menu(v, "Cerrar Visor")
        Assert.True(Hallar(Of SplitContainer)(v, "SplitContainer2").Panel2Collapsed)
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' Sending the tramo moves its paint state from 1 to 3, and its union's fabrication state to 7.
    ''' The repeated send must answer only with the paint lock message.
    ''' </summary>
    <Fact>
    Public Sub remesa_de_pintura_envia_el_tramo_y_no_dos_veces()
        Dim v = Abrir()
        Dim cod = "I6-TP-" & Now.ToString("HHmmssfff")
        Dim t = Nuevo_tramo(cod)
        Abrir_tramos(v)
        Menu(v, "Pintura")
        Dim m = Remesa_y_accion(v, "bt_remesa_pintura", "enviar_a_pintura", "I6-PIN-" & cod, t)
        Assert.Equal(1L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_pintura WHERE id_asunto = 1 AND cod_pintura = 'I6-PIN-" & cod & "'")))
        Assert.Equal(3, Escalar("SELECT id_estado_pintura FROM gstpr_wm_datos_estados_pintura WHERE f_eliminar IS NULL AND id_tramo = " & t))
        Assert.Equal(7, Escalar("SELECT e.id_estado_fabricacion FROM gstpr_wm_datos_estados_union AS e JOIN gstpr_wm_uniones AS u ON u.id_union = e.id_union WHERE e.f_eliminar IS NULL AND u.id_tramo = " & t))
        Assert.Equal({"bloqueo_estados_pintura"}, m)
        ' Once its spool's painting is released, the joint shows 'pintad@' again.
        Escalar("UPDATE gstpr_wm_datos_estados_pintura SET id_estado_pintura = 6 WHERE f_eliminar IS NULL AND id_tramo = " & t)
        Pestañas(v).SelectedIndex = 0
        Abrir_uniones(v)
        Assert.Equal("pintad@", Fila(Lista(v), "cod_union", cod & "-U").Cells("est_fabricacion").Value)
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' This mirrors the paint test. The heat-treatment state goes from 1 to 3 and the union's
    ''' fabrication state to 6, and the repeated send must answer only with the heat-treatment lock
    ''' message.
    ''' </summary>
    <Fact>
    Public Sub remesa_de_tratamiento_termico_envia_el_tramo_y_no_dos_veces()
        Dim v = Abrir()
        Dim cod = "I6-TT-" & Now.ToString("HHmmssfff")
        Dim t = Nuevo_tramo(cod)
        Abrir_tramos(v)
        Menu(v, "Tratamiento Termico")
        Dim m = Remesa_y_accion(v, "bt_remesa_tratamiento_termico", "enviar_a_tratamiento_termico", "I6-TRT-" & cod, t)
        Assert.Equal(1L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_tratamiento_termico WHERE id_asunto = 1 AND cod_tratamiento_termico = 'I6-TRT-" & cod & "'")))
        Assert.Equal(3, Escalar("SELECT id_estado_tratamiento_termico FROM gstpr_wm_datos_estados_tratamiento_termico WHERE f_eliminar IS NULL AND id_tramo = " & t))
        Assert.Equal(6, Escalar("SELECT e.id_estado_fabricacion FROM gstpr_wm_datos_estados_union AS e JOIN gstpr_wm_uniones AS u ON u.id_union = e.id_union WHERE e.f_eliminar IS NULL AND u.id_tramo = " & t))
        Assert.Equal({"bloqueo_estados_tratamiento_termico"}, m)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub marcar_requerido_pide_el_ensayo_a_la_union_y_desmarcar_lo_quita()
        Dim v = Abrir()
        Dim u = Nueva_union("I6-UR-" & Now.ToString("HHmmssfff"))
        Abrir_uniones(v)
        Menu(v, "Marcar Requerido")
        ' bt1 chooses test type id_end 1, which Marcar then requires. Desmarcar must delete the
        ' requirement and put the union's test state back from 2 to 1.
        Hallar(Of Button)(v, "bt1").PerformClick()
        Dim g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "btbt_marcar").PerformClick()))
        Dim req = Escalar("SELECT id_end_requerido FROM gstpr_wm_end_requeridos WHERE f_eliminar IS NULL AND id_end = 1 AND id_union = " & u)
        Assert.Equal(2, Escalar("SELECT id_estado_end_requerido FROM gstpr_wm_datos_estados_end_requerido WHERE f_eliminar IS NULL AND id_end_requerido = " & req))
        Assert.Equal(2, Escalar("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "btbt_desmarcar").PerformClick()))
        Assert.Equal(0L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_end_requeridos WHERE f_eliminar IS NULL AND id_union = " & u)))
        Assert.Equal(1, Escalar("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        ' RX still to do and LP already reported: Desmarcar drops RX, stops at LP and leaves the joint as LP says.
        Hallar(Of Button)(v, "bt2").PerformClick()
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "btbt_marcar").PerformClick()))
        Escalar("UPDATE gstpr_wm_datos_estados_end_requerido AS d JOIN gstpr_wm_end_requeridos AS r ON r.id_end_requerido = d.id_end_requerido SET d.id_estado_end_requerido = 6 WHERE d.f_eliminar IS NULL AND r.f_eliminar IS NULL AND r.id_end = 2 AND r.id_union = " & u)
        g = Lista(v)
        g.ClearSelection()
        Fila(g, "id_union", u.ToString()).Selected = True
        ' The refusal must be the only message. Afterwards no live id_end 1 requirement remains,
        ' and the union's test state equals the 6 of the remaining requirement.
        Assert.Equal({"El ensayo esta realizado, no se puede eliminar.Proceso Cancelado"}, Contestando(Sub() Hallar(Of Button)(v, "btbt_desmarcar").PerformClick()))
        Assert.Equal(0L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_end_requeridos WHERE f_eliminar IS NULL AND id_end = 1 AND id_union = " & u)))
        Assert.Equal(6, Escalar("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub remesa_de_ensayos_recibe_y_devuelve_el_requerido()
        Dim v = Abrir()
        Dim cod = "I6-REM-" & Now.ToString("HHmmssfff")
        Dim r = Nuevo_requerido(cod)
        Menu(v, "Abrir Remesa")
        Assert.Equal("OBRA-PRUEBA Remesas_END", Pestañas(v).SelectedTab.Text)
        Nombre_nuevo(v, cod)
        ' The create button asks a confirmation, answered Yes. Skip(1) drops that first message
        ' and requires nothing after it.
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_crear_remesa").PerformClick(), Sub(d) Responder(d, DialogResult.Yes)).Skip(1))
        Dim remesa = Escalar("SELECT id_end_remesa FROM gstpr_wm_end_remesas WHERE id_asunto = 1 AND cod_end_remesa = '" & cod & "'")
        Elegir_fila(v, "id_end_requerido", r)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_anadir_a_remesa").PerformClick()))
        ' Adding to the batch writes the batch id on the requirement and moves it from state 2 to
        ' 3.
        Assert.Equal(remesa, Escalar("SELECT id_end_remesa FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & r))
        Assert.Equal(3, Escalar("SELECT id_estado_end_requerido FROM gstpr_wm_datos_estados_end_requerido WHERE f_eliminar IS NULL AND id_end_requerido = " & r))
        Elegir_fila(v, "id_end_requerido", r)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_quitar_de_remesa").PerformClick()))
        ' After Quitar, the live requirement of the same union is looked up again by id_union
        ' instead of by the old id. It must have no batch and be back at state 2.
        Dim copia = Escalar("SELECT r2.id_end_requerido FROM gstpr_wm_end_requeridos AS r1 JOIN gstpr_wm_end_requeridos AS r2 ON r2.id_union = r1.id_union AND r2.f_eliminar IS NULL WHERE r1.id_end_requerido = " & r)
        Assert.IsType(Of DBNull)(Escalar("SELECT id_end_remesa FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & copia))
        Assert.Equal(2, Escalar("SELECT id_estado_end_requerido FROM gstpr_wm_datos_estados_end_requerido WHERE f_eliminar IS NULL AND id_end_requerido = " & copia))
        VentanasTests.Cerrar()
    End Sub

    ' A test in a batch (state 3) and a new report for it, chosen in the Abrir Informe panel.
    Private Shared Function Informe_de_remesa(v As norlalor_evolution, cod As String, ByRef informe As Object) As Object
        ' The batch and the requirement's state 3 are written directly, so the report panel has a
        ' test ready to accept or reject.
        Dim r = Nuevo_requerido(cod)
        Escalar("INSERT INTO gstpr_wm_end_remesas (cod_end_remesa, id_asunto) VALUES ('" & cod & "', 1)")
        Escalar("UPDATE gstpr_wm_end_requeridos SET id_end_remesa = (SELECT MAX(id_end_remesa) FROM gstpr_wm_end_remesas) WHERE id_end_requerido = " & r)
        Escalar("UPDATE gstpr_wm_datos_estados_end_requerido SET id_estado_end_requerido = 3 WHERE id_end_requerido = " & r)
        Menu(v, "Abrir Informe")
        Assert.Equal("OBRA-PRUEBA Informes_END", Pestañas(v).SelectedTab.Text)
        Nombre_nuevo(v, cod)
        ' informe is returned through ByRef, and the requirement row is left selected without a
        ' click, for the caller's next button.
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_crear_informe").PerformClick(), Sub(d) Responder(d, DialogResult.Yes)).Skip(1))
        informe = Escalar("SELECT id_end_informe FROM gstpr_wm_end_informes WHERE id_asunto = 1 AND cod_end_informe = '" & cod & "'")
        Elegir_fila(v, "id_end_requerido", r)
        Return r
    End Function

    ''' <summary>
    ''' The union gets characteristic 17 with id_valor 3 and text '6'. The result's placas must be
    ''' 3, the id_valor and not the text. Accepting links the requirement to the report, stores
    ''' result 1, and sets both the requirement and the union's test state to 6.
    ''' </summary>
    <Fact>
    Public Sub informe_acepta_el_ensayo_de_la_remesa()
        Dim v = Abrir()
        Dim informe As Object = Nothing
        Dim r = Informe_de_remesa(v, "I6-INF-" & Now.ToString("HHmmssfff"), informe)
        Escalar("INSERT INTO gstpr_wm_datos_caracteristicas_union (id_union, id_caracteristica, id_valor, valor) SELECT id_union, 17, 3, '6' FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & r)
        Escalar("INSERT INTO gstpr_wm_datos_caracteristicas_union (id_union, id_caracteristica, id_valor, valor) SELECT id_union, 18, 1, 'Unión tipo 1' FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & r)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_aceptar_end").PerformClick()))
        Assert.Equal(3, Escalar("SELECT placas FROM gstpr_wm_end_resultados WHERE f_eliminar IS NULL AND id_end_requerido = " & r))
        Assert.Equal(informe, Escalar("SELECT id_end_informe FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & r))
        Assert.Equal(1, Escalar("SELECT resultado FROM gstpr_wm_end_resultados WHERE f_eliminar IS NULL AND id_end_requerido = " & r))
        Assert.Equal(6, Escalar("SELECT id_estado_end_requerido FROM gstpr_wm_datos_estados_end_requerido WHERE f_eliminar IS NULL AND id_end_requerido = " & r))
        Assert.Equal(6, Escalar("SELECT e.id_estado_ensayo FROM gstpr_wm_datos_estados_union AS e JOIN gstpr_wm_end_requeridos AS q ON q.id_union = e.id_union WHERE e.f_eliminar IS NULL AND q.id_end_requerido = " & r))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The DDCC list is created first, and its id is chosen in cblista_ddcc so the new DDCC belongs
    ''' to it at state 1. Refresh is needed before selecting the new DDCC row.
    ''' </summary>
    <Fact>
    Public Sub lista_de_ddcc_ddcc_y_autorizacion_de_colocacion()
        Dim v = Abrir()
        Dim cod = "I6-DD-" & Now.ToString("HHmmssfff")
        Menu(v, "DDCC")
        Assert.Equal("OBRA-PRUEBA DDCC", Pestañas(v).SelectedTab.Text)
        Menu(v, "Listado_DDCC")
        Nombre_nuevo(v, "L" & cod)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_crear_lista_ddcc").PerformClick()))
        Dim lista = Escalar("SELECT id_lista_ddcc FROM gstpr_wm_listas_ddcc WHERE id_asunto = 1 AND cod_lista_ddcc = 'L" & cod & "'")
        Menu(v, "DDCC")
        Nombre_nuevo(v, cod)
        Hallar(Of ComboBox)(v, "cblista_ddcc").SelectedValue = lista
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_crear_ddcc").PerformClick(), Sub(d) Responder(d, DialogResult.Yes)).Skip(1))
        Dim ddcc = Escalar("SELECT id_ddcc FROM gstpr_wm_ddcc WHERE id_lista_ddcc = " & lista & " AND cod_ddcc = '" & cod & "'")
        Assert.Equal(1, Escalar("SELECT id_estado_ddcc FROM gstpr_wm_datos_estados_ddcc WHERE f_eliminar IS NULL AND id_ddcc = " & ddcc))
        Menu(v, "Refresh")
        Elegir_fila(v, "id_ddcc", ddcc)
        Assert.Equal({"Indicar fecha y supervisor que autoriza la colocacion de los ddcc"}, Contestando(Sub() Hallar(Of Button)(v, "ddcc_autorizado_colocacion").PerformClick()))
        Hallar(Of Button)(v, "btFecha_autoriza_colocacion").PerformClick()
        Hallar(Of DateTimePicker)(v, "cbFecha_autoriza_colocacion").Value = New Date(2024, 6, 3)
        ' The date alone does not authorise it: the supervisor is needed too.
        Assert.Equal({"Indicar fecha y supervisor que autoriza la colocacion de los ddcc"}, Contestando(Sub() Hallar(Of Button)(v, "ddcc_autorizado_colocacion").PerformClick()))
        Hallar(Of Button)(v, "btSupervisor_autoriza_colocacion").PerformClick()
        Hallar(Of ComboBox)(v, "cbSupervisor_autoriza_colocacion").SelectedValue = 1
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "ddcc_autorizado_colocacion").PerformClick()))
        Assert.Equal(2, Escalar("SELECT id_estado_ddcc FROM gstpr_wm_datos_estados_ddcc WHERE f_eliminar IS NULL AND id_ddcc = " & ddcc))
        Assert.Equal("2024-06-03", Escalar("SELECT valor FROM gstpr_wm_datos_caracteristicas_ddcc WHERE f_eliminar IS NULL AND id_caracteristica = 82 AND id_ddcc = " & ddcc))
        Hallar(Of Button)(v, "bt_check_control").PerformClick()
        ' The checklist questions are read from every ToolStripLabel under SplitContainer2's
        ' second panel. Empty labels are dropped before the two expected questions are compared in
        ' order.
        Dim preguntas = VentanasTests.Todos(Hallar(Of SplitContainer)(v, "SplitContainer2").Panel2).OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.OfType(Of ToolStripLabel)()).Select(Function(l) l.Text)
        Assert.Equal({"Superficie limpia", "Soporte fijado"}, preguntas.Where(Function(x) x <> "").ToArray())
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The first text dialog gets the code and the second the client code. The description typed in
    ''' cbDescripcion is stored under characteristic 100. Deleting sets a date in f_eliminar and
    ''' removes the row from the list grid.
    ''' </summary>
    <Fact>
    Public Sub materiales_añade_y_elimina_un_material()
        Dim v = Abrir()
        Dim cod = "I6-MAT-" & Now.ToString("HHmmssfff")
        Menu(v, "Materiales")
        Assert.Equal("OBRA-PRUEBA Materiales", Pestañas(v).SelectedTab.Text)
        Hallar(Of Button)(v, "btDescripcion").PerformClick()
        Hallar(Of TextBox)(v, "cbDescripcion").Text = "Tubo I6"
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_anadir_material").PerformClick(), Escribiendo_en_orden(cod, "CLI-" & cod)))
        Dim id = Escalar("SELECT id_material FROM gstpr_wm_materiales WHERE f_eliminar IS NULL AND cod_material = '" & cod & "' AND cod_material_cliente = 'CLI-" & cod & "'")
        Assert.Equal("Tubo I6", Escalar("SELECT valor FROM gstpr_wm_datos_caracteristicas_material WHERE f_eliminar IS NULL AND id_caracteristica = 100 AND id_material = " & id))
        Elegir_fila(v, "id_material", id)
        Hallar(Of Button)(v, "bt_eliminar_material").PerformClick()
        Assert.IsType(Of Date)(Escalar("SELECT f_eliminar FROM gstpr_wm_materiales WHERE id_material = " & id))
        Assert.DoesNotContain(id.ToString(), Lista(v).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("id_material").Value.ToString()))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The supplier is stored under characteristic 111, and the name combo ends on the new list's
    ''' id. The lists grid is the one in the tab whose name ends in "crear_panel". Opening the list
    ''' twice, the second time from tab 1, must still leave three tabs.
    ''' </summary>
    <Fact>
    Public Sub crea_una_lista_de_material_y_la_abre_en_su_pestaña()
        Dim v = Abrir()
        Dim cod = "I6-LM-" & Now.ToString("HHmmssfff")
        Menu(v, "Materiales")
        Menu(v, "Lista Material")
        Nombre_nuevo(v, cod)
        Hallar(Of Button)(v, "btProveedor").PerformClick()
        Hallar(Of TextBox)(v, "cbProveedor").Text = "Prov I6"
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_crear_lista_material").PerformClick()))
        Dim lista = Escalar("SELECT id_lista_material FROM gstpr_wm_listas_materiales WHERE id_asunto = 1 AND cod_lista_material = '" & cod & "'")
        Assert.Equal("Prov I6", Escalar("SELECT valor FROM gstpr_wm_datos_caracteristicas_lista_material WHERE f_eliminar IS NULL AND id_caracteristica = 111 AND id_lista_material = " & lista))
        Assert.Equal(lista, Hallar(Of ComboBox)(v, "cbNombre").SelectedValue)
        Menu(v, "Lista Material")
        Dim g = VentanasTests.Todos(Pestañas(v).SelectedTab).OfType(Of DataGridView)().First(Function(x) x.Name.EndsWith("crear_panel"))
        Dim r = Fila(g, "cod_lista_material", cod)
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
        Assert.Equal("OBRA-PRUEBA Lista_Material " & cod, Pestañas(v).SelectedTab.Text)
        Pestañas(v).SelectedIndex = 1
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
        Assert.Equal("OBRA-PRUEBA Lista_Material " & cod, Pestañas(v).SelectedTab.Text)
        Assert.Equal(3, Pestañas(v).TabCount)
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' A requirement made by Nuevo_requerido appears with test code RX. Elegir must leave its row
    ''' selected, and after ver_marcados the row must still be listed.
    ''' </summary>
    <Fact>
    Public Sub uniones_bridadas_lista_los_ensayos_requeridos()
        Dim v = Abrir()
        Dim r = Nuevo_requerido("I6-UB-" & Now.ToString("HHmmssfff"))
        Menu(v, "Uniones Bridadas")
        Assert.Equal("OBRA-PRUEBA Uniones_Bridadas", Pestañas(v).SelectedTab.Text)
        Assert.Equal("RX", Fila(Lista(v), "id_end_requerido", r.ToString()).Cells("cod_end").Value)
        ' A click on the row selects it and reads its union's states, as on the union tab.
        Elegir(Lista(v), Fila(Lista(v), "id_end_requerido", r.ToString()))
        Assert.True(Fila(Lista(v), "id_end_requerido", r.ToString()).Selected)
        Hallar(Of Button)(v, "ver_marcados").PerformClick()
        Fila(Lista(v), "id_end_requerido", r.ToString())
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub añadir_referencia_añade_el_valor_a_la_lista_del_campo()
        Dim v = Abrir()
        Dim cod = "I6-REF-" & Now.ToString("HHmmssfff")
        ' The tramo's id is not used; the test only checks that the typed name creates a paint
        ' batch row and appears among the name combo's items.
        Nuevo_tramo(cod)
        Abrir_tramos(v)
        Menu(v, "Pintura")
        Hallar(Of Button)(v, "btNombre").PerformClick()
        Nombre_nuevo(v, cod)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_anadir_referencia").PerformClick()))
        Assert.NotNull(Escalar("SELECT id_pintura FROM gstpr_wm_pintura WHERE id_asunto = 1 AND cod_pintura = '" & cod & "'"))
        Assert.Contains(cod, Hallar(Of ComboBox)(v, "cbNombre").Items.Cast(Of DataRowView)().Select(Function(x) CStr(x("nombre"))))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' The search text narrows cbMaterial_Seleccionado to exactly the new material, whose code is
    ''' unique by time. Any length-confirmation prompts are answered Yes, and Assert.All accepts
    ''' zero or more of them. The union then holds the material id under characteristic 126, '1200'
    ''' under characteristic 128 and supply state 1.
    ''' </summary>
    <Fact>
    Public Sub mto_asigna_a_la_union_el_material_buscado_con_su_longitud()
        Dim v = Abrir()
        Dim cod = "I6-MTO-" & Now.ToString("HHmmssfff")
        Escalar("INSERT INTO gstpr_wm_materiales (cod_material, cod_material_cliente, id_cliente) VALUES ('" & cod & "', 'C-" & cod & "', 1)")
        Dim material = Escalar("SELECT id_material FROM gstpr_wm_materiales WHERE cod_material = '" & cod & "'")
        Dim u = Nueva_union(cod)
        Abrir_uniones(v)
        Menu(v, "MTO")
        Elegir_fila(v, "id_union", u)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_chatarra").PerformClick()))
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_asignar_a_lista_material").PerformClick()))
        Hallar(Of TextBox)(v, "cbBuscador").Text = cod
        Dim material_elegido = Hallar(Of ComboBox)(v, "cbMaterial_Seleccionado")
        Assert.Equal({cod}, material_elegido.Items.Cast(Of DataRowView)().Select(Function(x) CStr(x("nombre"))).ToArray())
        material_elegido.SelectedValue = material
        Hallar(Of TextBox)(v, "cbLongitud").Text = "1200"
        Elegir_fila(v, "id_union", u)
        Dim m = Contestando(Sub() Hallar(Of Button)(v, "bt_anadir_mto").PerformClick(), Sub(d) Responder(d, DialogResult.Yes))
        Assert.All(m, Sub(x) Assert.Equal("es correcto el valor introducido en el campo logitud", x))
        Assert.Equal(material, Escalar("SELECT id_valor FROM gstpr_wm_datos_caracteristicas_MTO WHERE f_eliminar IS NULL AND id_caracteristica = 126 AND id_union = " & u))
        Assert.Equal("1200", Escalar("SELECT valor FROM gstpr_wm_datos_caracteristicas_MTO WHERE f_eliminar IS NULL AND id_caracteristica = 128 AND id_union = " & u))
        Assert.Equal(1, Escalar("SELECT id_estado_suministro FROM gstpr_wm_datos_estados_MTO WHERE f_eliminar IS NULL AND id_union = " & u))
        VentanasTests.Cerrar()
    End Sub

    ' A union of I6-ISO-100 whose material (1200 of a 6000 bar in a list of its own, the bar reserved
    ' for the isometric) has been received, taken from the list in the MTO panel, given back, taken
    ' from the rest of the bar and scrapped.
    <Fact>
    Public Sub mto_toma_el_material_de_la_lista_lo_devuelve_y_lo_da_por_chatarra()
        Dim v = Abrir()
        Dim cod = "I6-MTL-" & Now.ToString("HHmmssfff")
        Escalar("INSERT INTO gstpr_wm_materiales (cod_material, cod_material_cliente, id_cliente) VALUES ('" & cod & "', 'C-" & cod & "', 1)")
        Dim material = Escalar("SELECT id_material FROM gstpr_wm_materiales WHERE cod_material = '" & cod & "'")
        Escalar("INSERT INTO gstpr_wm_listas_materiales (cod_lista_material, id_asunto) VALUES ('" & cod & "', 1)")
        Escalar("INSERT INTO gstpr_wm_desglose_listas_materiales (id_lista_material, id_material, pz_entera, resto, chatarra) SELECT MAX(id_lista_material), " & material & ", '1', 6000, 0 FROM gstpr_wm_listas_materiales")
        Dim x = Escalar("SELECT MAX(id_materiales_de_lista) FROM gstpr_wm_desglose_listas_materiales")
        Escalar("INSERT INTO gstpr_wm_reserva_materiales (id_materiales_de_lista, id_elemento_general, id_isometrico) VALUES (" & x & ", 1, 1)")
        Dim u = Nueva_union(cod)
        Escalar("INSERT INTO gstpr_wm_datos_caracteristicas_MTO (id_union, id_caracteristica, id_valor, valor) VALUES (" & u & ", 126, " & material & ", '" & cod & "'), (" & u & ", 128, 0, '1200')")
        Escalar("INSERT INTO gstpr_wm_datos_estados_MTO (id_union, id_estado_suministro) VALUES (" & u & ", 4)")
        Abrir_uniones(v)
        ' Each assignment reopens the MTO panel and picks the list item by its id before selecting
        ' the union, so the same steps serve both the first bar and its remainder.
        Dim Asignar = Sub(item As Object)
                          Menu(v, "MTO")
                          Hallar(Of Button)(v, "btMaterial_Asignado").PerformClick()
                          Hallar(Of ComboBox)(v, "cbMaterial_Asignado").SelectedValue = item
                          Elegir_fila(v, "id_union", u)
                          Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_asignar_a_lista_material").PerformClick()))
                      End Sub
        Asignar(x)
        ' Worked trace: taking 1200 of the 6000 bar retires row x, which keeps resto 1200, and
        ' leaves a live row y with resto 4800 for the remainder. The reservation for the isometric
        ' must move to y, and the union must point to x under characteristic 130. Both the union's
        ' supply state and x's state become 6.
        Assert.Equal(1200, Escalar("SELECT resto FROM gstpr_wm_desglose_listas_materiales WHERE f_eliminar IS NOT NULL AND id_materiales_de_lista = " & x))
        Dim y = Escalar("SELECT id_materiales_de_lista FROM gstpr_wm_desglose_listas_materiales WHERE f_eliminar IS NULL AND resto = 4800 AND id_material = " & material)
        Assert.Equal(y, Escalar("SELECT id_materiales_de_lista FROM gstpr_wm_reserva_materiales WHERE f_eliminar IS NULL AND id_materiales_de_lista IN (" & x & ", " & y & ")"))
        Assert.Equal(x, Escalar("SELECT id_valor FROM gstpr_wm_datos_caracteristicas_MTO WHERE f_eliminar IS NULL AND id_caracteristica = 130 AND id_union = " & u))
        Assert.Equal(6, Escalar("SELECT id_estado_suministro FROM gstpr_wm_datos_estados_MTO WHERE f_eliminar IS NULL AND id_union = " & u))
        Assert.Equal(6, Escalar("SELECT id_estado_materiales_de_lista FROM gstpr_wm_datos_estados_materiales_de_lista WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & x))
        Elegir_fila(v, "id_union", u)
        ' Giving the piece back returns both states to 4, and two live rows remain for this
        ' material, with 1200 and 4800.
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_quitar_de_lista_material").PerformClick()))
        Assert.Equal(4, Escalar("SELECT id_estado_suministro FROM gstpr_wm_datos_estados_MTO WHERE f_eliminar IS NULL AND id_union = " & u))
        Assert.Equal(4, Escalar("SELECT id_estado_materiales_de_lista FROM gstpr_wm_datos_estados_materiales_de_lista WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & x))
        Assert.Equal(2L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_desglose_listas_materiales WHERE f_eliminar IS NULL AND resto IN (1200, 4800) AND id_material = " & material)))
        ' The union is then served from the 4800 remainder y, and btChatarra is pressed before
        ' bt_chatarra scraps it.
        Asignar(y)
        Hallar(Of Button)(v, "btChatarra").PerformClick()
        Elegir_fila(v, "id_union", u)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_chatarra").PerformClick()))
        ' This query does not filter on f_eliminar, because scrapping retires every live MTO row
        ' of the union, as the counts below require. Characteristic 131 must still read "1", and y
        ' must be marked as scrap.
        Assert.Equal("1", Escalar("SELECT valor FROM gstpr_wm_datos_caracteristicas_MTO WHERE id_caracteristica = 131 AND id_union = " & u))
        Assert.Equal(1, Escalar("SELECT chatarra FROM gstpr_wm_desglose_listas_materiales WHERE id_materiales_de_lista = " & y))
        Assert.Equal(0L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_datos_caracteristicas_MTO WHERE f_eliminar IS NULL AND id_union = " & u)))
        Assert.Equal(0L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_datos_estados_MTO WHERE f_eliminar IS NULL AND id_union = " & u)))
        Assert.Equal(0L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_wm_datos_estados_materiales_de_lista WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & y)))
        VentanasTests.Cerrar()
    End Sub

    ''' <summary>
    ''' Rejecting stores result 0. tbna_1 then records a rejection with result 0, retires the
    ''' requirement, returns the union to fabrication state 1 and sets its test state to 5.
    ''' </summary>
    <Fact>
    Public Sub rechazo_no_aceptable_reabre_la_union_para_soldar()
        Dim v = Abrir()
        Dim informe As Object = Nothing
        Dim r = Informe_de_remesa(v, "I6-RCH-" & Now.ToString("HHmmssfff"), informe)
        Dim u = Escalar("SELECT id_union FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & r)
        Assert.Empty(Contestando(Sub() Hallar(Of Button)(v, "bt_rechazar_end").PerformClick()))
        Assert.Equal(0, Escalar("SELECT resultado FROM gstpr_wm_end_resultados WHERE f_eliminar IS NULL AND id_end_requerido = " & r))
        Hallar(Of Button)(v, "tbna_1").PerformClick()
        Assert.Equal(0, Escalar("SELECT z.resultado FROM gstpr_wm_end_rechazos AS z JOIN gstpr_wm_end_resultados AS s ON s.id_end_resultado = z.id_end_resultado WHERE s.id_end_requerido = " & r))
        Assert.IsType(Of Date)(Escalar("SELECT f_eliminar FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & r))
        Assert.Equal(1, Escalar("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        Assert.Equal(5, Escalar("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & u))
        VentanasTests.Cerrar()
    End Sub

End Class
