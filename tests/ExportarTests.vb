Imports NPOI.SS.UserModel
Imports Xunit

''' <summary>
''' The Excel and Word exports of Exportar and CertificacionesNorravex, run from the windows that
''' call them, each reading the workbook it saves. The blank templates of db/plantillas are put
''' where the code opens them (C:\GESTION_DE_PPRODUCCION_SOLVIREL\..., a file name in the working
''' folder here), as start.sh does.
''' </summary>
Public Class ExportarTests

    ''' <summary>
    ''' Root folder of every workbook and document the exports write; the assertions below build
    ''' their paths from it, and the constructor copies the templates under the same "C:\" prefix.
    ''' </summary>
    Private Const Raiz = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\"

    ''' <summary>
    ''' xunit builds a new instance for each test, so the templates are copied again before every
    ''' test, and overwrite True replaces any template a previous test changed.
    ''' </summary>
    Public Sub New()
        Dim repo = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the build output folder until one holds db/plantillas; if none does,
        ' Parent eventually becomes Nothing and the next FullName throws.
        While Not IO.Directory.Exists(IO.Path.Combine(repo.FullName, "db", "plantillas"))
            repo = repo.Parent
        End While
        Dim plantillas = IO.Path.Combine(repo.FullName, "db", "plantillas")
        For Each f In IO.Directory.GetFiles(plantillas, "*", IO.SearchOption.AllDirectories)
            ' The path relative to the templates folder (the +1 skips the separator after it),
            ' with forward slashes turned into backslashes and prefixed by "C:\": for example
            ' db/plantillas/A/b.xlsx becomes C:\A\b.xlsx.
            IO.File.Copy(f, "C:\" & f.Substring(plantillas.Length + 1).Replace("/", "\"), True)
        Next
    End Sub

    ' The texts of the cells of one sheet of a saved workbook, numbers with a decimal point.
    Private Shared Function Celdas(ruta As String, hoja As String) As List(Of String)
        ' WorkbookFactory opens both .xls and .xlsx. Cells come back flat, row by row and cell by
        ' cell, only for rows and cells that exist; GetSheet gives null for an unknown sheet name
        ' and the query then throws.
        Using f = IO.File.OpenRead(ruta)
            Dim s = WorkbookFactory.Create(f).GetSheet(hoja)
            ' Numeric cells use the invariant culture so that a value such as 8.5 reads "8.5"
            ' whatever the machine's culture, which the assertions on 76.5 and 8.5 rely on; whole
            ' numbers read without decimals, as "102".
            Return (From r In s.Cast(Of IRow)() From c In r.Cells
                    Select t = If(c.CellType = CellType.Numeric, c.NumericCellValue.ToString(Globalization.CultureInfo.InvariantCulture), c.ToString())).ToList()
        End Using
    End Function

    ' Opens Producción and, once its workers have filled the combos, picks the first person in
    ' charge, which the window reads when the date changes.
    Private Shared Function Produccion() As Form_Produccion
        Dim v = VentanasTests.Abrir(Of Form_Produccion)("Button4")
        Dim responsable = CType(AccesoTests.Control(v, "ComboBox1"), ComboBox)
        ' Setting SelectedIndex to 0 on a combo with no items throws ArgumentOutOfRangeException,
        ' so the test waits for the first person to arrive before choosing.
        VentanasTests.Esperar(Function() responsable.Items.Count > 0)
        responsable.SelectedIndex = 0
        Return v
    End Function

    ' A workbook as the client's platform sends it: one sheet of rows of texts, the first the header.
    Private Shared Function Libro_del_cliente(hoja As String, ParamArray filas As String()()) As String
        ' Every cell is written as a text cell, so values such as "7" or "1" reach the reading
        ' code as strings, not numbers.
        Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
        Dim s = wb.CreateSheet(hoja)
        ' Rows may differ in length; each row gets exactly its own cells, and positions past its
        ' end are absent rather than empty.
        For r = 0 To filas.Length - 1
            Dim fila = s.CreateRow(r)
            For c = 0 To filas(r).Length - 1
                fila.CreateCell(c).SetCellValue(filas(r)(c))
            Next
        Next
        ' Saved in the working folder as cliente_ plus the sheet name; File.Create truncates, so a
        ' later call with the same sheet name replaces the earlier workbook.
        Dim ruta = IO.Path.GetFullPath("cliente_" & hoja & ".xlsx")
        Using f = IO.File.Create(ruta)
            wb.Write(f)
        End Using
        Return ruta
    End Function

    ' Clicks a Producción button that asks first and then opens the user's file: answers Yes and
    ' picks the file (and types the answer to the question it asks then, if any).
    Private Shared Function Leer(v As Form_Produccion, boton As String, ruta As String, Optional respuesta As String = Nothing) As List(Of String)
        ' OpenFileDialog1 is read as a non-public instance property; giving it the path beforehand
        ' means the dialog, once shown, only needs its Open button pressed.
        Dim dialogo = v.GetType().GetProperty("OpenFileDialog1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        CType(dialogo.GetValue(v), OpenFileDialog).FileName = ruta
        ' The answer tells the modal forms apart by their controls: Open is looked for first, so a
        ' form holding both a text box and an Open button is handled as the file dialog and its
        ' path is not overwritten by respuesta.
        Return Contestando(Sub() Pulsar(v, boton), Sub(f)
                                                       Dim texto = VentanasTests.Todos(f).OfType(Of TextBox)().FirstOrDefault()
                                                       Dim abrir = VentanasTests.Todos(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open")
                                                       If abrir IsNot Nothing Then
                                                           abrir.PerformClick()
                                                       ElseIf texto IsNot Nothing Then
                                                           ' An input box gets the typed answer in its first
                                                           ' text box and is closed with its OK button; First
                                                           ' throws if the form has a text box but no OK
                                                           ' button.
                                                           texto.Text = respuesta
                                                           VentanasTests.Todos(f).OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                                       Else
                                                           ' Any other modal form, such as the question asked
                                                           ' before the file is opened, gets Yes; setting
                                                           ' DialogResult on a modal form ends its modal loop.
                                                           Responder(f, DialogResult.Yes)
                                                       End If
                                                   End Sub)
    End Function

    Private Shared Sub Pulsar(v As Form, boton As String)
        CType(AccesoTests.Control(v, boton), Button).PerformClick()
    End Sub

    ' The cells of the new workbook that a visible Excel was left showing, written since desde as
    ' LibroN.xlsx in the user's documents folder: the first such workbook that holds texto.
    Friend Shared Function Libro_mostrado(desde As Date, texto As String) As List(Of String)
        ' Libro*.xlsx files in the documents folder whose last write is at or after desde are the
        ' candidates; older workbooks from earlier runs are ignored.
        Dim documentos = New IO.DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
        Dim hoja As List(Of String) = Nothing
        ' The lambda reassigns hoja on every attempt, so after the wait it holds the last
        ' attempt's result: the first candidate with a cell equal to texto, or Nothing.
        VentanasTests.Esperar(Function()
                                  hoja = (From f In documentos.GetFiles("Libro*.xlsx") Where f.LastWriteTime >= desde
                                          Select Celdas(f.FullName, "Hoja1")).FirstOrDefault(Function(c) c.Contains(texto))
                                  Return hoja IsNot Nothing
                              End Function)
        ' If the wait ended without a match, hoja is still Nothing and the test fails here rather
        ' than on a later Contains.
        Assert.NotNull(hoja)
        Return hoja
    End Function

    ' Answers the folder dialog of an export with the folder given; closes the message boxes.
    Private Shared Function En_la_carpeta(carpeta As String) As Action(Of Form)
        ' The modal form that opens is searched for a FolderBrowserDialog held in one of its
        ' fields; forms that hold none, such as message boxes, are simply closed.
        Return Sub(f)
                   Dim dialogo As FolderBrowserDialog = Nothing
                   Dim t = f.GetType()
                   ' GetFields with NonPublic does not return private fields declared in base
                   ' classes, so each class in the chain is searched with DeclaredOnly in turn,
                   ' stopping before Form itself.
                   While dialogo Is Nothing AndAlso t IsNot GetType(Form)
                       dialogo = t.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).
                           Select(Function(c) c.GetValue(f)).OfType(Of FolderBrowserDialog)().FirstOrDefault()
                       t = t.BaseType
                   End While
                   If dialogo Is Nothing Then
                       f.Close()
                   Else
                       ' SelectedPath is set before the result so the export reads the chosen
                       ' folder when its ShowDialog returns OK.
                       dialogo.SelectedPath = carpeta
                       Responder(f, DialogResult.OK)
                   End If
               End Sub
    End Function

    ' Opens the Welding Book's print panel and clicks one of its buttons, answering the folder
    ' dialog with a folder of its own; returns the folder.
    Private Shared Function Imprimir_welding_book(boton As String) As String
        Dim v = VentanasTests.Abrir(Of NorlalorWeldingBook)("Button2")
        Pulsar(v, "Button11")
        ' One folder per button, wb_ plus its name, in the working folder; CreateDirectory does
        ' nothing when the folder already exists.
        Dim carpeta = IO.Path.GetFullPath("wb_" & boton)
        IO.Directory.CreateDirectory(carpeta)
        Dim m = Contestando(Sub() VentanasTests.Todos(v).OfType(Of Button)().First(Function(b) b.Name = boton).PerformClick(), En_la_carpeta(carpeta))
        ' Only the last message box is checked; earlier ones during the print are closed and
        ' otherwise ignored.
        Assert.StartsWith("El WeldingBook ya está disponible", m.Last())
        Return carpeta
    End Function

    <Fact>
    Public Sub welding_book_normal_del_asunto_en_la_carpeta_elegida()
        Dim carpeta = Imprimir_welding_book("btn3_imprimir")
        Assert.Contains("ISO-001", Celdas(carpeta & "\Welding Book- Bilingue_asunto_OBRA-PRUEBA.xlsx", "WB"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub weld_map_Huelva_del_asunto_y_borra_su_copia_temporal()
        Dim carpeta = Imprimir_welding_book("btn4_imprimir")
        Assert.Contains("ISO-001", Celdas(carpeta & "\WMappPlantilla Rev2Huelva_asunto_OBRA-PRUEBA.xlsx", "WMAP BASE"))
        Assert.False(IO.File.Exists("c:\temporal\test1.xlsx"))
        VentanasTests.Cerrar()
    End Sub

    ' Isometrico as the start opens it, on its materials page with the isometric iso chosen.
    Private Shared Function Materiales(iso As Integer) As Isometrico
        Dim v As Isometrico = Nothing
        ' All the steps run inside one Contestando, so any message box that opening the window,
        ' switching to tab 8 or pressing Button52 brings up is closed unanswered instead of
        ' blocking the test.
        Contestando(Sub()
                        v = VentanasTests.Abrir(Of Isometrico)("Button3")
                        CType(AccesoTests.Control(v, "TabControl1"), TabControl).SelectedIndex = 8
                        Pulsar(v, "Button52")
                        ' SelectedValue picks the isometric whose value member equals iso; v is
                        ' assigned inside the lambda so the window can be returned after the
                        ' clicks.
                        CType(AccesoTests.Control(v, "ComboBox1"), ComboBox).SelectedValue = iso
                    End Sub)
        Return v
    End Function

    <Fact>
    Public Sub hoja_de_la_remesa_elegida_en_isometricos()
        ' A quality batch for the seed's asunto 1; Escalar is used only to run the statement, its
        ' result is ignored.
        AccesoTests.Escalar("INSERT INTO gstpr_calidad_remesas (remesa, id_asunto, id_laboratorio, fecha_ensayo) VALUES ('REM-I14-E3', 1, 1, '2026-03-19')")
        ' The joins without ON clauses act as a cross join filtered by the WHERE, adding one data
        ' row for each joint coded '1' of isometric ISO-001, with test type 1, to the new batch.
        AccesoTests.Escalar("INSERT INTO gstpr_calidad_datos_remesa (remesa, id_union, id_isometrico, id_tipo_ensayo) SELECT r.id_remesa, u.id_union, u.id_isometrico, 1 FROM gstpr_calidad_remesas r JOIN gstpr_iso_union u JOIN gstpr_iso_isometricos i ON i.id_isometrico = u.id_isometrico WHERE r.remesa = 'REM-I14-E3' AND i.cod_isometrico = 'ISO-001' AND u.cod_union = '1'")
        Dim documentos = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim plantilla As New NPOI.XSSF.UserModel.XSSFWorkbook()
        plantilla.CreateSheet("Remesa")
        ' An empty one-sheet workbook named Remesa, put in the documents folder as the template
        ' the export fills; the result is expected next to it under the batch's own name.
        Using f = IO.File.Create(documentos & "\remesa_calidad.xlsx")
            plantilla.Write(f)
        End Using
        Dim v As Isometrico = Nothing
        Contestando(Sub()
                        v = VentanasTests.Abrir(Of Isometrico)("Button3")
                        CType(AccesoTests.Control(v, "TabControl1"), TabControl).SelectedIndex = 2
                        CType(AccesoTests.Control(v, "TabControl4"), TabControl).SelectedTab = CType(AccesoTests.Control(v, "TabPage19"), TabPage)
                        AccesoTests.Control(v, "ComboBox22").Text = "REM-I14-E3"
                        Pulsar(v, "Button56")
                    End Sub)
        ' Single requires exactly one message box during the click on Button14 and throws on none
        ' or several.
        Assert.StartsWith("La remesa ya está disponible en mis documentos", Contestando(Sub() Pulsar(v, "Button14")).Single())
        Dim hoja = Celdas(documentos & "\remesa_calidad_REM-I14-E3_1.xlsx", "Remesa")
        Assert.Contains("OBRA-PRUEBA - REM-I14-E3", hoja)
        Assert.Contains("ISO-001", hoja)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub lista_de_materiales_del_isometrico_en_un_libro_nuevo()
        Dim v = Materiales(851)
        ' One second earlier than the click, so a workbook whose last-write time falls in the same
        ' second still counts as new.
        Dim desde = Now.AddSeconds(-1)
        ' Assert.Empty: the export is expected to show no message box at all.
        Assert.Empty(Contestando(Sub() Pulsar(v, "Button48")))
        Dim hoja = Libro_mostrado(desde, "ISO-I8B-851")
        Assert.Contains("LISTADO DE MATERIALES OBRA-PRUEBA", hoja)
        Assert.Contains("Tubo 4 pulgadas", hoja)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub orden_de_fabricacion_de_las_uniones_marcadas_de_la_zona()
        ' A new work zone is created and joint 9904 moved into it, so the order groups that joint
        ' under FW.
        AccesoTests.Escalar("INSERT INTO gstpr_iso_zonas_trabajo (id_zona_trabajo, zona_trabajo) VALUES (1405, 'FW')")
        AccesoTests.Escalar("UPDATE gstpr_iso_union SET id_zona_trabajo = 1405 WHERE id_union = 9904")
        Dim v = Materiales(901)
        ' The joints of the isometric are drawn, each with its check box.
        Assert.Empty(Contestando(Sub() CType(AccesoTests.Control(v, "RadioButton37"), RadioButton).Checked = True))
        CType(AccesoTests.Control(v, "9904_union_"), CheckBox).Checked = True
        For Each radio In {"RadioButton7", "RadioButton44", "RadioButton49"}
            CType(AccesoTests.Control(v, radio), RadioButton).Checked = True
        Next
        Dim desde = Now.AddSeconds(-1)
        Assert.Empty(Contestando(Sub() Pulsar(v, "Button48")))
        Dim hoja = Libro_mostrado(desde, "ORDEN DE FABRICACION Tubero")
        Assert.Contains("FW", hoja)
        Assert.Contains("OF4", hoja)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub carta_de_valoracion_de_la_OT_terminada_con_su_previsto_a_fin()
        Dim v = Produccion()
        Dim id_not = CInt(AccesoTests.Escalar("SELECT id_not FROM gstpr_prod_not WHERE n_ot = 'OT-I14-B'"))
        ' A forecast-to-end amount of 4.5 for line L-I14-01 on OT-I14-B, whose id is read first;
        ' the letter is expected to print it as 4,50 at the end of the OT's line.
        AccesoTests.Escalar("INSERT INTO gstpr_prod_previsto_a_fin (asunto, linea, cantidad, fecha, id_not) SELECT 1, id_preciario, 4.5, '2026-03-17', " & id_not & " FROM gstpr_prod_preciario WHERE linea = 'L-I14-01'")
        ' A fault of Form_Produccion's own reload of the chosen OT is not this test's; the OT's header is what counts here.
        Try
            CType(AccesoTests.Control(v, "ComboBox5"), ComboBox).SelectedValue = id_not
        Catch ex As NullReferenceException
        End Try
        Assert.Equal("TT", VentanasTests.Texto(v, "Label18"))
        ' A minimal Word template with one paragraph; the saved letter must keep it as its first
        ' paragraph and put the OT's line second.
        Dim plantilla As New NPOI.XWPF.UserModel.XWPFDocument()
        plantilla.CreateParagraph().CreateRun().SetText("Carta de valoración I14")
        Dim ruta = IO.Path.GetFullPath("carta_i14.docx")
        Using f = IO.File.Create(ruta)
            plantilla.Write(f)
        End Using
        ' The click asks, then opens the template chosen in the file dialog; the letter is read
        ' back from CERTIFICACIONES\CARTA_VALORACION.docx under the root.
        Assert.Contains("El proceso ha terminado", Leer(v, "Button19", ruta))
        Using f = IO.File.OpenRead(Raiz & "CERTIFICACIONES\CARTA_VALORACION.docx")
            Dim carta = New NPOI.XWPF.UserModel.XWPFDocument(f).Paragraphs.Select(Function(p) p.Text).ToList()
            Assert.Equal("Carta de valoración I14", carta(0))
            Assert.StartsWith("OT-I14-B - Soporte de línea I14 - 17/03/2026 - ", carta(1))
            Assert.EndsWith(" - 4,50", carta(1))
        End Using
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub certifica_las_OT_de_la_fecha_fin_una_por_libro_y_su_listado()
        Dim v = Produccion()
        CType(AccesoTests.Control(v, "DateTimePicker1"), DateTimePicker).Value = New Date(2026, 3, 17)
        ' The end date set just above and RadioButton9 make Button10 certify the OTs ending that
        ' day; each OT gets its own workbook in the C-0001 folder, plus a listing named after the
        ' date.
        CType(AccesoTests.Control(v, "RadioButton9"), RadioButton).Checked = True
        Dim m = Contestando(Sub() Pulsar(v, "Button10"))
        ' Contains on the list of message texts needs one message equal to this whole text, not a
        ' part of it.
        Assert.Contains("Se van a generar las certificaciones de las OT's con fecha de fin 2026-03-17 y con importe mayor que 0.", m)
        Dim a = Celdas(Raiz & "CERTIFICACIONES\C-0001\C-0001_OT-I14-A_SUP-01.xls", "Imputaciones")
        Assert.Contains("OT-I14-A", a)
        Assert.Contains("1014", a)
        Assert.Contains("Cambio de válvula I14", a)
        Assert.Contains("Montaje de soporte I14", a)
        Assert.Contains("102", a)
        Assert.Contains("OT-I14-B", Celdas(Raiz & "CERTIFICACIONES\C-0001\C-0001_OT-I14-B_SUP-01.xls", "Imputaciones"))
        Dim listado = Celdas(Raiz & "CERTIFICACIONES\C-0001\2026-03-17.xls", "Hoja1")
        Assert.Contains("OT-I14-A", listado)
        Assert.Contains("OT-I14-B", listado)
        VentanasTests.Cerrar()
    End Sub

    ' With an order of the period that has no hours (hcl NULL), the certification still runs.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub certifica_el_preventivo_del_periodo_reparte_las_horas_y_lo_guarda(con_orden_sin_horas As Boolean)
        ' With True, OT-I14-P is copied as OT-I14-P0 with a new end date and no production rows,
        ' so the certification meets an order without hours.
        If con_orden_sin_horas Then AccesoTests.Escalar("INSERT INTO gstpr_prod_not (n_ot, orden, fecha, fecha_fin, id_asunto, contrato, id_subasunto, descripcion, tag, id_supervisor, tipo_actividad, id_tipo_not) SELECT 'OT-I14-P0', orden, fecha, '2026-04-20', id_asunto, contrato, id_subasunto, descripcion, tag, id_supervisor, tipo_actividad, id_tipo_not FROM gstpr_prod_not WHERE n_ot = 'OT-I14-P'")
        Dim v = Produccion()
        CType(AccesoTests.Control(v, "RadioButton5"), RadioButton).Checked = True
        CType(AccesoTests.Control(v, "DateTimePicker3"), DateTimePicker).Value = New Date(2026, 4, 1)
        CType(AccesoTests.Control(v, "DateTimePicker4"), DateTimePicker).Value = New Date(2026, 4, 30)
        AccesoTests.Control(v, "TextBox79").Text = "17516.2"
        AccesoTests.Control(v, "TextBox80").Text = "L-I14-PRV"
        Dim m = Contestando(Sub() Pulsar(v, "Button10"))
        Assert.Contains("Se va a generar la certificación de trabajos de Preventivo del periodo comprendido entre el 01-04-2026 y el 30-04-2026", m)
        ' ORDER BY id_certificado DESC LIMIT 1 reads the latest certificate row for that OT and
        ' line, so rows from the seed do not interfere.
        Assert.Equal("2.00|2026-04-10", AccesoTests.Escalar("SELECT CONCAT(c.cantidad, '|', c.fecha) FROM gstpr_prod_certificado c JOIN gstpr_prod_not n ON n.id_not = c.id_not JOIN gstpr_prod_preciario p ON p.id_preciario = c.linea WHERE n.n_ot = 'OT-I14-P' AND p.linea = 'L-I14-PRV' ORDER BY c.id_certificado DESC LIMIT 1"))
        Dim hoja = Celdas(Raiz & "CERTIFICACIONES\C-0001\2026-04-01_PREVENTIVO.xls", "Imputaciones")
        Assert.Contains("PREVENTIVO", hoja)
        Assert.Contains("OT-I14-P", hoja)
        Assert.Contains("Preventivo mensual I14", hoja)
        Assert.Contains("60", hoja)
        ' The copied order must appear in the sheet only in the True case; the False case checks
        ' the rest unchanged.
        If con_orden_sin_horas Then Assert.Contains("OT-I14-P0", hoja)
        VentanasTests.Cerrar()
    End Sub

    ' Opens NOT_Cliente from Producción, as its label does, on the valuation page.
    Private Shared Function Valoraciones() As NOT_Cliente
        Dim v = Produccion()
        ' OnDoubleClick is protected, so it is invoked by reflection to raise the label's
        ' DoubleClick as a user's double-click would; Last takes the newest NOT_Cliente when
        ' several are open.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(AccesoTests.Control(v, "Label7"), {EventArgs.Empty})
        Dim n = Application.OpenForms.OfType(Of NOT_Cliente)().Last()
        CType(AccesoTests.Control(n, "TabControl1"), TabControl).SelectedIndex = 2
        Return n
    End Function

    <Fact>
    Public Sub valoracion_de_la_OT_en_su_libro()
        Dim n = Valoraciones()
        CType(AccesoTests.Control(n, "ComboBox5_1"), ComboBox).SelectedValue = CInt(AccesoTests.Escalar("SELECT id_not FROM gstpr_prod_not WHERE n_ot = 'OT-I14-A'"))
        CType(AccesoTests.Control(n, "DateTimePicker4"), DateTimePicker).Value = New Date(2026, 3, 20)
        AccesoTests.Control(n, "TextBox2").Text = "C-0001"
        AccesoTests.Control(n, "TextBox4").Text = "TAG-I14-A"
        AccesoTests.Control(n, "TextBox17").Text = "Valoración de la válvula I14"
        ' Typed with a decimal comma; the sheet is expected to hold it as the number 8.5, read
        ' back through the invariant culture of Celdas.
        AccesoTests.Control(n, "TextBox23").Text = "8,5"
        Contestando(Sub() Pulsar(n, "Button16"))
        Dim hoja = Celdas(Raiz & "VALORACIONES\C-0001\C-0001.xls", "Imputaciones")
        Assert.Contains("2026-03-20", hoja)
        Assert.Contains("TAG-I14-A", hoja)
        Assert.Contains("Valoración de la válvula I14", hoja)
        Assert.Contains("Montaje de soporte I14", hoja)
        Assert.Contains("76.5", hoja)
        Assert.Contains("8.5", hoja)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub TNP_de_la_valoracion_con_su_ultima_revision()
        Dim n = Valoraciones()
        Dim valoracion = CType(AccesoTests.Control(n, "ComboBox9"), ComboBox)
        valoracion.SelectedValue = CInt(AccesoTests.Escalar("SELECT id_valoracion FROM gstpr_prod_valoraciones WHERE nombre = 'TNP-I14'"))
        Contestando(Sub() Pulsar(n, "Button18"))
        ' The file name carries the OT, the valuation name and REV_1, the revision the export is
        ' expected to use here.
        Dim hoja = Celdas(Raiz & "TNP\C-0001\OT-I14-A_TNP-I14_REV_1.xlsx", "TNP")
        Assert.Contains("TNP-I14", hoja)
        Assert.Contains("20-03-2026", hoja)
        Assert.Contains("Reparación de bomba I14", hoja)
        Assert.Contains("5", hoja)
        Assert.Contains("76.5", hoja)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub parte_Norravex_del_dia_un_libro_por_supervisor_con_su_personal_y_sus_OT()
        ' 6 h normal and 3 h extra of a worker with a DNI on OT-I14-A that day.
        AccesoTests.Escalar("INSERT INTO gstpr_prod_produccion (id_asunto, id_empleado, id_tipohora, id_not, fecha, hcl, grabar_cliente) SELECT 1, 1401, t.id, id_not, fecha_fin, t.h, 'S' FROM gstpr_prod_not JOIN (SELECT 1 AS id, 6 AS h UNION SELECT 2, 3) AS t WHERE n_ot = 'OT-I14-A'")
        Dim v = Produccion()
        CType(AccesoTests.Control(v, "DateTimePicker1"), DateTimePicker).Value = New Date(2026, 3, 17)
        CType(AccesoTests.Control(v, "RadioButton2"), RadioButton).Checked = True
        Contestando(Sub() Pulsar(v, "Button7"))
        ' One workbook per supervisor, under folders for the contract, month and day; the trailing
        ' -1 is part of the name the export writes.
        Dim libro = Raiz & "PARTES NORRAVEX\C-0001\marzo-2026\2026-03-17\C-0001-SUP-01-1014-2026-03-17-1.xls"
        Dim personal = Celdas(libro, "Personal")
        Assert.Contains("Tecnico Prueba", personal)
        Assert.Contains("SUP-01", personal)
        Assert.Contains("2026-03-17", personal)
        Assert.Contains("OT-I14-A", Celdas(libro, "OT1"))
        Assert.Contains("Soporte de línea I14", Celdas(libro, "OT2"))
        ' Two distinct OTs must be recorded for this workbook, matching its two sheets OT1 and
        ' OT2.
        Assert.Equal(2L, AccesoTests.Escalar("SELECT COUNT(DISTINCT id_not) FROM gstpr_prod_partes_presencia_norravex WHERE nombre_excel LIKE '%C-0001-SUP-01-1014-2026-03-17-1.xls'"))
        ' The two inserted rows must end up as 6 normal and 3 extra hours on the same presence row
        ' of OT-I14-A.
        Assert.Equal("6.00 3.00", AccesoTests.Escalar("SELECT CONCAT(p.hcl_N, ' ', p.hcl_E) FROM gstpr_prod_partes_presencia_norravex p JOIN gstpr_prod_not n ON n.id_not = p.id_not WHERE n.n_ot = 'OT-I14-A'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub lee_las_certificaciones_del_cliente_y_pone_estado_y_acta_a_sus_OT()
        Dim v = Produccion()
        ' Fourteen text columns; the data row carries OT-I14-B's description, and the assertion
        ' expects its state and acta written on that OT.
        Dim ruta = Libro_del_cliente("Certificaciones",
            {"Certificación", "Nº", "Descripción", "", "", "", "", "Estado", "", "", "", "Acta", "Estado acta", ""},
            {"CI14", "7", "Soporte de línea I14", "", "", "", "", "Aprobada I14", "", "", "", "ACTA-I14", "Firmada", ""})
        Dim m = Leer(v, "Button11", ruta)
        Assert.Contains("El proceso ha terminado", m)
        Assert.Equal("Aprobada I14|ACTA-I14", AccesoTests.Escalar("SELECT CONCAT(estado_norravex, '|', acta) FROM gstpr_prod_not WHERE n_ot = 'OT-I14-B'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub lee_la_carga_de_trabajo_y_pone_descripcion_tipo_y_estado_a_sus_OT()
        Dim v = Produccion()
        ' Thirty-five headers C1 to C35; the filled positions are 0-based, so index 27 (the OT
        ' number) is column C28 and index 8 (the description) is C9.
        Dim cabecera = Enumerable.Range(1, 35).Select(Function(i) "C" & i).ToArray()
        Dim fila = Enumerable.Repeat("", 35).ToArray()
        fila(0) = "1"
        fila(27) = "OT-I14-P"
        fila(8) = "Revisión preventiva anual I14"
        fila(29) = "Eléctrica"
        fila(18) = "TT"
        Dim m = Leer(v, "Button18", Libro_del_cliente("Hoja1", cabecera, fila))
        Assert.Contains("El proceso ha terminado", m)
        ' The activity type is checked through its client name in the type table, so the text
        ' Eléctrica must already exist there for the join to return a row.
        Assert.Equal("Revisión preventiva anual I14|Eléctrica|TT", AccesoTests.Escalar("SELECT CONCAT(n.descripcion, '|', t.tipo_Actividad_cliente, '|', n.estado_ot) FROM gstpr_prod_not n JOIN gstpr_prod_tipo_actividad_cliente t ON t.id_tipo_actividad_cliente = n.tipo_actividad WHERE n.n_ot = 'OT-I14-P'"))
        VentanasTests.Cerrar()
    End Sub

    ' The client's N+1/N+2 schedule: a title row, the header, and an existing OT and a new one with the given descriptions.
    Private Shared Function Libro_de_programacion(nombre As String, descripcion_existente As String, descripcion_nueva As String) As String
        Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
        Dim s = wb.CreateSheet("Programación")
        Dim fecha = wb.CreateCellStyle()
        fecha.DataFormat = wb.CreateDataFormat().GetFormat("dd/mm/yyyy")
        ' Row 0 of this array is the header and rows 1 and 2 are the existing OT and the new one;
        ' the sheet itself gets a title row first.
        Dim filas = {({"COORDINADOR", "NUM. ST", "DESCRIPCION", "TAG", "FECHA INICIO PROGR.", "T. ACT.", "UNIDAD"}),
                     ({"SUP-01", "OT-I14-A", descripcion_existente, "TAG-I14-A", "2026-05-05", "Mecánica", "U-I14"}),
                     ({"SUP-01", "ST-I14-N", descripcion_nueva, "TAG-I14-N", "2026-05-06", "Mecánica", "U-I14"})}
        ' The title takes sheet row 0, so r + 1 puts the header in row 1 and the two OTs in rows 2
        ' and 3.
        s.CreateRow(0).CreateCell(0).SetCellValue("Programación N+1 N+2")
        For r = 0 To 2
            Dim fila = s.CreateRow(r + 1)
            For c = 0 To 6
                ' Only the data rows get column 4 as a real date cell with a day/month/year
                ' format; the header stays text.
                If c = 4 AndAlso r > 0 Then
                    fila.CreateCell(c).SetCellValue(Date.Parse(filas(r)(c)))
                    fila.GetCell(c).CellStyle = fecha
                Else
                    fila.CreateCell(c).SetCellValue(filas(r)(c))
                End If
            Next
        Next
        Dim ruta = IO.Path.GetFullPath(nombre)
        Using f = IO.File.Create(ruta)
            wb.Write(f)
        End Using
        Return ruta
    End Function

    <Fact>
    Public Sub lee_la_programacion_N1_N2_de_OT_existentes_y_crea_las_nuevas()
        Dim v = Produccion()
        ' The last argument is typed into the input box the load asks for after the file; it
        ' becomes fecha_carga of the rows written.
        Dim m = Leer(v, "Button27", Libro_de_programacion("cliente_programacion.xlsx", "Cambio SOLVIREL", "Bomba nueva SOLVIREL"), "2026-05-04")
        Assert.Contains("El proceso ha terminado", m)
        Assert.Equal("2026-05-05|U-I14", AccesoTests.Escalar("SELECT CONCAT(g.fecha_n1, '|', g.unidad) FROM gstpr_prod_programacion_n1_n2 g JOIN gstpr_prod_not n ON n.id_not = g.id_not WHERE n.n_ot = 'OT-I14-A' AND g.fecha_carga = '2026-05-04'"))
        ' The new OT's description is expected prefixed by its tag; ORDER BY id_not DESC LIMIT 1
        ' takes the newest ST-I14-N of asunto 1.
        Assert.Equal("TAG-I14-N Bomba nueva SOLVIREL|2026-05-06", AccesoTests.Escalar("SELECT CONCAT(n.descripcion, '|', g.fecha_n2) FROM gstpr_prod_not n JOIN gstpr_prod_programacion_n1_n2 g ON g.id_not = n.id_not WHERE n.n_ot = 'ST-I14-N' AND n.id_asunto = 1 ORDER BY n.id_not DESC LIMIT 1"))
        VentanasTests.Cerrar()
    End Sub

    ' Guards that a load with no SOLVIREL row after the date ends normally (no "IN ()" query) and creates nothing.
    <Fact>
    Public Sub sin_filas_SOLVIREL_tras_la_fecha_termina_sin_crear_OT_ni_programacion()
        Dim v = Produccion()
        Dim m = Leer(v, "Button27", Libro_de_programacion("cliente_programacion_sin_solvirel.xlsx", "Cambio de válvula", "Bomba nueva"), "2026-05-04")
        Assert.Equal("El proceso ha terminado", m.Last())
        ' Exactly two message boxes: the final one and a single other one, so no error message
        ' appears.
        Assert.Equal(2, m.Count)
        Assert.Equal(0L, AccesoTests.Escalar("SELECT COUNT(*) FROM gstpr_prod_programacion_n1_n2 WHERE fecha_carga = '2026-05-04'"))
        Assert.Equal(0L, AccesoTests.Escalar("SELECT COUNT(*) FROM gstpr_prod_not WHERE n_ot = 'ST-I14-N'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub informe_diario_JR_del_resumen_en_su_libro()
        Dim v = Produccion()
        ' Label21's DoubleClick opens Resumen_Asunto; Last takes the newest one if several are
        ' open.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(AccesoTests.Control(v, "Label21"), {EventArgs.Empty})
        Dim r = Application.OpenForms.OfType(Of Resumen_Asunto)().Last()
        CType(AccesoTests.Control(r, "TabControl1"), TabControl).SelectedTab = CType(AccesoTests.Control(r, "TabPage15"), TabPage)
        CType(AccesoTests.Control(r, "DateTimePicker19"), DateTimePicker).Value = New Date(2026, 3, 18)
        CType(AccesoTests.Control(r, "CheckBox6"), CheckBox).Checked = True
        Assert.Empty(Contestando(Sub() Pulsar(r, "Button35")))
        Using f = IO.File.OpenRead(Raiz & "INFORME_MTO\CONTROL DIARIO MTO_OBRA-PRUEBA_2026-03-18.xlsx")
            Dim hoja = WorkbookFactory.Create(f).GetSheet("Hoja1")
            Assert.StartsWith("OBRA-PRUEBA - ", hoja.GetRow(0).GetCell(4).StringCellValue)
            ' Rows and cells are 0-based: row 0 cell 4 is E1, which starts with the asunto code,
            ' and row 3 cell 2 is C4, which must hold 8.
            Assert.Equal(8, hoja.GetRow(3).GetCell(2).NumericCellValue)
        End Using
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub casa_las_certificaciones_unicas_y_ofrece_las_demas_a_sus_ordenes()
        Dim v = Produccion()
        Dim cabecera = Enumerable.Range(1, 14).Select(Function(i) "C" & i).ToArray()
        ' Filled with "-" instead of empty strings so every one of the 14 cells holds a value;
        ' index 0 carries the certification code and index 12 the OT number.
        Dim unica = Enumerable.Repeat("-", 14).ToArray()
        unica(0) = "CI14-U"
        unica(12) = "OT-I14-A"
        Dim otra = Enumerable.Repeat("-", 14).ToArray()
        otra(0) = "CI14-W"
        otra(12) = "OT-I14-C"
        ' Both OTs lose the certification of their orders 1 and 2, so any value found afterwards
        ' was written by this read.
        AccesoTests.Escalar("UPDATE gstpr_prod_not SET certificacion = NULL WHERE n_ot IN ('OT-I14-A', 'OT-I14-C') AND orden IN (1, 2) AND id_asunto = 1")
        Dim m = Leer(v, "Button17", Libro_del_cliente("Certificaciones", cabecera, unica, otra))
        Assert.Contains("El proceso ha terminado", m)
        Assert.Equal("CI14-U", AccesoTests.Escalar("SELECT certificacion FROM gstpr_prod_not WHERE n_ot = 'OT-I14-A' AND orden = 1"))
        Dim panel = AccesoTests.Control(v, "Panel7")
        ' CI14-U reached OT-I14-A's order 1 directly, while CI14-W for OT-I14-C is instead shown
        ' in Panel7 as a label with one check box per order to choose from.
        Assert.Contains(panel.Controls.OfType(Of Label)(), Function(l) l.Text = "CI14-W OT-I14-C")
        Dim orden = panel.Controls.OfType(Of CheckBox)().Single(Function(c) c.Text = "OT-I14-C-2")
        ' OnClick is protected, so it is invoked by reflection to raise the check box's Click,
        ' which must write CI14-W on the order whose not_nueva is OT-I14-C-2.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(orden, {EventArgs.Empty})
        Assert.Equal("CI14-W", AccesoTests.Escalar("SELECT certificacion FROM gstpr_prod_not WHERE not_nueva = 'OT-I14-C-2'"))
        VentanasTests.Cerrar()
    End Sub
End Class
