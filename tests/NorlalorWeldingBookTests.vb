Imports Xunit

''' <summary>
''' The jobs of the Welding Book window (NorlalorWeldingBook) as the start form opens it for the
''' seed project OBRA-PRUEBA, each read back from the database or the saved file.
''' </summary>
Public Class NorlalorWeldingBookTests

    Private Shared Function Abrir() As NorlalorWeldingBook
        Return VentanasTests.Abrir(Of NorlalorWeldingBook)("Button2")
    End Function

    Private Shared Function C(v As Form, nombre As String) As Control
        Return AccesoTests.Control(v, nombre)
    End Function

    Private Shared Sub Clic(v As Form, nombre As String)
        CType(C(v, nombre), Button).PerformClick()
    End Sub

    ' The texts of the message boxes a click on the button opens.
    Private Shared Function Mensajes(v As Form, nombre As String) As List(Of String)
        Return Contestando(Sub() Clic(v, nombre))
    End Function

    Private Shared Function Rejilla(v As Form, nombre As String) As DataGridView
        Return VentanasTests.Todos(v).OfType(Of DataGridView)().First(Function(g) g.Name = nombre)
    End Function

    ' The full joint grid of the open isometric.
    Private Shared Function Completa(v As Form) As DataGridView
        Return C(v, "TableLayoutPanel9").Controls.OfType(Of DataGridView)().Last()
    End Function

    ' Double-clicks the row of the summary grid whose second cell holds the code, and lets the window
    ' draw what it loads.
    Private Shared Sub Desplegar(v As Form, codigo As String)
        Dim g = Rejilla(v, "dtg_isometrico")
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = codigo).Index
        Dim args As New DataGridViewCellMouseEventArgs(1, fila, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Sin_excepciones(Sub()
                            GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {args})
                            Application.DoEvents()
                        End Sub)
    End Sub

    ' Runs the action; an exception in the window's events meanwhile, which would end the program,
    ' fails the test.
    Private Shared Sub Sin_excepciones(accion As Action)
        Dim fallos As New List(Of Exception)
        Dim fallo As Threading.ThreadExceptionEventHandler = Sub(s, e) fallos.Add(e.Exception)
        AddHandler Application.ThreadException, fallo
        accion()
        RemoveHandler Application.ThreadException, fallo
        Assert.Empty(fallos)
    End Sub

    Private Shared Function Escalar(sql As String) As Object
        Return AccesoTests.Escalar(sql)
    End Function

    ' Creates an isometric of the project through the window in mode Isométrico, with no revision
    ' typed, and returns its id.
    Private Shared Function Crear_isometrico(v As Form, codigo As String) As Integer
        C(v, "TextBox5").Text = codigo
        CType(C(v, "ComboBox2"), ComboBox).SelectedIndex = 1
        Assert.Contains("El isometrico " & codigo & " ha sido creado", Mensajes(v, "Button15"))
        Return CInt(Escalar("SELECT id_isometrico FROM gstpr_iso_isometricos WHERE fecha_eliminar IS NULL AND cod_isometrico = '" & codigo & "'"))
    End Function

    <Fact>
    Public Sub cada_modo_lista_lo_suyo_del_asunto()
        Dim v = Abrir()
        Assert.Contains("ISO-001", Rejilla(v, "dtg_isometrico").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
        Clic(v, "Button17")
        Assert.True(Rejilla(v, "dtg_isometrico").Columns.Contains("id_circuito"))
        Clic(v, "Button5")
        Assert.Equal(CStr(Rejilla(v, "dtg_isometrico").Rows(0).Cells(0).Value), C(v, "TextBox4").Text)
        ' Another isometric double-clicked with the joint grid scrolled sideways shows its joints.
        OrdenesMaterialesTests.Desplazar(Completa(v))
        Desplegar(v, "ISO-OF-901")
        Assert.Contains("OF1", Completa(v).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("cod_union").Value)))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub un_asunto_sin_isometricos_abre_el_modo_union()
        Escalar("UPDATE gstpr_iso_isometricos SET fecha_eliminar = NOW() WHERE id_asunto = 1")
        Dim v = Abrir()
        Clic(v, "Button5")
        Assert.Equal("", C(v, "TextBox4").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub crea_despliega_modifica_anula_y_borra_un_isometrico()
        Dim v = Abrir()
        C(v, "TextBox9").Text = "PL-33"
        C(v, "TextBox12").Text = "Primera emisión"
        Dim id = Crear_isometrico(v, "ISO-I7-A")
        Assert.Equal("0|Primera emisión", Escalar("SELECT CONCAT(revision, '|', observaciones) FROM gstpr_iso_revision WHERE id_isometrico = " & id))
        Assert.Equal("PL-33", Escalar("SELECT plano FROM gstpr_iso_isometricos WHERE id_isometrico = " & id))
        ' The list of isometrics is drawn anew, not stacked under the old one.
        Assert.Single(C(v, "TableLayoutPanel7").Controls.OfType(Of DataGridView)())
        Clic(v, "Button1")
        Desplegar(v, "ISO-I7-A")
        Assert.Equal(id.ToString(), C(v, "TextBox4").Text)
        Assert.Equal("ISO-I7-A", C(v, "TextBox5").Text)

        ' A quote in the text is stored as typed.
        C(v, "TextBox7").Text = "Obs I7 tramo de 6'"
        Mensajes(v, "Button14")
        Dim nuevo = CInt(Escalar("SELECT id_isometrico FROM gstpr_iso_isometricos WHERE fecha_eliminar IS NULL AND cod_isometrico = 'ISO-I7-A'"))
        Assert.NotEqual(id, nuevo)
        Assert.Equal("Obs I7 tramo de 6'", Escalar("SELECT Observaciones FROM gstpr_iso_isometricos WHERE id_isometrico = " & nuevo))

        ' Emptied observations are stored as no observation.
        C(v, "TextBox7").Text = ""
        Mensajes(v, "Button14")
        Assert.IsType(Of DBNull)(Escalar("SELECT Observaciones FROM gstpr_iso_isometricos WHERE fecha_eliminar IS NULL AND cod_isometrico = 'ISO-I7-A'"))

        Dim vigente = "SELECT CONCAT(id_isometrico, '|', IF(fecha_anular IS NULL, 'vigente', 'anulado')) FROM gstpr_iso_isometricos WHERE fecha_eliminar IS NULL AND cod_isometrico = 'ISO-I7-A'"
        Mensajes(v, "Button19")
        Assert.EndsWith("|anulado", Escalar(vigente))
        Assert.Equal("ANULADO", C(v, "TextBox2").Text)
        Mensajes(v, "Button10")
        Assert.EndsWith("|vigente", Escalar(vigente))
        ' Anular and Desanular draw the list anew in its place.
        Assert.Single(C(v, "TableLayoutPanel7").Controls.OfType(Of DataGridView)())
        Clic(v, "Button1")
        Desplegar(v, "ISO-I7-A")
        Mensajes(v, "Button18")
        Assert.Null(Escalar(vigente))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub el_mas_anade_la_linea_escrita_y_la_elige()
        Dim v = Abrir()
        Dim linea = CType(C(v, "ComboBox6"), ComboBox)
        linea.Text = "L-I7-100"
        Clic(v, "Button31")
        Dim id = Escalar("SELECT id_linea FROM gstpr_iso_linea WHERE linea = 'L-I7-100' AND id_asunto = 1")
        Assert.Equal(CInt(id), CInt(linea.SelectedValue))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub duplica_el_isometrico_con_sus_uniones()
        Dim v = Abrir()
        Desplegar(v, "ISO-001")
        C(v, "TextBox11").Text = "ISO-I7-DUP"
        Assert.Contains("El isométrico ISO-I7-DUP se ha generado correctamente", Mensajes(v, "Button8"))
        Assert.Equal(3L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_iso_union u JOIN gstpr_iso_isometricos i ON i.id_isometrico = u.id_isometrico WHERE i.cod_isometrico = 'ISO-I7-DUP'")))
        ' Without a new code it only says what is missing.
        Assert.StartsWith("No se cumplen los requisitos", Mensajes(v, "Button8").Single())
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub nueva_revision_del_isometrico_elegido()
        Dim v = Abrir()
        Dim id = Crear_isometrico(v, "ISO-I7-REV")
        Clic(v, "Button1")
        Desplegar(v, "ISO-I7-REV")
        ' Without a revision number it says so.
        Assert.Contains("Indicar numero de revisión", Mensajes(v, "Button27"))
        C(v, "TextBox10").Text = "1"
        CType(C(v, "DateTimePicker1"), DateTimePicker).Value = Today.AddDays(1)
        C(v, "TextBox12").Text = "Cambio de trazado I7"
        Mensajes(v, "Button27")
        Assert.Equal("1", C(v, "TextBox8").Text)
        Assert.Equal("Cambio de trazado I7", Escalar("SELECT observaciones FROM gstpr_iso_revision WHERE revision = 1 AND id_isometrico = " & id))
        VentanasTests.Cerrar()
    End Sub
    ' Opens the isometric in mode Unión.
    Private Shared Sub Modo_union(v As Form, codigo As String)
        Clic(v, "Button5")
        Desplegar(v, codigo)
    End Sub

    Private Shared Function Boton(v As Form, nombre As String) As Button
        Return VentanasTests.Todos(v).OfType(Of Button)().First(Function(b) b.Name = nombre)
    End Function

    ' Leaves the control as a click elsewhere does: Leave, then LostFocus.
    Private Shared Sub Perder_foco(t As Control)
        For Each metodo In {"OnLeave", "OnLostFocus"}
            GetType(Control).GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {EventArgs.Empty})
        Next
    End Sub

    Private Shared Function Uniones(id_isometrico As Integer, columna As String) As String
        Return CStr(Escalar("SELECT GROUP_CONCAT(CONCAT(cod_union, '=', IFNULL(" & columna & ", '-')) ORDER BY cod_union) FROM gstpr_iso_union WHERE fecha_eliminar IS NULL AND id_isometrico = " & id_isometrico))
    End Function

    <Fact>
    Public Sub crea_modifica_y_lee_una_union()
        Dim v = Abrir()
        Dim id = Crear_isometrico(v, "ISO-I7-UNI")
        Modo_union(v, "ISO-I7-UNI")
        C(v, "TextBox5").Text = "I7-U1"
        C(v, "TextBox6").Text = ""
        Assert.Contains("La Unión I7-U1 ha sido creada", Mensajes(v, "Button15"))
        Dim id_union = C(v, "TextBox6").Text
        C(v, "TextBox9").Text = "TI-7"
        C(v, "TextBox7").Text = "Obs union I7"
        Completa(v).ClearSelection()
        Assert.Contains("La Unión I7-U1 ha sido modificada", Mensajes(v, "Button14"))
        Assert.Equal("I7-U1=TI-7", Uniones(id, "Tie_in"))
        Assert.Equal("I7-U1=Obs union I7", Uniones(id, "Observaciones"))
        C(v, "TextBox5").Text = ""
        C(v, "TextBox6").Text = C(v, "TextBox6").Text
        Boton(v, "btn_ID").PerformClick()
        Assert.Equal("I7-U1", C(v, "TextBox5").Text)
        Assert.Equal("TI-7", C(v, "TextBox9").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub crea_varias_uniones_y_les_pone_los_campos_marcados()
        Dim v = Abrir()
        Dim id = Crear_isometrico(v, "ISO-I7-MAS")
        Modo_union(v, "ISO-I7-MAS")
        Dim cantidad = VentanasTests.Todos(v).First(Function(t) t.Name = "uniones_a_crear")
        ' A box left empty, or with no number, before the number is typed.
        cantidad.Text = ""
        Perder_foco(cantidad)
        cantidad.Text = "3"
        Perder_foco(cantidad)
        Dim inicial = VentanasTests.Todos(v).First(Function(t) t.Name = "num_inicial")
        inicial.Text = "x"
        Perder_foco(inicial)
        inicial.Text = "10"
        Perder_foco(inicial)
        Contestando(Sub() Boton(v, "Crear_Uniones").PerformClick())
        Assert.Equal("10=-,11=-,12=-", Uniones(id, "Tie_in"))

        ' Bulk edit: the Tie-in label switched on, two joints selected.
        Clic(v, "Button1")
        Modo_union(v, "ISO-I7-MAS")
        Boton(v, "Configurar_Uniones_Tie_in_0").PerformClick()
        C(v, "TextBox9").Text = "TI-MAS"
        Dim g = Completa(v)
        g.ClearSelection()
        g.Rows(0).Selected = True
        g.Rows(1).Selected = True
        Mensajes(v, "Button14")
        Assert.Equal("10=TI-MAS,11=TI-MAS,12=-", Uniones(id, "Tie_in"))

        ' Back in mode Unión no joint is loaded and the ID box is empty; the save still writes the selected joints.
        Clic(v, "Button1")
        Modo_union(v, "ISO-I7-MAS")
        Assert.Equal("", C(v, "TextBox6").Text)
        ' After "Reset Etiquetas", "Cód Unión / Guardar" writes the switched-on observations onto the selected joints.
        Boton(v, "Configurar_Uniones").PerformClick()
        Boton(v, "btn_Observaciones_0").PerformClick()
        C(v, "TextBox7").Text = "Obs masiva"
        g = Completa(v)
        g.ClearSelection()
        g.Rows(2).Selected = True
        Contestando(Sub() Boton(v, "btn_cod_union").PerformClick())
        Assert.Equal("10=-,11=-,12=Obs masiva", Uniones(id, "Observaciones"))
        ' The joint grid is put back in its cell, not added again below it.
        Assert.Single(C(v, "TableLayoutPanel5").Controls.OfType(Of DataGridView)())
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub spool_y_linea_se_crean_con_los_campos_del_modo_anterior()
        Dim v = Abrir()
        Dim id = Crear_isometrico(v, "ISO-I7-SPL")
        Modo_union(v, "ISO-I7-SPL")
        Clic(v, "Button9")
        C(v, "TextBox5").Text = "SP-I7-1"
        C(v, "TextBox7").Text = "Obs spool I7"
        Assert.Contains("El spool SP-I7-1 ha sido creado", Mensajes(v, "Button15"))
        Assert.Equal("Obs spool I7", Escalar("SELECT Observaciones FROM gstpr_iso_spool WHERE spool = 'SP-I7-1' AND id_isometrico = " & id))
        Clic(v, "Button13")
        C(v, "TextBox5").Text = "L-I7-13"
        Assert.Contains("La línea L-I7-13 ha sido creado", Mensajes(v, "Button15"))
        Assert.Equal(1L, Convert.ToInt64(Escalar("SELECT COUNT(*) FROM gstpr_iso_linea WHERE linea = 'L-I7-13'")))
        ' The new spool is offered to the isometric's joints.
        Clic(v, "Button1")
        Modo_union(v, "ISO-I7-SPL")
        Dim spool = CType(C(v, "ComboBox6"), ComboBox)
        Assert.Contains("SP-I7-1", spool.Items.Cast(Of Object)().Select(Function(i) spool.GetItemText(i)))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub crea_un_circuito_de_prueba_aceptado()
        Dim v = Abrir()
        Clic(v, "Button17")
        Assert.Contains("Seleccione un circuito", Contestando(Sub() Boton(v, "btn_prueba_pasada").PerformClick()))
        C(v, "TextBox5").Text = "I7-CIR-1"
        C(v, "TextBox6").Text = "0"
        Boton(v, "btn_prueba_pasada").PerformClick()
        C(v, "TextBox9").Text = "25 bar"
        Assert.Contains("El circuito I7-CIR-1 ha sido creado", Mensajes(v, "Button15"))
        Assert.Equal("1|25 bar", Escalar("SELECT CONCAT(prueba_realizada, '|', presion) FROM gstpr_calidad_circuitos WHERE numero_circuito = 'I7-CIR-1'"))
        ' The circuit list opens the circuit double-clicked.
        C(v, "TextBox5").Text = ""
        Desplegar(v, "I7-CIR-1")
        Assert.Equal("I7-CIR-1", C(v, "TextBox5").Text)
        VentanasTests.Cerrar()
    End Sub
    Private Shared Function Miembro(v As Form, nombre As String) As Object
        Return v.GetType().GetProperty(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(v)
    End Function

    ' Opens the file whose name the file dialog shows, once its file view has filled; closes any other dialog.
    Private Shared Sub Abrir_fichero(d As Form)
        Dim abrir = VentanasTests.Todos(d).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open")
        If abrir Is Nothing Then
            d.Close()
        Else
            For i = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Next
            abrir.PerformClick()
        End If
    End Sub

    ' A folder of its own for the files the file dialog opens, so that it lists only them.
    Private Shared Function Carpeta() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "h7-documentos")).FullName
    End Function

    Private Shared Function Panel_lateral(v As Form) As SplitContainer
        Return CType(C(v, "SplitContainer30"), SplitContainer)
    End Function

    <Fact>
    Public Sub el_ensayo_par_de_apriete_abre_las_uniones_bridadas()
        Dim v = Abrir()
        Modo_union(v, "ISO-001")
        Dim par = VentanasTests.Todos(v).OfType(Of Button)().First(Function(b) b.Text = "Par de apriete")
        par.PerformClick()
        Dim f = Panel_lateral(v).Panel2.Controls.OfType(Of ParDeApriete)().Single()
        Dim g = VentanasTests.Todos(f).OfType(Of DataGridView)().Single()
        Assert.Equal({"3"}, g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(0).Value) = "ISO-001").Select(Function(r) CStr(r.Cells(1).Value)))
        ' Another test type closes the torque form and folds the side panel.
        VentanasTests.Todos(v).OfType(Of Button)().First(Function(b) b.Text = "RxATT").PerformClick()
        Assert.True(Panel_lateral(v).Panel2Collapsed)
        Assert.Empty(Panel_lateral(v).Panel2.Controls)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub sube_ve_y_descarga_el_documento_del_isometrico()
        Dim v = Abrir()
        Dim id = Crear_isometrico(v, "ISO-I7-DOC")
        Clic(v, "Button1")
        Desplegar(v, "ISO-I7-DOC")
        Assert.Contains("No hay documento para mostrar", Mensajes(v, "btnvisor_1"))
        Dim ruta = IO.Path.Combine(Carpeta(), "plano-i7.pdf")
        IO.File.WriteAllText(ruta, "%PDF-1.4 plano ISO-I7-DOC " & Now.Ticks)
        ' The server's folder is shared and the database starts anew: the upload takes an id of this
        ' test's own, so that no file of another type left under the same id is the one viewed.
        Escalar("ALTER TABLE uploads AUTO_INCREMENT = 70700")
        Dim dialogo = CType(Miembro(v, "OpenFileDialog1"), OpenFileDialog)
        dialogo.InitialDirectory = Carpeta()
        dialogo.FileName = ruta
        Dim m = Contestando(Sub() Clic(v, "btndoc_1"), AddressOf Abrir_fichero)
        Assert.Equal("Documento subido", String.Join("|", m))
        Dim id_upload = Escalar("SELECT id_upload FROM gstpr_gestor_documental WHERE fecha_eliminar IS NULL AND fecha_historico IS NULL AND id_elemento_general = 1 AND id_tabla = " & id)
        Assert.Equal(IO.File.ReadAllText(ruta), IO.File.ReadAllText("/var/www/html/portalSolvirel/uploads/darwing/" & id_upload & ".pdf"))

        Clic(v, "btnvisor_1")
        Dim visor = VentanasTests.Todos(Panel_lateral(v).Panel2).OfType(Of AxAcroPDFLib.AxAcroPDF)().Single()
        Assert.Equal(IO.File.ReadAllText(ruta), IO.File.ReadAllText(visor.src))
        Dim descargado = Mensajes(v, "btndown_1").Single()
        Assert.StartsWith("Documento descargado: ", descargado)
        Assert.Equal(IO.File.ReadAllText(ruta), IO.File.ReadAllText(descargado.Substring("Documento descargado: ".Length)))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub cerrar_vacia_y_pliega_el_panel_lateral()
        Dim v = Abrir()
        Modo_union(v, "ISO-001")
        VentanasTests.Todos(v).OfType(Of Button)().First(Function(b) b.Text = "Par de apriete").PerformClick()
        Assert.False(Panel_lateral(v).Panel2Collapsed)
        Clic(v, "Button12")
        Assert.True(Panel_lateral(v).Panel2Collapsed)
        Assert.Empty(Panel_lateral(v).Panel2.Controls)
        VentanasTests.Cerrar()
    End Sub
    Private Shared Function Nombrado(Of T As Control)(v As Form, nombre As String) As T
        Return VentanasTests.Todos(v).OfType(Of T)().First(Function(x) x.Name = nombre)
    End Function

    ' Mode Unión with the isometric open and the "Fabricación" panel shown.
    Private Shared Sub Fabricacion(v As Form, codigo As String)
        Modo_union(v, codigo)
        Boton(v, "btn1_produccion").PerformClick()
    End Sub

    <Fact>
    Public Sub crea_una_colada_si_se_confirma()
        Dim v = Abrir()
        Fabricacion(v, "ISO-001")
        Nombrado(Of ComboBox)(v, "cb_produccion_Colada1").Text = "I7-COL-1"
        Contestando(Sub() Boton(v, "btn_crear_colada").PerformClick(), Sub(d) Responder(d, DialogResult.No))
        Assert.Null(Escalar("SELECT id_colada FROM gstpr_calidad_coladas WHERE colada = 'I7-COL-1'"))
        Contestando(Sub() Boton(v, "btn_crear_colada").PerformClick(), Sub(d) Responder(d, DialogResult.Yes))
        Dim id = Escalar("SELECT id_colada FROM gstpr_calidad_coladas WHERE tipo_colada = 0 AND asunto = 1 AND colada = 'I7-COL-1'")
        Assert.Equal(CInt(id), CInt(Nombrado(Of ComboBox)(v, "cb_produccion_Colada1").SelectedValue))
        ' The order combo lists the project's fabrication orders, and a pick in it leaves the heat alone.
        Dim orden = Nombrado(Of ComboBox)(v, "cb1_produccion_orden")
        orden.SelectedValue = 902
        Assert.Equal("902", orden.Text)
        Assert.Equal(CInt(id), CInt(Nombrado(Of ComboBox)(v, "cb_produccion_Colada1").SelectedValue))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub guarda_tubero_soldador_y_colada_de_una_union()
        Dim v = Abrir()
        Dim id = Crear_isometrico(v, "ISO-I7-FAB")
        Modo_union(v, "ISO-I7-FAB")
        C(v, "TextBox5").Text = "F1"
        C(v, "TextBox6").Text = ""
        Mensajes(v, "Button15")
        Dim id_union = CInt(C(v, "TextBox6").Text)
        Clic(v, "Button1")
        Fabricacion(v, "ISO-I7-FAB")
        ' Fitter (the log-in employee) and welder (the seed welder 7071) of 2 March 2026.
        For Each nombre In {"tubero", "soldador1"}
            Dim fecha = Nombrado(Of DateTimePicker)(v, If(nombre = "tubero", "dtp_fecha_tubero", "dtp_fecha_soldador"))
            fecha.Value = New Date(2026, 3, 2)
            Perder_foco(fecha)
            Dim cb = Nombrado(Of ComboBox)(v, "cb1_produccion_" & nombre)
            VentanasTests.Esperar(Function() cb.Items.Count > 0)
            cb.SelectedValue = If(nombre = "tubero", 1, 7071)
            Boton(v, "btn_" & nombre & "_0").PerformClick()
        Next
        Dim g = Nombrado(Of DataGridView)(v, "dtg_isometrico_produccion")
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells(11).Value) = id_union).Index
        Pulsar_celda(g, 1, fila)
        Assert.Equal("1|7071|2026-03-02", Escalar("SELECT CONCAT(armado1, '|', soldado1, '|', DATE(fecha_armado)) FROM gstpr_iso_produccion WHERE fecha_eliminar IS NULL AND id_union = " & id_union))
        VentanasTests.Cerrar()
    End Sub
    ' The texts of every cell of every sheet of the workbook.
    Private Shared Function Celdas(ruta As String) As List(Of String)
        Dim libro As NPOI.SS.UserModel.IWorkbook
        Using f = IO.File.OpenRead(ruta)
            libro = NPOI.SS.UserModel.WorkbookFactory.Create(f)
        End Using
        Dim textos As New List(Of String)
        For h = 0 To libro.NumberOfSheets - 1
            For Each fila As NPOI.SS.UserModel.IRow In libro.GetSheetAt(h)
                For Each celda In fila.Cells
                    textos.Add(celda.ToString())
                Next
            Next
        Next
        Return textos
    End Function

    <Fact>
    Public Sub imprime_el_welding_book_reducido_del_isometrico()
        Dim v = Abrir()
        Desplegar(v, "ISO-001")
        Clic(v, "Button11")
        Boton(v, "btn1_imprimir_normal_reducido").PerformClick()
        Dim ruta = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Welding Book- Bilingue_reducido_asunto_OBRA-PRUEBAisometrico_ISO-001.xlsx"
        IO.File.Delete(ruta)
        Dim m = Contestando(Sub() Boton(v, "btn3_imprimir").PerformClick())
        Assert.Equal("El WeldingBook ya está disponible en mis documentos con el nombre Welding Book- Bilingue_reducido_asunto_OBRA-PRUEBAisometrico_ISO-001.xlsx", m.Last())
        Dim textos = Celdas(ruta)
        Assert.Contains("Isométrico: ISO-001", textos)
        VentanasTests.Cerrar()
    End Sub
    ' Picks the user's own folder ("Personal") in the folder dialog and accepts it; closes any other dialog.
    Private Shared Sub Elegir_carpeta_personal(d As Form)
        Dim arbol = VentanasTests.Todos(d).OfType(Of TreeView)().FirstOrDefault()
        If arbol Is Nothing Then
            d.Close()
        Else
            arbol.SelectedNode = arbol.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
            VentanasTests.Todos(d).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        End If
    End Sub

    <Fact>
    Public Sub imprime_el_welding_book_normal_y_el_de_huelva_en_la_carpeta_elegida()
        Dim v = Abrir()
        Desplegar(v, "ISO-001")
        Clic(v, "Button11")
        ' "Isometrico": the isometric open, in the normal print.
        Boton(v, "btn2_imprimir_total_iso_linea_circuito").PerformClick()
        Dim carpeta = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        For Each imprimir In {"btn3_imprimir", "btn4_imprimir"}
            Dim nombre = If(imprimir = "btn3_imprimir", "Welding Book- Bilingue_", "WMappPlantilla Rev2Huelva_") & "asunto_OBRA-PRUEBAisometrico_ISO-001.xlsx"
            IO.File.Delete(carpeta & "\" & nombre)
            Dim m = Contestando(Sub() Boton(v, imprimir).PerformClick(), AddressOf Elegir_carpeta_personal)
            Assert.Equal("El WeldingBook ya está disponible en la carpeta elegida con el nombre " & nombre, m.Last())
            Dim textos = Celdas(carpeta & "\" & nombre)
            Assert.Contains("ISO-001", textos)
        Next
        VentanasTests.Cerrar()
    End Sub

    ' A copy of ISO-001 (joints 1 and 2 of type 1, joint 3 flanged of type 15, all in zone 1)
    ' opened in mode Unión; returns its id.
    Private Shared Function Copia_abierta(v As Form, codigo As String) As Integer
        Desplegar(v, "ISO-001")
        C(v, "TextBox11").Text = codigo
        Mensajes(v, "Button8")
        Clic(v, "Button1")
        Modo_union(v, codigo)
        Return CInt(Escalar("SELECT id_isometrico FROM gstpr_iso_isometricos WHERE cod_isometrico = '" & codigo & "'"))
    End Function

    Private Shared Function Casilla(v As Form, nombre As String) As String
        Dim t = VentanasTests.Todos(v).FirstOrDefault(Function(x) x.Name = nombre)
        Return If(t Is Nothing, Nothing, t.Text)
    End Function

    ' Presses the mouse on the cell (row -1: its column's header), which gives the grid the focus as a
    ' hand's press does, lets the window handle its pending messages while the button is held, as a hand
    ' holds it, then releases it as Mono does (MouseClick, then MouseUp), on the same cell or on the row
    ' soltar_en_fila of its column, and lets the work of the click run; returns the messages it shows.
    ' An exception in the window's events fails the test.
    Private Shared Function Pulsar_celda(g As DataGridView, columna As Integer, fila As Integer, Optional contestar As Action(Of Form) = Nothing, Optional soltar_en_fila As Integer? = Nothing) As List(Of String)
        Dim mensajes As List(Of String) = Nothing
        Sin_excepciones(Sub()
                            mensajes = Contestando(Sub()
                                                           If fila >= 0 Then g.CurrentCell = g(columna, fila)
                                                           Dim raton = Sub(metodo As String, en_fila As Integer)
                                                                           Dim r = g.GetCellDisplayRectangle(columna, en_fila, False)
                                                                           Dim m As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
                                                                           GetType(DataGridView).GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {m})
                                                                       End Sub
                                                           g.Focus()
                                                           raton("OnMouseDown", fila)
                                                           Application.DoEvents()
                                                           raton("OnMouseClick", If(soltar_en_fila, fila))
                                                           raton("OnMouseUp", If(soltar_en_fila, fila))
                                                           Application.DoEvents()
                                                       End Sub, contestar)
                        End Sub)
        Return mensajes
    End Function

    <Fact>
    Public Sub el_resumen_cuenta_las_uniones_por_tipo_y_material_y_filtra_por_zona()
        Dim v = Abrir()
        Copia_abierta(v, "ISO-I7-RES")
        Boton(v, "btn1_0_marcar_end").PerformClick()
        Assert.Equal("2", Casilla(v, "tlp_uniones_1_1tb_total"))
        Assert.Equal("1", Casilla(v, "tlp_uniones_15_1tb_total"))
        ' Type 15's column is laid out (there is no type 10) and the header row shows its captions.
        Dim matriz = Nombrado(Of TableLayoutPanel)(v, "tlp_uniones")
        Assert.Equal(90, matriz.GetColumnWidths()(15))
        Assert.InRange(matriz.GetRowHeights()(0), 22, 100)
        Clic(v, "Button29")
        CType(C(v, "rb_3"), RadioButton).Checked = True
        Assert.Null(Casilla(v, "tlp_uniones_1_1tb_total"))
        CType(C(v, "rb_1"), RadioButton).Checked = True
        Assert.Equal("2", Casilla(v, "tlp_uniones_1_1tb_total"))
        ' In mode Spool the isometric of mode Unión stays, and the summary still counts its joints.
        Clic(v, "Button9")
        CType(C(v, "rb_3"), RadioButton).Checked = True
        CType(C(v, "rb_1"), RadioButton).Checked = True
        Assert.Equal("2", Casilla(v, "tlp_uniones_1_1tb_total"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub marca_y_desmarca_un_ensayo_requerido_y_el_par_de_apriete_solo_en_bridas()
        Dim v = Abrir()
        Dim id = Copia_abierta(v, "ISO-I7-END")
        Boton(v, "btn1_0_marcar_end").PerformClick()
        Dim g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "1").Index
        ' L.P. Final (test 2) of the first joint is already done.
        Escalar("INSERT INTO gstpr_calidad_datos_remesa (id_isometrico, id_union, id_tipo_ensayo, requerida, realizado) VALUES (" & id & ", " & CInt(g.Rows(0).Cells(38).Value) & ", 2, '1', 1)")
        Pulsar_celda(g, 2, fila)
        ' The grid the click replaced gave its focus on: the window still takes keys.
        Assert.True(v.ContainsFocus)
        Dim sql = "SELECT CONCAT(r.remesa, '|', d.requerida) FROM gstpr_calidad_datos_remesa d JOIN gstpr_calidad_remesas r ON r.id_remesa = d.remesa JOIN gstpr_iso_union u ON u.id_union = d.id_union WHERE d.fecha_eliminacion IS NULL AND d.id_tipo_ensayo = 1 AND u.cod_union = '1' AND d.id_isometrico = " & id
        Assert.Equal("requerido OBRA-PRUEBA|1", Escalar(sql))
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Assert.Equal("Requerido", g.Rows(fila).Cells(2).Value)
        Pulsar_celda(g, 2, fila)
        Assert.Null(Escalar(sql))
        ' A click on a test's header marks it on every joint; a click in a column reached by scrolling
        ' marks it on its joint, and the grid is rebuilt with the program still running.
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Dim requeridos = "SELECT COUNT(*) FROM gstpr_calidad_datos_remesa WHERE fecha_eliminacion IS NULL AND requerida = 1 AND id_isometrico = " & id & " AND id_tipo_ensayo = "
        Dim uniones = g.Rows.Count
        Pulsar_celda(g, 3, -1)
        Assert.Equal(CLng(uniones), CLng(Escalar(requeridos & "2")))
        Assert.NotSame(g, Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad"))
        ' A press released on the header, or on the header released on a joint, is no click.
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Pulsar_celda(g, 4, fila, soltar_en_fila:=-1)
        Pulsar_celda(g, 4, -1, soltar_en_fila:=fila)
        Assert.Equal(0L, CLng(Escalar(requeridos & "3")))
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Pulsar_celda(g, 16, 0)
        Assert.Equal(1L, CLng(Escalar(requeridos & "15")))
        ' Bolt torque (test 11, column 12) on a joint that is not flanged.
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Assert.Contains("Esta unión no es bridada, no le corresponde par de apriete", Pulsar_celda(g, 12, fila))
        VentanasTests.Cerrar()
    End Sub

    ' Marks RxATT (column 2) of joint 1 of the open copy as required and shows the quality panel
    ' the button opens; returns the row of joint 1.
    Private Shared Function Requerir_rx_union_1(v As Form, panel As String) As Integer
        Boton(v, "btn1_0_marcar_end").PerformClick()
        Dim g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "1").Index
        Pulsar_celda(g, 2, fila)
        Boton(v, panel).PerformClick()
        Return fila
    End Function

    ' Picks a laboratory, the afternoon window and the test date, and creates the batch.
    Private Shared Sub Crear_remesa(v As Form, fecha As Date)
        Dim lab = Nombrado(Of ComboBox)(v, "remesa_cb_laboratorio")
        lab.SelectedValue = 7071
        Nombrado(Of DateTimePicker)(v, "dtp_fecha_ensayo").Value = fecha
        Boton(v, "btn_vent_tarde").PerformClick()
        Boton(v, "btn_remesa_crear").PerformClick()
    End Sub

    <Fact>
    Public Sub crea_una_remesa_le_asigna_el_ensayo_y_la_imprime()
        Dim v = Abrir()
        Dim id = Copia_abierta(v, "ISO-I7-REM")
        Dim fila = Requerir_rx_union_1(v, "btn1_1_remesa")
        Assert.Contains("Seleccione una ventana para ensayo", Contestando(Sub() Boton(v, "btn_remesa_crear").PerformClick()))
        Crear_remesa(v, New Date(2026, 5, 4))
        Assert.Equal("Nor260504_Tarde", Nombrado(Of ComboBox)(v, "remesa_cb_remesas").Text)
        Assert.Equal("7071|2026-05-04", Escalar("SELECT CONCAT(id_laboratorio, '|', DATE(fecha_ensayo)) FROM gstpr_calidad_remesas WHERE id_asunto = 1 AND remesa = 'Nor260504_Tarde' ORDER BY id_remesa DESC LIMIT 1"))
        Pulsar_celda(Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad"), 2, fila)
        Assert.Equal("Nor260504_Tarde", Escalar("SELECT r.remesa FROM gstpr_calidad_datos_remesa d JOIN gstpr_calidad_remesas r ON r.id_remesa = d.remesa JOIN gstpr_iso_union u ON u.id_union = d.id_union WHERE d.fecha_eliminacion IS NULL AND d.id_tipo_ensayo = 1 AND u.cod_union = '1' AND d.id_isometrico = " & id))

        ' The batch sheet is filled into the user's template remesa_calidad.xlsx of My Documents;
        ' the saved grid click redrew the joints, so the batch panel is opened again and the batch picked.
        Boton(v, "btn1_1_remesa").PerformClick()
        Nombrado(Of ComboBox)(v, "remesa_cb_remesas").SelectedValue = CInt(Escalar("SELECT MAX(id_remesa) FROM gstpr_calidad_remesas WHERE id_asunto = 1 AND remesa = 'Nor260504_Tarde'"))
        Dim documentos = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim plantilla As New NPOI.XSSF.UserModel.XSSFWorkbook()
        plantilla.CreateSheet("Remesa")
        Using f = IO.File.Create(documentos & "\remesa_calidad.xlsx")
            plantilla.Write(f)
        End Using
        Dim m = Contestando(Sub() Boton(v, "btn_remesa_imprimir").PerformClick())
        Assert.StartsWith("La remesa ya está disponible en mis documentos", m.Single())
        Dim textos = Celdas(documentos & "\remesa_calidad_Nor260504_Tarde_1.xlsx")
        Assert.Contains("OBRA-PRUEBA - Nor260504_Tarde", textos)
        Assert.Contains("ISO-I7-REM", textos)
        ' With the batch shown alone the other tests' cells are empty: a click on one, in the batch
        ' panel or in Marcar END, changes nothing, and one on its header goes through every joint
        ' and redraws them.
        Boton(v, "btn_remesa_ver").PerformClick()
        Dim g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Assert.True(IsDBNull(g.Rows(fila).Cells(3).Value))
        Pulsar_celda(g, 3, fila)
        Boton(v, "btn1_0_marcar_end").PerformClick()
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Pulsar_celda(g, 3, fila)
        Pulsar_celda(g, 3, -1)
        Assert.NotSame(g, Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad"))
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM gstpr_calidad_datos_remesa WHERE fecha_eliminacion IS NULL AND id_tipo_ensayo = 2 AND id_isometrico = " & id)))
        VentanasTests.Cerrar()
    End Sub
    <Fact>
    Public Sub crea_un_informe_registra_el_resultado_y_lo_borra()
        Dim v = Abrir()
        Dim id = Copia_abierta(v, "ISO-I7-INF")
        Dim fila = Requerir_rx_union_1(v, "btn1_1_remesa")
        Crear_remesa(v, New Date(2026, 6, 8))
        Pulsar_celda(Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad"), 2, fila)
        Dim id_remesa = CInt(Escalar("SELECT MAX(id_remesa) FROM gstpr_calidad_remesas WHERE id_asunto = 1 AND remesa = 'Nor260608_Tarde'"))

        Boton(v, "btn1_2_informe").PerformClick()
        Nombrado(Of ComboBox)(v, "remesa_cb_laboratorio").SelectedValue = 7071
        Nombrado(Of ComboBox)(v, "remesa_cb_remesas").SelectedValue = id_remesa
        Nombrado(Of ComboBox)(v, "remesa_cb_informes").Text = "I7-INF-1"
        Nombrado(Of DateTimePicker)(v, "dtp_fecha_informe").Value = New Date(2026, 6, 9)
        Boton(v, "btn_remesa_crear").PerformClick()
        Assert.Equal("7071|" & id_remesa & "|2026-06-09", Escalar("SELECT CONCAT(id_laboratorio, '|', id_remesa, '|', DATE(fecha)) FROM gstpr_iso_informe WHERE informe = 'I7-INF-1'"))

        ' A test that is not in a laboratory batch takes no result.
        Dim g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Dim fila2 = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "2").Index
        Assert.Contains("Este ensayo no está programado o ya se ha realizado", Pulsar_celda(g, 2, fila2))

        Dim resultado = "SELECT CONCAT(d.realizado, '|', COUNT(r.id_resultado_ensayo)) FROM gstpr_calidad_datos_remesa d JOIN gstpr_iso_union u ON u.id_union = d.id_union LEFT JOIN gstpr_calidad_resultados_ensayos r ON r.id_union = u.id_union AND r.id_ensayo = 1 AND r.fecha_eliminar IS NULL JOIN gstpr_iso_informe i ON i.informe = 'I7-INF-1' AND r.id_informe = i.id_informe WHERE d.fecha_eliminacion IS NULL AND d.id_tipo_ensayo = 1 AND u.cod_union = '1' AND d.id_isometrico = " & id & " GROUP BY d.realizado"
        Pulsar_celda(Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad"), 2, fila)
        Assert.Equal("1|1", Escalar(resultado))
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Assert.Equal("Realizado", g.Rows(fila).Cells(2).Value)
        Pulsar_celda(g, 2, fila, Sub(d) Responder(d, DialogResult.Yes))
        Assert.Null(Escalar(resultado))
        VentanasTests.Cerrar()
    End Sub
    <Fact>
    Public Sub un_rx_no_aceptado_guarda_el_resultado_de_cada_sector()
        Dim v = Abrir()
        Copia_abierta(v, "ISO-I7-RX")
        ' A butt joint R1 of 6" (three plates): RxATT required, put in a batch, and a report made.
        C(v, "TextBox5").Text = "R1"
        C(v, "TextBox6").Text = ""
        CType(C(v, "ComboBox2"), ComboBox).SelectedValue = 3
        CType(C(v, "ComboBox4"), ComboBox).SelectedValue = 1
        Mensajes(v, "Button15")
        Clic(v, "Button1")
        Modo_union(v, "ISO-I7-RX")
        Boton(v, "btn1_0_marcar_end").PerformClick()
        Dim g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Dim fila = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "R1").Index
        Pulsar_celda(g, 2, fila)
        Boton(v, "btn1_1_remesa").PerformClick()
        Crear_remesa(v, New Date(2026, 7, 6))
        Pulsar_celda(Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad"), 2, fila)
        Boton(v, "btn1_2_informe").PerformClick()
        Nombrado(Of ComboBox)(v, "remesa_cb_laboratorio").SelectedValue = 7071
        Nombrado(Of ComboBox)(v, "remesa_cb_remesas").SelectedValue = CInt(Escalar("SELECT MAX(id_remesa) FROM gstpr_calidad_remesas WHERE id_asunto = 1 AND remesa = 'Nor260706_Tarde'"))
        Nombrado(Of ComboBox)(v, "remesa_cb_informes").Text = "I7-INF-RX"
        Boton(v, "btn_remesa_crear").PerformClick()

        ' Not accepted, with the batch shown ("Ver") so that the sector panel stays.
        Boton(v, "btn_noaceptado_0").PerformClick()
        Boton(v, "btn_remesa_ver").PerformClick()
        g = Nombrado(Of DataGridView)(v, "dtg_isometrico_calidad")
        Pulsar_celda(g, 2, g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "R1").Index)
        ' The first sector accepted, the second left without a result.
        Boton(v, "btnaceptado_1_Sector 0 - 1").PerformClick()
        Nombrado(Of TextBox)(v, "tb_inicio_Sector 0 - 1").Text = "15"
        Nombrado(Of TextBox)(v, "tb_fin_Sector 0 - 1").Text = "40"
        Dim guardar = VentanasTests.Todos(v).OfType(Of Button)().First(Function(b) b.Name.StartsWith("btnGuardar_"))
        Assert.Contains("Rechazo guardado", Contestando(Sub() guardar.PerformClick()))
        Assert.Equal("Sector 0 - 1=1,Sector 1 - 2=0,Sector 2 - 0=0", Escalar("SELECT GROUP_CONCAT(CONCAT(r.Sector, '=', r.Resultado) ORDER BY r.Sector) FROM gstpr_calidad_resultados_ensayos r JOIN gstpr_iso_informe i ON i.id_informe = r.id_informe WHERE i.informe = 'I7-INF-RX'"))
        Assert.Equal("15|40", Escalar("SELECT CONCAT(r.inicio, '|', r.fin) FROM gstpr_calidad_resultados_ensayos r JOIN gstpr_iso_informe i ON i.id_informe = r.id_informe WHERE i.informe = 'I7-INF-RX' AND r.Sector = 'Sector 0 - 1'"))
        VentanasTests.Cerrar()
    End Sub
End Class
