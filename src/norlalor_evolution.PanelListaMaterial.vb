' Builds, inside the selected tab of TCInicio, a material-list panel for one list, using
' configuration rows for general element 6: the element row, its characteristics and its buttons.
' It opens a new tab or reuses an existing one named after the asunto, element and list code. The
' left half of that tab's SplitContainer is rebuilt as a TableLayoutPanel (search box, a button
' and an input control per characteristic, then the configured buttons) above a DataGridView whose
' query is obtained by calling a method named in the element row. filtrar_dependientes reloads
' tramo and union combo boxes from a chosen isometric or circuit, and nueva_revision_isometrico
' hands the selected grid row and the session fields to the revision dialog.
Imports System.Data.SqlClient
Imports System.Deployment.Internal.CodeSigning
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Windows


Imports AutoFilter
Imports DataGridViewAutoFilter
Imports MySqlConnector
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three fields, together with _auth_id and id_asunto_, are copied onto
    ''' NuevaRevisionIsometrico just before that dialog is shown.
    ''' </summary>
    Public _permisos As ArrayList
    Public asunto_ As String
    Public id_acceso As Integer

    ''' <summary>
    ''' The panel is only built when the selected tab's Tag equals the element id. Any earlier
    ''' content of Panel1 is discarded, so calling this again for the same list rebuilds the panel
    ''' instead of adding a second one.
    ''' </summary>
    Public Sub crear_panel_lista_material_con_tabpage(id_lista_material As Integer, cod_lista_material As String)
        ' The element id keys all three configuration lookups, is stored in tlp.Tag and is
        ' compared with the tab Tag before building.
        Dim id_elemento_general As Integer = 6
        Dim consulta_OF As New Consultas_OrdenFabricacion(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim tabla_elemento_general As DataTable = consultas.consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento_general)
        Dim tabla_CCElemento As DataTable = consultas.GetCaracteristicas(id_elemento_general, "1,2,3,4,5,6")
        Dim tabla_button As DataTable = consultas.consulta_datatable("SELECT * FROM gstpr_wm_button WHERE id_elemento_general = " & id_elemento_general)

        Dim filas_tbl_CC As Integer = 0

        'esta parte me cuenta las filas que tiene la tabla de características para ver cuantas filas doy padding en el tlp y añado botones. 
        For Each fila_button As DataRow In tabla_button.Rows
            ' filas_tbl_CC ends as the highest "fila" value among the button rows, and the
            ' increment after the loop turns it into a row count; buttons on rows 0 and 2 give 3,
            ' and no buttons give 1.
            filas_tbl_CC = IIf(fila_button("fila") > filas_tbl_CC, fila_button("fila"), filas_tbl_CC)
        Next
        filas_tbl_CC += 1

        'esta parte es para coger el splitcontainer  
        Dim panel_seleccionado As New SplitContainer
        For Each page_tab As TabPage In TCInicio.TabPages
            With page_tab
                If (.TabIndex = TCInicio.SelectedIndex) Then
                    For Each control In .Controls
                        If (TypeOf (control) Is SplitContainer) Then
                            panel_seleccionado = control
                        End If
                    Next
                End If
            End With
        Next

        'esta parte es para montar el nombre del split que voy a gestionar.

        Dim id_elemento_general_ As Integer = id_elemento_general
        Dim nombre_asunto_ As String = BT_asunto.Text
        Dim tag_asunto As Integer = BT_asunto.Tag
        Dim nombre_elemento_general As String = consultas.Gettag_texto(id_elemento_general_)

        ' The name and tag are three space-separated parts; asunto "A", element name "B" and list
        ' code "C" give "A B C", and the name is what existe_pestaña looks for, so each list gets
        ' at most one tab.
        Dim nombre_conjunto As String = nombre_asunto_ & " " & nombre_elemento_general & " " & cod_lista_material
        Dim tag_conjunto As String = tag_asunto & " " & id_elemento_general_ & " " & id_lista_material
        Dim existe_pestaña_1 As Integer = existe_pestaña(nombre_conjunto)
        Dim LST_panel_principal As New SplitContainer
        Dim formato_dtg_metodo As Integer
        Dim formato_dtg_clase As Integer

        ' With no matching tab, each element row calls the consultas method named in
        ' addhandler_metodo with BT_asunto.Tag and runs the SQL it returns; the last row's results
        ' and formats win. Both format values are set only here, so in the other branch they stay
        ' 0.
        If existe_pestaña_1 = 0 Then
            Dim tabla_principal As New DataTable
            For Each fila As DataRow In tabla_elemento_general.Rows

                tabla_principal = consultas.consulta_datatable(CallByName(consultas, fila("addhandler_metodo"), CallType.Method, {BT_asunto.Tag}))
                formato_dtg_metodo = fila("formato_dtg_metodo")
                formato_dtg_clase = fila("formato_dtg_clase")

            Next

            LST_panel_principal = añadir_pestaña_tabcontrol(nombre_conjunto, tag_conjunto, id_elemento_general_)
            llenar_datagridview(tabla_principal, LST_panel_principal, tag_conjunto, formato_dtg_metodo)

        Else
            ' For an existing tab, selecting it makes it the tab used by the search below.
            For Each page_tab As TabPage In TCInicio.TabPages
                With page_tab
                    If (.Text = nombre_conjunto) Then
                        Dim indice_pestaña As String = .TabIndex
                        TCInicio.SelectedIndex = indice_pestaña
                        If (LST_panel_principal.Panel1Collapsed) Then Exit Sub
                    End If
                End With
            Next
        End If
        'si existe la pestaña compruebo si existe un cod linea  
        For Each page_tab As TabPage In TCInicio.TabPages
            With page_tab
                If .TabIndex = TCInicio.SelectedIndex Then
                    For Each control In .Controls
                        If Not (.Tag = id_elemento_general_) Then Exit Sub
                        If TypeOf (control) Is SplitContainer Then
                            LST_panel_principal = control
                            LST_panel_principal.SplitterDistance = 375
                        End If
                    Next
                End If
            End With
        Next

        'Creo aqui un panel donde meter la lista de materiales
        Dim cantidad_elementos As Integer

        ' Panel1 is expanded and then emptied from the last index down, so each removal leaves the
        ' indices still to be visited unchanged.
        LST_panel_principal.Panel1Collapsed = False
        cantidad_elementos = LST_panel_principal.Controls.Count

        ' Elimino todo lo que tenga el panel 1
        For i = LST_panel_principal.Panel1.Controls.Count - 1 To 0 Step -1
            Dim control As Control = LST_panel_principal.Panel1.Controls(i)
            LST_panel_principal.Panel1.Controls.Remove(control)
        Next
        Dim crear_panel As New SplitContainer
        crear_panel.Name = LST_panel_principal.Name & "crear_panel"
        crear_panel.Dock = DockStyle.Fill
        crear_panel.Width = LST_panel_principal.Panel1.Width
        crear_panel.Height = LST_panel_principal.Panel1.Height
        crear_panel.Orientation = Orientation.Horizontal
        ' The upper pane takes about two thirds of the height; for a 600 px container, 600 * 0.99
        ' / 3 * 2 = 396 px go to the form controls and the rest to the grid.
        crear_panel.SplitterDistance = LST_panel_principal.Height * 0.99 / 3 * 2
        LST_panel_principal.Panel1.Controls.Add(crear_panel)

        Dim tlp As New TableLayoutPanel
        tlp.Location = New Point(1, 1)
        tlp.Name = "tlp_" & LST_panel_principal.Name
        tlp.ColumnCount = 2
        ' One row per characteristic, the counted button rows, and one row for the search box; 4
        ' characteristics with buttons up to fila 2 give 4 + 3 + 1 = 8 rows.
        tlp.RowCount = tabla_CCElemento.Rows.Count + filas_tbl_CC + 1

        tlp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tlp.AutoSize = AutoSize


        'le asigno un tag para indetificar que esto tiene el formato de elemento geeral de soldadura
        tlp.Tag = id_elemento_general
        'voy a añadir las columnas y las filas al tlp 

        Dim h_filas_tlp As Integer

        For ii As Integer = 0 To tlp.ColumnCount - 1
            ' Two absolute columns, each half the upper pane's width: labels and buttons on the
            ' left, input controls on the right.
            tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, crear_panel.Panel1.Width / tlp.ColumnCount))
        Next

        'me e basado en un escalado proporcional 
        'a la altura del panel y al numero de campos de la tabla tbl_CC
        For ii As Integer = 0 To tlp.RowCount - 1
            ' Rows share the pane height equally, with a floor of 20 px; 300 px over 8 rows gives
            ' 37 px, but over 20 rows gives 15, raised to 20. The table then scrolls, and right
            ' padding the width of a scroll bar keeps the bar off the controls.
            h_filas_tlp = crear_panel.Panel1.Height / tlp.RowCount

            'aquí compruebo si son muchos filas por lo que s
            If (h_filas_tlp < 20) Then
                h_filas_tlp = 20
                tlp.AutoScroll = True ' Habilitar scroll en la tabla

                ' Ajustar padding derecho igual al ancho de la barra de scroll

                tlp.Padding = New Padding(0, 0, SystemInformation.VerticalScrollBarWidth, 0)
            End If

            tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, h_filas_tlp))

        Next

        tlp.Dock = DockStyle.Fill
        crear_panel.Panel1.Controls.Add(tlp)

        ' aqui creo el buscador
        Dim buscador As New TextBox
        ' The search box sits in row 0 across both columns and filters through
        ' filtro_buscador_materiales on every text change.
        buscador = crear_cuadro_herramienta(2, "tb_buscador", "", "0", 1)
        'le añado el buscador al tlp
        tlp.Controls.Add(buscador, 0, 0)
        tlp.SetColumnSpan(buscador, 2)

        'le aádo evento al buscador
        AddHandler buscador.TextChanged, AddressOf filtro_buscador_materiales

        'le añado a las columnas dos valores
        'a la columna 0 ponemos el nombre de caracteristica
        'a la columna dos ponemos el cb de las carracteritsicas 

        ' a continuacion vamos a añadir los botones de control de elemntos 
        Dim contador As Integer = 1

        ' Characteristic rows start at row 1. Each one gets a button named "bt" plus its code in
        ' column 0, and in column 1 an input control named "cb" plus the code, whose kind comes
        ' from id_cuadro_herramienta and whose handler key defaults to "0" when null.
        For Each caracteristica_fila As DataRow In tabla_CCElemento.Rows
            Dim btn_caracteristica As New Button
            btn_caracteristica = crear_cuadro_herramienta(5, "bt" & caracteristica_fila("cod_caracteristica"), caracteristica_fila("cod_caracteristica"), 0, 1)
            tlp.Controls.Add(btn_caracteristica, 0, contador)
            AddHandler btn_caracteristica.Click, AddressOf seleccionar_boton_reservar_materiales


            Dim cuadro_caracteristica = New Object()

            cuadro_caracteristica = crear_cuadro_herramienta(caracteristica_fila("id_cuadro_herramienta"), "cb" & caracteristica_fila("cod_caracteristica"), caracteristica_fila("cod_caracteristica"), IIf(IsDBNull(caracteristica_fila("addhandler")), "0", caracteristica_fila("addhandler")), 1)

            ' A combo box is filled only when the characteristic names a source table;
            ' datatable_caracteristicas also receives the first space-separated part of the panel
            ' name. The dynamic selection handler is attached only when the combo's Tag is not
            ' "0".
            If (TypeOf (cuadro_caracteristica) Is ComboBox) Then
                Dim tabla_combobox As New DataTable
                If Not (IsDBNull(caracteristica_fila("tabla_caracteristica"))) Then

                    Dim combobox As ComboBox = CType(cuadro_caracteristica, ComboBox)

                    tabla_combobox = datatable_caracteristicas(caracteristica_fila("tabla_caracteristica"), caracteristica_fila("campoid"), caracteristica_fila("campo_nombre"), caracteristica_fila("filtro_asunto"), LST_panel_principal.Name.Split(" ")(0), caracteristica_fila("filtro_isometrico"), -1)

                    'CREAMOS EL EVENTO PARA EL CAMBIO DE FILTROS
                    cargar_combobox(combobox, tabla_combobox)
                    'CREAMOS EL EVENTO DONDE SE ASIGNARA EL CAMBIO DE FILTROS

                    If (combobox.Tag <> "0") Then AddHandler combobox.SelectedIndexChanged, AddressOf asignar_evento_dinamico_combobox
                    cuadro_caracteristica = combobox

                End If
            ElseIf (TypeOf (cuadro_caracteristica) Is DateTimePicker) Then
                ' Date pickers reload employees through cargar_empleados_por_fecha whenever their
                ' value changes.
                Dim calendar As DateTimePicker = CType(cuadro_caracteristica, DateTimePicker)
                AddHandler calendar.ValueChanged, AddressOf cargar_empleados_por_fecha
                cuadro_caracteristica = calendar
            End If
            tlp.Controls.Add(cuadro_caracteristica, 1, contador)
            ' After the loop, contador equals the characteristic count plus one, which is the
            ' first row below the characteristics.
            contador += 1
        Next

        reset_parametros("crear_panel")

        ' Configured buttons carry their handler key in Tag for asignar_evento_dinamico_button and
        ' are placed at their own column and at fila + contador; with 4 characteristics, a button
        ' on fila 0 lands on row 5.
        For Each fila_button As DataRow In tabla_button.Rows
            Dim nuevo_boton As New Button
            nuevo_boton = crear_cuadro_herramienta(5, fila_button("name_button"), fila_button("cod_button"), id_elemento_general, 1)
            'ASIGNAMOS FORMATO AL BOTON... 
            nuevo_boton.Tag = fila_button("addhandler")
            nuevo_boton.Font = New Font("arial", 9, FontStyle.Bold)
            AddHandler nuevo_boton.Click, AddressOf asignar_evento_dinamico_button
            tlp.Controls.Add(nuevo_boton, fila_button("columna"), (fila_button("fila") + contador))

        Next

        'Ahora generamos el DTG 
        ' Obtenemos los datos 
        Dim tabla_dtg_principal_materiales_RL As New DataTable
        For Each fila As DataRow In tabla_elemento_general.Rows
            ' The grid query comes from the method named in addhandler_clase, called like
            ' addhandler_metodo above; with several element rows, the last one wins.
            tabla_dtg_principal_materiales_RL = consultas.consulta_datatable(CallByName(consultas, fila("addhandler_clase"), CallType.Method, {BT_asunto.Tag}))
        Next
        'elimino el datagrid1 si existe
        For i = crear_panel.Panel2.Controls.Count - 1 To 0 Step -1
            Dim control As Control = crear_panel.Panel2.Controls(i)
            crear_panel.Panel2.Controls.Remove(control)
        Next


        Dim bindingsource As New BindingSource()
        bindingsource.DataSource = tabla_dtg_principal_materiales_RL

        Dim datagridview As New DataGridView
        datagridview.Name = "dtg" & crear_panel.Name
        datagridview.Tag = crear_panel.Tag
        formato_dtg(formato_dtg_clase, datagridview)
        'recorro las columnas de la tabla y las ordeno en base al atributo
        For Each col As DataColumn In tabla_dtg_principal_materiales_RL.Columns

            ' Each data column becomes an auto-filter text column bound by column name. A column
            ' is hidden when its name is a substring of "Nombre", such as "Nombre" itself.
            Dim columnTextboxVisibility As New DataGridViewAutoFilter.DataGridViewAutoFilterTextBoxColumn()

            columnTextboxVisibility.DataPropertyName = col.ColumnName
            columnTextboxVisibility.Name = col.ColumnName
            columnTextboxVisibility.HeaderText = col.ColumnName
            'ocultar caracteristicas
            If ("Nombre".Contains(col.ColumnName)) Then
                columnTextboxVisibility.Visible = False
            End If
            datagridview.Columns.AddRange(New DataGridViewColumn() {columnTextboxVisibility})
        Next
        datagridview.DataSource = bindingsource
        crear_panel.Panel2.Controls.Add(datagridview)
        datagridview.Dock = DockStyle.Fill
        datagridview.BorderStyle = BorderStyle.Fixed3D
        datagridview.AllowUserToResizeColumns = True
        datagridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        datagridview.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Reloads the tramo and union combo boxes that share a parent with the changed isometric or
    ''' circuit combo box.
    ''' </summary>
    Public Sub filtrar_dependientes(sender As ComboBox, e As EventArgs)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim Tabla As String
        Dim campo_global_id_Isometrico_tramo_union As Integer = sender.SelectedValue
        ' SelectedValue is converted to Integer first; 0 means nothing usable is selected, so no
        ' reload happens.
        If (sender.SelectedValue = 0) Then Exit Sub
        If (sender.Name.Contains("Isometrico")) Then
            Tabla = "isometrico"
        ElseIf (sender.Name.Contains("Circuito")) Then
            Tabla = "circuito"
        End If

        ' The tramo combo is reloaded only when the sender is an isometric combo, while a union
        ' combo follows either sender. For a sender named "cbIsometrico" with value 12, the filter
        ' becomes x.id_isometrico = 12.
        For Each ctrl As Control In sender.Parent.Controls
            If TypeOf ctrl Is ComboBox Then
                Dim combobox As ComboBox = CType(ctrl, ComboBox)
                If (combobox.Name.Contains("Tramo") And sender.Name.Contains("Isometrico")) Then
                    Dim datatable As New DataTable
                    datatable = consultas.consulta_datatable("SELECT DISTINCT x.cod_tramo as nombre, x.id_tramo AS codigo FROM gstpr_wm_tramos as x WHERE x.id_" & Tabla & " = " & campo_global_id_Isometrico_tramo_union)
                    ' cargar_combobox receives rows with the columns "nombre" and "codigo", as
                    ' both queries alias them.
                    cargar_combobox(combobox, datatable)

                ElseIf combobox.Name.Contains("Union") Then
                    Dim datatable As New DataTable
                    datatable = consultas.consulta_datatable("SELECT DISTINCT x.cod_union as nombre, x.id_union AS codigo FROM gstpr_wm_uniones as x WHERE x.id_" & Tabla & " = " & campo_global_id_Isometrico_tramo_union)
                    cargar_combobox(combobox, datatable)
                End If
            End If
        Next
    End Sub
    Public Sub acciones_materiales_de_lista(sender As Button, e As EventArgs)
    End Sub
    Public Sub reservar_materiales_de_lista(sender As Button, e As EventArgs)
    End Sub
    Public Sub añadir_materiales_de_lista(sender As Button, e As EventArgs)
    End Sub
    Public Sub nueva_revision_isometrico(sender As Button, e As EventArgs)
        Dim datagridview As New DataGridView
        ' The last DataGridView found among the selected tab's controls is the one whose selection
        ' is read.
        For Each ctrl As DataGridView In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf ctrl Is DataGridView Then
                datagridview = ctrl
            End If
        Next

        ' At least one selected row is required; otherwise the user is told the process is
        ' cancelled and no dialog opens.
        If (datagridview.SelectedRows.Count = 0) Then
            MsgBox("No ha seleccionado nada para modificar. proceso cancelado")
            Exit Sub
        End If

        ' With several selected rows, the identifiers of the last row visited are the ones passed
        ' on.
        For Each row In datagridview.SelectedRows
            NuevaRevisionIsometrico.id_isometrico = datagridview.Rows(row.index).Cells("id_isometrico").Value
            NuevaRevisionIsometrico.cod_isometrico = datagridview.Rows(row.index).Cells("cod_isometrico").Value
        Next
        NuevaRevisionIsometrico._auth_id = _auth_id
        NuevaRevisionIsometrico.asunto_ = asunto_

        NuevaRevisionIsometrico.id_asunto_ = id_asunto_
        NuevaRevisionIsometrico.id_acceso = id_acceso
        NuevaRevisionIsometrico._permisos = _permisos

        ' The dialog is modal, so this handler waits until the revision form is closed.
        NuevaRevisionIsometrico.ShowDialog()
    End Sub
End Class
