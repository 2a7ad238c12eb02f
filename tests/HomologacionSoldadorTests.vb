Imports System.IO
Imports NPOI.XSSF.UserModel
Imports Xunit

''' <summary>
''' The jobs of HomologacionSoldador as the start form opens it ("Homologación" button), on the
''' welders, WPS, processes and document types that db/seed.sql adds for it.
''' </summary>
Public Class HomologacionSoldadorTests

    ''' <summary>
    ''' Opens the window through the start form's "Button7" and blocks until ComboBox5, the process
    ''' list, shows some text. Tests that read or pick a process right away depend on this wait,
    ''' because the list fills after the form appears.
    ''' </summary>
    Private Shared Function Abrir() As Form
        Dim v = VentanasTests.Abrir(Of HomologacionSoldador)("Button7")
        VentanasTests.Esperar(Function() VentanasTests.Texto(v, "ComboBox5") <> "")
        Return v
    End Function

    ''' <summary>
    ''' Returns Object, not Control, so callers can set SelectedValue or Value through late binding
    ''' without naming each control's type. A name the form lacks fails inside AccesoTests.Control,
    ''' not here.
    ''' </summary>
    Private Shared Function C(v As Form, nombre As String) As Object
        Return AccesoTests.Control(v, nombre)
    End Function

    ''' <summary>
    ''' Any n other than 1 gives Panel2, so 0 or 3 would quietly return the right-hand panel.
    ''' </summary>
    Private Shared Function Panel(v As Form, split As String, n As Integer) As Control
        Dim s = CType(AccesoTests.Control(v, split), SplitContainer)
        Return If(n = 1, s.Panel1, s.Panel2)
    End Function

    ' The grid of welders or candidates in SplitContainer8.Panel1.
    Private Shared Function Rejilla(v As Form) As DataGridView
        ' Single throws when the panel holds no grid or more than one. Button15 swaps the welders
        ' grid for the candidates grid, and only one of them sits in the panel at a time. After
        ' each swap, call Rejilla again: a grid reference kept from before the swap points at the
        ' old grid.
        Return Panel(v, "SplitContainer8", 1).Controls.OfType(Of DataGridView)().Single()
    End Function

    Private Shared Function Fila(g As DataGridView, cod_soldador As String) As DataGridViewRow
        ' Each cell value goes to text, and a null value becomes "", so rows without a code do not
        ' throw. No match gives Nothing. The first test uses that to show SW003 is hidden until
        ' Button39 is pressed.
        Return g.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(If(r.Cells("cod_soldador").Value, "").ToString()) = cod_soldador)
    End Function

    Private Shared Sub Elegir(g As DataGridView, ParamArray cod_soldador As String())
        ' The old selection is cleared first, so the button sees only the codes given here. A code
        ' with no row makes Fila return Nothing, and setting Selected on it throws a
        ' NullReferenceException.
        g.ClearSelection()
        For Each s In cod_soldador
            Fila(g, s).Selected = True
        Next
    End Sub

    ' A folder of its own for the files the file dialog opens, so that it lists only them.
    Private Shared Function Carpeta() As String
        ' CreateDirectory returns the folder as is when it already exists, so every run and every
        ' test shares it. Files from earlier runs stay there until a test overwrites them.
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "i10-ficheros")).FullName
    End Function

    ' Clicks the button answering Yes to each message box and Open to the file dialog, which
    ' takes the file given.
    Private Shared Function Pulsar(v As Form, boton As String, Optional fichero As String = Nothing) As List(Of String)
        If fichero IsNot Nothing Then
            ' OpenFileDialog1 is a non-public instance property of the form, so it is read by
            ' reflection. Setting FileName before the click preselects the file when the button
            ' opens the dialog.
            Dim dialogo = CType(v.GetType().GetProperty("OpenFileDialog1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v), OpenFileDialog)
            dialogo.FileName = fichero
        End If
        ' Contestando runs the click and hands each dialog it opens to the lambda below. The list
        ' it returns holds the texts of the message boxes shown, in order. Tests compare that list
        ' to the expected messages.
        Return Contestando(Sub() CType(C(v, boton), Button).PerformClick(),
                           Sub(d)
                               ' Message boxes are recognised by type name, so every confirmation
                               ' in the flow is answered Yes. A test that needs a No cannot use
                               ' Pulsar.
                               If d.GetType().Name.Contains("MessageBox") Then
                                   Responder(d, DialogResult.Yes)
                               ElseIf fichero IsNot Nothing Then
                                   ' The dialog's file view fills in the background first.
                                   For i = 1 To 10
                                       Application.DoEvents()
                                       Threading.Thread.Sleep(50)
                                   Next
                                   ' The Open button is found by its caption among all the
                                   ' dialog's controls, so the dialog must show English captions.
                                   ' First throws if no button reads "Open".
                                   VentanasTests.Todos(d).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                               Else
                                   ' Any other dialog, when no file was given, is closed without
                                   ' an answer.
                                   d.Close()
                               End If
                           End Sub)
    End Function

    <Fact>
    Public Sub Lista_los_soldadores_de_alta_con_el_color_de_su_renovacion_y_con_Button39_todos()
        Dim v = Abrir()
        Dim g = Rejilla(v)
        Assert.Equal(Drawing.Color.Red, Fila(g, "SW001").DefaultCellStyle.BackColor)
        Assert.Equal(Drawing.Color.PaleGreen, Fila(g, "SW002").DefaultCellStyle.BackColor)
        Assert.Null(Fila(g, "SW003"))
        Pulsar(v, "Button39")
        Assert.Equal("Ver todos", VentanasTests.Texto(v, "Button39"))
        ' Rejilla is called again because the list was reloaded after Button39.
        Assert.Equal("En Cartera", Fila(Rejilla(v), "SW003").Cells("estado_empleado").Value)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Doble_clic_en_un_soldador_abre_su_ficha_con_un_boton_por_homologacion()
        Dim v = Abrir()
        Dim g = Rejilla(v)
        ' The event args target column 1 of SW001's row with a left-button click count of 2.
        ' Coordinates are 0 because the handler reads only the row.
        Dim args As New DataGridViewCellMouseEventArgs(1, Fila(g, "SW001").Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        ' OnCellMouseDoubleClick is protected, so it is invoked by reflection. It raises
        ' CellMouseDoubleClick as a real double click would, and the form's handler then fills the
        ' welder's record.
        g.GetType().GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {args})
        Assert.Equal("SW001", VentanasTests.Texto(v, "TextBox1"))
        Assert.Equal("10010010A", VentanasTests.Texto(v, "TextBox3"))
        Assert.Equal("BP-001", VentanasTests.Texto(v, "TextBox4"))
        Assert.Equal("Soldadora, Ana", VentanasTests.Texto(v, "TextBox14"))
        Assert.Equal("Alta", VentanasTests.Texto(v, "Button47"))
        ' Each button in SplitContainer6.Panel1 is recorded as "Name=Text". One button per
        ' homologation is named by its id and captioned with its WPS, with upload and viewer
        ' buttons that carry the same id.
        Dim botones = VentanasTests.Todos(Panel(v, "SplitContainer6", 1)).OfType(Of Button)().Select(Function(b) b.Name & "=" & b.Text).ToList()
        Assert.Contains("1001=WPS-I10-A", botones)
        ' Only the name part is checked for the upload button, since its caption is not asserted.
        Assert.Contains("btnup_4_1001", botones.Select(Function(b) b.Split("="c)(0)))
        Assert.Contains("1002=WPS-I10-B", botones)
        Assert.Contains("btnvisor_4_1003=Pdf", botones)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Elegir_un_WPS_muestra_sus_datos_y_sus_WPS_compatibles_que_se_eligen_con_un_clic()
        Dim v = Abrir()
        ' Setting SelectedValue to WPS 1001 raises the combo's change, which fills the material,
        ' P-number, process, joint and design buttons and the thickness box.
        C(v, "ComboBox4").SelectedValue = 1001
        Assert.Equal("Acero al carbono", VentanasTests.Texto(v, "btmaterial1"))
        Assert.Equal("P1", VentanasTests.Texto(v, "btp1"))
        Assert.Equal("SI", VentanasTests.Texto(v, "btgtaw"))
        Assert.Equal("NO", VentanasTests.Texto(v, "btsmaw"))
        Assert.Equal("A tope", VentanasTests.Texto(v, "bttipoun"))
        Assert.Equal("Chaflán en V", VentanasTests.Texto(v, "btdiseno"))
        ' The box's text is read as a decimal, so "12" and "12,00" both match.
        Assert.Equal(12D, CDec(VentanasTests.Texto(v, "TextBox28")))
        ' The compatible WPS appear as buttons in SplitContainer6.Panel2, in the order asserted
        ' next.
        Dim compatibles = VentanasTests.Todos(Panel(v, "SplitContainer6", 2)).OfType(Of Button)().ToList()
        Assert.Equal({"WPS-I10-B", "WPS-I10-C"}, compatibles.Select(Function(b) b.Text).ToArray())
        ' The second compatible button (WPS-I10-C) is clicked. That selects it in ComboBox4, and
        ' the panel then holds no buttons.
        compatibles(1).PerformClick()
        Assert.Equal("WPS-I10-C", VentanasTests.Texto(v, "ComboBox4"))
        Assert.Empty(VentanasTests.Todos(Panel(v, "SplitContainer6", 2)).OfType(Of Button)())
        ' Clicking btmaterial1, with Pulsar answering Yes, sets the material. The expected text is
        ' read from probetas row 2 rather than written as a literal.
        Pulsar(v, "btmaterial1")
        Assert.Equal(AccesoTests.Escalar("SELECT material FROM gstpr_calidad_homol_probetas WHERE id_probetas = 2"), VentanasTests.Texto(v, "btmaterial1"))
        ' After its click, the GTAW button reads NO.
        Pulsar(v, "btgtaw")
        Assert.Equal("NO", VentanasTests.Texto(v, "btgtaw"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Crear_proceso_lo_guarda_y_lo_elige_y_no_repite_uno_que_ya_existe()
        Dim v = Abrir()
        C(v, "ComboBox4").SelectedValue = 1002
        C(v, "ComboBox3").SelectedValue = 1001
        ' The date is fixed so that the generated name is known in advance.
        C(v, "DateTimePicker2").Value = New Date(2026, 3, 17)
        ' The expected name is the WPS name, the date as yyyyMMdd, then "Central" and 1001, the
        ' value picked in ComboBox3, all joined with underscores.
        Dim nombre = "WPS-I10-B_20260317_Central_1001"
        Dim mensajes = Pulsar(v, "Button4")
        ' The only message is the confirmation, which Pulsar answers Yes. The process is then
        ' stored and selected in ComboBox5.
        Assert.StartsWith("Se va a generar el proceso de homologación " & nombre, mensajes.Single())
        ' The stored row carries WPS 1002, laboratory 1001 and delegation 1, read back as
        ' "1002/1001/1".
        Assert.Equal("1002/1001/1", AccesoTests.Escalar("SELECT concat(id_wps, '/', laboratorio, '/', delegacion) FROM gstpr_calidad_homol_procesos WHERE nombre_proceso = '" & nombre & "'"))
        Assert.Equal(nombre, VentanasTests.Texto(v, "ComboBox5"))
        ' A second press with the same choices gives only the duplicate message, and the count
        ' below stays at 1.
        Assert.Equal({"El proceso ya existe"}, Pulsar(v, "Button4"))
        Assert.Equal(1L, AccesoTests.Escalar("SELECT count(*) FROM gstpr_calidad_homol_procesos WHERE nombre_proceso = '" & nombre & "'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Convocados_muestra_los_candidatos_del_proceso_y_vuelve_a_los_soldadores()
        Dim v = Abrir()
        ' Process 1001 is picked first because Button15 lists the candidates of the selected
        ' process.
        C(v, "ComboBox5").SelectedValue = 1001
        ' Button15 swaps the welders grid for dtg_SoldadoresEnProceso. A second press swaps it
        ' back.
        Pulsar(v, "Button15")
        Dim g = Rejilla(v)
        Assert.Equal("dtg_SoldadoresEnProceso", g.Name)
        ' The candidates grid carries each welder's result and homologation id.
        Assert.Equal("Aceptado", Fila(g, "SW001").Cells("Resultado").Value)
        Assert.Equal(1002, Fila(g, "SW002").Cells("id_homologacion").Value)
        Pulsar(v, "Button15")
        Assert.Equal("dtg_Soldadores", Rejilla(v).Name)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Registrar_inscribe_los_soldadores_elegidos_en_el_proceso_y_avisa_de_los_ya_inscritos()
        Dim v = Abrir()
        ' WPS 1003 and process 1004 are picked before registering, because the new rows store
        ' both.
        C(v, "ComboBox4").SelectedValue = 1003
        C(v, "ComboBox5").SelectedValue = 1004
        Elegir(Rejilla(v), "SW001", "SW002")
        ' With two welders not yet registered, Button41 shows no message.
        Assert.Empty(Pulsar(v, "Button41"))
        ' Each welder gets one row with no result and no deletion date. Employee codes 1001 and
        ' 1002 are the two welders chosen.
        Assert.Equal(2L, AccesoTests.Escalar("SELECT count(*) FROM gstpr_calidad_homol_homologacionesSoldadores WHERE id_proceso_homologacion = 1004 AND id_wps = 1003 AND cod_empleado IN (1001, 1002) AND resultado IS NULL AND fecha_eliminar IS NULL"))
        Elegir(Rejilla(v), "SW002")
        ' Registering SW002 again is refused, and the message names the welder by code and name.
        Assert.Equal({"La homologacion del soldador SW002_Soldador, Luis ya existe"}, Pulsar(v, "Button41"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Favorable_y_no_favorable_dan_su_resultado_a_los_convocados_elegidos()
        Dim v = Abrir()
        C(v, "ComboBox5").SelectedValue = 1003
        ' SW004 is picked while the welders grid is still showing.
        Elegir(Rejilla(v), "SW004")
        ' Button5 shows no message here, because the candidates grid is not showing yet.
        Assert.Empty(Pulsar(v, "Button5"))
        ' Once the candidates are listed, Button5 (favourable) and Button6 (not favourable) each
        ' end with "Proceso terminado".
        Pulsar(v, "Button15")
        Elegir(Rejilla(v), "SW004")
        Assert.Equal("Proceso terminado", Pulsar(v, "Button5").Last())
        Elegir(Rejilla(v), "SW003")
        Assert.Equal("Proceso terminado", Pulsar(v, "Button6").Last())
        ' The query ends with "cod_empleado = ", and the employee code is appended. A missing
        ' renewal date prints "-".
        Dim resultado = "SELECT concat(resultado, ' ', ifnull(date(fecha_renovacion), '-')) FROM gstpr_calidad_homol_homologacionesSoldadores WHERE id_proceso_homologacion = 1003 AND fecha_eliminar IS NULL AND cod_empleado = "
        ' A favourable result stores 1 and the process's renewal date. A result that is not
        ' favourable stores 0 and no date.
        Assert.Equal("1 2025-07-11", AccesoTests.Escalar(resultado & "1004"))
        Assert.Equal("0 -", AccesoTests.Escalar(resultado & "1003"))
        ' Asking for the process's renewal date again and again holds no more server sessions.
        Dim q As New ConsultasHomologacionSoldador("1", "1", "1")
        Dim sesiones = "SELECT COUNT(*) FROM information_schema.PROCESSLIST WHERE USER = 'norlalor'"
        Dim abiertas = CLng(AccesoTests.Escalar(sesiones))
        For i = 1 To 5
            Assert.Equal("2025-07-11", q.GetFechaRenovacionProcesoHomologacion(1003))
        Next
        ' The session count may grow by one at most across the five calls, so a lookup that left a
        ' session open each time would fail.
        Assert.True(CLng(AccesoTests.Escalar(sesiones)) <= abiertas + 1)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Los_documentos_se_suben_por_SFTP_se_ven_en_el_visor_y_se_descargan()
        ' The viewer and the downloads write into this fixed folder. Both expected files are
        ' deleted first, so the asserts below read only what this run writes.
        Dim temporal = "C:\temporal\"
        Directory.CreateDirectory(temporal)
        File.Delete(Path.Combine(temporal, "OBRA-PRUEBA_PQR-I10.pdf"))
        File.Delete(Path.Combine(temporal, "OBRA-PRUEBA_WPS-I10-A.pdf"))
        Dim pdf = Path.Combine(Carpeta(), "i10-wps.pdf")
        ' A fresh Guid makes the file's content unique to this run, so the comparison with the
        ' server copy proves that this upload reached it.
        File.WriteAllText(pdf, "%PDF-1.4 WPS-I10-A " & Guid.NewGuid().ToString())
        Dim v = Abrir()
        ' The window fits a 1600 px wide screen, with the PQR's document buttons tall enough to read.
        Assert.InRange(v.Width, 1, 1600)
        Assert.InRange(CType(C(v, "btndoc_5"), Button).Height, 23, 1000)
        C(v, "ComboBox4").SelectedValue = 1001
        C(v, "ComboBox2").SelectedValue = 1001
        ' Before any upload, the WPS viewer button reports that there is no document.
        Assert.Equal({"No hay documento para mostrar"}, Pulsar(v, "btnvisor_3"))
        Assert.Equal({"Documento subido"}, Pulsar(v, "btndoc_3", pdf))
        ' The upload is recorded in gstpr_gestor_documental under the WPS table, id 1001 and
        ' element 3. Its id_upload names the stored file.
        Dim id_upload = AccesoTests.Escalar("SELECT id_upload FROM gstpr_gestor_documental WHERE tabla = 'gstpr_calidad_wps' AND id_tabla = 1001 AND id_elemento_general = 3 AND fecha_eliminar IS NULL")
        ' The stored file is read straight from the server's upload folder, so the test needs that
        ' folder on the machine running it.
        Assert.Equal(File.ReadAllText(pdf), File.ReadAllText("/var/www/html/portalSolvirel/uploads/darwing/" & id_upload & ".pdf"))
        Pulsar(v, "btnvisor_3")
        Dim visto = Path.Combine(temporal, "OBRA-PRUEBA_WPS-I10-A.pdf")
        ' AxAcroPDF2's src is read through late binding. The viewer shows a local copy in the
        ' temporary folder, named after the work and the WPS.
        Assert.Equal(visto, CObj(C(v, "AxAcroPDF2")).src)
        ' The same move while the server can't take the file (a folder has the next upload's name there): the
        ' upload fails, and the WPS keeps its document.
        Dim ocupado = "/var/www/html/portalSolvirel/uploads/darwing/" & (CLng(id_upload) + 1) & ".pdf"
        File.Delete(ocupado)
        Directory.CreateDirectory(ocupado)
        ' btpqrend_6 picks the PQR's NDT report as the target of btndoc_6.
        Pulsar(v, "btpqrend_6")
        Dim fallo = Pulsar(v, "btndoc_6", pdf)
        Directory.Delete(ocupado)
        ' Two messages come up: the question about moving the document, answered Yes, then a
        ' failure. The directory is removed before the asserts, so a failing assert does not leave
        ' it behind.
        Assert.Equal(2, fallo.Count)
        Assert.NotEqual("Documento subido", fallo(1))
        ' The WPS row still has the same id_upload, so the failed move changed nothing.
        Assert.Equal(id_upload, AccesoTests.Escalar("SELECT id_upload FROM gstpr_gestor_documental WHERE tabla = 'gstpr_calidad_wps' AND id_tabla = 1001 AND id_elemento_general = 3 AND fecha_eliminar IS NULL"))
        ' The same file as the PQR's NDT report: it moves from the WPS to the PQR.
        Pulsar(v, "btpqrend_6")
        Dim mensajes = Pulsar(v, "btndoc_6", pdf)
        Assert.Equal({"El documento ya está subido, como adjunto de WPS-I10-A, ¿desea eliminarlo y asignarlo al registro actual?", "Documento subido"}, mensajes)
        ' After the move, the WPS no longer has a document to show.
        Assert.Equal({"No hay documento para mostrar"}, Pulsar(v, "btnvisor_3"))
        ' The download copies the PQR's file to the temporary folder under the work and PQR name.
        ' Its content equals the uploaded file.
        Assert.Equal({"Documento descargado: OBRA-PRUEBA_PQR-I10.pdf"}, Pulsar(v, "btndown_6"))
        Assert.Equal(File.ReadAllText(pdf), File.ReadAllText(Path.Combine(temporal, "OBRA-PRUEBA_PQR-I10.pdf")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Copiar_a_Excel_pasa_los_datos_de_cada_hoja_de_WPS_a_resultados_wps()
        Dim origen = Path.Combine(Carpeta(), "i10-datos-wps.xlsx")
        Dim libro As New XSSFWorkbook()
        ' Datos_wps is created first, so it is sheet 0, and the WPS sheets follow it.
        libro.CreateSheet("Datos_wps")
        Dim lineas = {({"WPS Nº I10-7", "Gas de protección Argón", "Composición mezcla 99,99%"}), ({"WPS Nº I10-8", "Gas de protección Helio"})}
        For i = 0 To 1
            Dim hoja = libro.CreateSheet("WPS" & i)
            For f = 0 To lineas(i).Length - 1
                ' Each text goes in column A, one row per text, from row 0 down.
                hoja.CreateRow(f).CreateCell(0).SetCellValue(lineas(i)(f))
            Next
        Next
        Using fs As New FileStream(origen, FileMode.Create)
            libro.Write(fs)
        End Using
        ' The result is written to My Documents with a backslash separator, and the path is built
        ' the same way here.
        Dim destino = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\resultados_wps.xlsx"
        ' Deleting the old result makes reading it below prove that this run wrote it.
        File.Delete(destino)
        Dim v = Abrir()
        ' Button18 takes the source workbook through the file dialog preset by Pulsar.
        Pulsar(v, "Button18", origen)
        Dim resultado = New XSSFWorkbook(destino).GetSheet("Datos_wps")
        ' The null-conditional operators give Nothing for a row or cell that was never written,
        ' which is what the second WPS's missing composition is expected to be.
        Dim celda = Function(fila As Integer, columna As Integer) resultado.GetRow(fila)?.GetCell(columna)?.StringCellValue
        ' AA = 26, BG = 58, BH = 59 (0-based); the first WPS sheet goes to row 2, after Datos_wps itself.
        Assert.Equal({"I10-7", "Argón", "99,99%"}, {celda(1, 26), celda(1, 58), celda(1, 59)})
        Assert.Equal({"I10-8", "Helio", Nothing}, {celda(2, 26), celda(2, 58), celda(2, 59)})
        VentanasTests.Cerrar()
    End Sub
End Class
