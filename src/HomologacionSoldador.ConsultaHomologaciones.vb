Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports AxAcroPDFLib
Imports Renci.SshNet
Imports DataGridViewAutoFilter

Partial Public Class HomologacionSoldador
    Inherits System.Windows.Forms.Form

    Private Sub DtgSoldadores_todos()
        ' Walks the controls backwards so that removing one does not shift the index of those
        ' still to be visited; the handler is detached before Dispose so the old grid cannot call
        ' configurar_dtg again.
        For c As Integer = SplitContainer8.Panel1.Controls.Count - 1 To 0 Step -1
            Dim ctrl As Control = SplitContainer8.Panel1.Controls(c)
            If TypeOf ctrl Is DataGridView Then
                Dim dtg_borrar As DataGridView = CType(ctrl, DataGridView)
                RemoveHandler dtg_borrar.DataBindingComplete, AddressOf configurar_dtg
                SplitContainer8.Panel1.Controls.Remove(ctrl)
                ctrl.Dispose()
            End If
        Next

        ' Passing -1 as the employee id asks GetEmpleados2Todos for the full list; the date is
        ' formatted as yyyy-MM-dd so the query receives a fixed, culture-independent text.
        Dim consulta_empresas As New ConsultasHomologacionSoldador(Me.id_asunto_, Me._auth_id, Me.id_cliente_)
        Dim date_ As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        TodosEmpleados3 = consulta_empresas.GetEmpleados2Todos(-1, date_)

        ''''' instanciar datagridview 
        Dim dtg_empleado2 As New DataGridView
        ' The column setup runs on DataBindingComplete, so it is attached before DataSource is set
        ' and the first binding pass is caught.
        AddHandler dtg_empleado2.DataBindingComplete, AddressOf configurar_dtg
        Dim Bsource As New BindingSource
        Bsource.DataSource = TodosEmpleados3
        dtg_empleado2.Name = "dtg_Soldadores"
        dtg_empleado2.DataSource = Bsource
        ' The grid is placed in the panel before the colouring loop below walks its rows.
        SplitContainer8.Panel1.Controls.Add(dtg_empleado2)
        ' Double-clicking a welder row loads that employee's detail and homologations through
        ' Consulta_Homologaciones_Soldador.
        AddHandler dtg_empleado2.CellMouseDoubleClick, AddressOf Consulta_Homologaciones_Soldador
        dtg_empleado2.Dock = DockStyle.Fill
        dtg_empleado2.AllowUserToResizeColumns = True
        dtg_empleado2.AllowUserToAddRows = True
        dtg_empleado2.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        For Each fila As DataGridViewRow In dtg_empleado2.Rows
            fila.DefaultCellStyle.BackColor = Color.PaleGreen
            ' The cell is positional, so the seventh column of the query result must hold a date.
            ' Or does not short-circuit, but both tests are safe on Nothing; the blank new-row
            ' line allowed by AllowUserToAddRows has Nothing there and stays PaleGreen.
            If IsDBNull(fila.Cells(6).Value) = True Or IsNothing(fila.Cells(6).Value) Then
            Else
                ' DateDiff counts whole day boundaries from today's date, so a date 15 days ahead
                ' gives 15 and a past date gives a negative number.
                Dim diferencia As Integer = DateDiff("d", Now.Date, DateTime.Parse(fila.Cells(6).Value))

                ' Under 1 (today or earlier) is red, 1 to 10 is OrangeRed, 11 to 20 is
                ' PaleGoldenrod, and anything over 20 keeps the PaleGreen set above.
                Select Case diferencia
                    Case Is < 1
                        fila.DefaultCellStyle.BackColor = Color.Red
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                        fila.DefaultCellStyle.BackColor = Color.OrangeRed
                    Case 11, 12, 13, 14, 15, 16, 17, 18, 19, 20
                        fila.DefaultCellStyle.BackColor = Color.PaleGoldenrod
                End Select

            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on every DataBindingComplete of the welder list grid. Each named column must exist in
    ''' the bound table, because Columns(name) yields Nothing for an unknown name and setting
    ''' Visible on it fails.
    ''' </summary>
    Private Sub configurar_dtg(sender As DataGridView, e As DataGridViewBindingCompleteEventArgs)
        sender.Columns("codigo").Visible = False
        sender.Columns("dni").Visible = False
        sender.Columns("estado_empleado").Visible = False
        sender.Columns("ordenar").Visible = False
        sender.Columns("nombre").Visible = True
        sender.Columns("cod_soldador").Visible = True
        sender.Columns("procedimiento").Visible = False
    End Sub

    ''' <summary>
    ''' Empleado must already hold the selected employee's rows, since this grid binds to it
    ''' directly; Consulta_Homologaciones_Soldador fills it right before calling here.
    ''' </summary>
    Private Sub DtgHomologacionesCandidato()

        For c As Integer = SplitContainer8.Panel2.Controls.Count - 1 To 0 Step -1
            Dim ctrl As Control = SplitContainer8.Panel2.Controls(c)
            If TypeOf ctrl Is DataGridView Then
                Dim dtg_borrar As DataGridView = CType(ctrl, DataGridView)
                RemoveHandler dtg_borrar.DataBindingComplete, AddressOf configurar_dtg_homologaciones_individuales
                SplitContainer8.Panel2.Controls.Remove(ctrl)
                ctrl.Dispose()
            End If
        Next

        ''''' instanciar datagridview 
        Dim dtg_candidato As New DataGridView
        AddHandler dtg_candidato.DataBindingComplete, AddressOf configurar_dtg_homologaciones_individuales
        Dim Bsource As New BindingSource
        Bsource.DataSource = Empleado
        dtg_candidato.Name = "dtg_HomologacionesSoldadores"
        dtg_candidato.DataSource = Bsource
        SplitContainer8.Panel2.Controls.Add(dtg_candidato)
        dtg_candidato.Dock = DockStyle.Fill
        dtg_candidato.AllowUserToResizeColumns = True
        dtg_candidato.AllowUserToAddRows = True
        dtg_candidato.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Unlike the welder list, these bands compare against Now including the time of day: a
        ' date of today at midnight is already <= Now and turns red. A date 15 days ahead falls in
        ' the 10 to 20 day band and turns PaleGoldenrod, and dates beyond 20 days stay PaleGreen.
        For Each fila As DataGridViewRow In dtg_candidato.Rows
            fila.DefaultCellStyle.BackColor = Color.PaleGreen
            If IsDBNull(fila.Cells(6).Value) = True Or IsNothing(fila.Cells(6).Value) Then
            ElseIf (DateTime.Parse(fila.Cells(6).Value) > Now.AddDays(10) And DateTime.Parse(fila.Cells(6).Value) <= Now.AddDays(20)) Then
                fila.DefaultCellStyle.BackColor = Color.PaleGoldenrod
            ElseIf (DateTime.Parse(fila.Cells(6).Value) > Now And DateTime.Parse(fila.Cells(6).Value) <= Now.AddDays(10)) Then
                fila.DefaultCellStyle.BackColor = Color.OrangeRed
            ElseIf DateTime.Parse(fila.Cells(6).Value) <= Now Then
                fila.DefaultCellStyle.BackColor = Color.Red
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same column rules as configurar_dtg, except that procedimiento stays visible because each
    ''' row here is one homologation of the employee.
    ''' </summary>
    Private Sub configurar_dtg_homologaciones_individuales(sender As DataGridView, e As DataGridViewBindingCompleteEventArgs)
        sender.Columns("codigo").Visible = False
        sender.Columns("dni").Visible = False
        sender.Columns("estado_empleado").Visible = False
        sender.Columns("ordenar").Visible = False
        sender.Columns("nombre").Visible = True
        sender.Columns("cod_soldador").Visible = True
        sender.Columns("procedimiento").Visible = True
    End Sub

    Private Sub DtgCandidatosProcesoHomologacion()
        For c As Integer = SplitContainer8.Panel1.Controls.Count - 1 To 0 Step -1
            Dim ctrl As Control = SplitContainer8.Panel1.Controls(c)
            If TypeOf ctrl Is DataGridView Then
                Dim dtg_borrar As DataGridView = CType(ctrl, DataGridView)
                RemoveHandler dtg_borrar.DataBindingComplete, AddressOf configurar_dtg
                SplitContainer8.Panel1.Controls.Remove(ctrl)
                ctrl.Dispose()
            End If
        Next
        ' SelectedValue is stored as text and converted with CInt, so the ComboBox5 value member
        ' must be numeric. An empty selection makes the conversion fail.
        Dim texto_seleccionado_Combo As String = ""

        Dim consulta_proceso_empresas As New ConsultasHomologacionSoldador(Me.id_asunto_, Me._auth_id, Me.id_cliente_)
        texto_seleccionado_Combo = ComboBox5.SelectedValue
        TodosconvocadosProcHomolog = consulta_proceso_empresas.FiltrarConvocadosProcesoHomologacion(CInt(texto_seleccionado_Combo))

        ''''' instanciar datagridview 
        Dim dtg_proceso_homolog As New DataGridView
        ' This grid gets its own column setup because its result set has id_homologacion and
        ' Resultado instead of the list columns. No row colouring is applied here.
        AddHandler dtg_proceso_homolog.DataBindingComplete, AddressOf configurar_dtg_Proceso
        Dim Bsource As New BindingSource
        Bsource.DataSource = TodosconvocadosProcHomolog
        dtg_proceso_homolog.Name = "dtg_SoldadoresEnProceso"
        dtg_proceso_homolog.DataSource = Bsource
        SplitContainer8.Panel1.Controls.Add(dtg_proceso_homolog)
        AddHandler dtg_proceso_homolog.CellMouseDoubleClick, AddressOf Consulta_Homologaciones_Soldador
        dtg_proceso_homolog.Dock = DockStyle.Fill
        dtg_proceso_homolog.AllowUserToResizeColumns = True
        dtg_proceso_homolog.AllowUserToAddRows = True
        dtg_proceso_homolog.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub

    Private Sub configurar_dtg_Proceso(sender As DataGridView, e As DataGridViewBindingCompleteEventArgs)
        sender.Columns("codigo").Visible = False
        sender.Columns("dni").Visible = False
        sender.Columns("id_homologacion").Visible = False
        sender.Columns("nombre").Visible = True
        sender.Columns("cod_soldador").Visible = True
        sender.Columns("Resultado").Visible = True
    End Sub

    ''' <summary>
    ''' Shared double-click handler for both welder list grids. Column 0 of the clicked row must
    ''' hold the employee id used by every query below.
    ''' </summary>
    Private Sub Consulta_Homologaciones_Soldador(sender As DataGridView, e As DataGridViewCellMouseEventArgs)

        ' A RowIndex below 0 means the column header was double-clicked, so there is no employee
        ' to load.
        If e.RowIndex < 0 Then Exit Sub

        TextBox1.ResetText()
        TextBox2.ResetText()
        TextBox3.ResetText()
        TextBox4.ResetText()
        TextBox5.ResetText()
        TextBox6.ResetText()
        TextBox7.ResetText()
        TextBox14.ResetText()
        Button47.ResetText()

        Dim consulta_homologacion_sold As New ConsultasHomologacionSoldador(Me.id_asunto_, Me._auth_id, Me.id_cliente_)
        sender.Rows.Item(e.RowIndex).Selected = True
        Dim date_ As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        Dim id_empleado As Integer = sender.Rows(e.RowIndex).Cells(0).Value

        TodosHomologacionesSoldador = consulta_homologacion_sold.GetHomologacionSoldadores(id_empleado, date_)

        ' buscar el tableLayoutPanel
        For c As Integer = SplitContainer6.Panel1.Controls.Count - 1 To 0 Step -1
            Dim ctrl As Control = SplitContainer6.Panel1.Controls(c)
            If TypeOf ctrl Is TableLayoutPanel Then
                SplitContainer6.Panel1.Controls.Remove(ctrl)
                ctrl.Dispose()
            End If
        Next

        '''''' definiendo tableLayoutPanel 
        Dim tlp_botones As New TableLayoutPanel
        tlp_botones.Name = "tlp_crear_uniones"
        tlp_botones.Dock = DockStyle.Fill
        tlp_botones.AutoScroll = True ' con esta propiedad permitimos scrool cuando no caben los elemntos
        SplitContainer6.Panel1.Controls.Add(tlp_botones)
        ' columnas del tablelayout 
        Dim height_tlp As Integer = Integer.Parse(SplitContainer6.Panel1.Height())
        Dim width_tlp As Integer = Integer.Parse(SplitContainer6.Panel1.Width())
        Dim num_rows As Integer = TodosHomologacionesSoldador.Rows.Count
        ' Two strips share each row, so the row count is half the homologation count rounded down
        ' plus one: 5 homologations give 3 rows and 4 give 3 rows.
        Dim numero_rows As Integer = Math.Floor(num_rows / 2) + 1
        ' Each of the two columns takes half the panel width less 4 pixels: a 404-pixel panel
        ' gives two 200-pixel columns.
        tlp_botones.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, ((width_tlp - 4) / 2)))
        tlp_botones.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, ((width_tlp - 4) / 2)))

        Dim col As Integer = 0
        Dim row As Integer = 0

        ' VerTodos_SoloAlta = 1 loads the employee through GetEmpleados2Todos, and any other value
        ' uses GetEmpleados2.
        If VerTodos_SoloAlta = 1 Then
            Empleado = consulta_homologacion_sold.GetEmpleados2Todos(CInt(id_empleado), date_)
        Else
            Empleado = consulta_homologacion_sold.GetEmpleados2(CInt(id_empleado), date_)
        End If

        ' If several rows come back, the text boxes end up showing the last one. The Portugal and
        ' BP codes are skipped when null, so those boxes stay blank after the reset above.
        For Each resul In Empleado.Rows

            TextBox1.Text = resul("cod_soldador")
            If IsDBNull(resul("cod_soldador_Portugal")) Then
            Else
                TextBox2.Text = resul("cod_soldador_Portugal")
            End If
            TextBox3.Text = resul("dni")
            If IsDBNull(resul("cod_soldador_BP")) Then
            Else
                TextBox4.Text = resul("cod_soldador_BP")
            End If
            TextBox5.Text = resul("codigo")
            TextBox6.Text = ""
            TextBox7.Text = ""
            ' Keeps the text after the first underscore of nombre; a name with no underscore has
            ' no element 1 and the split index fails.
            TextBox14.Text = resul("nombre").ToString.Split("_")(1)
            Button47.Text = resul("estado_empleado")
        Next

        For Each wpsrow In TodosHomologacionesSoldador.Rows

            'CREAR filas
            tlp_botones.RowStyles.Add(New RowStyle(SizeType.Absolute, ((height_tlp - (2 * numero_rows)) / numero_rows)))
            Dim tlp_pdf As New TableLayoutPanel
            ' The 4 is passed on as the documentation table id and ends up embedded in the names
            ' of the upload, viewer and download buttons.
            tlp_pdf = botonera_Pdf(4, wpsrow("id_wps"), wpsrow("id_homologacion"))
            tlp_pdf.Dock = DockStyle.Fill
            tlp_botones.Controls.Add(tlp_pdf, col, row)

            ' Strips fill left then right before moving down: items 0 and 1 go to row 0 at columns
            ' 0 and 1, item 2 goes to row 1 at column 0, and so on.
            If col < 1 Then
                col = col + 1
            Else
                col = 0
                If row < numero_rows Then
                    row = row + 1
                Else
                    row = 0
                End If
            End If
        Next
        ''' llamamos al dataGridview homologaciones 
        DtgHomologacionesCandidato()
    End Sub

    Public Function DTGSoldadoresCompatibles()

    End Function

    ''' <summary>
    ''' Returns a one-row strip of four buttons for a single homologation: the WPS procedure, then
    ''' upload, viewer and download. Their click handlers are shared, so each button carries the ids
    ''' it needs in its Name.
    ''' </summary>
    Private Function botonera_Pdf(ByVal id_tabla_documentacion As Integer, ByVal id_wps As Integer, ByVal id_homologacion As Integer) As TableLayoutPanel
        Dim tlp_pdf_ As New TableLayoutPanel
        tlp_pdf_.Name = "tlp_pdf"
        Dim btn_pdf As New Button
        ' The integer WPS id becomes the button name through implicit conversion to text.
        btn_pdf.Name = id_wps
        Dim ConsultaWPS As ConsultasHomologacionSoldador = New ConsultasHomologacionSoldador(Me.id_asunto_, Me._auth_id, Me.id_cliente_)
        ' Overwrites the shared field datoswpsfiltrosoldador on every strip built. Only the last
        ' row's procedimiento remains as the label, and the label is empty if the query returns
        ' nothing.
        datoswpsfiltrosoldador = ConsultaWPS.GetConsultaWPS(id_wps)
        For Each registro In datoswpsfiltrosoldador.Rows
            btn_pdf.Text = registro("procedimiento")
        Next
        btn_pdf.TextAlign = ContentAlignment.MiddleCenter
        btn_pdf.Dock = DockStyle.Fill
        btn_pdf.Margin = New System.Windows.Forms.Padding(1)
        AddHandler btn_pdf.Click, AddressOf ver_wps_compatible

        Dim btn_doc_upload As New Button
        ' Names follow prefix_table_homologation: for homologation 37 and table 4 this gives
        ' btnup_4_37, and the viewer and download buttons follow the same pattern.
        btn_doc_upload.Name = "btnup_" & id_tabla_documentacion & "_" & id_homologacion
        btn_doc_upload.Text = ""
        btn_doc_upload.BackgroundImage = My.Resources.boton_up1
        btn_doc_upload.TextImageRelation = TextImageRelation.Overlay
        btn_doc_upload.BackgroundImageLayout = ImageLayout.Zoom
        btn_doc_upload.TextAlign = ContentAlignment.MiddleCenter
        btn_doc_upload.ImageAlign = ContentAlignment.MiddleCenter
        btn_doc_upload.FlatStyle = FlatStyle.Standard
        btn_doc_upload.Dock = DockStyle.Fill
        btn_doc_upload.Margin = New System.Windows.Forms.Padding(1)
        AddHandler btn_doc_upload.Click, AddressOf Button_SubirDocumentacion


        Dim btn_doc_visor As New Button
        btn_doc_visor.Name = "btnvisor_" & id_tabla_documentacion & "_" & id_homologacion
        btn_doc_visor.Text = "Pdf"
        btn_doc_visor.TextAlign = ContentAlignment.MiddleCenter
        btn_doc_visor.Dock = DockStyle.Fill
        btn_doc_visor.Margin = New System.Windows.Forms.Padding(1)
        AddHandler btn_doc_visor.Click, AddressOf visor_de_documentos

        Dim btn_doc_download As New Button
        btn_doc_download.Name = "btndown_" & id_tabla_documentacion & "_" & id_homologacion
        btn_doc_download.Text = ""
        btn_doc_download.BackgroundImage = My.Resources.boton_down
        btn_doc_download.TextImageRelation = TextImageRelation.Overlay
        btn_doc_download.BackgroundImageLayout = ImageLayout.Zoom
        btn_doc_download.TextAlign = ContentAlignment.MiddleCenter
        btn_doc_download.ImageAlign = ContentAlignment.MiddleCenter
        btn_doc_download.FlatStyle = FlatStyle.Standard
        btn_doc_download.Dock = DockStyle.Fill
        btn_doc_download.Margin = New System.Windows.Forms.Padding(1)
        AddHandler btn_doc_download.Click, AddressOf Button_DescargarDocumentacion

        ' Widths of 50, 15, 20 and 15 percent add up to 100, so the procedure button gets half the
        ' strip and the three document buttons share the rest.
        tlp_pdf_.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        tlp_pdf_.Controls.Add(btn_pdf, 0, 0)
        tlp_pdf_.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 15))
        tlp_pdf_.Controls.Add(btn_doc_upload, 1, 0)
        tlp_pdf_.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20))
        tlp_pdf_.Controls.Add(btn_doc_visor, 2, 0)
        tlp_pdf_.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 15))
        tlp_pdf_.Controls.Add(btn_doc_download, 3, 0)
        Return tlp_pdf_
    End Function

End Class
