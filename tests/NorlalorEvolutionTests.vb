Imports Xunit

''' <summary>
''' The welding-book shell norlalor_evolution as the start form's "Welding Book nuevo" button opens
''' it for the seed project OBRA-PRUEBA, driven through its menu ribbon, its list tabs and their side
''' panels, with the seed rows of issue 6 (isometric I6-ISO-100 with union I6-U1).
''' </summary>
Public Class NorlalorEvolutionTests

    Private Shared Function Abrir() As norlalor_evolution
        Return VentanasTests.Abrir(Of norlalor_evolution)("Button8")
    End Function

    Private Shared Function Hallar(Of T As Control)(c As Control, nombre As String) As T
        Return VentanasTests.Todos(c).OfType(Of T)().First(Function(x) x.Name = nombre)
    End Function

    Private Shared Function Menus(v As Form) As TabControl
        Return Hallar(Of TabControl)(v, "TCmenus")
    End Function

    Private Shared Function Pestañas(v As Form) As TabControl
        Return Hallar(Of TabControl)(v, "TCInicio")
    End Function

    ' A menu button reacts to the mouse click, as the ribbon wires it.
    Private Shared Sub Menu(v As norlalor_evolution, cod_submenu As String)
        Dim bt = Hallar(Of Button)(Menus(v), cod_submenu)
        Menus(v).SelectedTab = bt.Parent.Parent
        Lanzar(bt, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Private Shared Sub Lanzar(c As Control, evento As String, e As EventArgs)
        c.GetType().GetMethod(evento, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    ' The list grid of the selected tab (the one in Panel2 of the tab's SplitContainer).
    Private Shared Function Lista(v As norlalor_evolution) As DataGridView
        Return CType(Pestañas(v).SelectedTab.Controls(0), SplitContainer).Panel2.Controls.OfType(Of DataGridView)().Single()
    End Function

    Private Shared Function Fila(g As DataGridView, columna As String, valor As String) As DataGridViewRow
        Return g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(columna).Value.ToString()) = valor)
    End Function

    Private Shared Sub Elegir(g As DataGridView, r As DataGridViewRow)
        g.ClearSelection()
        r.Selected = True
        Lanzar(g, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
    End Sub

    Private Shared Sub Abrir_isometricos(v As norlalor_evolution)
        Hallar(Of Button)(v, "Button1").PerformClick()
    End Sub

    <Fact>
    Public Sub S1_la_cinta_de_menus_se_activa_segun_la_pestaña()
        Dim v = Abrir()
        Assert.Equal({"General", "Fabricacion", "Calidad", "Materiales"}, Menus(v).TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
        Assert.False(Hallar(Of Button)(Menus(v), "Refresh").Enabled)
        Menus(v).SelectedIndex = 1
        Assert.True(Hallar(Of Button)(Menus(v), "Fabricar").Enabled)
        Abrir_isometricos(v)
        Menus(v).SelectedIndex = 0
        Assert.True(Hallar(Of Button)(Menus(v), "Refresh").Enabled)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub S2_el_asunto_elegido_abre_su_lista_de_isometricos()
        Dim v = Abrir()
        Assert.Equal("OBRA-PRUEBA", Hallar(Of Button)(v, "BT_asunto").Text)
        Assert.Equal(1, CInt(Hallar(Of Button)(v, "BT_asunto").Tag))
        Abrir_isometricos(v)
        Assert.Equal("OBRA-PRUEBA Isometricos", Pestañas(v).SelectedTab.Text)
        Assert.Equal("L-100", Fila(Lista(v), "cod_isometrico", "I6-ISO-100").Cells("Linea").Value)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub S3_doble_clic_en_un_isometrico_abre_sus_uniones()
        Dim v = Abrir()
        Abrir_isometricos(v)
        Dim g = Lista(v)
        Dim r = Fila(g, "cod_isometrico", "I6-ISO-100")
        Lanzar(g, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, r.Index, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
        Assert.Equal("OBRA-PRUEBA Uniones I6-ISO-100", Pestañas(v).SelectedTab.Text)
        Assert.Equal("2", Fila(Lista(v), "cod_union", "I6-U1").Cells("diametro").Value.ToString())
        VentanasTests.Cerrar()
    End Sub

End Class
