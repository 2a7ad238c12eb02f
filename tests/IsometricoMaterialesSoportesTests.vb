Imports Xunit

''' <summary>
''' Isometrico's pages 6-13 (summary, materials, org chart and the mail on new joints, supports,
''' isometric panel, material lists) and its Welding Book export, each job run through the window
''' as the start form opens it for OBRA-PRUEBA, on the seed isometric ISO-001 (joints 1-3).
''' </summary>
Public Class IsometricoMaterialesSoportesTests

    Private Shared Function C(Of T As Control)(v As Form, nombre As String) As T
        ' CType throws InvalidCastException when the named control is not a T, so the type
        ' argument doubles as a check on the control's kind.
        Return CType(AccesoTests.Control(v, nombre), T)
    End Function

    Private Shared Sub Clic(v As Form, boton As String)
        ' PerformClick raises Click as the user's click does, including for buttons that are not
        ' in view.
        C(Of Button)(v, boton).PerformClick()
    End Sub

    ' Opens the window, shows page n of TabControl1 and picks ISO-001 (or iso) in the header (the list that
    ' Button52 gives for an empty search). Returns the messages this shows.
    Private Shared Function Pagina(n As Integer, Optional ByRef m As List(Of String) = Nothing, Optional iso As Integer = 501) As Isometrico
        ' v is assigned inside the lambda, so the form is available to the caller once Contestando
        ' returns.
        Dim v As Isometrico = Nothing
        ' Opening, switching tab and loading the header all run inside Contestando, so any message
        ' box they raise is answered. Their texts go back through ByRef m.
        m = Contestando(Sub()
                                v = VentanasTests.Abrir(Of Isometrico)("Button3")
                                ' The tab is chosen before the header is filled, so that the
                                ' page's own loading runs on the selected isometric.
                                C(Of TabControl)(v, "TabControl1").SelectedIndex = n
                                Clic(v, "Button52")
                                ' The default 501 is ISO-001. Tests on the seed data for 851 pass
                                ' 851 as iso.
                                C(Of ComboBox)(v, "ComboBox1").SelectedValue = iso
                            End Sub)
        Return v
    End Function

    Private Shared Function Escalar(sql As String) As Object
        Return AccesoTests.Escalar(sql)
    End Function

    ' Picks valor in a combo as the user does: it shows the item and raises the change. (The page binds its
    ' combos and blanks their text, leaving the first item selected; choosing that one changes no index.)
    ' Every message box it opens is answered; their texts are returned.
    Private Shared Function Elegir(v As Form, nombre As String, valor As Integer) As List(Of String)
        Dim combo = C(Of ComboBox)(v, nombre)
        Return Contestando(Sub()
                               ' Once a different item is chosen, the combo raises its change by
                               ' itself, and the reflective call below raises it a second time.
                               ' Handlers must therefore bear two runs.
                               combo.SelectedValue = valor
                               combo.Text = combo.GetItemText(combo.SelectedItem)
                               ' OnSelectedIndexChanged is protected and takes EventArgs, so it is
                               ' invoked by reflection with EventArgs.Empty.
                               combo.GetType().GetMethod("OnSelectedIndexChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})
                           End Sub)
    End Function

    <Fact>
    Public Sub Resumen_lista_isometricos_o_circuitos_del_asunto()
        Dim v = Pagina(6)
        ' The radio buttons raise CheckedChanged when set, which reloads DataGridView2. That is
        ' why they are set inside Contestando.
        Contestando(Sub() C(Of RadioButton)(v, "RB_isometrico").Checked = True)
        Dim g = C(Of DataGridView)(v, "DataGridView2")
        ' With RB_isometrico checked, the grid's nombre column lists the isometrics, ISO-001 among
        ' them. With RB_Obra it lists the work's name.
        Assert.Contains("ISO-001", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("nombre").Value)))
        Contestando(Sub() C(Of RadioButton)(v, "RB_Obra").Checked = True)
        Assert.Contains("OBRA GENERICA PRUEBA", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("nombre").Value)))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Crea_lista_de_materiales_del_isometrico()
        Dim m As List(Of String) = Nothing
        Dim v = Pagina(8, m)
        m = Contestando(Sub()
                            ' The new list's name is typed as text into ComboBox44, and its
                            ' deadline is set 20 days ahead before Button43 creates it.
                            C(Of ComboBox)(v, "ComboBox44").Text = "LISTA-I8B-38"
                            C(Of DateTimePicker)(v, "DateTimePicker12").Value = Today.AddDays(20)
                            Clic(v, "Button43")
                        End Sub)
        Assert.Equal({"Se ha creado una nueva lista"}, m)
        ' The list is stored on isometric 501, the one Pagina picked.
        Assert.Equal(501, Escalar("SELECT id_isometrico FROM gstpr_prod_list_listademateriales WHERE lista_materiales = 'LISTA-I8B-38'"))
        ' ComboBox44 is reloaded from the table, so the new list appears among its bound
        ' DataRowView items.
        Assert.Contains("LISTA-I8B-38", C(Of ComboBox)(v, "ComboBox44").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("nombre"))))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Crea_material_de_cliente_con_su_longitud_estandar()
        Dim m As List(Of String) = Nothing
        Dim v = Pagina(8, m)
        ' A blank code, then a blank description, is refused before anything is asked.
        Assert.Equal({"Falta codigo de cliente"}, Contestando(Sub() Clic(v, "Button44"), Sub(d) Responder(d, DialogResult.No)))
        Contestando(Sub() C(Of ComboBox)(v, "ComboBox46").Text = "MC-I8B-39")
        Assert.Equal({"Falta descripción de material"}, Contestando(Sub() Clic(v, "Button44"), Sub(d) Responder(d, DialogResult.No)))
        Contestando(Sub()
                        C(Of ComboBox)(v, "ComboBox46").Text = "MC-I8B-39"
                        C(Of TextBox)(v, "TextBox50").Text = "Tubo 2 pulgadas"
                        C(Of TextBox)(v, "TextBox7").Text = "6,5"
                        C(Of ComboBox)(v, "ComboBox48").SelectedIndex = 1
                    End Sub)
        ' Leaving the combos blank is the mistake the code asks about; No keeps the material out.
        m = Contestando(Sub() Clic(v, "Button44"), Sub(d) Responder(d, DialogResult.No))
        Assert.Single(m)
        Assert.Equal(0L, Escalar("SELECT COUNT(*) FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'MC-I8B-39'"))
        Contestando(Sub()
                        ' The first item of each of these combos is chosen, so that the question
                        ' about blank combos no longer comes up.
                        For Each nombre In {"ComboBox66", "ComboBox67", "ComboBox60", "ComboBox53", "ComboBox52"}
                            C(Of ComboBox)(v, nombre).SelectedIndex = 0
                        Next
                        C(Of RadioButton)(v, "RadioButton35").Checked = True
                    End Sub)
        ' With Yes to any question, the last message confirms the new material.
        m = Contestando(Sub() Clic(v, "Button44"), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal("Se ha creado un nuevo material", m.Last())
        ' The text "6,5" is stored as 6.5, so the parsing reads the comma as the decimal
        ' separator.
        Assert.Equal(6.5D, CDec(Escalar("SELECT Estandar FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'MC-I8B-39'")))
        ' The unit comes from the item at index 1 of ComboBox48.
        Assert.Equal("Mts", Escalar("SELECT id_unidad_medida FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'MC-I8B-39'"))
        Assert.Equal("Tuberia", Escalar("SELECT tipo_pieza FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'MC-I8B-39'"))
        ' The internal material left blank is stored as none; so are a blank unit and standard.
        Assert.IsType(Of DBNull)(Escalar("SELECT id_material_solvirel FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'MC-I8B-39'"))
        Contestando(Sub()
                        C(Of ComboBox)(v, "ComboBox46").Text = "MC-I8B-40"
                        C(Of TextBox)(v, "TextBox7").Text = ""
                        ' The index and the text are both cleared, so the editable combo keeps
                        ' neither an item nor typed text.
                        C(Of ComboBox)(v, "ComboBox48").SelectedIndex = -1
                        C(Of ComboBox)(v, "ComboBox48").Text = ""
                    End Sub)
        m = Contestando(Sub() Clic(v, "Button44"), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal("Se ha creado un nuevo material", m.Last())
        ' With the standard length and the unit blank, both columns are stored as NULL, not as
        ' empty or zero.
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM gstpr_prod_list_material_cliente WHERE cod_material_cliente = 'MC-I8B-40' AND Estandar IS NULL AND id_unidad_medida IS NULL"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Union_nueva_se_comunica_por_correo_al_responsable_del_isometrico()
        ' EnvioMail sends as the user of the program's start form, Formulario_Acceso's default instance.
        Dim formas = GetType(Isometrico).Assembly.GetType("NorlaLor.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim acceso = CType(formas.GetType().GetProperty("Formulario_Acceso").GetValue(formas), Formulario_Acceso)
        ' Logging in on the default instance sets the user the mail is sent as.
        AccesoTests.Entrar(acceso, "tecnico", "norlalor")
        Dim v As Isometrico = Nothing
        Contestando(Sub()
                        Clic(acceso, "Button3")
                        ' The window opened by Button3 is the last Isometrico among the open
                        ' forms.
                        v = Application.OpenForms.OfType(Of Isometrico)().Last()
                        Clic(v, "Button52")
                        ' Isometric 851 is picked, and the mail names it.
                        C(Of ComboBox)(v, "ComboBox1").SelectedValue = 851
                    End Sub)
        Dim buzon = IO.Path.Combine(IO.Path.GetTempPath(), "norlalor-mail")
        ' The files already in the mail folder are listed first, so that Except leaves only what
        ' this test wrote.
        Dim antes = IO.Directory.GetFiles(buzon)
        ' Saving joints (Button8) calls this for each joint it inserts; here the joint, with no
        ' circuit yet, is inserted beforehand and the window's routine is called as Button8 does.
        Dim bd As New Conexion
        ' The joint is inserted on a connection of its own, which is closed once ultimo_id has
        ' given the new id.
        bd.manipuladorDatos("INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_tipo_union, id_diametro) VALUES ('I8B-50', 851, 1, 1)")
        Dim id_union = CInt(bd.ultimo_id("gstpr_iso_union"))
        bd.cerrarConexion()
        ' datos_a_comunicar is a private instance method, so it is invoked by reflection with the
        ' event name, the joint id and a text, the same arguments Button8 passes.
        Contestando(Sub() GetType(Isometrico).GetMethod("datos_a_comunicar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(v, {"nueva union", id_union, "prueba"}))
        ' Single requires exactly one new mail addressed to the isometric's responsible person.
        ' Only To: header lines are searched.
        Dim correo = IO.Directory.GetFiles(buzon).Except(antes).Select(AddressOf IO.File.ReadAllText).
            Single(Function(t) t.Split(vbLf).Any(Function(l) l.StartsWith("To:") AndAlso l.Contains("tecnico@empresa.example")))
        Assert.Contains("Subject: nueva union", correo)
        ' The body (base64) tells the joint, its isometric and its people.
        Dim cuerpo = Text.Encoding.UTF8.GetString(Convert.FromBase64String(correo.Replace(vbCr, "").Split({vbLf & vbLf}, 2, StringSplitOptions.None)(1)))
        Assert.Contains("Unión: I8B-50<br>Isométrico: ISO-I8B-851", cuerpo)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Welding_Book_reducido_del_isometrico_se_guarda_en_mis_documentos()
        Dim v = Pagina(6)
        ' With no book chosen in the summary box the code asks for one.
        Assert.Equal({"Elija el WeldingBook que quiere imprimir"}, Contestando(Sub()
                                                                                  ' Every radio button in GroupBox19 is unchecked, so
                                                                                  ' no book is chosen when Button27 is clicked.
                                                                                  For Each r In C(Of GroupBox)(v, "GroupBox19").Controls.OfType(Of RadioButton)()
                                                                                      r.Checked = False
                                                                                  Next
                                                                                  Clic(v, "Button27")
                                                                              End Sub))
        Contestando(Sub()
                        C(Of RadioButton)(v, "RB_isometrico").Checked = True
                        ' RB_isometrico and RadioButton57 choose the reduced bilingual book for
                        ' the isometric.
                        C(Of RadioButton)(v, "RadioButton57").Checked = True
                    End Sub)
        ' One second of slack allows for a file time that is rounded down.
        Dim desde = Now.AddSeconds(-1)
        Dim m = Contestando(Sub() Clic(v, "Button27"))
        Assert.StartsWith("El WeldingBook ya está disponible en mis documentos con el nombre Welding Book- Bilingue_reducido_", m.Last())
        ' Exportar writes the book beside My Documents with a Windows separator, as its file name says.
        Dim nombre = m.Last().Substring(m.Last().IndexOf("Welding Book- "))
        Dim carpeta = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim libro = {IO.Path.Combine(carpeta, nombre), carpeta & "\" & nombre}.First(AddressOf IO.File.Exists)
        ' The book must have been written during this test, not left over from an earlier run.
        Assert.True(IO.File.GetLastWriteTime(libro) >= desde)
        VentanasTests.Cerrar()
    End Sub

    Private Shared Sub DobleClic(v As Form, rejilla As String, fila As Integer)
        ' The grid's protected OnCellDoubleClick is invoked on column 0 of the given row, with any
        ' message answered by Contestando.
        Dim g = C(Of DataGridView)(v, rejilla)
        Contestando(Sub() g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(g, {New DataGridViewCellEventArgs(0, fila)}))
    End Sub

    <Fact>
    Public Sub Panel_de_isometricos_baja_a_revisiones_y_uniones()
        Dim v = Pagina(12)
        Dim isos = C(Of DataGridView)(v, "DataGridView18")
        ' The panel's row for ISO-I8B-851 is found by its ISOMETRICOS cell.
        Dim fila = isos.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("ISOMETRICOS").Value) = "ISO-I8B-851")
        DobleClic(v, "DataGridView18", fila.Index)
        Dim revs = C(Of DataGridView)(v, "DataGridView19")
        Assert.NotEmpty(revs.Rows)
        ' Double-clicking the isometric fills DataGridView19 with its revisions only, and the
        ' first cell of each holds the isometric's id.
        Assert.All(revs.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal(851, CInt(r.Cells(0).Value)))
        ' The drawing's one joint is not annulled.
        Assert.Equal(0, CInt(revs.Rows(0).Cells("ANULADAS").Value))
        ' Joint 851 needs RX and LP, and both are released.
        Escalar("INSERT INTO gstpr_calidad_datos_remesa (id_ensayo_union, id_isometrico, id_union, id_tipo_ensayo, requerida, realizado) VALUES (8511, 851, 851, 1, '1', 1), (8512, 851, 851, 2, '1', 1)")
        Escalar("INSERT INTO gstpr_calidad_resultados_ensayos (id_linea_remesa, id_union, id_ensayo, liberado) VALUES (8511, 851, 1, 1), (8512, 851, 2, 1)")
        ' Double-clicking the first revision shows DataGridView21 with its joints.
        DobleClic(v, "DataGridView19", 0)
        Assert.True(C(Of DataGridView)(v, "DataGridView21").Visible)
        Assert.NotEmpty(C(Of DataGridView)(v, "DataGridView21").Rows)
        Assert.Equal(0, CInt(C(Of DataGridView)(v, "DataGridView21").Rows(0).Cells("ANULADAS").Value))
        ' With both required tests released, the joint counts 1 in END_LIBERADAS.
        Assert.Equal(1, CInt(C(Of DataGridView)(v, "DataGridView21").Rows(0).Cells("END_LIBERADAS").Value))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Organigrama_añade_al_empleado_con_sus_avisos_una_sola_vez()
        Dim v = Pagina(9)
        ' Elegir raises the change for employee 851, so the page loads that employee's options.
        Elegir(v, "ComboBox69", 851)
        Dim m = Contestando(Sub()
                                ' The first option of Panel20 and of Panel21 are chosen, and the
                                ' "nueva union" notice is ticked in Panel22 before Button65 adds
                                ' the employee.
                                C(Of Panel)(v, "Panel20").Controls.OfType(Of RadioButton)().Single(Function(r) r.Name = "rbut_1_Panel20").PerformClick()
                                C(Of Panel)(v, "Panel21").Controls.OfType(Of RadioButton)().Single(Function(r) r.Name = "rbut_1_Panel21").PerformClick()
                                C(Of Panel)(v, "Panel22").Controls.OfType(Of CheckBox)().Single(Function(k) k.Text = "nueva union").Checked = True
                                Clic(v, "Button65")
                            End Sub)
        Assert.Equal({"Empleado añadido a organigrama"}, m)
        ' The stored row has position 1, project 1 and department 1.
        Assert.Equal(1, Escalar("SELECT id_cargo FROM gstpr_config_organigrama WHERE cod_empleado = 851 AND id_asunto = 1 AND id_departamento = 1"))
        ' The ticked notice is stored once as event 1, with comunicar set to 1.
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM gstpr_config_evento_organigrama e JOIN gstpr_config_organigrama o ON o.id_config = e.id_config WHERE o.cod_empleado = 851 AND e.id_eventos = 1 AND e.comunicar = 1"))
        ' Panel18's controls show the employee under the position, which is how the chart is
        ' drawn.
        Assert.Contains("Jefe Organigrama (Jefe de producción)", C(Of Panel)(v, "Panel18").Controls.Cast(Of Control)().Select(Function(l) l.Text))
        ' The same employee twice in the project is the mistake the code checks for.
        Assert.Equal({"El empleado ya está generado en este asunto."}, Contestando(Sub() Clic(v, "Button65")))
        ' The refused second add leaves a single row for employee 851.
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM gstpr_config_organigrama WHERE cod_empleado = 851"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Organigrama_asigna_isometrico_y_circuito_al_empleado()
        Dim v = Pagina(9)
        Elegir(v, "ComboBox69", 851)
        Dim m = Contestando(Sub()
                                ' The second option of Panel20 is department 2, where the
                                ' assignment below is stored.
                                C(Of Panel)(v, "Panel20").Controls.OfType(Of RadioButton)().Single(Function(r) r.Name = "rbut_2_Panel20").PerformClick()
                                C(Of Panel)(v, "Panel23").Controls.OfType(Of CheckBox)().Single(Function(k) k.Text = "ISO-I8B-851").Checked = True
                                Clic(v, "Button67")
                            End Sub)
        Assert.Equal({"Los isometricos seleccionados se han asignado"}, m)
        Assert.Equal(851, Escalar("SELECT cod_empleado FROM gstpr_config_asignar_isometrico WHERE id_isometrico = 851 AND id_departamento = 2"))
        ' Given again to another person, the code asks first; No keeps the holder.
        Elegir(v, "ComboBox69", 1)
        Contestando(Sub()
                        C(Of Panel)(v, "Panel20").Controls.OfType(Of RadioButton)().Single(Function(r) r.Name = "rbut_2_Panel20").PerformClick()
                        C(Of Panel)(v, "Panel23").Controls.OfType(Of CheckBox)().Single(Function(k) k.Text = "ISO-I8B-851").Checked = True
                    End Sub)
        ' The first message is the question, and answering No keeps employee 851 as holder.
        m = Contestando(Sub() Clic(v, "Button67"), Sub(d) Responder(d, DialogResult.No))
        Assert.Equal("el isometrico ya estaba asignado, desea cambiarlo", m.First())
        Assert.Equal(851, Escalar("SELECT cod_empleado FROM gstpr_config_asignar_isometrico WHERE id_isometrico = 851 AND id_departamento = 2"))
        Contestando(Sub()
                        C(Of Panel)(v, "Panel24").Controls.OfType(Of CheckBox)().Single(Function(k) k.Text = "CIR-I8B-851").Checked = True
                        ' Assigning a circuit through Button68 stores it for employee 1 in
                        ' department 2, and the test checks no message for it.
                        Clic(v, "Button68")
                    End Sub)
        Assert.Equal(1, Escalar("SELECT cod_empleado FROM gstpr_config_asignar_circuito WHERE id_circuito = 851 AND id_departamento = 2"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Añade_material_a_la_lista_con_su_despiece_estandar()
        Dim m As List(Of String) = Nothing
        Dim v = Pagina(8, m)
        ' RadioButton45 shows the controls for adding elements to a list.
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton45").Checked = True)
        Elegir(v, "ComboBox44", 851)
        ' List 851 and the material in ComboBox45 are chosen through Elegir, so their change
        ' handlers run even when the item was already selected.
        Elegir(v, "ComboBox45", 851)
        ' A quantity of 0 is the mistake the code checks for.
        m = Contestando(Sub()
                            C(Of ComboBox)(v, "ComboBox50").SelectedValue = 851
                            C(Of DateTimePicker)(v, "DateTimePicker12").Value = Today.AddDays(30)
                            ' The quantity is set to 0 before the click, so the element is
                            ' refused.
                            C(Of NumericUpDown)(v, "NumericUpDown7").Value = 0
                            Clic(v, "Button42")
                        End Sub)
        Assert.Equal({"Falta introducir cantidad"}, m)
        m = Contestando(Sub()
                            C(Of NumericUpDown)(v, "NumericUpDown7").Value = 4
                            Clic(v, "Button42")
                        End Sub)
        Assert.Equal("Se ha añadido un nuevo elemento a la lista de material", m.Last())
        ' The new element is told apart from seed element 851, which has the same list and batch.
        Assert.Equal(4D, CDec(Escalar("SELECT cantidad FROM gstpr_prod_list_elementosdelalista WHERE id_lista = 851 AND colada = 851 AND id_elementos_lista <> 851")))
        ' Its cut row takes the standard length of 6000.
        Assert.Equal(6000D, CDec(Escalar("SELECT d.largo FROM gstpr_prod_list_despiece d JOIN gstpr_prod_list_elementosdelalista l ON l.id_elementos_lista = d.id_elementos_lista WHERE l.id_lista = 851 AND l.id_elementos_lista <> 851")))
        ' The grid now shows two elements, the seed one and the new one.
        Assert.Equal(2, C(Of DataGridView)(v, "DataGridView9").Rows.Count)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Registra_la_recepcion_del_elemento_y_rechaza_la_posterior_al_limite()
        Dim m As List(Of String) = Nothing
        Dim v = Pagina(8, m)
        Elegir(v, "ComboBox44", 851)
        ' RadioButton46 shows the grid of elements and their states.
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton46").Checked = True)
        Dim g = C(Of DataGridView)(v, "DataGridView9")
        ' A reception after the deadline (31/12/2027) is refused.
        m = Contestando(Sub()
                            g.ClearSelection()
                            ' The seed element is the row whose first cell is 851.
                            g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(0).Value) = 851).Selected = True
                            C(Of RadioButton)(v, "RadioButton32").Checked = True
                            ' A reception on 10 January 2028 falls after the 31 December 2027
                            ' limit, so it is refused and no state-4 row is written.
                            C(Of DateTimePicker)(v, "DateTimePicker13").Value = New Date(2028, 1, 10)
                            Clic(v, "Button45")
                        End Sub)
        Assert.Equal({"La recepcion que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado"}, m)
        Assert.Equal(0L, Escalar("SELECT COUNT(*) FROM gstpr_prod_list_estadoselementos WHERE id_elemento = 851 AND id_estado = 4"))
        Assert.Empty(Contestando(Sub()
                                     ' A reception on 2 March 2026, before the limit, shows no
                                     ' message, and its date is stored as state 4.
                                     C(Of DateTimePicker)(v, "DateTimePicker13").Value = New Date(2026, 3, 2)
                                     Clic(v, "Button45")
                                 End Sub))
        Assert.Equal(New Date(2026, 3, 2), CDate(Escalar("SELECT fecha FROM gstpr_prod_list_estadoselementos WHERE id_elemento = 851 AND id_estado = 4")))
        VentanasTests.Cerrar()
    End Sub

    ' The supports page loads its lists in two background workers.
    Private Shared Function Soportes(Optional ByRef m As List(Of String) = Nothing) As Isometrico
        ' The supports page (tab 11) is opened on isometric 851.
        Dim v = Pagina(11, m, 851)
        ' The wait runs inside Contestando, so messages raised when the workers finish are added
        ' to m. Pagina always fills m, so AddRange never meets Nothing.
        m.AddRange(Contestando(Sub() VentanasTests.Esperar(Function() C(Of ComboBox)(v, "ComboBox92").Items.Count > 0 AndAlso C(Of ComboBox)(v, "ComboBox87").Items.Count > 0)))
        Return v
    End Function

    <Fact>
    Public Sub Soportes_carga_sus_listas_sin_tocar_las_lineas_de_ensayos()
        Dim m As List(Of String) = Nothing
        Dim v = Soportes(m)
        ' Loading the supports page raises no message at all.
        Assert.Empty(m)
        Assert.Contains("SOP-I8B-851", C(Of ComboBox)(v, "ComboBox92").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("nombre"))))
        ' The Delegación list, with delegation 11 chosen first.
        Assert.Equal("Norte", C(Of ComboBox)(v, "ComboBox85").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Soportes_se_listan_por_isometrico_y_por_circuito()
        Dim v = Soportes()
        Dim g = C(Of DataGridView)(v, "DataGridView15")
        ' A status box ticked before any list is chosen filters all supports.
        Assert.Empty(Contestando(Sub() C(Of CheckBox)(v, "CheckBox9").Checked = True))
        Contestando(Sub()
                        C(Of CheckBox)(v, "CheckBox9").Checked = False
                        ' With CheckBox9 unticked, RadioButton64 lists the supports of the
                        ' header's isometric.
                        C(Of RadioButton)(v, "RadioButton64").Checked = True
                    End Sub)
        Assert.Contains("SOP-I8B-851", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("nombre").Value)))
        ' Every row belongs to ISO-I8B-851.
        Assert.All(g.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal("ISO-I8B-851", r.Cells("cod_isometrico").Value))
        ' TextBox62, the total, must not stay at 0,00 once the supports are listed.
        Assert.NotEqual("0,00", C(Of TextBox)(v, "TextBox62").Text)
        Elegir(v, "ComboBox26", 851)
        ' Listing by circuit 851, chosen in ComboBox26, shows the same support, since that circuit
        ' holds the same isometric.
        Assert.Empty(Contestando(Sub() C(Of RadioButton)(v, "RadioButton66").Checked = True))
        Assert.Contains("SOP-I8B-851", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("nombre").Value)))
        Assert.All(g.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal("ISO-I8B-851", r.Cells("cod_isometrico").Value))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Orden_de_fabricacion_del_soporte_guarda_soldador_y_tubero_en_su_sitio()
        Dim v = Soportes()
        ' The order goes to the supports selected in the list of the isometric.
        Dim g = C(Of DataGridView)(v, "DataGridView15")
        Contestando(Sub()
                        C(Of RadioButton)(v, "RadioButton64").Checked = True
                        g.ClearSelection()
                        ' Only SOP-I8B-851 is selected, so the order is created for that support
                        ' alone.
                        g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("nombre").Value) = "SOP-I8B-851").Selected = True
                        C(Of CheckBox)(v, "CheckBox12").Checked = True
                        ' The welder is 1 and the pipe fitter 851, and the asserts below check
                        ' that each is stored in its own column.
                        C(Of ComboBox)(v, "ComboBox86").SelectedValue = 1
                        C(Of ComboBox)(v, "ComboBox87").SelectedValue = 851
                        C(Of DateTimePicker)(v, "DateTimePicker17").Value = New Date(2026, 4, 6)
                        Clic(v, "Button78")
                    End Sub)
        Assert.Equal(1, Escalar("SELECT id_soldador FROM gstpr_iso_sop_orden_fabricacion WHERE id_soporte = 851"))
        Assert.Equal(851, Escalar("SELECT id_tubero FROM gstpr_iso_sop_orden_fabricacion WHERE id_soporte = 851"))
        ' A new order is stored as "SI en fabricación".
        Assert.Equal("SI en fabricación", Escalar("SELECT facturable FROM gstpr_iso_sop_orden_fabricacion WHERE id_soporte = 851"))
        ' Finished after the programmed date is the mistake the code checks for.
        Assert.Equal({"Faltan datos por rellenar"}, Contestando(Sub()
                                                                   ' The end date, 20 April, falls after the programmed
                                                                   ' 6 April, so Button84 refuses it.
                                                                   C(Of DateTimePicker)(v, "DateTimePicker17").Value = New Date(2026, 4, 6)
                                                                   C(Of DateTimePicker)(v, "DateTimePicker18").Value = New Date(2026, 4, 20)
                                                                   Clic(v, "Button84")
                                                               End Sub))
        ' An end date of 3 April, before the programmed date, is accepted after the question is
        ' answered Yes, and the order becomes "SI terminado".
        Contestando(Sub() C(Of DateTimePicker)(v, "DateTimePicker18").Value = New Date(2026, 4, 3))
        Assert.Equal({"Va a modificar los datos de la orden de fabricación, continuar"}, Contestando(Sub() Clic(v, "Button84"), Sub(d) Responder(d, DialogResult.Yes)))
        Assert.Equal("SI terminado", Escalar("SELECT facturable FROM gstpr_iso_sop_orden_fabricacion WHERE id_soporte = 851"))
        ' Finished and inspected, with the report of each inspection; choosing the order shows them again.
        Elegir(v, "ComboBox93", 851)
        Elegir(v, "ComboBox95", 851)
        Contestando(Sub()
                        C(Of CheckBox)(v, "CheckBox6").Checked = True
                        C(Of CheckBox)(v, "CheckBox7").Checked = True
                        C(Of DateTimePicker)(v, "DateTimePicker22").Value = New Date(2026, 4, 7)
                        C(Of DateTimePicker)(v, "DateTimePicker23").Value = New Date(2026, 4, 8)
                        Clic(v, "Button90")
                    End Sub, Sub(d) Responder(d, DialogResult.Yes))
        ' CONCAT_WS joins the visual date, the liquid-penetrant date and both report ids.
        Assert.Equal("2026-04-07 2026-04-08 851 851", Escalar("SELECT CONCAT_WS(' ', insp_visual, liquidos, informe_visual, informe_liquidos) FROM gstpr_iso_sop_orden_fabricacion WHERE id_soporte = 851"))
        ' The picker is moved off the stored date, so that the assert below can only pass if
        ' choosing the order reloads it.
        Contestando(Sub() C(Of DateTimePicker)(v, "DateTimePicker22").Value = New Date(2026, 1, 1))
        ' The order's id is read from the table, and choosing it in ComboBox94 reloads the dates.
        Elegir(v, "ComboBox94", CInt(Escalar("SELECT id_orden_fabricacion_soportes FROM gstpr_iso_sop_orden_fabricacion WHERE id_soporte = 851")))
        Assert.Equal(New Date(2026, 4, 7), C(Of DateTimePicker)(v, "DateTimePicker22").Value.Date)
        VentanasTests.Cerrar()
    End Sub

    Private Shared Function Columna(g As DataGridView, nombre As String) As IEnumerable(Of String)
        ' Null cells become "", so the lookups below never throw on empty cells.
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(If(r.Cells(nombre).Value, "").ToString()))
    End Function

    <Fact>
    Public Sub Materiales_del_cliente_se_filtran_por_las_opciones_de_esta_pagina()
        Dim v = Pagina(13)
        Dim g = C(Of DataGridView)(v, "DataGridView22")
        Contestando(Sub()
                        ' RadioButton71 with Button100 lists the client's materials, with the code
                        ' in cell 1.
                        C(Of RadioButton)(v, "RadioButton71").Checked = True
                        Clic(v, "Button100")
                    End Sub)
        Assert.Contains("MC-I8B-851", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(If(r.Cells(1).Value, "").ToString())))
        ' The "-" button of a material marks it deleted.
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = "MC-I8B-852").Index
        ' Column 15 holds the "-" button. OnCellClick is protected, so it is invoked by
        ' reflection, and the confirmation is answered Yes.
        Contestando(Sub() g.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                        Invoke(g, {New DataGridViewCellEventArgs(15, fila)}), Sub(d) Responder(d, DialogResult.Yes))
        ' Deletion only fills f_eliminar with a date. The row stays in the table.
        Assert.IsType(Of Date)(Escalar("SELECT f_eliminar FROM gstpr_prod_list_material_cliente WHERE id_material = 852"))
        Contestando(Sub()
                        ' With RadioButton72 the list no longer shows MC-I8B-851.
                        C(Of RadioButton)(v, "RadioButton72").Checked = True
                        Clic(v, "Button100")
                    End Sub)
        Assert.DoesNotContain("MC-I8B-851", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(If(r.Cells(1).Value, "").ToString())))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Crea_lista_de_primer_nivel_y_muestra_las_de_segundo()
        Dim v = Pagina(13)
        ' A list with no name is the mistake the code checks for.
        Assert.Equal({"Introduzca un nombre de lista"}, Contestando(Sub()
                                                                       ' The deadline is set and the name cleared, so the
                                                                       ' empty name is the only reason for refusal.
                                                                       C(Of DateTimePicker)(v, "DateTimePicker12").Value = Today.AddDays(40)
                                                                       C(Of TextBox)(v, "TextBox64").Text = ""
                                                                       Clic(v, "Button101")
                                                                   End Sub))
        Assert.Equal({"Se ha creado una nueva lista"}, Contestando(Sub()
                                                                      C(Of TextBox)(v, "TextBox64").Text = "LISTA1-I8B-65"
                                                                      Clic(v, "Button101")
                                                                  End Sub))
        ' The list is stored on isometric 501, the one picked by Pagina.
        Assert.Equal(501, Escalar("SELECT id_isometrico FROM gstpr_prod_list_listademateriales WHERE lista_materiales = 'LISTA1-I8B-65'"))
        Dim listas = C(Of DataGridView)(v, "DataGridView24")
        Assert.Contains("LISTA1-I8B-65", Columna(listas, "nombre"))
        ' Its "-" button marks it deleted.
        Dim fila = listas.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("nombre").Value) = "LISTA1-I8B-65").Index
        ' The column index is taken from the "Eliminar" column by name, and the confirmation is
        ' answered Yes.
        Contestando(Sub() listas.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                        Invoke(listas, {New DataGridViewCellEventArgs(listas.Columns("Eliminar").Index, fila)}), Sub(d) Responder(d, DialogResult.Yes))
        Assert.IsType(Of Date)(Escalar("SELECT f_eliminar FROM gstpr_prod_list_listademateriales WHERE lista_materiales = 'LISTA1-I8B-65'"))
        ' The second-level lists are those of the first-level lists this page shows.
        Assert.Empty(Contestando(Sub() Clic(v, "Button119")))
        ' Button119 shows no message and binds DataGridView25 to a data source.
        Assert.NotNull(C(Of DataGridView)(v, "DataGridView25").DataSource)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Exporta_la_lista_de_materiales_y_pide_oficio_para_la_orden_de_fabricacion()
        ' Tab 8 is opened on isometric 851.
        Dim v = Pagina(8, Nothing, 851)
        ' The fabrication order needs a trade; with none the code asks for it.
        Assert.Equal({"seleccione Tubero o Soldador"}, Contestando(Sub()
                                                                      ' RadioButton44 asks for a fabrication order, which
                                                                      ' needs a trade.
                                                                      C(Of RadioButton)(v, "RadioButton44").Checked = True
                                                                      Clic(v, "Button48")
                                                                  End Sub))
        ' Without it, the button exports the material list of the isometric to Excel, with the joint
        ' that each element's cut piece is assigned to.
        Escalar("INSERT INTO gstpr_prod_list_asignacionmateriales (id_union, id_material1, id_material2, id_usuario, fecha) VALUES (851, 852, 852, 1, Now())")
        Assert.Empty(Contestando(Sub()
                                     C(Of RadioButton)(v, "RadioButton44").Checked = False
                                     Clic(v, "Button48")
                                 End Sub))
        ' tabla03 is a field of the form holding the exported rows, and it has exactly one row for
        ' list LISTA-I8B-851.
        Dim fila = v.tabla03.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("lista_materiales")) = "LISTA-I8B-851")
        Assert.Equal("1", CStr(fila("cod_union")))
        ' Both piece columns show the joint's code "1".
        Assert.Equal("1", CStr(fila("union2")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Estado_del_proyecto_por_isometrico_y_uniones_pendientes_de_soldar()
        Dim v = Pagina(8, Nothing, 851)
        ' RadioButton37 shows the project state per isometric in DataGridView11.
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton37").Checked = True)
        Dim g = C(Of DataGridView)(v, "DataGridView11")
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("cod_isometrico").Value) = "ISO-I8B-851")
        ' The seed isometric has at least one joint pending welding.
        Assert.True(CInt(fila.Cells("pte_soldar").Value) >= 1)
        ' A double click on the cell, as Mono's grid gives it.
        Contestando(Sub() g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(g, {New DataGridViewCellEventArgs(6, fila.Index)}))
        ' GroupBox41 is titled with the column that was double-clicked.
        Assert.Equal("pte_soldar", C(Of GroupBox)(v, "GroupBox41").Text)
        Assert.Contains("1", Columna(C(Of DataGridView)(v, "DataGridView12"), "cod_union"))
        ' On the total of joints it lists them all.
        Contestando(Sub() g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(g, {New DataGridViewCellEventArgs(2, fila.Index)}))
        Assert.Equal("total_uniones", C(Of GroupBox)(v, "GroupBox41").Text)
        Assert.Contains("1", Columna(C(Of DataGridView)(v, "DataGridView12"), "cod_union"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Guarda_soporte_de_proyecto_y_su_revision()
        Dim v = Soportes()
        ' With no weight the support is refused; with one it is saved.
        Assert.Equal({"Falta introducir el peso", "El soporte se ha guardado"}, Contestando(Sub()
                                                                                               ' Both clicks run in one Contestando, so both
                                                                                               ' messages come back in order: the refusal for the
                                                                                               ' blank weight, then the save.
                                                                                               C(Of ComboBox)(v, "ComboBox92").Text = "SOP-I8B-54"
                                                                                               C(Of ComboBox)(v, "ComboBox83").SelectedValue = 2
                                                                                               C(Of TextBox)(v, "TextBox59").Text = ""
                                                                                               Clic(v, "Button76")
                                                                                               C(Of TextBox)(v, "TextBox59").Text = "7,5"
                                                                                               Clic(v, "Button76")
                                                                                           End Sub))
        ' The first save of a name is revision 0 on isometric 851, with "7,5" stored as 7.5.
        Assert.Equal(7.5D, CDec(Escalar("SELECT peso FROM gstpr_iso_sop_soportes_proyecto WHERE nombre = 'SOP-I8B-54' AND revision_del_soporte = 0 AND id_isometrico = 851")))
        ' Saving the same name again asks for a new revision, which replaces the first and takes
        ' over its fabrication order.
        Contestando(Sub()
                        ' A fabrication order is programmed for 4 May 2026 on revision 0 before
                        ' the name is typed again.
                        C(Of DateTimePicker)(v, "DateTimePicker17").Value = New Date(2026, 5, 4)
                        Clic(v, "Button78")
                        C(Of ComboBox)(v, "ComboBox92").Text = "SOP-I8B-54"
                    End Sub)
        ' Saving an existing name asks whether to create a revision, and Yes creates it.
        Dim m = Contestando(Sub() Clic(v, "Button76"), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal({"El soporte ya existe, ¿desea crear una revision?", "El soporte se ha guardado"}, m)
        ' The order moves to revision 1 with the same programmed date, and revision 0's order is
        ' cancelled.
        Assert.Equal(New Date(2026, 5, 4), CDate(Escalar("SELECT o.fecha_fabricacion_programada FROM gstpr_iso_sop_orden_fabricacion o JOIN gstpr_iso_sop_soportes_proyecto s ON s.id_soporte = o.id_soporte WHERE s.nombre = 'SOP-I8B-54' AND s.revision_del_soporte = 1")))
        Assert.IsType(Of Date)(Escalar("SELECT o.fecha_cancelacion_fabricacion FROM gstpr_iso_sop_orden_fabricacion o JOIN gstpr_iso_sop_soportes_proyecto s ON s.id_soporte = o.id_soporte WHERE s.nombre = 'SOP-I8B-54' AND s.revision_del_soporte = 0"))
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM gstpr_iso_sop_soportes_proyecto WHERE nombre = 'SOP-I8B-54' AND revision_del_soporte = 1 AND fecha_elimina IS NULL"))
        ' Revision 0 is marked deleted rather than removed.
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM gstpr_iso_sop_soportes_proyecto WHERE nombre = 'SOP-I8B-54' AND revision_del_soporte = 0 AND fecha_elimina IS NOT NULL"))
        ' Saved again with No to the revision, the support and its fabrication order stay as they are.
        Contestando(Sub() C(Of ComboBox)(v, "ComboBox92").Text = "SOP-I8B-54")
        ' Answering No still shows the save message, and revision 1's order is not cancelled.
        m = Contestando(Sub() Clic(v, "Button76"), Sub(d) Responder(d, DialogResult.No))
        Assert.Equal({"El soporte ya existe, ¿desea crear una revision?", "El soporte se ha guardado"}, m)
        Assert.IsType(Of DBNull)(Escalar("SELECT o.fecha_cancelacion_fabricacion FROM gstpr_iso_sop_orden_fabricacion o JOIN gstpr_iso_sop_soportes_proyecto s ON s.id_soporte = o.id_soporte WHERE s.nombre = 'SOP-I8B-54' AND s.revision_del_soporte = 1"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Soporte_estandar_sube_su_plantilla_por_SFTP_y_se_descarga_con_las_demas()
        Dim v = Soportes()
        Contestando(Sub()
                        ' The standard's name, a number and the variant name are typed as text, so
                        ' new catalogue rows are created.
                        C(Of ComboBox)(v, "ComboBox78").Text = "STD-I8B-57"
                        C(Of ComboBox)(v, "ComboBox80").Text = "57"
                        C(Of ComboBox)(v, "ComboBox84").Text = "VAR-I8B"
                    End Sub)
        ' The standard and its class, from the engineering's catalogues.
        Elegir(v, "ComboBox82", 2001)
        ' ComboBox82 and ComboBox81 choose 2001, which is stored as both the class and the
        ' revision.
        Elegir(v, "ComboBox81", 2001)
        ' The picture the user picks in the file dialog.
        Dim imagen = IO.Path.Combine(IO.Path.GetTempPath(), "plantilla-i8b-57.png")
        Using b As New Drawing.Bitmap(4, 4)
            ' A picture of this run's own: the server's folder keeps the files of earlier runs under the same ids.
            b.SetPixel(0, 0, Drawing.Color.FromArgb(CInt(Now.Ticks Mod &H1000000) Or &HFF000000))
            b.Save(imagen, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The dialog is a non-public property of the form, so it is reached by reflection, and its
        ' FileName is preset with the picture.
        Dim dialogo = CType(GetType(Isometrico).GetProperty("OpenFileDialog1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v), OpenFileDialog)
        dialogo.FileName = imagen
        Assert.Equal({"Añada una imagen de la plantilla correspondiente al soporte que está creando"}, Contestando(Sub() Clic(v, "Button77")))
        ' The column holds the upload's id, which names the downloaded file below.
        Dim subida = Escalar("SELECT imagen FROM gstpr_iso_ing_soportes_standar WHERE nombre_soporte = 'STD-I8B-57'")
        Assert.Equal("VAR-I8B", Escalar("SELECT v.nombre FROM gstpr_iso_ing_variante_soportes v JOIN gstpr_iso_ing_soportes_standar s ON s.id_soporte_ingenieria = v.id_soporte WHERE s.nombre_soporte = 'STD-I8B-57'"))
        Assert.Equal("2001|2001", Escalar("SELECT CONCAT(id_clase, '|', id_revision) FROM gstpr_iso_ing_soportes_standar WHERE nombre_soporte = 'STD-I8B-57'"))
        ' A second variant of the same standard support is added to it, with a picture of its own: the
        ' program leaves the file it uploaded open until the garbage collector closes it.
        C(Of ComboBox)(v, "ComboBox84").Text = "VAR-I8B-B"
        Dim segunda = IO.Path.Combine(IO.Path.GetTempPath(), "plantilla-i8b-57-b.png")
        ' The copy has the same content under another name, so the second upload is a different
        ' file.
        IO.File.Copy(imagen, segunda, True)
        dialogo.FileName = segunda
        Contestando(Sub() Clic(v, "Button77"))
        ' One standard support with two variants: the count of distinct standards is 1, and the
        ' count of joined rows is 2.
        Assert.Equal("1 2", Escalar("SELECT CONCAT(COUNT(DISTINCT s.id_soporte_ingenieria), ' ', COUNT(*)) FROM gstpr_iso_ing_soportes_standar s JOIN gstpr_iso_ing_variante_soportes v ON v.id_soporte = s.id_soporte_ingenieria WHERE s.nombre_soporte = 'STD-I8B-57'"))
        ' Downloading all pictures brings it to the folder the supports read them from.
        Dim local = "C:\temporal\" & subida & ".png"
        ' The local copy is deleted so that only Button83's download can bring it back.
        IO.File.Delete(local)
        Contestando(Sub() Clic(v, "Button83"))
        ' The downloaded bytes must equal the first picture's bytes.
        Assert.Equal(IO.File.ReadAllBytes(imagen), IO.File.ReadAllBytes(local))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Origen_interna_de_la_lista_muestra_proveedor_y_albaran()
        Dim v = Pagina(13)
        ' RadioButton77 shows SplitContainer6 and sets origenlistamateriales to the text "Null".
        ' RadioButton76 hides it and sets "1".
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton77").Checked = True)
        Assert.True(C(Of SplitContainer)(v, "SplitContainer6").Visible)
        Assert.Equal("Null", v.origenlistamateriales)
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton76").Checked = True)
        Assert.False(C(Of SplitContainer)(v, "SplitContainer6").Visible)
        Assert.Equal("1", v.origenlistamateriales)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Despiece_corta_piezas_de_un_largo_estandar()
        Dim v = Pagina(8, Nothing, 851)
        Elegir(v, "ComboBox44", 851)
        Elegir(v, "ComboBox45", 851)
        Dim g = C(Of DataGridView)(v, "DataGridView12")
        ' The grid row of seed cut 851 is found by id_despiece.
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("id_despiece").Value) = 851)
        ' Ten pieces of 1500 do not fit in two lengths of 6000 (eight at most).
        Assert.Equal({"no se puede establecer la combinación seleccionada"}, Contestando(Sub()
                                                                                            ' Ten pieces of 1500 need 15000 mm. Each 6000 length
                                                                                            ' yields 4 pieces, so two lengths give at most 8,
                                                                                            ' and the cut is refused.
                                                                                            fila.Cells("Nueva_pieza").Value = "10"
                                                                                            fila.Cells("largo").Value = "1500"
                                                                                            Clic(v, "Button57")
                                                                                        End Sub))
        Assert.Empty(Contestando(Sub()
                                     ' Three pieces fit in one length, so the same row is cut with
                                     ' no message.
                                     fila.Cells("Nueva_pieza").Value = "3"
                                     Clic(v, "Button57")
                                 End Sub))
        Assert.Equal(3D, CDec(Escalar("SELECT cantidad FROM gstpr_prod_list_despiece WHERE id_elementos_lista = 851 AND origen = 851 AND largo = 1500 AND id_despiece <> 851 ORDER BY id_despiece LIMIT 1")))
        ' The cut row from which the pieces were taken is marked as passed to cutting.
        Assert.True(CBool(Escalar("SELECT pasa_a_despiece FROM gstpr_prod_list_despiece WHERE id_despiece = 851")))
        ' The pieces, the 1500 offcut and the second length, left whole.
        Assert.Equal("1.00x1500.00 3.00x1500.00 1.00x6000.00", Escalar("SELECT GROUP_CONCAT(cantidad, 'x', largo ORDER BY largo, cantidad SEPARATOR ' ') FROM gstpr_prod_list_despiece WHERE origen = 851"))
        ' Two pieces of 1000 need two of the three cut pieces of 1500.
        Dim piezas = CInt(Escalar("SELECT id_despiece FROM gstpr_prod_list_despiece WHERE origen = 851 AND cantidad = 3"))
        ' Choosing the material again reloads DataGridView12 with the new cut rows.
        Elegir(v, "ComboBox45", 851)
        fila = g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("id_despiece").Value) = piezas)
        Assert.Empty(Contestando(Sub()
                                     fila.Cells("Nueva_pieza").Value = "2"
                                     ' A 1500 piece holds only one piece of 1000, so two of the
                                     ' three cut pieces are used.
                                     fila.Cells("largo").Value = "1000"
                                     Clic(v, "Button57")
                                 End Sub))
        Assert.Equal(2D, CDec(Escalar("SELECT cantidad FROM gstpr_prod_list_despiece WHERE origen = " & piezas & " AND largo = 1000")))
        VentanasTests.Cerrar()
    End Sub

    ' Five pieces of 2500 from four lengths of 6000: three lengths cut, one left whole, the two
    ' full ones' offcuts of 1000 and the last one's of 3500, which add up to the four lengths.
    <Fact>
    Public Sub Despiece_de_varios_largos_estandar_suma_los_largos_cortados()
        Dim v = Pagina(8, Nothing, 851)
        Elegir(v, "ComboBox44", 851)
        Elegir(v, "ComboBox45", 851)
        ' Seed cut 853 is the row of four lengths of 6000.
        Dim fila = C(Of DataGridView)(v, "DataGridView12").Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("id_despiece").Value) = 853)
        Assert.Empty(Contestando(Sub()
                                     fila.Cells("Nueva_pieza").Value = "5"
                                     fila.Cells("largo").Value = "2500"
                                     Clic(v, "Button57")
                                 End Sub))
        ' Each 6000 length gives two pieces of 2500, so five pieces take three lengths: 2 + 2 + 1.
        ' The offcuts are 1000, 1000 and 3500, and 2×1000 + 5×2500 + 3500 + 6000 = 24000 = 4 ×
        ' 6000.
        Assert.Equal("2x1000 5x2500 1x3500 1x6000", Escalar("SELECT GROUP_CONCAT(ROUND(cantidad), 'x', ROUND(largo) ORDER BY largo SEPARATOR ' ') FROM gstpr_prod_list_despiece WHERE origen = 853"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Asigna_una_pieza_cortada_a_la_union()
        Dim v = Pagina(8, Nothing, 851)
        ' RadioButton37 fills Panel13 with one text box per joint piece, named by the joint's id.
        Contestando(Sub() C(Of RadioButton)(v, "RadioButton37").Checked = True)
        Dim panel = C(Of Panel)(v, "Panel13")
        ' Only piece 1 of joint 851 is given, as material 852.
        Contestando(Sub() panel.Controls.Find("851_mat1_", False)(0).Text = "852")
        ' Only piece 1 is given; the code asks before assigning it alone.
        Dim m = Contestando(Sub() Clic(v, "Button46"), Sub(d) Responder(d, DialogResult.Yes))
        ' The question names the joint and the missing second material, and it is answered Yes.
        Assert.Contains(m, Function(t) t.StartsWith("En la union Unión tipo 1 - 1 ") AndAlso t.Contains("el material2"))
        Assert.Equal(852, Escalar("SELECT id_material1 FROM gstpr_prod_list_asignacionmateriales WHERE id_union = 851"))
        ' Once assigned, the piece's box becomes read-only.
        Assert.True(CType(panel.Controls.Find("851_mat1_", False)(0), TextBox).ReadOnly)
        VentanasTests.Cerrar()
    End Sub

    ' Runs a protected event raiser of a control (a double-click, a lost focus...) as the user's action does.
    Private Shared Sub Invocar(control As Control, metodo As String, argumentos As EventArgs)
        ' The method is looked up by the exact type of the argument, so an overloaded raiser
        ' resolves to the one that takes this event-args type.
        control.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {argumentos.GetType()}, Nothing).Invoke(control, {argumentos})
    End Sub

    ' The supports page shows the standard's picture and its elements' from the pictures folder; without a
    ' picture of their own they show the default one.
    Private Shared Sub Imagen_por_defecto()
        Using b As New Drawing.Bitmap(4, 4)
            ' A blank 4×4 PNG is saved as the default picture the page reads.
            b.Save("C:\temporal\solvirel.png", Drawing.Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Shared Function Caja(v As Form, nombre As String) As TextBox
        ' The measure boxes are found by name in Panel28, and Single requires exactly one.
        Return C(Of Panel)(v, "Panel28").Controls.OfType(Of TextBox)().Single(Function(t) t.Name = nombre)
    End Function

    <Fact>
    Public Sub Diseña_el_soporte_desde_el_estandar_y_lo_pesa_de_nuevo_al_cambiar_una_medida()
        Dim v = Soportes()
        Imagen_por_defecto()
        ' Diameter 1 is chosen, then standard 853, whose element fills Panel28 with its measures.
        Elegir(v, "ComboBox83", 1)
        Assert.Empty(Elegir(v, "ComboBox78", 853))
        ' Two units of pipe of 12.5 kg/m over L + H = 800 + 200 mm.
        Dim l = Caja(v, "853_TB_853_L")
        Assert.Equal(800D, CDec(l.Text))
        ' The weight is 12.5 kg/m × 2 units × (800 + 200) mm / 1000 = 25 kg.
        Assert.Equal(25D, CDec(C(Of TextBox)(v, "TextBox59").Text))
        ' A measure is opened by double-clicking its label; leaving its box weighs the support again.
        Assert.Empty(Contestando(Sub()
                                     ' Double-clicking the measure's label makes its box editable.
                                     ' Its lost focus then weighs the support again.
                                     Invocar(C(Of Panel)(v, "Panel28").Controls.Find("853_LB_853_L", False)(0), "OnDoubleClick", EventArgs.Empty)
                                     l.Text = "1800"
                                     Invocar(l, "OnLostFocus", EventArgs.Empty)
                                 End Sub))
        Assert.True(l.Enabled)
        ' With L at 1800: 12.5 × 2 × (1800 + 200) / 1000 = 50 kg. The box stays enabled after the
        ' recalculation.
        Assert.Equal(50D, CDec(C(Of TextBox)(v, "TextBox59").Text))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Soporte_guardado_se_abre_con_sus_medidas_y_avisa_de_la_revision_antigua()
        Dim v = Soportes()
        Imagen_por_defecto()
        Elegir(v, "ComboBox83", 1)
        Elegir(v, "ComboBox78", 853)
        Assert.Equal({"El soporte se ha guardado"}, Contestando(Sub()
                                                                   C(Of ComboBox)(v, "ComboBox92").Text = "SOP-I8B-53"
                                                                   Clic(v, "Button76")
                                                               End Sub))
        ' Saved with its element, and opened again from the list with the measures it was saved with.
        Dim id = CInt(Escalar("SELECT id_soporte FROM gstpr_iso_sop_soportes_proyecto WHERE nombre = 'SOP-I8B-53'"))
        ' The element's two measures, L and H, are stored as two rows for the saved support.
        Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM gstpr_iso_sop_datos_soportes_proyecto WHERE id_elemento = 853 AND id_soporte_proyecto = " & id))
        ' Choosing the support by id reloads its saved measures and weight without any message.
        Assert.Empty(Elegir(v, "ComboBox92", id))
        Assert.Equal(800D, CDec(Caja(v, "853_TB_853_L").Text))
        Assert.Equal(25D, CDec(C(Of TextBox)(v, "TextBox59").Text))
        ' After a new revision, the older one is shown with a warning; one that does not exist is refused.
        Contestando(Sub() Clic(v, "Button76"), Sub(d) Responder(d, DialogResult.Yes))
        Dim revision = C(Of NumericUpDown)(v, "NumericUpDown3")
        ' The box takes the revision it shows as its value once validated, as when the user leaves it (under Mono
        ' the value of a shown text is not read before); its down arrow then goes to the older revision.
        Assert.Empty(Contestando(Sub()
                                     ' ValidateEditText is non-public, so it is invoked by
                                     ' reflection. It makes the shown revision the value before
                                     ' DownButton steps to revision 0.
                                     revision.GetType().GetMethod("ValidateEditText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(revision, Nothing)
                                     revision.DownButton()
                                 End Sub))
        ' The label warns that the revision shown is not the latest, and names 1 as the latest.
        Assert.Equal("La revision seleccionada no es la última (1)", C(Of Label)(v, "Label260").Text)
        ' Revision 4 does not exist, so it is refused, and the box goes back to showing 1.
        Assert.Equal({"La revision introducida no existe"}, Contestando(Sub() revision.Value = 4))
        Assert.Equal("1", revision.Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Planilla_del_soporte_se_ve_en_la_vista_previa_de_la_impresora_elegida()
        Dim v = Soportes()
        ' The sheet draws two pictures of the temporary folder.
        IO.Directory.CreateDirectory("C:/temporal")
        ' Both pictures the sheet draws are written as blank 4×4 PNGs in the temporary folder.
        For Each imagen In {"C:/temporal/248783.png", "C:/temporal/6.png"}
            Using b As New Drawing.Bitmap(4, 4)
                b.Save(imagen, Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
        ' OK in the print dialog (the default printer of servers.sh); the preview then draws the sheet.
        Dim paginas = -1
        Assert.Empty(Contestando(Sub() Clic(v, "Button82"), Sub(d)
                                                             If TypeOf d Is PrintPreviewDialog Then
                                                                 Dim vista = CType(d, PrintPreviewDialog).PrintPreviewControl
                                                                 vista.Refresh()
                                                                 ' The preview's pages are read from
                                                                 ' PrintPreviewControl's private page_infos field
                                                                 ' after Refresh. A null field counts as 0 pages.
                                                                 Dim hojas = GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(vista)
                                                                 paginas = If(hojas Is Nothing, 0, CType(hojas, Array).Length)
                                                                 ' The preview closes with its own Close button (Mono's print button does nothing: README).
                                                                 VentanasTests.Todos(d).OfType(Of Button)().Single(Function(b) b.Text = "Close").PerformClick()
                                                             Else
                                                                 ' Any other dialog, the print dialog, is answered
                                                                 ' OK.
                                                                 Responder(d, DialogResult.OK)
                                                             End If
                                                         End Sub))
        ' The sheet fits on one page.
        Assert.Equal(1, paginas)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Plantilla_del_estandar_por_diametros_elementos_y_medidas()
        Dim v = Soportes()
        Imagen_por_defecto()
        Elegir(v, "ComboBox78", 853)
        ' Standard 853 and variant 854 are chosen before Button81 shows the diameters.
        Elegir(v, "ComboBox84", 854)
        Contestando(Sub() Clic(v, "Button81"))
        ' The diameters the chosen variant already has are ticked; diameter 1 is the other variant's.
        Dim diametros = C(Of Panel)(v, "Panel36").Controls.OfType(Of CheckBox)()
        Assert.False(diametros.Single(Function(k) k.Name = "diametro_1").Checked)
        Dim elementos = C(Of Panel)(v, "Panel37").Controls
        Assert.Empty(Contestando(Sub()
                                     diametros.Single(Function(k) k.Name = "diametro_2").Checked = True
                                     diametros.Single(Function(k) k.Name = "diametro_3").Checked = True
                                     ' Diameters 2 and 3 are ticked and saved, then element 5 is
                                     ' added with 3 units and saved through Button92.
                                     Clic(v, "Button91")
                                     C(Of ComboBox)(v, "ComboBox96").SelectedValue = 5
                                     Clic(v, "Button99")
                                     elementos.OfType(Of CheckBox)().Single(Function(k) k.Name = "elemento_5").Checked = True
                                     elementos.OfType(Of TextBox)().Single(Function(t) t.Name = "TB_5").Text = "3"
                                     Clic(v, "Button92")
                                 End Sub))
        ' The saved element is the one of variant 854 with 3 units, and its id is part of each
        ' measure box's name.
        Dim elemento = CInt(Escalar("SELECT id_elemento_soporte FROM gstpr_iso_ing_elementos_soporte WHERE id_variante = 854 AND unidades = 3"))
        ' The measures of the element at diameters 2 and 3, a row of the dimensions each.
        Dim medidas = C(Of Panel)(v, "Panel42").Controls.OfType(Of TextBox)()
        ' A measure that is not a number, at the diameter saved last, keeps the rows of the others out too.
        Dim ultimo = C(Of Panel)(v, "Panel42").Controls.OfType(Of ComboBox)().Last().Name.Split("_"c)(0)
        Assert.Single(Contestando(Sub()
                                      medidas.Single(Function(t) t.Name = "2_5_" & elemento & "_853_L_valorvariable_").Text = "1000"
                                      medidas.Single(Function(t) t.Name = "3_5_" & elemento & "_853_L_valorvariable_").Text = "500"
                                      ' The text "5x" at that diameter is not a number, so one
                                      ' message comes up and no row is stored for any diameter.
                                      medidas.Single(Function(t) t.Name = ultimo & "_5_" & elemento & "_853_L_valorvariable_").Text = "5x"
                                      Clic(v, "Button98")
                                  End Sub))
        Assert.Equal(0L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_iso_ing_dimensiones_elementos_soportes WHERE id_variante = 854")))
        Assert.Empty(Contestando(Sub()
                                     medidas.Single(Function(t) t.Name = "2_5_" & elemento & "_853_L_valorvariable_").Text = "1000"
                                     ' Both L and H are given at diameter 2, and only L at
                                     ' diameter 3. Two rows are stored for the variant.
                                     medidas.Single(Function(t) t.Name = "2_5_" & elemento & "_854_H_valorvariable_").Text = "300"
                                     medidas.Single(Function(t) t.Name = "3_5_" & elemento & "_853_L_valorvariable_").Text = "500"
                                     Clic(v, "Button98")
                                 End Sub))
        Assert.Equal(2L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_iso_ing_dimensiones_elementos_soportes WHERE id_variante = 854")))
        ' A support of diameter 2 designed from the standard takes them: 12.5 kg/m × 3 × (1000 + 300) mm.
        Elegir(v, "ComboBox83", 2)
        Elegir(v, "ComboBox78", 853)
        Assert.Equal(1000D, CDec(Caja(v, elemento & "_TB_853_L").Text))
        ' 12.5 kg/m × 3 × (1000 + 300) mm / 1000 = 48.75 kg.
        Assert.Equal(48.75D, CDec(C(Of TextBox)(v, "TextBox59").Text))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Prioridad_sube_y_baja_el_soporte_elegido()
        Dim v = Soportes()
        ' Nothing in the program fills the list; here it holds three supports to order.
        Dim lista = C(Of ListBox)(v, "Orden_prioridad")
        ' The three supports are added directly to the ListBox, so this test fills it itself.
        lista.Items.AddRange({"A", "B", "C"})
        ' With none chosen, "Subir" only chooses the third.
        Contestando(Sub() Clic(v, "Button87"))
        Assert.Equal(2, lista.SelectedIndex)
        ' With C selected, "Subir" swaps it with the item above, giving A, C, B. "Bajar"
        ' (Button88) swaps it back, and the selection follows it to index 2.
        Contestando(Sub() Clic(v, "Button87"))
        Assert.Equal({"A", "C", "B"}, lista.Items.Cast(Of String)())
        Contestando(Sub() Clic(v, "Button88"))
        Assert.Equal({"A", "B", "C"}, lista.Items.Cast(Of String)())
        Assert.Equal(2, lista.SelectedIndex)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Prioridad_vacia_subir_no_elige_un_soporte_que_no_hay()
        ' Guards "Subir" on the empty list the program leaves: it chose a third item that is not there.
        Dim v = Soportes()
        Dim lista = C(Of ListBox)(v, "Orden_prioridad")
        Assert.Empty(lista.Items)
        ' On the empty list, "Subir" shows no message and leaves nothing selected.
        Assert.Empty(Contestando(Sub() Clic(v, "Button87")))
        Assert.Equal(-1, lista.SelectedIndex)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Rueda_del_raton_amplia_la_imagen_del_soporte()
        Dim v = Soportes()
        Dim imagen = C(Of PictureBox)(v, "PictureBox4")
        ' A delta of 120 is one notch of the wheel. OnMouseWheel is protected, so it is raised
        ' through Invocar.
        Contestando(Sub() Invocar(imagen, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120)))
        ' After one notch the picture box is 336 pixels wide.
        Assert.Equal(336, imagen.Width)
        VentanasTests.Cerrar()
    End Sub

End Class
