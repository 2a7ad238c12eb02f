Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.Windows.Forms.DataVisualization.Charting
Imports MySqlConnector
Imports DataGridViewAutoFilter
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hosts the two summary grids. Resumen_splitcontainer4 clears its Panel1 and Panel2 and fills
    ''' them again on each call.
    ''' </summary>
    Friend WithEvents SplitContainer4 As SplitContainer

    ''' <summary>
    ''' Click handler for a button. It reads the report id from a combo box near the button and
    ''' takes the single selected test requirement. It links the requirement to that report, writes
    ''' a new result with result 0 plus one rejection row per radiographic sector, and rebuilds a
    ''' panel of A, NA and RF buttons for those sectors. The sectors come from the earlier
    ''' rejections of the same joint and test when there are any; otherwise they come from the
    ''' sector table for the plate count.
    ''' </summary>
    Sub rechazar_end(sender As Button, e As EventArgs)
        Dim cwb As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim iwb As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim resultado As Integer
        Dim sc_activo As New SplitContainer
        sc_activo = seleccinar_splitcontainer_activo()
        Dim dgv_activo As New DataGridView
        dgv_activo = seleccinar_datagridview_activo()
        ' The active split container's name must start with an integer followed by a space. This
        ' runs before the Try, so a name that does not parse throws out of the handler. The For
        ' loops further down reuse i and overwrite this value.
        Dim i As Integer = sc_activo.Name.Split(" ")(0)

        'obtenemos el id del informe y comprobamos que no es null
        For Each bt As Control In ObtenerControles(Of ComboBox)(sender.Parent.Parent)
            If TypeOf bt Is ComboBox And bt.Name.Contains("Nombre") Then
                Dim cb As ComboBox = CType(bt, ComboBox)
                resultado = cb.SelectedValue
            End If
        Next
        ' For an Integer, Nothing is 0, so an empty combo box and a selected id of 0 both stop
        ' here.
        If resultado = Nothing Then
            MsgBox("Introduzca un informe válido")
        Else
            Try

                'check que solo pueda haber uno selecionado
                If dgv_activo.SelectedRows.Count > 1 Then
                    MsgBox("solo puede seleccionar una union para marcar los rechazos. Proceso cancelado")
                    Exit Sub
                End If

                ' At most one row reaches this loop. With no row selected, the loop does nothing
                ' and no message is shown.
                For Each row In dgv_activo.SelectedRows
                    Dim id_end_requerido As Integer = dgv_activo.Rows(row.Index).Cells("id_end_requerido").Value
                    Dim id_union As Integer
                    id_union = cwb.consulta_string("SELECT id_union FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & id_end_requerido, "id_union")
                    Dim id_end As Integer
                    id_end = cwb.consulta_string("SELECT id_end FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & id_end_requerido, "id_end")
                    Dim placas As Integer
                    ' Tests 3 and 5 use the joint's plate count from wm_numero_placas, and every
                    ' other test counts as one plate. Example: id_end 3 on a joint with 4 plates
                    ' loads the sector rows whose placas column is 4.
                    If Not (id_end = 3) And Not (id_end = 5) Then
                        placas = 1
                    Else
                        placas = cwb.wm_numero_placas(id_union)
                    End If
                    Dim sectores As New DataTable
                    Dim dt As New DataTable
                    sectores = cwb.consulta_datatable("SELECT * FROM gstpr_wm_sectores_rx WHERE placas = " & placas)
                    ' A nonzero return means the requirement already belongs to a report, and the
                    ' Else branch shows that message.
                    If existe_requerido_con_informe(id_end_requerido) = 0 Then

                        'entra en esta condicion si no hay end coincidente con informe para tramo seleccionado. end no puede tener un informe cargado dentro de los end requeridos
                        'comprueba si el end ya tiene datos cargados
                        Dim result_rechazo As New DataTable
                        ' Reads the rejection rows of the highest-id soft-deleted requirement for
                        ' the same joint and test. The WHERE clause filters on r, so rows without
                        ' a live result are dropped even though the join is LEFT.
                        result_rechazo = cwb.consulta_datatable("SELECT z.id_end_rechazo, z.id_end_resultado, z.id_sector_rx, s.cod_sector_rx FROM gstpr_wm_end_rechazos as z 
LEFT JOIN gstpr_wm_end_resultados as r on r.id_end_resultado=z.id_end_resultado and r.f_eliminar IS NULL 
LEFT JOIN gstpr_wm_sectores_rx as s on s.id_sector_rx=z.id_sector_rx 
WHERE z.f_eliminar IS NULL and r.id_end_requerido = (SELECT max(q.id_end_requerido) FROM gstpr_wm_end_requeridos as q WHERE q.id_union = " & id_union & " AND q.id_end = " & id_end & " AND q.f_eliminar IS NOT NULL )")
                        Dim id_end_resultado As Integer = 0
                        'si ya tiene datos cargados, elimina el registro
                        If result_rechazo.Rows.Count > 0 Then
                            ' When earlier rejections exist, the plate count becomes their row
                            ' count, and those sectors are copied forward instead of the sector
                            ' table. Example: 3 earlier rows give placas = 3 and three new
                            ' rejection rows.
                            placas = result_rechazo.Rows.Count
                            For Each add In result_rechazo.Rows
                                id_end_resultado = add("id_end_resultado")
                                ' Each earlier rejection is soft-deleted. The f_eliminar guard
                                ' keeps the timestamp of a row that is already deleted.
                                iwb.ejecutar_update("UPDATE gstpr_wm_end_rechazos SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE f_eliminar IS NULL AND id_end_rechazo = " & add("id_end_rechazo") & ";")
                            Next
                            'se aprovecha el mismo id_end_resultado para insertar los nuevos datos, el 0 es un marcador
                            iwb.ejecutar_update("UPDATE gstpr_wm_end_resultados SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE f_eliminar IS NULL AND id_end_resultado = " & id_end_resultado & ";")
                        End If

                        'comprueba bllqueos
                        Dim cadena_resultado As String = ConsultaBloqueo(15, id_end_requerido, 6, "gstpr_wm_estados_end_requerido", "id_estado_end_requerido")
                        ' Checks lock state 6 on the requirement, with 15 as the query type; an
                        ' empty string means no lock. The soft-deletes above have already run by
                        ' this point, whatever this check returns.
                        If cadena_resultado = "" Then
                            ' The report id from the combo box is stored on the live requirement
                            ' before the new result is written.
                            iwb.ejecutar_update("UPDATE gstpr_wm_end_requeridos SET id_end_informe = " & resultado & " WHERE f_eliminar IS NULL AND id_end_requerido = " & id_end_requerido & ";")
                            Dim id_end_resultado_nuevos As Integer
                            ' ejecutar_insert returns the new row's id, and every rejection row
                            ' inserted below points to it.
                            id_end_resultado_nuevos = iwb.ejecutar_insert("INSERT INTO gstpr_wm_end_resultados (id_end_requerido, resultado, placas, f_crear, e_crear) VALUES (" & id_end_requerido & ", 0, " & placas & ", Now(), " & _auth_id & ");", "gstpr_wm_end_resultados")

                            ' id_end_resultado stays 0 only when no earlier rejections were found,
                            ' so this test chooses where the sector list comes from.
                            If id_end_resultado = 0 Then
                                dt = sectores.Copy
                            Else
                                dt = result_rechazo.Copy
                            End If
                            For Each add In dt.Rows
                                ' Each sector starts with rejection result 2.
                                iwb.ejecutar_insert("INSERT INTO gstpr_wm_end_rechazos (id_end_resultado, id_sector_rx, resultado, f_crear, e_crear) VALUES (" & id_end_resultado_nuevos & ", " & add("id_sector_rx") & ", 2, Now(), " & _auth_id & ");", "gstpr_wm_end_rechazos")
                            Next

                            Dim contador_tag As Integer = 0
                            Dim sc_crear_workbook = New SplitContainer
                            ' Uses the last nested split container whose name contains
                            ' "crear_panel". If none matches, the new unattached container is
                            ' filled instead and nothing appears on screen.
                            For Each bt As Control In ObtenerControles(Of SplitContainer)(sc_activo)
                                If bt.Name.Contains("crear_panel") Then
                                    sc_crear_workbook = bt
                                End If
                            Next
                            ' Controls are removed from the end so that the indices of those still
                            ' to visit do not shift. Each removed control is disposed.
                            For i = sc_crear_workbook.Panel2.Controls.Count - 1 To 0 Step -1
                                Dim ctl As Control = sc_crear_workbook.Panel2.Controls(i)
                                sc_crear_workbook.Panel2.Controls.Remove(ctl)
                                ctl.Dispose()
                            Next
                            Dim tl_datos_panel As New TableLayoutPanel
                            tl_datos_panel.Name = "datos_rechazo"
                            tl_datos_panel.RowCount = dt.Rows.Count
                            tl_datos_panel.ColumnCount = 4
                            tl_datos_panel.Width = sc_crear_workbook.Panel2.Width
                            tl_datos_panel.Height = sc_crear_workbook.Panel2.Height
                            ' Column 1 gets no style, so only three styles are added. Styles apply
                            ' by position, so they land on columns 0, 1 and 2. Example: a
                            ' 900-pixel panel gives 600, 100 and 100 pixels, and column 3 has no
                            ' style.
                            For ii = 0 To tl_datos_panel.ColumnCount - 1
                                If ii = 0 Then
                                    tl_datos_panel.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (sc_crear_workbook.Panel2.Width * 2) / 3))
                                ElseIf ii > 1 Then
                                    tl_datos_panel.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (sc_crear_workbook.Panel2.Width * 1) / 9))
                                End If
                            Next
                            For ii = 0 To tl_datos_panel.RowCount - 1
                                ' Example: a 300-pixel panel with 4 rows gives rows of 75 pixels.
                                ' With no rows the loop does not run, so no division by zero
                                ' happens.
                                Dim alto As Integer = sc_crear_workbook.Panel2.Height / tl_datos_panel.RowCount
                                tl_datos_panel.RowStyles.Add(New RowStyle(SizeType.Absolute, alto))
                            Next
                            tl_datos_panel.AutoSizeMode = AutoSizeMode.GrowAndShrink
                            tl_datos_panel.AutoSize = True
                            tl_datos_panel.Dock = DockStyle.Fill
                            sc_crear_workbook.Panel2.Controls.Add(tl_datos_panel)

                            For i = tl_datos_panel.Controls.Count - 1 To 0 Step -1
                                Dim ctl As Control = tl_datos_panel.Controls(i)
                                tl_datos_panel.Controls.Remove(ctl)
                            Next

                            ' Reads again the rejections just inserted, this time through the live
                            ' requirement. The subquery must return one row, so two live
                            ' requirements for the same joint and test raise an error, and the
                            ' Catch shows it.
                            dt = cwb.consulta_datatable("SELECT z.id_end_rechazo, z.id_end_resultado, z.id_sector_rx, s.cod_sector_rx FROM gstpr_wm_end_rechazos as z 
LEFT JOIN gstpr_wm_end_resultados as r on r.id_end_resultado=z.id_end_resultado and r.f_eliminar IS NULL 
LEFT JOIN gstpr_wm_sectores_rx as s on s.id_sector_rx=z.id_sector_rx 
WHERE z.f_eliminar IS NULL and r.id_end_requerido = (SELECT q.id_end_requerido FROM gstpr_wm_end_requeridos as q WHERE q.id_union = " & id_union & " AND q.id_end = " & id_end & " AND q.f_eliminar IS NULL )")

                            For Each datos In dt.Rows
                                'creacion de fila
                                Dim l = New Label
                                Dim btn_1 = New Button
                                Dim btn_2 = New Button
                                Dim btn_3 = New Button

                                ' Control names carry the sector id, so each row's controls have
                                ' distinct names.
                                l.Name = "lb" & datos("id_sector_rx")
                                l.Text = datos("cod_sector_rx")
                                l.AutoSize = True
                                l.Dock = DockStyle.Fill

                                btn_1.Name = "tba_" & datos("id_sector_rx")
                                btn_1.Text = "A"
                                ' All three buttons of a row share one Tag: the rejection, joint
                                ' and requirement ids joined by underscores. rechazo_a, rechazo_na
                                ' and rechazo_rf receive it through their sender.
                                btn_1.Tag = datos("id_end_rechazo") & "_" & id_union & "_" & id_end_requerido
                                AddHandler btn_1.Click, AddressOf rechazo_a

                                btn_2.Name = "tbna_" & datos("id_sector_rx")
                                btn_2.Text = "NA"
                                btn_2.Tag = datos("id_end_rechazo") & "_" & id_union & "_" & id_end_requerido
                                AddHandler btn_2.Click, AddressOf rechazo_na

                                btn_3.Name = "tbrf_" & datos("id_sector_rx")
                                btn_3.Text = "RF"
                                btn_3.Tag = datos("id_end_rechazo") & "_" & id_union & "_" & id_end_requerido
                                AddHandler btn_3.Click, AddressOf rechazo_rf

                                tl_datos_panel.Controls.Add(l, 0, contador_tag)
                                ' The A button is placed only when there is more than one sector,
                                ' so a single-sector panel offers only NA and RF.
                                If dt.Rows.Count <> 1 Then
                                    tl_datos_panel.Controls.Add(btn_1, 1, contador_tag)
                                End If
                                tl_datos_panel.Controls.Add(btn_2, 2, contador_tag)
                                tl_datos_panel.Controls.Add(btn_3, 3, contador_tag)
                                contador_tag += 1
                            Next
                        Else
                            MsgBox(cadena_resultado, , "ACCION CANCELADA POR BLOQUEO")
                        End If
                    Else
                        MsgBox("Ensayo incluido en otro informe")
                    End If

                Next
            Catch ex As Exception
                MsgBox("Error numero: " & Err.Number & Err.Description)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Moves each selected test requirement to the report chosen in the "Nombre" combo box. The
    ''' current row is soft-deleted, and a copy with the same id_union, id_end and id_end_remesa is
    ''' inserted with the new report id. The grid is then refreshed.
    ''' </summary>
    Sub cambiar_informe_end(sender As Button, e As EventArgs)
        Dim cwb As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim iwb As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim sc_activo As New SplitContainer
        sc_activo = seleccinar_splitcontainer_activo()
        Dim dgv_activo As New DataGridView
        dgv_activo = seleccinar_datagridview_activo()
        Dim i As Integer = sc_activo.Name.Split(" ")(0)
        Dim informe As Integer

        For Each bt As Control In ObtenerControles(Of ComboBox)(sender.Parent.Parent)
            If TypeOf bt Is ComboBox And bt.Name.Contains("Nombre") Then
                Dim cb As ComboBox = CType(bt, ComboBox)
                informe = cb.SelectedValue
            End If
        Next
        ' As in rechazar_end, 0 means no report was chosen, and here the method returns at once.
        If informe = Nothing Then
            MsgBox("Introduzca un informe válido")
            Exit Sub
        End If

        Try
            For Each row In dgv_activo.SelectedRows
                Dim id_end_requerido As Integer = dgv_activo.Rows(row.Index).Cells("id_end_requerido").Value
                ' The UPDATE and the INSERT run in one call. The INSERT selects from the row the
                ' UPDATE has just marked, so their order matters. The copy gets a new id, and the
                ' grid cell keeps the old id until the refresh.
                iwb.ejecutar_update("UPDATE gstpr_wm_end_requeridos SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE id_end_requerido = " & id_end_requerido & "; 
INSERT INTO gstpr_wm_end_requeridos (id_union, id_end, id_end_remesa, f_crear, e_crear, id_end_informe) SELECT id_union, id_end, id_end_remesa, Now(), " & _auth_id & ", " & informe & " FROM gstpr_wm_end_requeridos WHERE id_end_requerido = " & id_end_requerido & ";")
            Next
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a new table with the source's schema, holding copies of the rows that match the
    ''' filter expression in DataTable.Select syntax. The source is left unchanged, and no match
    ''' gives an empty table with the same columns.
    ''' </summary>
    Function seleccionarDentroTabla(ByVal selectFilter As String, ByVal sourceDataTable As DataTable) As DataTable

        Dim dt As DataTable = sourceDataTable.Clone
        Dim newRows As DataRow() = sourceDataTable.Select(selectFilter)
        Dim dr As DataRow

        For Each dr In newRows
            dt.ImportRow(dr)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Builds a row filter from the text box. Each space-separated word must appear as a substring
    ''' in at least one string column. Example: "ab cd" with string columns A and B gives "(A like
    ''' '%ab%' or B like '%ab%')and (A like '%cd%' or B like '%cd%')".
    ''' </summary>
    Function GetFiltroDatagrid(dt As DataTable, ByVal tb As TextBox) As DataTable
        Dim lenght As Integer = tb.Text.ToString.Split(" ").Count
        Dim conArg As String = ""
        Dim sinArg As String = ""
        Dim buscar As String = ""
        Dim col As String = ""

        For i = 0 To lenght - 1
            ' Single quotes are doubled, so a word that contains a quote stays inside its literal.
            buscar = tb.Text.ToString.Split(" ")(i).Replace("'", "''")
            If i = 0 Then
                Dim contador = 0
                'contador para filtro sin paréntesis
                For Each column As DataColumn In dt.Columns
                    'por cada columna del data table
                    col = column.ColumnName
                    ' Only String columns take part, so numeric and date columns are not searched.
                    If column.DataType = Type.GetType("System.String") Then
                        ' comprueba que sea string
                        If contador = 0 Then
                            'si es la primera vez que entra
                            sinArg = col & " like '%" & buscar & "%'"
                        Else
                            ' si no entra despues de la primera vez
                            sinArg = sinArg & " or " & col & " like '%" & buscar & "%'"
                        End If
                        contador += 1
                    End If
                Next
                ' contruye el filtro con parentesis
                conArg = "(" & sinArg & ")"
            Else
                'Cuando ya se utilizo el primer dato en busqueda
                Dim contador = 0
                For Each column As DataColumn In dt.Columns
                    col = column.ColumnName
                    If column.DataType = Type.GetType("System.String") Then
                        'sigue entrando en el primer if para crear el incial.
                        'crea una parte del filtro
                        If contador = 0 Then
                            sinArg = col & " like '%" & buscar & "%'"
                        Else
                            sinArg = sinArg & " or " & col & " like '%" & buscar & "%'"
                        End If
                        contador += 1
                    End If
                Next
                'integra el filtro
                conArg = conArg & "and (" & sinArg & ")"
            End If
        Next
        ' aplica el filtro
        Dim bs = New BindingSource
        bs.DataSource = dt
        ' The filter is set on the BindingSource, and the method returns the same DataTable object
        ' that was passed in.
        bs.Filter = conArg
        Return bs.DataSource
    End Function

    ''' <summary>
    ''' Clears and disposes every control in both panels of SplitContainer4. It then runs sql and
    ''' shows the result as a grid with format 2 in panel 1 or 2.
    ''' </summary>
    Sub Resumen_splitcontainer4(ByVal panel As Integer, ByVal sql As String)
        Dim cwb As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        With SplitContainer4
            For i = .Panel1.Controls.Count - 1 To 0 Step -1
                Dim ctl As Control = .Panel1.Controls(i)
                .Panel1.Controls.Remove(ctl)
                ctl.Dispose()
            Next
            For i = .Panel2.Controls.Count - 1 To 0 Step -1
                Dim ctl As Control = .Panel2.Controls(i)
                .Panel2.Controls.Remove(ctl)
                ctl.Dispose()
            Next
            ' construye el elemento del formato
            Dim tabla As New DataTable
            tabla = cwb.consulta_datatable(sql)
            datagridview_splitcontainer4(tabla, panel, 2)
        End With
    End Sub

    ''' <summary>
    ''' Builds an auto-filter grid bound to a copy of dt and docks it in the chosen panel of
    ''' SplitContainer4. panel must be 1 or 2; any other value leaves the name unset and the grid is
    ''' never added.
    ''' </summary>
    Private Sub datagridview_splitcontainer4(ByVal dt As DataTable, ByVal panel As Integer, ByVal formato As Integer)
        ' unificar las herramientas del datagrid
        Dim nombre As String
        Dim pie As String
        If panel = 1 Then
            nombre = "dtg_panel1"
            pie = ""
        ElseIf panel = 2 Then
            nombre = "dtg_panel2"
            pie = ""
        End If
        Dim bs = New BindingSource
        Dim dt2 As New DataTable
        ' The grid is bound to a copy, so edits in the grid do not change the caller's table.
        dt2 = dt.Copy
        bs.DataSource = dt2
        Dim dgv As New DataGridView
        dgv.Name = nombre
        dgv.Tag = pie
        dgv.BorderStyle = BorderStyle.Fixed3D
        dgv.CellBorderStyle = DataGridViewCellBorderStyle.Raised
        For Each col As DataColumn In dt2.Columns
            ' Adds one auto-filter text column per data column, and DataPropertyName binds each
            ' one to the column of the same name.
            Dim colName As New DataGridViewAutoFilter.DataGridViewAutoFilterTextBoxColumn
            colName.DataPropertyName = col.ColumnName
            colName.Name = col.ColumnName
            colName.HeaderText = col.ColumnName
            dgv.Columns.AddRange(colName)
        Next
        ' Format 1 wires the click, double-click and binding-complete handlers, and format 2 wires
        ' only dgv_DataBindingComplete2. Any other value adds no handlers.
        If formato = 1 Then
            AddHandler dgv.CellMouseDoubleClick, AddressOf DoubleClick_dtg
            AddHandler dgv.CellMouseClick, AddressOf Click_dtg
            AddHandler dgv.DataBindingComplete, AddressOf dgv_DataBindingComplete
        ElseIf formato = 2 Then
            AddHandler dgv.DataBindingComplete, AddressOf dgv_DataBindingComplete2

        End If
        dgv.DataSource = bs
        If panel = 1 Then
            Me.SplitContainer4.Panel1.Controls.Add(dgv)
        ElseIf panel = 2 Then
            Me.SplitContainer4.Panel2.Controls.Add(dgv)
        End If
        dgv.Dock = DockStyle.Fill
        dgv.AllowUserToResizeColumns = True
        dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgv.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' The body is empty, so calling it has no effect.
    ''' </summary>
    Sub check_list_ok()

    End Sub

    ''' <summary>
    ''' The body is empty, so calling it has no effect.
    ''' </summary>
    Sub check_list_no()

    End Sub

End Class
