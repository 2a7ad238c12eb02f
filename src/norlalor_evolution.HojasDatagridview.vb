' Shows database result sets as grids in tabs of TCInicio and links those grids to each other and
' to edit panels. Each opener builds a visible tab label and a Name of the form "asunto tag_id",
' and creates a tab only when no tab has that exact label. Each new tab holds a SplitContainer
' whose Panel2 receives a grid from llenar_datagridview. formato_dtg attaches event handlers
' chosen by a format number. The tab's Tag carries a category number, and the leading word of its
' Name carries the asunto id; the click handlers read both back from the selected tab to decide
' what to open or load.
Imports NorlaLor.FormatosDatagridview
Imports MySql.Data.MySqlClient
Imports Renci.SshNet.Common
Imports System.Security.Cryptography.X509Certificates
Imports DataGridViewAutoFilter

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens the tab for a remesa using the category text of id_elemento_general plus the remesa
    ''' code, or selects the tab if that label already exists.
    ''' </summary>
    Private Sub abrir_remesa_end(id_elemento_general As Integer, id_end_remesa As Integer, cod_end_remesa As String, id_asunto As Integer)

        Dim t_elemento_general As DataTable
        Dim inw_bhs As InsertNorlalorWeldingBook
        Dim nom_tabla As String
        Dim campo_id As String
        Dim consulta As ConsultasNorlalorWeldingBook
        Dim pestanna_existente As Integer
        Dim nom_campo_codigo As String
        Dim nom_tabla_elemento_general As String
        Dim pestanna_nombre As String
        Dim pestanna_num As String
        Dim t_remesa_end_material As DataTable
        Dim id_table As String

        inw_bhs = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        consulta = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        t_elemento_general = consulta.consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento_general)

        For Each registro As DataRow In t_elemento_general.Rows
            nom_tabla_elemento_general = CStr(registro.Item("tabla_elemento_general"))
            id_table = CStr(registro.Item("campo_id"))
            nom_campo_codigo = registro.Item("campo_id").ToString.Replace("id_", "cod_")
        Next

        Dim tag_texto As String = consulta.Gettag_texto(id_elemento_general)

        pestanna_nombre = tag_texto & " " & cod_end_remesa
        ' For asunto 5, element 16 and remesa 42 the Name is "5 16_42"; DoubleClick_dtg splits on
        ' the space to recover "5" as the asunto id.
        pestanna_num = id_asunto & " " & id_elemento_general & "_" & id_end_remesa

        ' Existence is decided only by the visible label, not by the Name built above.
        pestanna_existente = existe_pestaña(pestanna_nombre)

        If pestanna_existente = 0 Then
            Dim dtg_dev_wm As New DataTable
            Dim splt As New SplitContainer
            Dim consulta_orden_fabricacion As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente_, id_ObraGenerica)
            dtg_dev_wm = consulta_orden_fabricacion.wm_GetDatosOrdenFabricacion(id_end_remesa)
            ' The new tab and its SplitContainer take the form's Tag as their category number, not
            ' id_elemento_general.
            splt = añadir_pestaña_tabcontrol(pestanna_nombre, pestanna_num, Me.Tag)
            ' Format 1 wires the drill-down double-click, the edit-panel click and the first
            ' DataBindingComplete handler.
            llenar_datagridview(dtg_dev_wm, splt, pestanna_num, 1)

        Else
            ' Selects the tab whose label matches, setting SelectedIndex to that page's TabIndex
            ' value.
            For Each pestaña5 As TabPage In TCInicio.TabPages
                If pestaña5.Text = tag_texto & " " & cod_end_remesa Then
                    Dim num_pestaña As String = pestaña5.TabIndex
                    TCInicio.SelectedIndex = num_pestaña
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Opens a DDCC list tab under the fixed category 13. Because 13 is not among the categories
    ''' DoubleClick_dtg dispatches on, double-clicks in this grid open nothing. Click_dtg also skips
    ''' states for 13.
    ''' </summary>
    Private Sub abrir_ddcc(id_lista_ddcc As Integer, cod_lista_ddcc As String, id_asunto As Integer)

        Dim tag As Integer = 13
        Dim consulta As ConsultasNorlalorWeldingBook
        Dim tag_texto As String
        Dim pestanna_nombre As String
        Dim pestanna_num As String
        Dim pestanna_existente As Integer

        consulta = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        tag_texto = consulta.Gettag_texto(tag)
        pestanna_nombre = tag_texto & " " & cod_lista_ddcc
        pestanna_num = id_asunto & " " & tag & "_" & id_lista_ddcc

        pestanna_existente = existe_pestaña(pestanna_nombre)

        If pestanna_existente = 0 Then
            Dim dtg_dev_wm As New DataTable
            Dim splt As New SplitContainer
            Dim consulta_orden_fabricacion As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente_, id_ObraGenerica)
            ' Rows are fetched by the list code, while the tab Name uses the numeric id.
            dtg_dev_wm = consulta_orden_fabricacion.wm_GetDatosListaddcc(cod_lista_ddcc)
            splt = añadir_pestaña_tabcontrol(pestanna_nombre, pestanna_num, tag)
            llenar_datagridview(dtg_dev_wm, splt, pestanna_num, 1)

        Else
            For Each pestaña5 As TabPage In TCInicio.TabPages
                If pestaña5.Text = tag_texto & " " & cod_lista_ddcc Then
                    Dim num_pestaña As String = pestaña5.TabIndex
                    TCInicio.SelectedIndex = num_pestaña
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the visible-column string that GetColVisibles stores for a category.
    ''' </summary>
    Private Function columnas_visibles(tag As Integer) As String

        Dim consulta As ConsultasNorlalorWeldingBook
        Dim columnas As String

        consulta = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        columnas = consulta.GetColVisibles(tag)

        Return columnas

    End Function

    ''' <summary>
    ''' Creates and selects a tab that holds a SplitContainer, and returns the container so the
    ''' caller can put the grid in its Panel2.
    ''' </summary>
    Private Function añadir_pestaña_tabcontrol(pestaña_text As String, pestaña_num As String, tag As Integer) As SplitContainer

        Dim nueva_pestaña As New TabPage
        nueva_pestaña.Name = pestaña_num
        nueva_pestaña.Text = pestaña_text
        nueva_pestaña.Tag = tag
        TCInicio.TabPages.Add(nueva_pestaña)
        AddHandler nueva_pestaña.MouseClick, AddressOf evento_gotfocus_tabpage
        TCInicio.SelectedIndex = nueva_pestaña.TabIndex

        Dim splitcont As New SplitContainer

        splitcont.Name = nueva_pestaña.Name
        splitcont.Dock = DockStyle.Fill
        ' The category number goes onto the container; llenar_datagridview copies it to the grid,
        ' and Click_dtg later passes the grid's Tag to GetCaracteristicas.
        splitcont.Tag = tag

        ' Establecer Panel1 como colapsado
        splitcont.Panel1Collapsed = True

        ' Panel1 starts collapsed, so Panel2 fills the tab. Click_dtg only looks for edit controls
        ' in containers whose Name has an edit marker, which this Name never has.
        nueva_pestaña.Controls.Add(splitcont)

        Return splitcont

    End Function

    ''' <summary>
    ''' Returns 1 when at least one tab label equals pestaña_text exactly, otherwise 0; duplicate
    ''' labels still give 1.
    ''' </summary>
    Private Function existe_pestaña(pestaña_text) As Integer

        Dim pestanna_existente = 0
        For Each pestaña5 As TabPage In TCInicio.TabPages
            If pestaña5.Text = pestaña_text Then
                pestanna_existente = 1
            End If
        Next
        Return pestanna_existente
    End Function

    ''' <summary>
    ''' Format numbers: 1 gives full drill-down and click loading, 2 gives only the second
    ''' DataBindingComplete handler, 3 gives row coloring with click and material double-click, 4
    ''' gives coloring and click, 5 gives coloring only. Any other value attaches nothing. Each call
    ''' adds handlers again, so it should run once per grid.
    ''' </summary>
    Public Sub formato_dtg(id_ As Integer, dtg As DataGridView)
        If id_ = 1 Then
            AddHandler dtg.CellMouseDoubleClick, AddressOf DoubleClick_dtg
            AddHandler dtg.CellMouseClick, AddressOf Click_dtg
            AddHandler dtg.DataBindingComplete, AddressOf dgv_DataBindingComplete
        ElseIf id_ = 2 Then
            AddHandler dtg.DataBindingComplete, AddressOf dgv_DataBindingComplete2
        ElseIf id_ = 3 Then
            AddHandler dtg.DataBindingComplete, AddressOf dgv_DataBindingComplete_solo_alternar_color_filas
            AddHandler dtg.CellMouseClick, AddressOf Click_dtg
            AddHandler dtg.CellMouseDoubleClick, AddressOf DoubleClick_dtg_materiales
        ElseIf id_ = 4 Then
            AddHandler dtg.DataBindingComplete, AddressOf dgv_DataBindingComplete_solo_alternar_color_filas
            AddHandler dtg.CellMouseClick, AddressOf Click_dtg

        ElseIf id_ = 5 Then
            AddHandler dtg.DataBindingComplete, AddressOf dgv_DataBindingComplete_solo_alternar_color_filas
        End If
    End Sub


    ''' <summary>
    ''' Replaces whatever is in Panel2 with a new grid bound to a copy of dt.
    ''' </summary>
    Private Sub llenar_datagridview(dt As DataTable, spc As SplitContainer, nombre As String, formato As Integer)

        Dim num As Integer = spc.Panel2.Controls.Count - 1
        ' Removes controls from the highest index downward, so each removal does not shift the
        ' positions still to be visited.
        For cont2 = num To 0 Step -1
            Dim control As Control = spc.Panel2.Controls.Item(cont2)
            spc.Panel2.Controls.Remove(control)
        Next

        Dim dt_enlace As New BindingSource
        Dim dt2 As New DataTable
        ' Binding a copy keeps sorting, filtering and edits in the grid away from the caller's
        ' table.
        dt2 = dt.Copy
        dt_enlace.DataSource = dt2

        Dim dtg As New DataGridView

        dtg.Name = nombre

        ' Gives the grid the container's category number.
        dtg.Tag = spc.Tag

        dtg.BorderStyle = BorderStyle.Fixed3D
        dtg.CellBorderStyle = DataGridViewCellBorderStyle.Raised

        ' Adds one autofilter text column per table column, with the same name, header and bound
        ' property, so header filtering works on every column.
        For Each columna As DataColumn In dt2.Columns
            Dim col As New DataGridViewAutoFilter.DataGridViewAutoFilterTextBoxColumn
            col.DataPropertyName = columna.ColumnName
            col.Name = columna.ColumnName  ' Nombre de la columna en el DataGridView
            col.HeaderText = columna.ColumnName  ' Texto de encabezado de la columna

            dtg.Columns.AddRange(col)
        Next

        ' Handlers are attached before DataSource is set, so DataBindingComplete also fires for
        ' this first binding.
        formato_dtg(formato, dtg)
        dtg.DataSource = dt_enlace
        spc.Panel2.Controls.Add(dtg)
        dtg.Dock = DockStyle.Fill

        dtg.AllowUserToResizeColumns = True
        dtg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Leaving out the new-row placeholder keeps every clickable row a data row whose cell 0
        ' holds an id.
        dtg.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' Drill-down on a double-click in the first cell of a data row. It reads the category from the
    ''' selected tab's Tag, the asunto id from the first word of its Name and the label prefix from
    ''' the first word of its Text. The row's id comes from cell 0 and its code from cell 1.
    ''' </summary>
    Private Sub DoubleClick_dtg(sender As DataGridView, e As DataGridViewCellMouseEventArgs)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        If (e.RowIndex <> -1 And e.ColumnIndex = 0) Then

            sender.Rows(e.RowIndex).Selected = True

            Dim t_end_uniones As New DataTable

            Dim tag As Integer = TCInicio.TabPages.Item(TCInicio.SelectedIndex).Tag
            Dim id_asunto_pestaña As Integer = TCInicio.TabPages.Item(TCInicio.SelectedIndex).Name.Split(" ")(0)
            Dim pestaña_nombre_tabcontrol As String = TCInicio.TabPages.Item(TCInicio.SelectedIndex).Text.Split(" ")(0)
            Dim id_end_union As Integer = sender.Rows(e.RowIndex).Cells(0).Value
            Dim cod_end_union As String = sender.Rows(e.RowIndex).Cells(1).Value

            ' Categories 0 to 2 and 9 open a union characteristics tab. The query uses the
            ' original category, and only afterwards is tag switched to 3 for the new tab. For
            ' example, from tab "5 1_7" a row with id 40 opens a tab named "5 3_40" with Tag 3;
            ' double-clicking in that tab then matches no branch.
            If tag < 3 Or tag = 9 Then
                t_end_uniones = consulta.consulta_datatable(consulta.wm_caracteristicas_de_uniones(tag, id_end_union))
                tag = 3
                Dim tag_texto As String
                Dim pestanna_nombre As String
                Dim pestanna_num As String
                Dim pestanna_existente As Integer
                Dim columnas As String

                tag_texto = consulta.Gettag_texto(tag)
                ' The label keeps the first word of the current tab's label in front, so the same
                ' union reached from different tabs gets separate tabs.
                pestanna_nombre = pestaña_nombre_tabcontrol & " " & tag_texto & " " & cod_end_union
                pestanna_num = id_asunto_pestaña & " " & tag & "_" & id_end_union
                pestanna_existente = existe_pestaña(pestanna_nombre)
                columnas = columnas_visibles(tag)

                If pestanna_existente = 0 Then
                    Dim splt As New SplitContainer
                    splt = añadir_pestaña_tabcontrol(pestanna_nombre, pestanna_num, tag)
                    llenar_datagridview(t_end_uniones, splt, pestanna_num, 1)
                Else
                    For Each pestaña5 As TabPage In TCInicio.TabPages
                        If pestaña5.Text = pestaña_nombre_tabcontrol & " " & tag_texto & " " & cod_end_union Then
                            Dim num_pestaña As String = pestaña5.TabIndex
                            TCInicio.SelectedIndex = num_pestaña
                        End If
                    Next
                End If
            Else
                ' Categories 7, 14 and 16 hand off to their own openers. For 16 the category
                ' itself is passed as id_elemento_general, so abrir_remesa_end looks up element
                ' 16.
                If tag = 7 Then
                    abrir_orden_fabricacion(id_end_union, cod_end_union, id_asunto_pestaña)
                ElseIf tag = 14 Then
                    abrir_ddcc(id_end_union, cod_end_union, id_asunto_pestaña)
                ElseIf tag = 16 Then
                    abrir_remesa_end(tag, id_end_union, cod_end_union, id_asunto_pestaña)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a material list panel from the first cell of a row. The id and code are read by column
    ''' name, so the grid must contain id_lista_material and cod_lista_material.
    ''' </summary>
    Private Sub DoubleClick_dtg_materiales(sender As DataGridView, e As DataGridViewCellMouseEventArgs)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        If (e.RowIndex <> -1 And e.ColumnIndex = 0) Then

            sender.Rows(e.RowIndex).Selected = True

            Dim id_lista_material As Integer = sender.Rows(e.RowIndex).Cells("id_lista_material").Value
            Dim cod_lista_material As String = sender.Rows(e.RowIndex).Cells("cod_lista_material").Value

            crear_panel_lista_material_con_tabpage(id_lista_material, cod_lista_material)
        End If
    End Sub

    ''' <summary>
    ''' On a row click, loads the stored values of the clicked record into the edit panel of the
    ''' selected tab, using the id in cell 0.
    ''' </summary>
    Private Sub Click_dtg(sender As DataGridView, e As DataGridViewCellMouseEventArgs)
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_codigo_escogido As Integer
        Dim panel_escogido As SplitContainer

        If (e.RowIndex <> -1) Then

            sender.Rows(e.RowIndex).Selected = True

            Dim tag As Integer = TCInicio.TabPages.Item(TCInicio.SelectedIndex).Tag
            Dim id_codigo As Integer = sender.Rows(e.RowIndex).Cells(0).Value

            panel_escogido = New SplitContainer

            ' Looks for a SplitContainer whose Name contains "editar", "crear_panel" or
            ' "_marcar_end"; if several match, the last one found is used.
            For Each cont As SplitContainer In ObtenerControles(Of SplitContainer)(TCInicio.TabPages.Item(TCInicio.SelectedIndex))
                If cont.Name.Contains("editar") Or cont.Name.Contains("crear_panel") Or cont.Name.Contains("_marcar_end") Then
                    panel_escogido = cont
                End If
            Next

            ' If no container matched, panel_escogido is still the new unnamed container, none of
            ' the markers match, and the click does nothing.
            If panel_escogido.Name.Contains("editar") = False And panel_escogido.Name.Contains("crear_panel") = False And panel_escogido.Name.Contains("_marcar_end") = False Then
                Exit Sub
            End If

            If panel_escogido.Name.Contains("editar") Then
                reset_parametros("editar")
            ElseIf panel_escogido.Name.Contains("crear_panel") Then
                reset_parametros("crear_panel")
            ElseIf panel_escogido.Name.Contains("_marcar_end") Then
                reset_parametros("_marcar_end")

                Dim t_end_union As New DataTable

                ' For an END marking panel, each END required for this union that has no
                ' f_eliminar turns its button "bt"+id_end PaleGreen with Tag 1.
                t_end_union = consulta.consulta_datatable("SELECT DISTINCT id_end FROM gstpr_wm_end_requeridos WHERE f_eliminar IS NULL AND id_union = " & id_codigo)

                For Each registro As DataRow In t_end_union.Rows
                    For Each bt As Button In ObtenerControles(Of Button)(panel_escogido.Panel1)
                        If bt.Name = "bt" & registro.Item("id_end") Then
                            Dim bt_end As Button = bt
                            bt_end.Tag = 1
                            bt_end.BackColor = Color.PaleGreen
                        End If
                    Next
                Next
            End If

            Dim t_caracteristicas As DataTable = consulta.GetCaracteristicas(sender.Tag, "1,2,3,4,5,6")
            ' Each row pairs a characteristic code with an id value and a text value. Every
            ' control whose Name contains that code receives the value that fits its type.
            Dim t_caracteristicas_individuales As DataTable = consulta.caracteristicas_individuales(tag, id_codigo)

            For Each registro_general As DataRow In t_caracteristicas_individuales.Rows
                Dim id_valor As Integer = registro_general.Item("id_valor")
                Dim valor As String = registro_general.Item("valor")
                Dim cod_caracteristica As String = registro_general.Item("cod_caracteristica")

                For Each bt As Button In ObtenerControles(Of Button)(panel_escogido.Panel1)
                    ' The match is by substring, so a code that appears inside another control's
                    ' Name also marks that control.
                    If bt.Name.Contains(cod_caracteristica) Then
                        Dim btn_escogido As Button = bt
                        btn_escogido.BackColor = Color.PaleGreen
                        btn_escogido.Tag = 1
                    End If
                Next
                For Each cbx As ComboBox In ObtenerControles(Of ComboBox)(panel_escogido.Panel1)
                    If cbx.Name.Contains(cod_caracteristica) Then
                        Dim cbx_escogido As ComboBox = cbx
                        cbx_escogido.SelectedValue = id_valor
                    End If
                Next
                For Each tbx As TextBox In ObtenerControles(Of TextBox)(panel_escogido.Panel1)
                    If tbx.Name.Contains(cod_caracteristica) Then
                        Dim tbx_escogido As TextBox = tbx
                        tbx_escogido.Text = valor
                    End If
                Next
                For Each dtp As DateTimePicker In ObtenerControles(Of DateTimePicker)(panel_escogido.Panel1)
                    If dtp.Name.Contains(cod_caracteristica) Then
                        Dim dtp_escogido As DateTimePicker = dtp
                        ' The stored text is parsed as a date, and in the next loop it is
                        ' converted with CBool for checkboxes.
                        dtp_escogido.Value = Date.Parse(valor)
                    End If
                Next
                For Each chbx As CheckBox In ObtenerControles(Of CheckBox)(panel_escogido.Panel1)
                    If chbx.Name.Contains(cod_caracteristica) Then
                        Dim chbx_escogido As CheckBox = chbx
                        chbx_escogido.Checked = CBool(valor)
                    End If
                Next
            Next

            ' States are loaded only for categories outside 4, 11, 12, 13, 16 and 17. For tag 3,
            ' IndexOf returns -1 and states load; for tag 13 it returns 3 and they are skipped.
            If Array.IndexOf("4,11,12,13,16,17".Split(","c), tag.ToString) = -1 Then
                Dim t_estados_individuales As DataTable = consulta.estados_individuales(tag, id_codigo)
                For Each registro_general As DataRow In t_estados_individuales.Rows
                    For Each bt As Button In ObtenerControles(Of Button)(panel_escogido.Panel1)
                        ' Every state button in the panel is marked for each state row, whatever
                        ' that row's values are.
                        If bt.Name.Contains("estado_activo") Or bt.Name.Contains("estado_fabricacion") Or bt.Name.Contains("estado_ensayo") Then
                            Dim btn_escogido As Button = bt
                            btn_escogido.BackColor = Color.PaleGreen
                            btn_escogido.Tag = 1
                        End If
                    Next

                    ' Each state combo takes its id from the row; when there are several rows, the
                    ' last row's values remain.
                    For Each cbx As Control In ObtenerControles(Of ComboBox)(panel_escogido.Panel1)
                        If cbx.Name.Contains("estado_activo") Then
                            Dim cbx_escogido As ComboBox = cbx
                            cbx_escogido.SelectedValue = registro_general.Item("id_estado_activo")
                        End If
                        If cbx.Name.Contains("estado_fabricacion") Then
                            Dim cbx_escogido As ComboBox = cbx
                            cbx_escogido.SelectedValue = registro_general.Item("id_estado_fabricacion")
                        End If
                        If cbx.Name.Contains("estado_ensayo") Then
                            Dim cbx_escogido As ComboBox = cbx
                            cbx_escogido.SelectedValue = registro_general.Item("id_estado_ensayo")
                        End If
                    Next
                Next
            End If

        End If
    End Sub

End Class
