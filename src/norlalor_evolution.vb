Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    Public _auth_id As String
    Public id_asunto_ As Integer
    Public id_cliente_ As Integer
    Public id_ObraGenerica As Integer
    Private menu As DataTable
    Private submenu As DataTable
    Friend WithEvents TCmenus As TabControl
    Friend WithEvents TCInicio As TabControl
    Friend WithEvents ComboBox1 As ComboBox


    Private Sub cargar_menu()
        'Limpiamos el tabcontrol por si se cerró el negocio y se vuelve a abrir
        For Each tabpage As TabPage In TCmenus.TabPages
            TCmenus.TabPages.Remove(tabpage)
        Next
        'obtenemos el menu principal y creamos un tabpage para cada uno de ellos
        For Each row In menu.Rows
            Dim newtabpage As New TabPage
            newtabpage.Name = row("cod_menu")
            newtabpage.Text = row("cod_menu")
            ' The Tag holds id_menu. evento_click_tabcontrol_menu reads it back to look up which
            ' pages enable this tab's buttons.
            newtabpage.Tag = (row("id_menu"))
            Me.TCmenus.TabPages.Add(newtabpage)
            'crear tableLayoutpanel para cada submenu
            Dim layoutpanel As New System.Windows.Forms.TableLayoutPanel
            layoutpanel.Name = "controles_menu_" & row("cod_menu")
            layoutpanel.RowCount = 1
            layoutpanel.ColumnCount = 0
            layoutpanel.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            layoutpanel.AutoSize = True
            layoutpanel.Dock = DockStyle.Fill
            newtabpage.Controls.Add(layoutpanel)
            'obtener submenus por menu principal e iterarlos para crear los botones, además le asignamos un evento call corresspondiente a su tilde /tag
            Dim Datos As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            submenu = Datos.GetSubMenus(row("id_menu"))
            For Each row2 In submenu.Rows
                ' The column count follows the row just read. When rows arrive in rising ordinal
                ' order, the panel ends with the highest ordinal + 1 columns (ordinals 0..3 give
                ' 4).
                layoutpanel.ColumnCount = row2("ordinal") + 1
                Dim newButton As New Button()
                newButton.Dock = DockStyle.Fill
                newButton.Name = row2("cod_submenu")
                newButton.Text = row2("cod_submenu")
                newButton.Tag = row2("tag")
                Dim imagename As String = row2("image_button")
                ' ResourceManager.GetObject returns Nothing for an unknown name, so the button is
                ' then drawn without an image.
                newButton.BackgroundImage = My.Resources.ResourceManager.GetObject(imagename)
                newButton.BackgroundImageLayout = ImageLayout.Zoom
                newButton.TextImageRelation = TextImageRelation.ImageAboveText
                newButton.FlatAppearance.MouseOverBackColor = Color.DarkGray
                newButton.FlatAppearance.BorderSize = 0
                newButton.Margin = New System.Windows.Forms.Padding(0)
                newButton.Padding = New System.Windows.Forms.Padding(0)
                newButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                newButton.BackColor = Color.Transparent
                newButton.TextAlign = ContentAlignment.BottomCenter
                ' Matching uses the exact cod_submenu text. A code not listed here still gets a
                ' button, but nothing handles its click.
                Select Case row2("cod_submenu")
                    Case "Editar"
                        AddHandler newButton.MouseClick, AddressOf editar_isometr_circ_union
                    Case "Cerrar Asunto"
                        AddHandler newButton.MouseClick, AddressOf cerrar_asunto
                    Case "Cerrar Hoja"
                        AddHandler newButton.MouseClick, AddressOf cerrar_hoja
                    Case "Tramear"
                        AddHandler newButton.MouseClick, AddressOf Tramear
                    Case "Orden de Fabricacion"
                        AddHandler newButton.MouseClick, AddressOf Orden_Fabricacion
                    Case "Fabricar"
                        AddHandler newButton.MouseClick, AddressOf Asignar_Fabricacion
                    Case "Gestion Ord. Fabric."
                        AddHandler newButton.MouseClick, AddressOf Modificar_Fabricacion
                    Case "Refresh"
                        AddHandler newButton.MouseClick, AddressOf refresh
                    Case "Pintura"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_sin_tabpage
                    Case "Tratamiento Termico"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_sin_tabpage
                    Case "Listado_DDCC"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_sin_tabpage
                    Case "DDCC"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_con_tabpage
                    Case "Subir Documento"
                        AddHandler newButton.MouseClick, AddressOf Button_Subir_Documento
                    Case "Ver Documento"
                        AddHandler newButton.MouseClick, AddressOf Button_Ver_Documento
                    Case "Descargar Documento"
                        AddHandler newButton.MouseClick, AddressOf Button_Descargar_Documento
                    Case "Cerrar Visor"
                        AddHandler newButton.MouseClick, AddressOf cerrar_visor
                    Case "Marcar Requerido"
                        AddHandler newButton.MouseClick, AddressOf Marcar_end
                    Case "Abrir Remesa"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_con_tabpage
                    Case "Abrir Informe"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_con_tabpage
                    Case "Uniones Bridadas"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_con_tabpage
                    Case "MTO"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_sin_tabpage
                    Case "Materiales"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_con_tabpage
                    Case "Lista Material"
                        AddHandler newButton.MouseClick, AddressOf asignar_evento_dinamico_submenu_sin_tabpage
                    Case "Duplicar"
                        ' Because the handler is wrapped in a lambda, RemoveHandler with AddressOf
                        ' Duplicar_isometrico cannot detach it.
                        AddHandler newButton.MouseClick, (Sub(sender, e)
                                                              Duplicar_isometrico(sender, e)
                                                          End Sub)
                End Select
                ' Buttons go in row 0 at the column given by their ordinal, not in the order the
                ' rows are read.
                layoutpanel.Controls.Add(newButton, row2("ordinal"), 0)
            Next
            If layoutpanel.ColumnCount < 15 Then
                ' Columns are added until the count reaches 15, so a tab with 4 buttons ends with
                ' 15 columns just like a fuller tab.
                For i As Integer = layoutpanel.ColumnCount To 15
                    layoutpanel.ColumnCount = i
                Next
            End If
        Next
    End Sub
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TCmenus.DrawItem
        Dim tc As TabControl = CType(sender, TabControl)
        Dim tp As TabPage = tc.TabPages(e.Index)
        Dim br As Brush
        Dim br2 As Brush
        Dim rec As Rectangle = tc.GetTabRect(e.Index)
        'compruebe si este artículo está seleccionado
        br = New SolidBrush(SystemColors.Control)
        br2 = New SolidBrush(Color.Black)
        Dim center As New StringFormat()
        center.Alignment = StringAlignment.Center
        center.LineAlignment = StringAlignment.Center


        ' The selected tab is filled pale green and grown by 2 pixels on each side.
        If (e.State And DrawItemState.Selected) <> 0 Then
            'establecer un fondo de color
            CType(br, SolidBrush).Color = Color.PaleGreen
            CType(br2, SolidBrush).Color = Color.Black
            'aumentar rectangulares y elementos
            rec.Inflate(2, 2)
        End If
        'si la colección de tabalineación se establece en Left / Right
        '- Rendre el texte vertical
        '- Modificar el rectangular de la tabpestaña para realinearlo en situación horizontal
        If (tc.Alignment = TabAlignment.Left) Or (tc.Alignment = TabAlignment.Right) Then
            '- Hay que translatar el origen del Graphics para que quede
            '  para que quede proceder en la mitad del rectanglo y no en la parte superior izquierda
            Dim Angle As Single
            ' Left-aligned tabs read bottom to top (270), right-aligned ones top to bottom (90).
            If tc.Alignment = TabAlignment.Left Then
                Angle = 270
            Else : Angle = 90
            End If
            'determinar el punto que será el punto de origen
            '- Trasladar el origen del Graphics
            '- Rotar el graphics en un angulos de 270 o 90
            Dim pt As New PointF(rec.Left + rec.Width \ 2, rec.Top + rec.Height \ 2)
            e.Graphics.TranslateTransform(pt.X, pt.Y)
            e.Graphics.RotateTransform(Angle)
            '-Reestablecer el rectanglo para que quede centrado en el nuevo origen
            rec = New Rectangle(-rec.Height \ 2, -rec.Width \ 2, rec.Height, rec.Width)
        End If
        e.Graphics.FillRectangle(br, rec)
        e.Graphics.DrawString(tp.Text, e.Font, br2, rec, center)
        ' The transform is reset before the close icon is drawn, so the icon is never rotated and
        ' always sits in the tab's own corner.
        e.Graphics.ResetTransform()
        br.Dispose()
        br2.Dispose()
        ' This is taken again from GetTabRect and not from rec, so the 18x18 icon stays at the
        ' same spot whether or not the tab is selected and inflated.
        Dim cruz As Rectangle = tc.GetTabRect(e.Index)
        cruz.Offset(1, 1)
        cruz.Width = 18
        cruz.Height = 18
        Dim x_cerrar As Image = My.Resources.x_cerrar
        e.Graphics.DrawImage(x_cerrar, cruz)

    End Sub

    Private Sub evento_click_tabcontrol_menu()
        Dim datos As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_menu As Integer = -1
        Dim id_submenu As Integer = -1

        'obtener id_menu a traves del nombre del menu
        For Each tabPage As TabPage In Me.TCmenus.TabPages
            ' id_menu comes from the Tag of the selected tab only when a page's TabIndex equals
            ' SelectedIndex. If none does, it stays -1 and the query asks for id_menu = -1.
            Select Case tabPage.TabIndex
                Case TCmenus.SelectedIndex
                    id_menu = TCmenus.TabPages(TCmenus.SelectedIndex).Tag
            End Select
        Next
        'obtener id_submenu a traves del nombre del menu
        For Each tabPage As TabPage In Me.TCInicio.TabPages
            Select Case tabPage.TabIndex
                Case TCInicio.SelectedIndex
                    id_submenu = TCInicio.TabPages(TCInicio.SelectedIndex).Tag
            End Select
        Next

        ' Commas are added at both ends so Contains matches whole entries only. For example,
        ' "1,12" becomes ",1,12,", which contains ",1," and ",12," but not ",2,".
        Dim tagstr2 As String = "," & datos.consulta_string("SELECT tag_visibles FROM gstpr_wm_menu_principal_form WHERE id_menu = " & id_menu, "tag_visibles") & ","

        'si tagstr2 contiene id_submenu o cero entonces los botones del menu principal se activan, el cero es porque desde submenus de segundo nivel, podemos haber forzado regresar al menu original (cero) para activar los botones de la barra principal
        If tagstr2.Contains(",0,") Or (tagstr2.Contains("," & id_submenu & ",")) Then
            For Each itemcontrol As Control In TCmenus.TabPages(TCmenus.SelectedIndex).Controls
                'entra en los controles del tabpage, que son los controles de los tablelayoutpanel
                If TypeOf (itemcontrol) Is TableLayoutPanel Then
                    'si es un tablelayoutpanel , lo convertimos a un tablelayoutpanel y accedemos a sus items
                    Dim tablelayoutpanel As TableLayoutPanel = DirectCast(itemcontrol, TableLayoutPanel)
                    For Each itemcontrol2 As Control In tablelayoutpanel.Controls
                        If TypeOf (itemcontrol2) Is Button Then
                            Dim boton_submenu As Button = DirectCast(itemcontrol2, Button)
                            'reactivamos el boton del submenu correspondiente
                            boton_submenu.Enabled = True
                        End If
                    Next
                End If
            Next
        Else
            ' Neither the page's id nor 0 is listed, so every button on the selected menu tab is
            ' disabled.
            For Each itemcontrol As Control In TCmenus.TabPages(TCmenus.SelectedIndex).Controls
                'entra en los controles del tabpage, que son los controles de los tablelayoutpanel
                If TypeOf (itemcontrol) Is TableLayoutPanel Then
                    'si es un tablelayoutpanel , lo convertimos a un tablelayoutpanel y accedemos a sus items
                    Dim tablelayoutpanel As TableLayoutPanel = DirectCast(itemcontrol, TableLayoutPanel)
                    For Each itemcontrol2 As Control In tablelayoutpanel.Controls
                        If TypeOf (itemcontrol2) Is Button Then
                            Dim boton_submenu As Button = DirectCast(itemcontrol2, Button)
                            'desactivamos el boton del submenu
                            boton_submenu.Enabled = False
                        End If
                    Next
                End If
            Next
        End If
    End Sub


    Private Sub evento_gotfocus_tabpage()

        'seleccionar el tab y llenar su datagridview segun su tag
        If TCInicio.TabPages(TCInicio.SelectedIndex).Tag = 1 Or TCInicio.TabPages(TCInicio.SelectedIndex).Tag = 2 Or TCInicio.TabPages(TCInicio.SelectedIndex).Tag = 3 Or TCInicio.TabPages(TCInicio.SelectedIndex).Tag = 7 Or TCInicio.TabPages(TCInicio.SelectedIndex).Tag = 9 Then
            actualizar_grid_iso_circ_unio_tramo(TCInicio.TabPages(TCInicio.SelectedIndex).Tag, TCInicio.TabPages(TCInicio.SelectedIndex).Text, TCInicio.TabPages(TCInicio.SelectedIndex).Name)
        End If
    End Sub

    Private Sub datos_inicio(sender As Button, e As EventArgs)
        Dim tagorig As Integer = -1
        Dim datos As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim nombre_item As String = ComboBox1.Text
        Dim id_item As Integer = ComboBox1.SelectedValue ' obtiene el id del iso /circ /union / tramo seleccionado
        Dim table As New DataTable

        ' Any tag other than 1, 2 or 9 leaves tagorig at -1. No data table is loaded for it, and
        ' the tab is built from an empty table.
        If sender.Tag = 1 Then    ' isometricos
            tagorig = 1
        ElseIf sender.Tag = 2 Then
            tagorig = 2
        ElseIf sender.Tag = 9 Then   'tramos GASTRAN
            tagorig = 9
        End If
        Dim label_tag As String = datos.Gettag_texto(tagorig)

        Dim tabpage_name As String = nombre_item & " " & label_tag
        ' The tab tag is the item id and the source tag separated by a space. Item 42 from
        ' isometrics gives "42 1".
        Dim tabpage_tag As String = id_item & " " & tagorig

        Dim exist_tab As Integer = existe_pestaña(tabpage_name)
        ' A return of 0 is taken to mean that no tab with this name is open yet. Only then is a
        ' new tab built and filled.
        If exist_tab = 0 Then
            Dim splitcontainer As New SplitContainer()
            'si no existe el tabpage
            'obtengo los datos principales del isometrico/circuito en una datatable
            If sender.Tag = 1 Then
                table = datos.consulta_datatable(datos.wm_caracteristicas_de_isometricos(id_item))
            ElseIf sender.Tag = 2 Then
                table = datos.consulta_datatable(datos.wm_caracteristicas_de_circuitos(id_item))
            ElseIf sender.Tag = 9 Then
                table = datos.consulta_datatable(datos.wm_caracteristicas_de_tramos(9, id_item))
            End If

            'creo la pestaña y su datagridview y añado la pestaña al control tabcontrol(TcInicio)
            splitcontainer = añadir_pestaña_tabcontrol(tabpage_name, tabpage_tag, tagorig)

            llenar_datagridview(table, splitcontainer, tabpage_tag, 1)
        Else
            'si ya existe el tabpage, seleccione el existente y comparelo con tabpage.text y recupere su index(tabpageid)
            For Each tp As TabPage In TCInicio.TabPages
                Dim tabpage As TabPage = tp
                If tabpage.Text = tabpage_name Then
                    Dim Tabid As String = tabpage.TabIndex
                    'seleccionaremos el tabpage
                    TCInicio.SelectedIndex = Tabid
                End If
            Next
        End If
    End Sub

    Private Sub abrir_orden_fabricacion(id_orden_fabricacion As Integer, cod_orden_fabricacion As String, id_asunto As Integer)
        'introducimos el tag a mano
        Dim tag As Integer = 10
        Dim datos As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim label_tag As String = datos.Gettag_texto(tag)

        Dim tabpage_name As String = label_tag & " " & cod_orden_fabricacion
        ' The subject id and the tag are separated by a space, and the order id follows an
        ' underscore. Subject 5, order 31 gives "5 10_31".
        Dim tabpage_tag As String = id_asunto & " " & tag & "_" & id_orden_fabricacion

        Dim exist_tab As Integer = existe_pestaña(tabpage_name)
        If exist_tab = 0 Then
            Dim table As New DataTable
            Dim splitcontainer As New SplitContainer()
            ' The order query uses the subject id passed in, while the label lookup above uses the
            ' form's id_asunto_.
            Dim datos_OF As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente_, id_ObraGenerica)
            table = datos_OF.wm_GetDatosOrdenFabricacion(id_orden_fabricacion)
            splitcontainer = añadir_pestaña_tabcontrol(tabpage_name, tabpage_tag, tag)

            llenar_datagridview(table, splitcontainer, tabpage_tag, 1)
        Else
            For Each tp As TabPage In TCInicio.TabPages
                Dim tabpage As TabPage = tp
                If tabpage.Text = tabpage_name Then
                    Dim Tabid As String = tabpage.TabIndex
                    TCInicio.SelectedIndex = Tabid
                End If
            Next
        End If
    End Sub

End Class
