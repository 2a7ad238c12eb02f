' Runs the daily work-order report screen of the Resumen_Asunto form. Three mutually exclusive
' filter toggles and a refresh button reload the attendance grid, and a mode toggle chooses
' between printing one work order and printing every order that ends on the picked day.
' generar_informediarioOT fills an HTML template, saves it under a contract/month/day folder and
' has Word turn it into .doc and PDF files with a logo. The shared flags fijar_filtro_ot,
' fijar_filtro_partes_presencia, fijar_filtro_partes_presencia_null and
' imprimir_informes_tipo_tarragona hold 0 or 1 and are read across clicks. Other handlers load a
' day's hour summary, list production lines of a chosen order, forward clicks to Form_Produccion
' and open Rendimientos with this form's session values.
Imports System.IO
Imports Microsoft.Office.Interop.Word

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Permission list handed on to Rendimientos when Button51 opens it.
    ''' </summary>
    Public _permisos As ArrayList
    'Variables globales

    Private Sub Button54_Click(sender As Object, e As EventArgs) Handles Button54.Click
        ' Turning this filter on clears the other two flags and resets their buttons, so at most
        ' one of the three filters is on after any of these clicks; turning it off leaves the
        ' others as they are. The grid reloads either way, with mode 0 and the value selected in
        ' ComboBox12.
        If fijar_filtro_ot = 0 Then
            'Cambiamos el color del boton
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_filtro_ot = 1
            Button64.BackColor = SystemColors.Control
            Button64.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia = 0
            Button74.BackColor = SystemColors.Control
            Button74.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia_null = 0
        ElseIf fijar_filtro_ot = 1 Then
            'Cambiamos el color del boton
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_filtro_ot = 0
        End If
        'recuperar grid partes presencia
        recuperar_partes_presencia(1, 0, ComboBox12.SelectedValue)
    End Sub
    ''' <summary>
    ''' Same toggle scheme as Button54, but it reloads with mode 1 and takes the value from
    ''' ComboBox19.
    ''' </summary>
    Private Sub Button64_Click(sender As Object, e As EventArgs) Handles Button64.Click
        If fijar_filtro_partes_presencia = 0 Then
            'Cambiamos el color del boton
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia = 1
            Button54.BackColor = SystemColors.Control
            Button54.ForeColor = SystemColors.ControlText
            fijar_filtro_ot = 0
            Button74.BackColor = SystemColors.Control
            Button74.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia_null = 0
        ElseIf fijar_filtro_partes_presencia = 1 Then
            'Cambiamos el color del boton
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia = 0
        End If
        'recuperar grid partes presencia
        recuperar_partes_presencia(1, 1, ComboBox19.SelectedValue)
    End Sub
    ''' <summary>
    ''' Third of the exclusive filter toggles; it reloads with mode 2 from ComboBox19.
    ''' </summary>
    Private Sub Button74_Click(sender As Object, e As EventArgs) Handles Button74.Click
        If fijar_filtro_partes_presencia_null = 0 Then
            'Cambiamos el color del boton
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia_null = 1
            Button64.BackColor = SystemColors.Control
            Button64.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia = 0
            Button54.BackColor = SystemColors.Control
            Button54.ForeColor = SystemColors.ControlText
            fijar_filtro_ot = 0
        ElseIf fijar_filtro_partes_presencia_null = 1 Then
            'Cambiamos el color del boton
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_filtro_partes_presencia_null = 0
        End If
        'recuperar grid partes presencia
        recuperar_partes_presencia(1, 2, ComboBox19.SelectedValue)
    End Sub
    ''' <summary>
    ''' Only reloads, with mode 3, and changes no filter flag.
    ''' </summary>
    Private Sub Button75_Click(sender As Object, e As EventArgs) Handles Button75.Click
        'recuperamos grid parte presencia
        recuperar_partes_presencia(1, 3, ComboBox19.SelectedValue)
    End Sub

    Private Sub Button66_Click(sender As Object, e As EventArgs) Handles Button66.Click
        ' Runs Form_Produccion's own Button17 handler as if it were clicked, so the behaviour
        ' lives in that form.
        Form_Produccion.Button17.PerformClick()
    End Sub

    Private Sub Button76_Click(sender As Object, e As EventArgs) Handles Button76.Click
        ' Forwards to Form_Produccion's Button11 handler in the same way.
        Form_Produccion.Button11.PerformClick()
    End Sub

    Private Sub imprimir_informes(sender As Button, e As EventArgs) Handles Button77.Click
        ' The caption names the mode that is now active: flag 1 prints one OT and flag 0 prints
        ' every OT whose end date is the picked day. Any other flag value matches neither branch
        ' and leaves the button unchanged.
        If imprimir_informes_tipo_tarragona = 0 Then
            sender.Text = "Imprimir Por OT"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            imprimir_informes_tipo_tarragona = 1
        ElseIf imprimir_informes_tipo_tarragona = 1 Then
            sender.Text = "Imprimir Por Fecha Fin"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            imprimir_informes_tipo_tarragona = 0
        End If
    End Sub

    Private Sub Button78_Click(sender As Object, e As EventArgs) Handles Button78.Click
        Dim n_ot As Integer = ComboBox12.SelectedValue
        ' The picker date goes to the end-date query as yyyy-MM-dd text.
        Dim fi As String = DateTimePicker24.Value.ToString("yyyy-MM-dd")
        Dim c As New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente)
        If imprimir_informes_tipo_tarragona = 0 Then
            'recuperamos datos de informe diario
            InformeDiarioNotfechafin = c.GetDatosInformeOT_fechafin(fi)
            ' Each returned row's id_not produces its own .doc and .pdf pair.
            For Each row In InformeDiarioNotfechafin.Rows
                Call generar_informediarioOT(row("id_not"))
            Next
            Dim shell As Object
            ' A WScript.Shell Popup with a wait of 1 closes itself after one second if nobody
            ' answers it.
            shell = CreateObject("WScript.Shell")
            shell.Popup("Informes dia " & fi & " generados en word y en pdf", 1, "Informe Emitido")
        ElseIf imprimir_informes_tipo_tarragona = 1 Then
            ' Single-report mode uses the OT selected in ComboBox12 and ignores the date.
            Call generar_informediarioOT(n_ot)
            Dim shell As Object
            shell = CreateObject("WScript.Shell")
            shell.Popup("Informe generado en word y en pdf", 1, "Informe Emitido")
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing, so callers use it only for the files it writes. Word must be installed,
    ''' because it is driven through Office interop.
    ''' </summary>
    Function generar_informediarioOT(ByVal id_not As Integer)
        Dim c As New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente)
        InformeDiarioNot = c.GetDatosInformeOT(id_not)
        'generamos los datos que necesitamos para despues sustituir en la pantilla del informe
        'parte superior
        Dim mes As String
        Dim fecha_guion As String
        Dim n_ot As String
        Dim contrato As String
        Dim fecha As String
        Dim tag As String
        Dim descripcion As String
        Dim descripcion_trabajos As String
        Dim documentos As String

        ' Every row overwrites the same variables, so the last row's values fill the report. With
        ' no rows they stay Nothing, and building the paths below with contrato.Replace then
        ' throws.
        For Each row As DataRow In InformeDiarioNot.Rows
            n_ot = row("n_ot")
            contrato = row("contrato")
            tag = row("tag")
            ' A missing end date falls back to today's date, which then also picks the month and
            ' day folders.
            If IsDBNull(row("fecha_fin")) Then
                fecha = Now.ToShortDateString()
            Else
                fecha = DateTime.Parse(row("fecha_fin")).ToShortDateString()
            End If
            If IsDBNull(row("descripcion")) Then
                descripcion = ""
            Else
                descripcion = row("descripcion")
            End If
            If IsDBNull(row("descripcion_trabajos")) Then
                descripcion_trabajos = ""
            Else
                descripcion_trabajos = row("descripcion_trabajos")
            End If
            documentos = "No aplica."
            'Mes
            mes = MonthName(Split(fecha, "/")(1)) & "-" & Split(fecha, "/")(2)
            mes = mes.Replace("/", "-")

            'Fecha
            fecha_guion = fecha.Replace("/", "-")

        Next
        'Creamos los directorios para guardar el archivo
        'obtenemos el contenido de la plantilla html del informe
        Dim html As String = My.Resources.informe_tarragona.Trim
        'aqui sustituimos el contenido del informe
        html = html.Replace("{{not}}", n_ot)
        html = html.Replace("{{contrato}}", contrato)
        html = html.Replace("{{fecha}}", fecha)
        html = html.Replace("{{tag}}", tag)
        html = html.Replace("{{descripcion}}", descripcion)
        ' Line breaks in the work description become HTML breaks so that Word keeps them.
        html = html.Replace("{{descripcion trabajos}}", descripcion_trabajos.Replace(vbCrLf, "<br />"))
        html = html.Replace("{{documentos}}", documentos)
        'creamos la ruta si no existe
        If Not Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO") Then
            Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO")
        End If
        If Not Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_")) Then
            Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_"))
        End If
        If Not Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes) Then
            Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes)
        End If
        If Not Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes & "\" & fecha_guion) Then
            Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes & "\" & fecha_guion)
        End If

        ' All four paths must share the folder contrato\mes\fecha_guion and the base name
        ' SOLVIREL_INFORME_NOT_<n_ot>_<tag>, because the delete steps below rely on that match.
        Dim ruta_word As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes & "\" & fecha_guion & "\SOLVIREL_INFORME_NOT_" & n_ot.Replace("/", "_") & "_" & tag.Replace("/", "_") & ".doc"
        Dim ruta_html As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes & "\" & fecha_guion & "\SOLVIREL_INFORME_NOT_" & n_ot.Replace("/", "_") & "_" & tag.Replace("/", "_") & ".html"
        Dim ruta_pdf As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes & "\" & fecha_guion & "\SOLVIREL_INFORME_NOT_" & n_ot.Replace("/", "_") & "_" & tag.Replace("/", "_") & ".pdf"
        ' Supporting-files folder named after the saved document with the _archivos suffix. It is
        ' deleted right after the first SaveAs2, and Directory.Delete throws if it does not exist.
        Dim directorio_archivos As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORMES_MANTENIMIENTO\" & contrato.Replace("/", "_") & "\" & mes & "\" & fecha_guion & "\SOLVIREL_INFORME_NOT_" & n_ot.Replace("/", "_") & "_" & tag.Replace("/", "_") & "_archivos"

        'guardamos el archivo html en una ruta
        File.WriteAllText(ruta_html, html)

        'abrimos el archivo html en word, lo guardamos como word y como pdf

        'Creamos el documento en Word
        Dim WordAppAutomatic As Microsoft.Office.Interop.Word.Application = Nothing
        Dim WordDocumentsAutomatic As Microsoft.Office.Interop.Word.Documents = Nothing
        Dim WordDocumentAutomatic As Microsoft.Office.Interop.Word.Document = Nothing


        ' The Finally closes the document without saving and quits Word even when a step throws,
        ' so no hidden Word process is left running. Both saves and the export happen inside the
        ' Try, so nothing is discarded by that close.
        Try
        WordAppAutomatic = New Microsoft.Office.Interop.Word.Application
        WordDocumentsAutomatic = WordAppAutomatic.Documents
        ' Passing False as the third argument turns off the conversion prompt, so opening the HTML
        ' needs no answer from the user.
        WordDocumentAutomatic = WordDocumentsAutomatic.Open(ruta_html, , False)
        ' The first save writes ruta_word before the HTML source and its folder are removed. The
        ' document stays open in Word and is edited further.
        WordDocumentAutomatic.SaveAs2(ruta_word)
        Directory.Delete(directorio_archivos, True)
        'eliminamos archivo html nuevo
        File.Delete(ruta_html)

        'insertamos logo
        My.Resources.Solvirel_solo.Save(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Solvirel-solo.png", Imaging.ImageFormat.Png)
        ' The logo is first written from resources to the user's Documents folder, because
        ' AddPicture takes a file path. False/True embed the image instead of linking it, and it
        ' is placed at 0,0 with a size of 100 by 50 points in the first section's primary header.
        WordDocumentAutomatic.Sections(1).Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Shapes.AddPicture(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Solvirel-solo.png", False, True, 0, 0, 100, 50)

        ' Word page measurements are in points.
        WordDocumentAutomatic.Sections(1).PageSetup.LeftMargin = 60

        'guardamos el documento con el sello de la imagen
        WordDocumentAutomatic.SaveAs2(ruta_word)

        ' The PDF is exported after the second save, so it includes the logo and the margin.
        WordDocumentAutomatic.ExportAsFixedFormat(ruta_pdf, WdExportFormat.wdExportFormatPDF)

        Finally
            If WordDocumentAutomatic IsNot Nothing Then WordDocumentAutomatic.Close(WdSaveOptions.wdDoNotSaveChanges)
            If WordAppAutomatic IsNot Nothing Then WordAppAutomatic.Quit(WdSaveOptions.wdDoNotSaveChanges)
        End Try
        Return Nothing
    End Function

    Private Sub Button68_Click(sender As Object, e As EventArgs) Handles Button68.Click
        ' The summary is keyed by the picker date as yyyy-MM-dd.
        Dim fecha As String = DateTimePicker24.Value.ToString("yyyy-MM-dd")
        'llamamos a nuestra clase para recuperar produccion
        Dim c As New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente)
        ResumenHorasDia = c.GetResumenHorasDia(fecha)
        Formulario_Acceso.Vaciar_columnas(DataGridView22)
        Dim dataGridViewSource As New BindingSource()
        dataGridViewSource.DataSource = ResumenHorasDia
        DataGridView22.DataSource = dataGridViewSource
        'Ordenamos las columnas
        DataGridView22.Columns("fecha").Visible = True
        DataGridView22.Columns("n_ot").Visible = True
        DataGridView22.Columns("Tipo_actividad").Visible = True
        DataGridView22.Columns("supervisor").Visible = True
        DataGridView22.Columns("empleado").Visible = True
        DataGridView22.Columns("tipo_hora").Visible = True
        DataGridView22.Columns("horas").Visible = True
        DataGridView22.Columns("grabar").Visible = True
        DataGridView22.Columns("descripcion").Visible = True

        DataGridView22.Columns("supervisor").Width = 70
        DataGridView22.Columns("n_ot").Width = 70
        DataGridView22.Columns("Tipo_actividad").Width = 70
        DataGridView22.Columns("supervisor").Width = 70
        DataGridView22.Columns("empleado").Width = 200
        DataGridView22.Columns("tipo_hora").Width = 50
        DataGridView22.Columns("horas").Width = 50
        DataGridView22.Columns("horas").Width = 50
        DataGridView22.Columns("descripcion").Width = 300

        ' Hides the blank new-row line, so the grid shows only the returned rows.
        DataGridView22.AllowUserToAddRows = False
    End Sub

    'Click sobre el datagrid para recuperar los datos y cargarlos en el form produccion
    Private Sub DataGridView23_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView23.CellContentDoubleClick
        ' The first cell of the double-clicked row is taken as the OT number and pushed into
        ' Form_Produccion's selector.
        Dim n_ot As Integer = DataGridView23.Rows(e.RowIndex).Cells(0).Value
        Form_Produccion.ComboBox5.SelectedValue = n_ot
    End Sub
    'Abrimos el form con los rendimientos
    Private Sub Button51_Click_1(sender As Object, e As EventArgs) Handles Button51.Click

        'Pasamos las variables globales
        Rendimientos._auth_id = _auth_id
        Rendimientos._permisos = _permisos
        Rendimientos.id_asunto_ = id_asunto_
        Rendimientos.id_cliente_ = id_cliente
        Rendimientos.id_ObraGenerica = Form_Produccion.id_obra_generica

        ' Show comes after the assignments, so the copied values are already in place when
        ' Rendimientos loads. The obra id is read from Form_Produccion rather than from this form.
        Rendimientos.Show()
    End Sub

    Private Sub cb_mot_not_nueva_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_mot_not_nueva.SelectedIndexChanged
        Dim dt As New DataTable
        Dim field As ComboBox = DirectCast(sender, ComboBox)
        Dim n_ot As Integer = field.SelectedValue
        ' The OT number goes into a MySQL user variable with SET, so the text holds two
        ' statements. The SELECT reads @n_ot twice and returns the production lines of that OT
        ' whose fecha_elimina is null.
        Dim querySel As String = "SET @n_ot:= " & n_ot & ";
        SELECT p.id_produccion, p.fecha, a.asunto, n.not_nueva, s.nombre_subasunto, e.nombre_completo, t.tipo_hora, p.hr, p.hcl, p.id_codigo_improductivo, j.nombre_completo as jefe_equipo, p.id_asunto, p.id_not, p.id_subasunto, p.id_empleado, p.id_tipohora, p.id_jefeequipo
        FROM gstpr_prod_produccion as p 
        LEFT JOIN gstpr_prod_not as n on n.id_not=n.id_not and n.id_not = @n_ot
        LEFT JOIN asuntos as a on a.id_asunto=p.id_asunto
        LEFT JOIN subasuntos as s on s.id_subasunto=p.id_subasunto
        LEFT JOIN empleados as j on j.cod_empleado=p.id_jefeequipo
        LEFT JOIN gstpr_prod_tipo_hora as t on t.id_tipo_hora=p.id_tipohora
        LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
        WHERE p.fecha_elimina IS NULL AND p.id_not = @n_ot
        "
        dt = consulta_datatable(querySel)
        Dim dataGridViewSource As New BindingSource()
        dataGridViewSource.DataSource = dt
        dtg_lineas_modificar.DataSource = dataGridViewSource

        ' The id columns stay in the bound table and are only hidden from view, while the joined
        ' name columns stay visible.
        dtg_lineas_modificar.Columns("id_asunto").Visible = False
        dtg_lineas_modificar.Columns("id_not").Visible = False
        dtg_lineas_modificar.Columns("id_subasunto").Visible = False
        dtg_lineas_modificar.Columns("id_empleado").Visible = False
        dtg_lineas_modificar.Columns("id_tipohora").Visible = False
        dtg_lineas_modificar.Columns("id_jefeequipo").Visible = False

        ' Columns size to fit every cell, header included.
        dtg_lineas_modificar.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub

    Private Sub seleccionar_boton(ByVal sender As Button, ByVal e As Object) Handles bt_mot_jefe_equipo.Click, bt_mot_subasunto.Click, bt_mot_supervisor.Click
        ' Mono raises a button's Click with plain EventArgs, not MouseEventArgs: that click is the left button's.
        If Not TypeOf e Is System.Windows.Forms.MouseEventArgs OrElse e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The back colour doubles as the on/off state, and Tag mirrors it as 1 or 0.
            If sender.BackColor = Color.PaleGreen Then
                'Cambiamos el color del boton
                sender.BackColor = SystemColors.Control
                sender.Tag = 0
            Else
                sender.BackColor = Color.PaleGreen
                sender.Tag = 1
            End If
        Else
            ' Any mouse button other than the left one only shows a placeholder message and leaves
            ' the state unchanged.
            MsgBox("añadir caracteristica")
        End If

    End Sub

End Class
