Imports Xunit

''' <summary>
''' Form_Produccion opened from the start form's "Producción" button (seed user, project OBRA-PRUEBA),
''' with the windows it opens: Tipo_mo_solvirel and Cybenor. Each test uses these rows of
''' db/seed.sql: employees 1101-1103, OTs OT-I11A (1101) and OT-I11P (1102, preventive), contract
''' line 1101 and daily part 1101.
''' </summary>
Public Class FormProduccionTests

    ''' <summary>
    ''' Looks a control up by name through AccesoTests.Control and casts it to the type the caller
    ''' asks for, so a test that names a control of the wrong kind fails with a cast exception right
    ''' at the lookup instead of later.
    ''' </summary>
    Private Shared Function C(Of T As Control)(f As Form, nombre As String) As T
        Return CType(AccesoTests.Control(f, nombre), T)
    End Function

    ' Opens the window and waits for the lists its worker loads.
    Private Shared Function Abrir() As Form_Produccion
        ' Opens the window through the start form's Button4; the wait that follows matters because
        ' the employee list in ComboBox16 is filled in the background, and selecting an employee
        ' before it has items would find nothing to select.
        Dim v = VentanasTests.Abrir(Of Form_Produccion)("Button4")
        VentanasTests.Esperar(Function() C(Of ComboBox)(v, "ComboBox16").Items.Count > 0)
        Return v
    End Function

    ' Picks the OT, the team leader, the day and the employee as a user does, in that order.
    Private Shared Sub Elegir(v As Form, ot As Integer, dia As Date, Optional empleado As Integer = 0)
        ' The OT goes first: as a later test shows, choosing another OT clears the workshop and
        ' night boxes and their colours, so anything set before this would be lost.
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = ot
        ' The team leader is always id 1; the save tests check that id_jefeequipo and the
        ' employee's last responsible are stored as 1.
        C(Of ComboBox)(v, "ComboBox1").SelectedValue = 1
        C(Of DateTimePicker)(v, "DateTimePicker1").Value = dia
        ' The employee is chosen last, and only when one is given, because choosing an employee
        ' lists his day and may open Tipo_mo_solvirel for an unclassified employee.
        If empleado <> 0 Then C(Of ComboBox)(v, "ComboBox16").SelectedValue = empleado
    End Sub

    ''' <summary>
    ''' Both controls of each pair get the same value, normal hours in NumericUpDown1 and 2 and
    ''' extra hours in NumericUpDown4 and 3; leaving extras at zero means only normal hours are
    ''' saved.
    ''' </summary>
    Private Shared Sub Horas(v As Form, normales As Decimal, Optional extras As Decimal = 0)
        C(Of NumericUpDown)(v, "NumericUpDown1").Value = normales
        C(Of NumericUpDown)(v, "NumericUpDown2").Value = normales
        C(Of NumericUpDown)(v, "NumericUpDown4").Value = extras
        C(Of NumericUpDown)(v, "NumericUpDown3").Value = extras
    End Sub

    ''' <summary>
    ''' Clicks Button2 and answers every dialog it raises with the given result, Yes by default; the
    ''' returned list is what the tests compare with the message texts.
    ''' </summary>
    Private Shared Function Guardar(v As Form, Optional respuesta As DialogResult = DialogResult.Yes) As List(Of String)
        Return Contestando(Sub() C(Of Button)(v, "Button2").PerformClick(), Sub(d) Responder(d, respuesta))
    End Function

    ''' <summary>
    ''' Runs one SQL statement through AccesoTests.Escalar and returns its single value; the tests
    ''' also use it for UPDATE and INSERT statements, where the result is ignored.
    ''' </summary>
    Private Shared Function Valor(sql As String) As Object
        Return AccesoTests.Escalar(sql)
    End Function

    <Fact>
    Public Sub Horas_de_un_empleado_se_guardan_en_la_OT_y_el_reten_apunta_a_su_fila()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-10#, 1101)
        Horas(v, 6.5D)
        C(Of CheckBox)(v, "CheckBox7").Checked = True
        ' The question is answered No, and the row is still expected in the table, so the hours
        ' are saved whatever the answer.
        Guardar(v, DialogResult.No)

        ' Every column is pinned at once: 6.5 normal hours give id_tipohora 1, the team leader
        ' chosen by Elegir gives id_jefeequipo 1, and the subject is 1.
        Dim id = Valor("SELECT id_produccion FROM gstpr_prod_produccion WHERE id_empleado = 1101 AND fecha = '2026-02-10' AND id_not = 1101 AND hr = 6.5 AND id_tipohora = 1 AND id_jefeequipo = 1 AND id_subasunto = 1")
        Assert.NotNull(id)
        ' Ticking CheckBox7 must add a gstpr_prod_reten row keyed by the new id_produccion and
        ' carrying the same OT, 1101.
        Assert.Equal(1101L, Convert.ToInt64(Valor("SELECT id_not FROM gstpr_prod_reten WHERE id_produccion = " & id)))
        ' Saving also records team leader 1 as the employee's last responsible.
        Assert.Equal(1L, Convert.ToInt64(Valor("SELECT cod_ultimo_responsable FROM gstpr_prod_ultimo_responsable WHERE cod_empleado = 1101")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Las_extras_del_dia_no_cuentan_como_normales_al_comprobar_el_limite()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-12#, 1102)
        ' 6 normal and 3 extra hours are saved first.
        Horas(v, 6, 3)
        Guardar(v)
        Horas(v, 2)
        ' Adding 2 normal hours makes 8 normal for the day; had the 3 extras been counted as
        ' normal it would be 11, and the message containing "supera" would appear.
        Assert.DoesNotContain(Guardar(v), Function(m) m.Contains("supera"))
        Horas(v, 1)
        ' One more normal hour would make 9, so exactly one message starting with the limit text
        ' appears, and answering No must leave the sum at 8.
        Assert.Single(Guardar(v, DialogResult.No), Function(m) m.StartsWith("Olaberri, Julia tiene 8/3 horas  normales"))
        Assert.Equal(8D, CDec(Valor("SELECT SUM(hr) FROM gstpr_prod_produccion WHERE id_empleado = 1102 AND fecha = '2026-02-12' AND id_tipohora = 1")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Horas_nocturnas_de_taller_se_senalan_en_la_ventana_y_se_guardan_marcadas()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-03-06#, 1101)
        C(Of CheckBox)(v, "CheckBox4").Checked = True
        C(Of CheckBox)(v, "CheckBox5").Checked = True
        ' With both boxes ticked the form turns Aquamarine and Panel1 Purple, before any hours are
        ' saved.
        Assert.Equal(Drawing.Color.Aquamarine, v.BackColor)
        Assert.Equal(Drawing.Color.Purple, C(Of Panel)(v, "Panel1").BackColor)
        Horas(v, 2)
        Guardar(v)
        ' taller and nocturno are concatenated, so "1 1" proves both flags were stored on the
        ' saved row.
        Assert.Equal("1 1", Valor("SELECT concat(taller, ' ', nocturno) FROM gstpr_prod_produccion WHERE id_empleado = 1101 AND fecha = '2026-03-06' AND id_not = 1101"))
        ' Another OT clears both boxes, and their colours with them.
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = 1102
        ' After the OT change both the form and Panel2 are back to the system Control colour.
        Assert.Equal(Drawing.SystemColors.Control, v.BackColor)
        Assert.Equal(Drawing.SystemColors.Control, C(Of Panel)(v, "Panel2").BackColor)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Lista_de_empleados_guarda_cada_uno_con_su_jefe_de_equipo()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-13#)
        ' Button32 shows the employee list in DataGridView9; each row chosen there gets the hours
        ' typed below when saving.
        C(Of Button)(v, "Button32").PerformClick()
        Dim lista = C(Of DataGridView)(v, "DataGridView9")
        ' ElegirEnCelda picks a value in the cell at the given row and column, here two employees
        ' in the first column.
        NotClienteSubcontratasParteDiarioTests.ElegirEnCelda(lista, 0, 0, "Zubiaurre Iker")
        NotClienteSubcontratasParteDiarioTests.ElegirEnCelda(lista, 1, 0, "Olaberri Julia")
        ' The employee combo is also set to one of the listed employees before the 3 hours are
        ' entered.
        C(Of ComboBox)(v, "ComboBox16").SelectedValue = 1101
        Horas(v, 3)
        Guardar(v)
        ' Button32 is clicked again after saving to hide the list.
        C(Of Button)(v, "Button32").PerformClick()
        ' Both listed employees got 3 hours on OT 1101, so their sum is 3 + 3 = 6.
        Assert.Equal(6D, CDec(Valor("SELECT SUM(hr) FROM gstpr_prod_produccion WHERE id_empleado IN (1101, 1102) AND fecha = '2026-02-13' AND id_not = 1101")))
        ' The second listed employee, not only the one in the combo, gets team leader 1 as last
        ' responsible.
        Assert.Equal(1L, Convert.ToInt64(Valor("SELECT cod_ultimo_responsable FROM gstpr_prod_ultimo_responsable WHERE cod_empleado = 1102")))
        ' Opened again, the list offers its new row as on the first opening.
        C(Of Button)(v, "Button32").PerformClick()
        ' NewRowIndex 0 means the reopened list holds no rows from the previous use, only its new
        ' row.
        Assert.Equal(0, lista.NewRowIndex)
        NotClienteSubcontratasParteDiarioTests.ElegirEnCelda(lista, 0, 0, "Jornada Bruno")
        Horas(v, 2)
        Guardar(v)
        ' Only the employee now picked, 1202, gets 2 hours, which shows the earlier rows were not
        ' saved again.
        Assert.Equal(2D, CDec(Valor("SELECT SUM(hr) FROM gstpr_prod_produccion WHERE id_empleado = 1202 AND fecha = '2026-02-13' AND id_not = 1101")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Empleado_sin_clasificar_abre_Tipo_mo_solvirel_y_queda_clasificado_con_su_entrada()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-16#, 1102)
        Dim dialogos = 0, nombre = ""
        ' Selecting employee 1103, who is not classified, must raise exactly one dialog, which the
        ' handler fills in and accepts with its Button1.
        Contestando(Sub() C(Of ComboBox)(v, "ComboBox16").SelectedValue = 1103,
                    Sub(d)
                        dialogos += 1
                        ' The first item of the dialog's ComboBox2 is read before anything is
                        ' chosen, so the test sees how the employee is offered, with his id after
                        ' an underscore.
                        nombre = C(Of ComboBox)(d, "ComboBox2").GetItemText(C(Of ComboBox)(d, "ComboBox2").Items(0))
                        C(Of ComboBox)(d, "ComboBox2").SelectedValue = 1103
                        C(Of ComboBox)(d, "ComboBox1").SelectedValue = 1102
                        C(Of ComboBox)(d, "ComboBox3").SelectedValue = 2
                        C(Of CheckBox)(d, "CheckBox1").Checked = True
                        C(Of Button)(d, "Button1").PerformClick()
                    End Sub)
        Assert.Equal(1, dialogos)
        Assert.Equal("Arrieta, Koldo_1103", nombre)
        ' After the dialog closes, TextBox34 and TextBox35 show the categories chosen in it.
        Assert.Equal("Vigilante", VentanasTests.Texto(v, "TextBox34"))
        Assert.Equal("Encargado", VentanasTests.Texto(v, "TextBox35"))
        Assert.Equal("N", Valor("SELECT grabar_norravex FROM gstpr_prod_empleadosmeisa WHERE id_empleados = 1103 AND obra_generica = 1"))
        ' The entry date stored for the employee is the day chosen in the window, not today.
        Assert.Equal(#2026-02-16#, Valor("SELECT entra_listado_zalreto FROM gstpr_prod_empleadosmeisa WHERE id_empleados = 1103 AND obra_generica = 1"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Horas_del_dia_en_obra_lista_cada_empleado_y_tipo_de_hora()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-17#, 1101)
        Horas(v, 5, 1)
        Guardar(v)
        C(Of Button)(v, "Button14").PerformClick()
        Dim filas = From r In C(Of DataGridView)(v, "DataGridView3").Rows.Cast(Of DataGridViewRow)()
                    Where r.Cells("nombre_completo").Value.ToString() = "Iker Zubiaurre"
                    Select r.Cells("tipo_hora").Value.ToString() & " " & Convert.ToDecimal(r.Cells("hr").Value).ToString("0.##")
        ' Hour type names are read from gstpr_prod_tipo_hora so the expected text follows the
        ' table instead of fixed strings.
        Dim tipo = Function(id As Integer) CStr(Valor("SELECT tipo_hora FROM gstpr_prod_tipo_hora WHERE id_tipo_hora = " & id))
        ' Both lists are sorted before comparing, so the grid's row order doesn't matter; 5 normal
        ' hours appear under type 1 and the 1 extra hour under type 2.
        Assert.Equal({tipo(1) & " 5", tipo(2) & " 1"}.OrderBy(Function(x) x), filas.OrderBy(Function(x) x))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Inicio_de_la_OT_pasa_a_la_fecha_elegida_y_sin_OT_lo_dice()
        Dim v = Abrir()
        Elegir(v, 1102, #2026-02-18#)
        ' Button1 moves the start date of the chosen OT, 1102, to the day picked and reports it in
        ' one message.
        Assert.Equal({"Fecha de Inicio modificada"}, Contestando(Sub() C(Of Button)(v, "Button1").PerformClick()))
        Assert.Equal(#2026-02-18#, Valor("SELECT fecha FROM gstpr_prod_not WHERE id_not = 1102"))
        ' Emptying the combo's text counts as no OT chosen, which gives the second message.
        C(Of ComboBox)(v, "ComboBox5").Text = ""
        Assert.Equal({"No se ha indicado OT para modificar fecha de Inicio"}, Contestando(Sub() C(Of Button)(v, "Button1").PerformClick()))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub OT_elegida_muestra_su_cabecera_horas_y_revisiones_y_no_pasa_de_su_ultima_revision()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-03-03#, 1101)
        Horas(v, 4)
        Guardar(v)
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = 1102
        ' Switching to another OT and back reloads the header and grid with the 4 hours just
        ' saved.
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = 1101
        ' The five controls are read in the same order as the expected values: start date,
        ' description, TAG, a label and the hours shown as "4 / 4".
        Assert.Equal({"02/02/2026", "Cambio de válvulas I11", "V11-001", "TC", "4 / 4"},
                     {"TextBox21", "TextBox12", "TextBox74", "Label18", "TextBox9"}.Select(Function(n) VentanasTests.Texto(v, n)))
        Dim revision = C(Of DataGridView)(v, "DataGridView4").Rows.Cast(Of DataGridViewRow)().Single()
        Assert.Equal("OT-I11A", revision.Cells("n_ot").Value)
        Assert.Equal(4D, CDec(revision.Cells("hr").Value))
        ' With no certified lines for the order yet, Total_c comes back as DBNull rather than
        ' zero.
        Assert.IsType(Of DBNull)(revision.Cells("Total_c").Value)
        ' Typing an order above the last revision, 1, raises the message and puts "1" back in the
        ' box.
        Assert.Equal({"el orden maximo que puede introducior es 1"}, Contestando(Sub() C(Of TextBox)(v, "TextBox1").Text = "2"))
        Assert.Equal("1", VentanasTests.Texto(v, "TextBox1"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Cybenor_lista_los_partes_pendientes_del_usuario_y_abre_sus_empleados_y_OT()
        Dim v = Abrir()
        Dim empleados As New List(Of String), ots As New List(Of String)
        Contestando(Sub() C(Of Button)(v, "Button48").PerformClick(),
                    Sub(d)
                        ' The pending part is found as the first button whose parent is named
                        ' after seed part 1101; its text joins the date and the employee's name.
                        Dim parte = VentanasTests.Todos(d).OfType(Of Button)().First(Function(b) b.Parent.Name = "1101")
                        Assert.Equal("2026-02-04_Iker Zubiaurre", parte.Text)
                        parte.PerformClick()
                        empleados.AddRange(C(Of TableLayoutPanel)(d, "TLP_nombres").Controls.OfType(Of Button)().Select(Function(b) b.Text))
                        ots.AddRange(C(Of TableLayoutPanel)(d, "TLP_subasuntos").Controls.OfType(Of Button)().Select(Function(b) b.Text))
                        ' The window is closed from inside the handler after its lists are read.
                        d.Close()
                    End Sub)
        ' Employee names are sorted before comparing, so their order in TLP_nombres doesn't
        ' matter.
        Assert.Equal({"Iker Zubiaurre", "Julia Olaberri"}, empleados.OrderBy(Function(x) x))
        Assert.Contains("OT-I11A-1", ots)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Documento_requerido_en_la_OT_avisa_por_correo_a_sus_direcciones()
        ' The mail goes out as the user of the program's start form, its default instance.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' The default instance of Formulario_Acceso is fetched through the non-public static Forms
        ' property of My.MyProject, so the form logged in below is the one the program uses as its
        ' start form.
        Dim formularios = GetType(Formulario_Acceso).Assembly.GetType("NorlaLor.My.MyProject").
            GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim acceso = CType(formularios.GetType().GetProperty("Formulario_Acceso").GetValue(formularios), Formulario_Acceso)
        AccesoTests.Entrar(acceso, "tecnico", "norlalor")
        C(Of Button)(acceso, "Button4").PerformClick()
        ' The window opened by the start form is taken as the last Form_Produccion open, and its
        ' employee list is waited for as in Abrir.
        Dim v = Application.OpenForms.OfType(Of Form_Produccion)().Last()
        VentanasTests.Esperar(Function() C(Of ComboBox)(v, "ComboBox16").Items.Count > 0)
        Elegir(v, 1101, #2026-02-19#)
        ' Taking one second off the current time leaves room for the file system's timestamp
        ' resolution when picking the mail files written by this test.
        Dim antes = Now.AddSeconds(-1)
        Dim documento = C(Of CheckBox)(v, "1101_ck")
        ' CheckBox has no PerformClick, so its OnClick is invoked by reflection; that toggles the
        ' box and raises Click as a user click would.
        Dim mensajes = Contestando(Sub() GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(documento, {EventArgs.Empty}),
                                   Sub(d) Responder(d, DialogResult.Yes))
        ' Two messages come in order: the document added to the OT, then the question about
        ' telling quality, answered Yes.
        Assert.Equal({"Añadido documento a OT", "¿Desea informar a calidad del documento pendiente de gestionar"}, mensajes)
        Assert.Equal("1", Valor("SELECT requerido FROM gstpr_prod_documentacion_gestion WHERE id_not = 1101 AND id_documento = 1101"))
        ' The .eml files are filtered by write time and exactly one must contain the quality
        ' address, so a mail from an earlier run can't satisfy the test.
        Dim correo = IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetTempPath(), "norlalor-mail"), "*.eml").Where(Function(f) IO.File.GetLastWriteTime(f) >= antes).
            Select(Function(f) IO.File.ReadAllText(f)).Single(Function(t) t.Contains("calidad.i11@empresa.example"))
        Assert.Contains("obra.i11@empresa.example", correo)
        Assert.Contains("tecnico@empresa.example", correo)
        ' Asking for the quality mail, or the Tarragona line of another contract, again and again holds no more server sessions.
        Dim q As New Consultas_Form_Produccion("1", "1", "1")
        ' Server sessions are counted by the database user in information_schema.PROCESSLIST
        ' before and after the calls.
        Dim sesiones = "SELECT COUNT(*) FROM information_schema.PROCESSLIST WHERE USER = 'norlalor'"
        Dim abiertas = CLng(Valor(sesiones))
        ' Five rounds of both queries must leave at most one session more than before, so sessions
        ' don't pile up with each call.
        For i = 1 To 5
            q.GetDocumentosOtCalidad(1101)
            q.GetNum_linea_tarragona(1101, 1, 0)
        Next
        Assert.True(CLng(Valor(sesiones)) <= abiertas + 1)
        VentanasTests.Cerrar()
    End Sub

    ' Clicks a document's box or button of Panel8, answering No to the mail question and, for an
    ' upload, Open to the file dialog, which takes the file given.
    Private Shared Function Documento(v As Form, nombre As String, Optional fichero As String = Nothing) As List(Of String)
        ' The form's OpenFileDialog1 is reached by a non-public instance property and its FileName
        ' set first, so pressing Open below accepts the given file.
        If fichero IsNot Nothing Then CType(v.GetType().GetProperty("OpenFileDialog1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v), OpenFileDialog).FileName = fichero
        Return Contestando(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C(Of Control)(v, nombre), {EventArgs.Empty}),
                           Sub(d)
                               ' Dialogs are told apart by type name: message boxes get No,
                               ' anything else is taken to be the file dialog.
                               If d.GetType().Name.Contains("MessageBox") Then
                                   Responder(d, DialogResult.No)
                               Else
                                   ' The dialog's file view fills in the background first.
                                   For i = 1 To 10
                                       ' About half a second of pumped messages gives the file
                                       ' view time to fill before Open is pressed.
                                       Application.DoEvents()
                                       Threading.Thread.Sleep(50)
                                   Next
                                   ' The Open button is found by its text among all of the
                                   ' dialog's controls.
                                   VentanasTests.Todos(d).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                               End If
                           End Sub)
    End Function

    <Fact>
    Public Sub Documento_desmarcado_y_marcado_otra_vez_vuelve_a_requerirse_en_su_misma_fila()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-03-04#)
        ' Ticking the document and then unticking it again, with the mail question answered No
        ' each time.
        Documento(v, "1101_ck")
        Documento(v, "1101_ck")
        Dim fila = "SELECT concat(count(*), ' ', max(requerido)) FROM gstpr_prod_documentacion_gestion WHERE id_not = 1101 AND id_documento = 1101"
        ' "1 0" means one row for the document, with requerido back at 0, not a second row.
        Assert.Equal("1 0", Valor(fila))
        ' The unticked box keeps the Salmon colour.
        Assert.Equal(Drawing.Color.Salmon, C(Of CheckBox)(v, "1101_ck").BackColor)
        ' Ticking it a third time only asks about the mail, and the same single row goes back to
        ' requerido 1.
        Assert.Equal({"¿Desea informar a calidad del documento pendiente de gestionar"}, Documento(v, "1101_ck"))
        Assert.Equal("1 1", Valor(fila))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Documento_de_la_OT_se_sube_por_SFTP_y_se_descarga_con_el_nombre_de_la_OT()
        Dim pdf = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "i11-ficheros")).FullName, "i11-calibracion.pdf")
        ' A new GUID in the content makes the file differ between runs, so the comparison with the
        ' uploaded copy can't match a stale upload.
        IO.File.WriteAllText(pdf, "%PDF-1.4 I11 " & Guid.NewGuid().ToString())
        ' The file the download must produce is deleted first, so the later Exists check proves it
        ' was written by this run.
        Dim descargado = IO.Path.Combine(IO.Directory.CreateDirectory("C:\temporal\").FullName, "OT-I11A-1_V11-001_Certificado de calibración I11.pdf")
        IO.File.Delete(descargado)
        Dim v = Abrir()
        Elegir(v, 1101, #2026-03-05#)
        Documento(v, "1101_ck")
        ' Button 1101_bt1 uploads the chosen file, and id_upload of the document's row names the
        ' stored copy, which must hold the same text.
        Assert.Equal({"Documento subido"}, Documento(v, "1101_bt1", pdf))
        Dim id_upload = Valor("SELECT id_upload FROM gstpr_prod_documentacion_gestion WHERE id_not = 1101 AND id_documento = 1101")
        Assert.Equal(IO.File.ReadAllText(pdf), IO.File.ReadAllText("/var/www/html/portalSolvirel/uploads/darwing/" & id_upload & ".pdf"))
        ' Button 1101_bt2 downloads the file under a name made of the OT, its TAG and the
        ' document's name.
        Assert.Equal({"Documento descargado: OT-I11A-1_V11-001_Certificado de calibración I11.pdf"}, Documento(v, "1101_bt2"))
        Assert.True(IO.File.Exists(descargado))
        ' Uploaded for an order whose document was never ticked, the file is linked to it all the same.
        Elegir(v, 1102, #2026-03-05#)
        ' On OT 1102 the document was never ticked, yet the upload still creates a row with an
        ' id_upload for that OT and document.
        Assert.Equal({"Documento subido"}, Documento(v, "1101_bt1", pdf))
        id_upload = Valor("SELECT id_upload FROM gstpr_prod_documentacion_gestion WHERE id_not = 1102 AND id_documento = 1101")
        Assert.Equal(IO.File.ReadAllText(pdf), IO.File.ReadAllText("/var/www/html/portalSolvirel/uploads/darwing/" & id_upload & ".pdf"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Horas_guardadas_se_corrigen_en_la_rejilla_y_se_eliminan()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-23#, 1102)
        Horas(v, 7)
        Guardar(v)
        ' The employee's day is listed again when he is chosen.
        C(Of ComboBox)(v, "ComboBox16").SelectedValue = 1101
        C(Of ComboBox)(v, "ComboBox16").SelectedValue = 1102
        Dim dia = C(Of DataGridView)(v, "DataGridView3")
        Dim fila = dia.Rows(0)
        ' Cells are read by position: column 6 holds the row's id_produccion, 5 the S/N save flag
        ' and 2 the hours.
        Dim id = fila.Cells(6).Value
        fila.Cells(5).Value = "X"
        fila.Selected = True
        ' Any value other than S or N is refused, and the refusal is the last message of those
        ' raised by Button12.
        Assert.Equal("Grabar solo puede ser S o N, no se ha modificado el empleado", Contestando(Sub() C(Of Button)(v, "Button12").PerformClick(), Sub(d) Responder(d, DialogResult.Yes)).Last())
        fila.Cells(5).Value = "N"
        fila.Cells(2).Value = 6.5D
        Contestando(Sub() C(Of Button)(v, "Button12").PerformClick(), Sub(d) Responder(d, DialogResult.Yes))
        ' The filter on grabar_cliente = 'N' proves the flag cell was saved together with the 6.5
        ' hours.
        Assert.Equal(6.5D, CDec(Valor("SELECT hr FROM gstpr_prod_produccion WHERE grabar_cliente = 'N' AND id_produccion = " & id)))
        dia.Rows(0).Selected = True
        Contestando(Sub() C(Of Button)(v, "Button13").PerformClick(), Sub(d) Responder(d, DialogResult.Yes))
        ' After Button13 the row can still be found and fecha_elimina holds a date, so deleting
        ' marks the row instead of removing it.
        Assert.IsType(Of Date)(Valor("SELECT fecha_elimina FROM gstpr_prod_produccion WHERE id_produccion = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Cantidad_ejecutada_de_una_linea_de_contrato_se_anade_a_la_OT_y_sin_linea_lo_dice()
        Dim v = Abrir()
        Elegir(v, 1102, #2026-02-24#)
        ' Without a contract line in ComboBox12, Button6 only reports it.
        Assert.Equal({"Falta introducir linea de contrato"}, Contestando(Sub() C(Of Button)(v, "Button6").PerformClick()))
        C(Of ComboBox)(v, "ComboBox12").Text = "1101 - Desmontaje de válvula I11"
        C(Of NumericUpDown)(v, "NumericUpDown7").Value = 2.5D
        Assert.Equal({"Se ha añadido una linea de contrato"}, Contestando(Sub() C(Of Button)(v, "Button6").PerformClick()))
        Assert.Equal(2.5D, CDec(Valor("SELECT SUM(cantidad) FROM gstpr_prod_ejecutado WHERE id_not = 1102 AND linea = 1101 AND asunto = 1 AND fecha = '2026-02-24'")))
        Dim lineas = C(Of DataGridView)(v, "DataGridView2").Rows.Cast(Of DataGridViewRow)()
        Assert.Contains(lineas, Function(r) CStr(r.Cells("Linea").Value) = "1101")
        VentanasTests.Cerrar()
    End Sub

    ' Answers a Yes/No/Cancel message with its Yes or No button.
    Private Shared Sub Pulsar(d As Form, boton As String)
        ' The ampersand is stripped because a button's text may carry one to mark its access key.
        VentanasTests.Todos(d).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = boton).PerformClick()
    End Sub

    Private Shared Sub DobleClic(c As Control)
        ' Control.OnDoubleClick is protected, so it is invoked by reflection to raise DoubleClick
        ' on the label.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Columna(g As DataGridView, nombre As String) As List(Of String)
        ' Returns the named column's values for every grid row, converted with CStr.
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(nombre).Value)).ToList()
    End Function

    <Fact>
    Public Sub Buscar_OT_por_TAG_lista_solo_las_que_lo_contienen()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-25#, 1101)
        Horas(v, 2)
        Guardar(v)
        ' Two certified lines of the order: 1 and 2 units at 40.
        Valor("INSERT INTO gstpr_prod_certificado (asunto, linea, cantidad, fecha, id_not) VALUES (1, 1101, 1, '2026-02-25', 1101), (1, 1101, 2, '2026-02-26', 1101)")
        C(Of TextBox)(v, "TextBox74").Text = "V11-"
        ' Double-clicking Label54 searches orders by the TAG text typed in TextBox74.
        DobleClic(C(Of Label)(v, "Label54"))
        Dim ots = Columna(C(Of DataGridView)(v, "DataGridView4"), "n_ot")
        Assert.Contains("OT-I11A", ots)
        Assert.DoesNotContain("OT-I11P", ots)
        ' The order's total adds every certified line, and its hours are counted once; by team leader too.
        For Each etiqueta In {"Label54", "Label3"}
            DobleClic(C(Of Label)(v, etiqueta))
            Dim ot = C(Of DataGridView)(v, "DataGridView4").Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("n_ot").Value) = "OT-I11A")
            Assert.Equal(120D, CDec(ot.Cells("Total_c").Value))
            ' Hours stay at the 2 saved once, even though two certified lines join the order;
            ' counted per certified line they would be 4.
            Assert.Equal(2D, CDec(ot.Cells("hr").Value))
        Next
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Buscar_OT_por_supervisor_lista_las_de_su_codigo()
        Dim v = Abrir()
        C(Of TextBox)(v, "TextBox78").Text = "SUP-01"
        ' Double-clicking Label64 searches orders by the supervisor code typed in TextBox78.
        DobleClic(C(Of Label)(v, "Label64"))
        Dim ots = Columna(C(Of DataGridView)(v, "DataGridView4"), "n_ot")
        Assert.Contains("OT-R12A", ots)
        Assert.DoesNotContain("OT-I11A", ots)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Preventivos_del_periodo_se_numeran_y_cierran_solo_si_se_confirma()
        Dim v = Abrir()
        C(Of RadioButton)(v, "RadioButton5").Checked = True
        C(Of DateTimePicker)(v, "DateTimePicker3").Value = #2026-02-01#
        C(Of DateTimePicker)(v, "DateTimePicker4").Value = #2026-02-28#
        C(Of TextBox)(v, "TextBox77").Text = "C11P"
        ' Answering No to the question leaves certificacion of preventive OT 1102 empty.
        Contestando(Sub() C(Of Button)(v, "Button22").PerformClick(), Sub(d) Pulsar(d, "No"))
        Assert.IsType(Of DBNull)(Valor("SELECT certificacion FROM gstpr_prod_not WHERE id_not = 1102"))
        ' Accepts a dialog that has a Yes button and closes any other, so information messages
        ' don't stop the run.
        Dim si = Sub(d As Form) If VentanasTests.Todos(d).OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Yes") Then Pulsar(d, "Yes") Else d.Close()
        Contestando(Sub() C(Of Button)(v, "Button22").PerformClick(), si)
        ' Numbering with Button22 and then closing with Button23 must give OT 1102 a number
        ' starting with the typed prefix and the period's end date as its end date.
        Contestando(Sub() C(Of Button)(v, "Button23").PerformClick(), si)
        Assert.StartsWith("C11P-", CStr(Valor("SELECT certificacion FROM gstpr_prod_not WHERE id_not = 1102")))
        Assert.Equal(#2026-02-28#, Valor("SELECT fecha_fin FROM gstpr_prod_not WHERE id_not = 1102"))
        ' OT 1101 is not preventive, so it stays without a number.
        Assert.IsType(Of DBNull)(Valor("SELECT certificacion FROM gstpr_prod_not WHERE id_not = 1101"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub OT_sin_actividad_desde_hace_dias_se_listan_con_su_cuenta()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-26#, 1101)
        Horas(v, 1)
        Guardar(v)
        DobleClic(C(Of Label)(v, "Label17"))
        ' Orders idle for more than 30 days are listed, and Label76 must give the listed count
        ' with the same 30.
        C(Of TextBox)(v, "TextBox83").Text = "30"
        C(Of Button)(v, "Button31").PerformClick()
        Dim ots = Columna(C(Of DataGridView)(v, "DataGridView7"), "not_nueva")
        Assert.Contains("OT-I11A-1", ots)
        Assert.Equal(ots.Count & " OT con más de 30 días sin actividad", VentanasTests.Texto(v, "Label76"))
        ' Worked again today, the order is no longer idle; the preventive one, never worked since it began, is.
        Elegir(v, 1101, Today, 1101)
        Horas(v, 1)
        Guardar(v)
        C(Of Button)(v, "Button31").PerformClick()
        ots = Columna(C(Of DataGridView)(v, "DataGridView7"), "not_nueva")
        Assert.DoesNotContain("OT-I11A-1", ots)
        ' The preventive OT has no hours saved, so it stays on the idle list.
        Assert.Contains("OT-I11P-1", ots)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Horas_del_preciario_de_la_OT_se_leen_de_lo_ejecutado_o_lo_previsto()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-27#)
        C(Of ComboBox)(v, "ComboBox12").Text = "1101 - Desmontaje de válvula I11"
        C(Of NumericUpDown)(v, "NumericUpDown7").Value = 3
        Contestando(Sub() C(Of Button)(v, "Button6").PerformClick())
        C(Of RadioButton)(v, "RadioButton14").Checked = True
        ' The expected texts carry a comma decimal separator, so this check follows the culture's
        ' number format; the first choice shows 0,00.
        Assert.Equal("0,00", VentanasTests.Texto(v, "TextBox87"))
        C(Of RadioButton)(v, "RadioButton13").Checked = True
        ' The other choice reads 6,00 in TextBox87 and 3,00 in TextBox88 for the 3 units executed.
        Assert.Equal("6,00", VentanasTests.Texto(v, "TextBox87"))
        Assert.Equal("3,00", VentanasTests.Texto(v, "TextBox88"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_se_abre_con_la_OT_elegida()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-03-02#)
        C(Of Button)(v, "Button25").PerformClick()
        ' Button25 must open exactly one Subcontratas_Mantenimiento window, carrying OT 1101 and
        ' subject 1 in its public fields.
        Dim s = Application.OpenForms.OfType(Of Subcontratas_Mantenimiento)().Single()
        Assert.Equal(1101, s.N_ot_)
        Assert.Equal("1", CStr(s.asunto_))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Resumen_del_asunto_valora_las_horas_al_precio_por_hora_escrito()
        Dim v = Abrir()
        ' The test waits until TextBox41 is filled, since the figure that is multiplied comes from
        ' it.
        VentanasTests.Esperar(Function() VentanasTests.Texto(v, "TextBox41") <> "")
        C(Of RadioButton)(v, "RadioButton3").Checked = True
        C(Of TextBox)(v, "TextBox8").Text = "40"
        Dim horas_tc = Decimal.Parse(VentanasTests.Texto(v, "TextBox41"))
        ' The value is the hours in TextBox41 times the typed 40, formatted with "N"; for 10 hours
        ' that is 400 with two decimals.
        Assert.Equal(Format(horas_tc * 40, "N"), VentanasTests.Texto(v, "TextBox28"))
        ' TextBox25 holds the sum of TextBox28 and TextBox30, compared after the same "N"
        ' formatting.
        Assert.Equal(Format(Decimal.Parse(VentanasTests.Texto(v, "TextBox28")) + Decimal.Parse(VentanasTests.Texto(v, "TextBox30")), "N"), VentanasTests.Texto(v, "TextBox25"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Parte_diario_pendiente_se_conforma_en_horas_de_produccion()
        Dim v = Abrir()
        C(Of Button)(v, "Button43").PerformClick()
        Dim partes = C(Of SplitContainer)(v, "SplitContainer5")
        ' Controls.Find searches nested controls too, and the pending part's button is named after
        ' seed ids 1101 and 1101.
        CType(partes.Panel1.Controls.Find("1101_1101", True)(0), Button).PerformClick()
        ' The first button in Panel2 whose name starts with "ot_1101_" loads that OT's lines into
        ' DataGridView11.
        CType(VentanasTests.Todos(partes.Panel2).OfType(Of Button)().First(Function(b) b.Name.StartsWith("ot_1101_")), Button).PerformClick()
        Assert.Equal(2, C(Of DataGridView)(v, "DataGridView11").Rows.Count)
        ' Button47 confirms the part, answering Yes to its questions; its hours go to employees
        ' 1101 and 1102 under team leader 1101 on the part's day.
        Contestando(Sub() C(Of Button)(v, "Button47").PerformClick(), Sub(d) Responder(d, DialogResult.Yes))
        Assert.Equal(13.5D, CDec(Valor("SELECT SUM(hr) FROM gstpr_prod_produccion WHERE id_not = 1101 AND fecha = '2026-02-04' AND id_empleado IN (1101, 1102) AND id_jefeequipo = 1101")))
        ' The part's subject is then marked as conformed.
        Assert.Equal("1", Valor("SELECT conformado FROM gstpr_prod_partes_horas_asuntos WHERE id_prod_parte = 1101 AND id_asunto = 1"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub OT_del_seed_de_Resumen_suma_las_horas_directas_de_sus_empleados()
        Dim v = Abrir()
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = 1201
        ' OT 1201 shows 16 direct hours and 0 in TextBox91.
        Assert.Equal("16", VentanasTests.Texto(v, "TextBox92"))
        Assert.Equal("0", VentanasTests.Texto(v, "TextBox91"))
        VentanasTests.Cerrar()
    End Sub

    ' Guards that an employee whose category is not among the client's leaves his hours out of the totals instead of throwing.
    <Fact>
    Public Sub OT_con_empleado_de_categoria_desconocida_suma_solo_las_directas_de_los_demas()
        ' Employee 1202 gets a category that is not among the client's before the window opens.
        AccesoTests.Escalar("UPDATE gstpr_prod_empleadosmeisa SET Categoria_zalreto = 9999 WHERE id_empleados = 1202 AND obra_generica = 1")
        Dim v = Abrir()
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = 1201
        ' The total drops from 16 to 8, so the 8 hours of employee 1202 are left out while the
        ' rest still count.
        Assert.Equal("8", VentanasTests.Texto(v, "TextBox92"))
        Assert.Equal("0", VentanasTests.Texto(v, "TextBox91"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Guardar_sin_jefe_de_equipo_lo_pide_y_no_graba()
        Dim v = Abrir()
        ' The day, OT and employee are set directly, leaving the team leader combo unset.
        C(Of DateTimePicker)(v, "DateTimePicker1").Value = #2026-02-20#
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = 1101
        C(Of ComboBox)(v, "ComboBox16").SelectedValue = 1101
        Horas(v, 2)
        Assert.Equal({"No ha seleccionado jefe de equipo"}, Guardar(v))
        ' Valor returns Nothing when no row matches, so a null here proves nothing was saved for
        ' that day.
        Assert.Null(Valor("SELECT id_produccion FROM gstpr_prod_produccion WHERE id_empleado = 1101 AND fecha = '2026-02-20'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Cantidad_ejecutada_se_corrige_en_su_rejilla_y_se_graba_con_Ctrl_G()
        Dim v = Abrir()
        Elegir(v, 1102, #2026-02-24#)
        C(Of ComboBox)(v, "ComboBox12").Text = "1101 - Desmontaje de válvula I11"
        C(Of NumericUpDown)(v, "NumericUpDown7").Value = 2.5D
        Contestando(Sub() C(Of Button)(v, "Button6").PerformClick())
        Dim lineas = C(Of DataGridView)(v, "DataGridView2")
        Dim linea = lineas.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Linea").Value) = "1101")
        lineas.CurrentCell = linea.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        ' Invoking OnCellContentClick for column 0 of that row opens its executed quantities in
        ' DataGridView6.
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lineas, {New DataGridViewCellEventArgs(0, linea.Index)})
        Dim ejecutado = C(Of DataGridView)(v, "DataGridView6")
        ejecutado.CurrentCell = ejecutado.Rows(0).Cells("cantidad")
        ejecutado.CurrentCell.Value = 3.5D
        ' Ctrl+G is sent to DataGridView6 through its protected OnKeyDown, which must save the
        ' edited 3.5 in place of the 2.5.
        GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ejecutado, {New KeyEventArgs(Keys.G Or Keys.Control)})
        Assert.Equal(3.5D, CDec(Valor("SELECT cantidad FROM gstpr_prod_ejecutado WHERE id_not = 1102 AND linea = 1101 AND fecha = '2026-02-24'")))
        VentanasTests.Cerrar()
    End Sub
End Class
