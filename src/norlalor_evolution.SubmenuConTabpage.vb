' Opens or reuses a tab in TCInicio for the element whose id is in the clicked button's Tag, then
' rebuilds that tab's left panel. The element definition, its characteristics and its extra
' buttons come from three database queries keyed on that id. A new tab gets a grid filled from SQL
' returned by a consultas_norlalor method named in the element row. The tab's SplitContainer
' Panel1 is then split horizontally: a two-column table of characteristic buttons, input controls
' and action buttons goes on top, and a filtered grid of class data goes below. BT_asunto supplies
' the asunto text and, in its Tag, the asunto id.
#Region "IMPORTS"
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports Renci.SshNet
Imports Renci.SshNet.Common
Imports System.Security.AccessControl
Imports System.Threading.Thread
Imports AxAcroPDFLib
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

#End Region
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

#Region "VARIABLES GLOBALES"

#End Region

#Region "ELEMENTOS GENERALES"


    ''' <summary>
    ''' sender.Tag must convert to Integer, or the CType fails. The id is concatenated straight into
    ''' the SQL text of the queries below.
    ''' </summary>
    Public Sub asignar_evento_dinamico_submenu_con_tabpage(sender As Button, e As EventArgs)
        Dim id As Integer = CType(sender.Tag, Integer)
        Dim consultas_OF As New Consultas_OrdenFabricacion(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas_norlalor As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim dt As DataTable = consultas_norlalor.consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id)
        Dim dt_caracteristicas As DataTable = consultas_norlalor.GetCaracteristicas((id), "1,2,3,4,5,6")
        Dim dt_button As DataTable = consultas_norlalor.consulta_datatable("SELECT * FROM gstpr_wm_button WHERE id_elemento_general = " & id)
        'Etiquetas

        Dim max_fila As Integer = 0
        ' Finds the highest "fila" among the button rows, and the +1 turns it into a row count.
        ' For example, fila values 0 and 2 give 3 extra table rows. With no buttons the result is
        ' 1.
        For Each row As DataRow In dt_button.Rows
            max_fila = IIf(row("fila") > max_fila, row("fila"), max_fila)

        Next
        max_fila = max_fila + 1

        Dim splcontainer As New SplitContainer

        ' Keeps the last SplitContainer found in the tab whose TabIndex equals
        ' TCInicio.SelectedIndex.
        For Each tp As TabPage In TCInicio.TabPages
            With tp
                If .TabIndex = TCInicio.SelectedIndex Then
                    For Each ctrl As Control In .Controls
                        If TypeOf ctrl Is SplitContainer Then
                            splcontainer = ctrl
                        End If
                    Next
                End If
            End With
        Next
        Dim id_boton As Integer = id
        Dim contenido_boton As String = BT_asunto.Text
        Dim id_asunto As Integer = CType(BT_asunto.Tag, Integer)
        'Seleccion de contenido
        Dim tag_id As String = consultas_norlalor.Gettag_texto(id_boton)
        ' TabName is the tab text that existe_pestaña checks and that the search in the Else
        ' branch matches. Tabtag joins the asunto id and button id, so asunto 12 and button 7 give
        ' "12 7".
        Dim TabName As String = contenido_boton & " " & tag_id
        Dim Tabtag As String = id_asunto & " " & id_boton

        Dim pestaña_existe As Integer = existe_pestaña((TabName))

        Dim ctn As New SplitContainer
        Dim dt_clase As DataTable
        Dim formato_dtg_metodo As Integer
        Dim formato_class_graph As Integer

        ' A result of 0 means no tab with this text exists yet, so one is created and its grid is
        ' filled. Otherwise the existing tab is selected by its TabIndex.
        If pestaña_existe = 0 Then

            dt_clase = New DataTable
            For Each row As DataRow In dt.Rows

                ' CallByName calls the consultas_norlalor method named in addhandler_metodo, and its
                ' result is run as the query. Each row overwrites the previous one, so only the
                ' last row counts. With no rows, the grid stays empty and both formats stay 0.
                dt_clase = consultas_norlalor.consulta_datatable(CallByName(consultas_norlalor, row("addhandler_metodo"), CallType.Method, BT_asunto.Tag))

                formato_dtg_metodo = row("formato_dtg_metodo")
                formato_class_graph = row("formato_dtg_clase")
            Next

            ctn = añadir_pestaña_tabcontrol(TabName, Tabtag, id_boton)

            llenar_datagridview(dt_clase, ctn, Tabtag, formato_dtg_metodo)


        Else
            For Each currenttab As TabPage In TCInicio.TabPages
                If currenttab.Text = contenido_boton & " " & tag_id Then
                    Dim myTabIndex As String = currenttab.TabIndex
                    TCInicio.SelectedIndex = myTabIndex
                    If ctn.Panel1Collapsed = True Then
                        Exit Sub
                    End If
                End If
            Next

        End If

        ' Leaves the whole method, not just the loop, when the selected tab's Tag is not id_boton.
        ' That check runs only if the tab has controls. The tab's SplitContainer becomes ctn, and
        ' its splitter is set to 375.
        For Each tp As TabPage In TCInicio.TabPages
            With tp
                If .TabIndex = TCInicio.SelectedIndex Then
                    For Each ctrl As Control In .Controls
                        If Not .Tag = id_boton Then Exit Sub
                        If TypeOf ctrl Is SplitContainer Then
                            ctn = ctrl
                            ctn.SplitterDistance = 375
                        End If
                    Next
                End If
            End With
        Next

        'MODIFICACION DE CONTENEDOR
        ctn.Panel1Collapsed = False
        Dim count As Integer = ctn.Controls.Count


        'Aqui van los cuadros de herramientas

        'Eliminar controles anteriores
        For n = ctn.Panel1.Controls.Count - 1 To 0 Step -1
            ' Removing from the last index down keeps the remaining indexes valid while the
            ' collection shrinks. Each removed control is disposed.
            Dim ctrl As Control = ctn.Panel1.Controls(n)
            ctn.Panel1.Controls.Remove(ctrl)
            ctrl.Dispose()
        Next
        'Crear nuevo tlp para crear nuevos controles


        Dim crear_panel As New SplitContainer
        crear_panel.Name = (ctn.Name & "crear_panel")
        crear_panel.Dock = DockStyle.Fill
        crear_panel.Width = ctn.Panel1.Width
        crear_panel.Height = ctn.Panel1.Height
        crear_panel.Orientation = Orientation.Horizontal
        ' Gives the upper panel three quarters of 99% of ctn's height. For example, a height of
        ' 800 gives 800 * 0.99 / 4 * 3 = 594.
        crear_panel.SplitterDistance = (ctn.Height * 0.99 / 4 * 3)
        ctn.Panel1.Controls.Add(crear_panel)

        'Aqui va el nuevo tableinterno
        Dim tlp As New TableLayoutPanel
        tlp.Location = New Point(1, 1)
        tlp.Name = "tlp_" & ctn.Name
        tlp.ColumnCount = 2
        ' One row per characteristic, plus the max_fila rows reserved for the action buttons.
        tlp.RowCount = dt_caracteristicas.Rows.Count + max_fila
        tlp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tlp.AutoSize = AutoSize
        tlp.Tag = (id)
        For cont_columns = 0 To tlp.ColumnCount - 1
            ' Each of the two columns takes a fixed half of the upper panel's width as it is at
            ' creation time.
            tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, crear_panel.Panel1.Width / tlp.ColumnCount))
        Next
        For cont_rows = 0 To tlp.RowCount - 1
            ' Each row gets an equal pixel share of the panel height, with a floor of 25. For
            ' example, a height of 300 over 15 rows gives 20, which is raised to 25. When the
            ' floor applies, the table scrolls, and right padding leaves room for the scrollbar.
            Dim percent As Integer = (crear_panel.Panel1.Height / tlp.RowCount)
            If percent < 25 Then
                percent = 25
                tlp.AutoScroll = True
                tlp.Padding = New Padding(0, 0, SystemInformation.VerticalScrollBarWidth, 0)
            End If
            tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, percent))
        Next

        tlp.Dock = DockStyle.Fill
        crear_panel.Panel1.Controls.Add(tlp)

        Dim contador As Integer = 0
        ' Each characteristic fills one table row. Column 0 holds a button for the code, and
        ' column 1 holds the control chosen by id_cuadro_herramienta. The last argument is 1 when
        ' the type id, as text, is a substring of "1,5,6". For example, type 5 gives 1 and type 2
        ' gives 0.
        For Each row As DataRow In dt_caracteristicas.Rows
            Dim etq As New Button

            etq = crear_cuadro_herramienta(5, "bt" & row("cod_caracteristica"), row("cod_caracteristica"), 0, IIf("1,5,6".Contains(row("id_tipo_caracteristica")), 1, 0))
            AddHandler etq.Click, AddressOf seleccionar_boton
            tlp.Controls.Add(etq, 0, contador)


            Dim props As New Object
            ' A null addhandler is passed as "0".
            props = crear_cuadro_herramienta((row("id_cuadro_herramienta")), "cb" & (row("cod_caracteristica")), (row("cod_caracteristica")), IIf(IsDBNull(row("addhandler")), "0", row("addhandler")), IIf("1,5,6".Contains(row("id_tipo_caracteristica")), 1, 0))
            If TypeOf props Is ComboBox Then
                Dim dtgtool_caracteristicas_consulta As New DataTable
                If Not IsDBNull(row("tabla_caracteristica")) Then
                    Dim combo As ComboBox = CType(props, ComboBox)
                    ' The combo's data comes from datatable_caracteristicas, filtered with the
                    ' first space-separated part of ctn.Name parsed as an Integer. The parse fails
                    ' if that part is not numeric. SelectedIndexChanged is wired only when the
                    ' combo's Tag is not "0".
                    dtgtool_caracteristicas_consulta = datatable_caracteristicas(row("tabla_caracteristica"), (row("campoid")), (row("campo_nombre")), (row("filtro_asunto")), CType(ctn.Name.Split(" ")(0), Integer), (row("filtro_isometrico")), -1)
                    cargar_combobox(combo, dtgtool_caracteristicas_consulta)
                    If combo.Tag <> "0" Then AddHandler combo.SelectedIndexChanged, AddressOf asignar_evento_dinamico_combobox
                    props = combo
                End If
            ElseIf TypeOf props Is DateTimePicker Then

                Dim selector_fecha As DateTimePicker = CType(props, DateTimePicker)

                ' Changing the date triggers cargar_empleados_por_fecha.
                AddHandler selector_fecha.ValueChanged, AddressOf cargar_empleados_por_fecha

                props = selector_fecha
            End If

            tlp.Controls.Add(props, 1, contador)
            contador = contador + 1

        Next
        reset_parametros("editar")

        ' Action buttons go below the characteristic rows, at row contador + fila and at column
        ' "columna". For example, 4 characteristics and fila 1 put a button in row 5. The button's
        ' Tag is overwritten with its addhandler value.
        For Each row As DataRow In dt_button.Rows
            Dim new_booton As New Button
            new_booton = crear_cuadro_herramienta(5, row("name_button"), row("cod_button"), id, 1)
            new_booton.Tag = row("addhandler")
            new_booton.Font = New Font("arial", 9, FontStyle.Bold)
            AddHandler new_booton.Click, AddressOf asignar_evento_dinamico_button
            tlp.Controls.Add(new_booton, CType(row("columna"), Integer), (contador + row("fila")))
        Next

        'Obtención primer controI
        Dim dt_datos_clase As New DataTable


        For Each row As DataRow In dt.Rows

            ' As with the first grid, the SQL comes from the method named in addhandler_clase.
            ' Only the last element row's result remains, and with no rows the grid gets an empty
            ' table.
            dt_datos_clase = consultas_norlalor.consulta_datatable(CallByName(consultas_norlalor, row("addhandler_clase"), CallType.Method, BT_asunto.Tag))

        Next

        'creacion de elementos
        'Eliminacion de controles anteriores
        For n = crear_panel.Panel2.Controls.Count - 1 To 0 Step -1
            Dim ctrl As Control = crear_panel.Panel2.Controls(n)
            crear_panel.Panel2.Controls.Remove(ctrl)
        Next
        'Crear 
        Dim bdsC As New BindingSource
        bdsC.DataSource = dt_datos_clase

        Dim dtgClase As New DataGridView

        dtgClase.Name = "dtg" & crear_panel.Name
        dtgClase.Tag = (crear_panel.Tag)


        formato_dtg(formato_class_graph, dtgClase)

        ' Columns are added explicitly and bound by DataPropertyName. A column is hidden when its
        ' name is a substring of "Nombre", such as "Nombre" itself.
        For Each columna As DataColumn In dt_datos_clase.Columns
            Dim Newcolumna As New DataGridViewAutoFilter.DataGridViewAutoFilterTextBoxColumn

            With Newcolumna
                .DataPropertyName = columna.ColumnName
                .Name = columna.ColumnName
                .HeaderText = columna.ColumnName
                If "Nombre".Contains(columna.ColumnName) Then
                    .Visible = False
                End If


            End With

            dtgClase.Columns.AddRange(New DataGridViewColumn() {Newcolumna})

        Next

        dtgClase.DataSource = bdsC

        crear_panel.Panel2.Controls.Add(dtgClase)
        dtgClase.Dock = DockStyle.Fill

        dtgClase.BorderStyle = BorderStyle.Fixed3D
        dtgClase.AllowUserToResizeColumns = True

        'Caja de codigo permite modificar el Alto y el ancho del Datagrid

        dtgClase.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells


        ' Turns off the blank new-row line at the bottom of the grid.
        dtgClase.AllowUserToAddRows = False

    End Sub
#End Region


End Class
