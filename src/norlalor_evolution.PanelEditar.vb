' Builds and removes an editing area inside the SplitContainer of the selected tab of TCInicio,
' and reads back what the user chose there. editar_isometr_circ_union empties Panel1 and puts a
' new horizontal SplitContainer in it. The upper half gets a two-column grid with one button and
' one input control per row of the caracteristicas table, and the lower half gets the action
' buttons. caracteristicas_activadas later finds a highlighted button and reads the input on the
' same grid row. cerrar_editar, cerrar_hoja and cerrar_asunto undo the layout or remove tabs, and
' they renumber TabIndex so that matching TabIndex against SelectedIndex keeps finding the
' selected page.
Imports Renci.SshNet
Imports MySql.Data.MySqlClient
Imports System.Math
Imports Microsoft
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Security.Cryptography

Imports System.Data.SqlClient
Imports System.Data
Imports System.Security.Cryptography.X509Certificates

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the characteristics loaded by editar_isometr_circ_union for the panel being edited; it
    ''' is replaced on each call.
    ''' </summary>
    Dim caracteristicas As DataTable
    ''' <summary>
    ''' Its Panel2 is the area that cerrar_visor empties and collapses.
    ''' </summary>
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer

    ''' <summary>
    ''' Returns "flag_value" for one characteristic of the edit grid inside the named panel. If no
    ''' highlighted button matches, the function ends without a Return and so yields Nothing, not
    ''' the empty retorno.
    ''' </summary>
    Private Function caracteristicas_activadas(caract As String, panel As String) As String
        Dim retorno As String = ""
        Dim tab As Integer = TCInicio.TabPages(TCInicio.SelectedIndex).Tag
        '//comienza con buscar el splitcontainer del panel del tab
        Dim sc As New SplitContainer
        ' Keeps the last SplitContainer whose Name contains panel. The edit container is named
        ' Panel.Name & "editar", so passing the panel name finds it. With no match, sc stays an
        ' empty new container and the loops below find nothing.
        For Each control As Control In ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If control.Name.Contains(panel) Then sc = control
        Next
        'tenemos el panel 1 del splitcontainer tiene que estar en modo edit y este buscamos el tableLayoutpanel
        Dim tlp As New TableLayoutPanel
        '//busca tableLayoutPanel en panel1 del sc
        For Each control As Control In ObtenerControles(Of TableLayoutPanel)(sc.Panel1)
            tlp = control
            '//si encontramos un tlp recorremos sus controles hasta encontrar el pasado por parametro
            '//Una vez lleguemos al boton con el nombre del pasado por parametro comprobamos su Tag apra saber si esta hilighted
            '//si lo esta tiene que poner el numero de fila donde esta para acceder posteriormente a el 
            '//debe de distinguir entre combobox datepicker o textbox
            For Each ctr As Control In ObtenerControles(Of Button)(tlp)
                ' The test is a substring match on the button text, so caract "T1" also matches a
                ' button reading "T10". The first highlighted match in enumeration order decides
                ' the result.
                If ctr.Text.Contains(caract) Then
                    ' A button counts only when its Tag equals 1, which
                    ' checkedchange_caracteristicas sets. Tag is compared late-bound against the
                    ' integer.
                    If ctr.Tag = 1 Then
                        Dim num_fila As Integer = tlp.GetRow(ctr)
                        ' Column 1 of the same row holds the input that editar_isometr_circ_union
                        ' added next to the button at (1, ub_fila).
                        Dim o As Object = tlp.GetControlFromPosition(1, num_fila)
                        If TypeOf o Is ComboBox Then
                            Dim cb As ComboBox = o
                            ' A combo gives SelectedValue and Text joined by "_", e.g. value 12
                            ' with text "A-1" gives "12_A-1".
                            retorno =
                                        cb.SelectedValue & "_" & cb.Text
                            Return retorno
                        ElseIf TypeOf o Is TextBox Then
                            Dim cb As TextBox = o
                            ' An empty text box gives "-1_", and text "abc" gives "0_abc". The -1
                            ' prefix marks an empty entry.
                            retorno =
                                        IIf(cb.Text = "", "-1_" & cb.Text, "0_" & cb.Text)
                            Return retorno
                        ElseIf TypeOf o Is DateTimePicker Then
                            Dim cb As DateTimePicker = o
                            ' Dates are written as year-month-day with the "0_" prefix, whatever
                            ' the display format of the picker.
                            retorno =
                                        "0_" & cb.Value.ToString("yyyy-MM-dd")
                            Return retorno
                        ElseIf TypeOf o Is CheckBox Then
                            Dim cb As CheckBox = o
                            ' A check box gives "0_1" when checked and "0_0" otherwise. Other
                            ' control types fall through and the search goes on.
                            retorno =
                                        "0_" & IIf(cb.Checked = True, 1, 0)
                            Return retorno
                        End If
                    End If

                End If
            Next
        Next
    End Function
    Sub editar_isometr_circ_union()
        '//primero recupera que pestaña está seleccionada
        Dim Panel As New SplitContainer
        ' Picks the page whose TabIndex equals SelectedIndex. This relies on TabIndex matching the
        ' page position, which cerrar_hoja and cerrar_asunto restore after removing tabs.
        For Each page As TabPage In TCInicio.TabPages
            With page
                If .TabIndex = TCInicio.SelectedIndex Then
                    For Each control As Control In page.Controls
                        If TypeOf control Is SplitContainer Then
                            Panel = control
                            ' Every SplitContainer on the page gets this splitter distance, and
                            ' the last one found becomes Panel.
                            Panel.SplitterDistance = 375
                        End If
                    Next
                End If
            End With
        Next
        '//obtiene valor del tag que nos indiac el numero del panel
        Dim num_panel As Integer = Panel.Tag
        ' Panels tagged 7 and 10 stop here, after the splitter was moved but before any edit
        ' layout is built.
        If Panel.Tag = 7 Or Panel.Tag = 10 Then Exit Sub
        '//deja el panel1collapsed = false
        Panel.Panel1Collapsed = False
        '//cuenta los controles del splitcont
        Dim num_controles As Integer = Panel.Controls.Count


        '//vaciamos el panel1 del splitcont para poner un nuevo splicont en edicion
        For i As Integer = Panel.Panel1.Controls.Count - 1 To 0 Step -1
            Dim ctr As Control = Panel.Panel1.Controls(i)
            Panel.Panel1.Controls.Remove(ctr)
        Next
        '//crea sc que se incluira en el panel1
        Dim sc As New SplitContainer
        ' The "editar" suffix is what caracteristicas_activadas searches for through the panel
        ' name.
        sc.Name = Panel.Name & "editar"
        sc.Dock = DockStyle.Fill
        sc.Width = Panel.Panel1.Width
        sc.Height = Panel.Panel1.Height
        sc.Orientation = System.Windows.Forms.Orientation.Horizontal
        ' Gives the upper half about two thirds of the height, e.g. height 600 gives 600*0.99/3*2
        ' = 396.
        sc.SplitterDistance = sc.Height * 0.99 / 3 * 2
        Panel.Panel1.Controls.Add(sc)
        '//creamos consultas
        Dim cs As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        '//rellenamos datatable caracteristicas
        caracteristicas = cs.GetCaracteristicas(num_panel, "1,2,3,4,5,6")
        '//Una vez llenado set carga el layoutpanel-----------------
        '//creamos un layoutpanel
        Dim layout As New TableLayoutPanel
        layout.Location = New Point(1, 1)
        layout.Name = "tlp_" & Panel.Name
        layout.ColumnCount = 2
        ' One grid row per characteristic. With an empty table no row styles or controls are
        ' added.
        layout.RowCount = caracteristicas.Rows.Count
        layout.AutoSizeMode = AutoSizeMode.GrowAndShrink
        layout.AutoSize = AutoSize
        '//angadimos columnas
        For i As Integer = 0 To layout.ColumnCount - 1
            ' Splits the width evenly, e.g. 400 pixels gives two 200-pixel columns.
            layout.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, sc.Panel1.Width / layout.ColumnCount))
        Next
        '//angadimos filas
        For i As Integer = 0 To layout.RowCount - 1
            ' The division is floating-point and is then stored as Integer with rounding to even.
            ' For example, 396 high and 8 rows gives 49.5, stored as 50.
            Dim alt As Integer = sc.Panel1.Height / layout.RowCount
            layout.RowStyles.Add(New RowStyle(SizeType.Absolute, alt))
        Next
        layout.Dock = DockStyle.Fill
        sc.Panel1.Controls.Add(layout)
        '//Recorremos datatable
        Dim ub_fila As Integer = 0
        Dim filtro_est As Integer
        For Each row As Object In caracteristicas.Rows
            Dim boton As New Button
            ' Code 5 is used for every button built here. The last argument is 1 when the type id,
            ' as text, is found inside "1,5,6", e.g. type 5 gives 1 and type 3 gives 0.
            boton = crear_cuadro_herramienta(5, "bt" & row("cod_caracteristica"), row("cod_caracteristica"), "0", IIf("1,5,6".Contains(row("id_tipo_caracteristica")), 1, 0))
            AddHandler boton.Click, AddressOf seleccionar_boton
            layout.Controls.Add(boton, 0, ub_fila)

            Dim cb_cp As New Object
            ' The control kind comes from id_cuadro_herramienta, and the TypeOf branches below
            ' wire up whichever kind comes back.
            cb_cp = crear_cuadro_herramienta(row("id_cuadro_herramienta"),
                                      "cb" & row("cod_caracteristica"),
                                      row("cod_caracteristica"),
                                      row("id_cuadro_herramienta"),
                                      IIf("1,5,6".Contains(row("id_tipo_caracteristica")), 1, 0))
            '//si cb is combobox meterle el combobox
            If TypeOf cb_cp Is ComboBox Then
                Dim dt_valores As New DataTable
                ' Only combos whose row names a source table get values; the others stay empty.
                If Not IsDBNull(row("tabla_caracteristica")) Then
                    Dim cb_control As ComboBox = cb_cp
                    '//si es bateria las bterias cargarlas desde la pestaña en la que estamos posicionado con tab seleccionado
                    If row("filtro_isometrico") = 1 Then
                        ' Takes the part of the tab Name after the first "_", e.g. a tab named
                        ' "iso_42" filters by 42. A value of -1 means no such filter.
                        filtro_est = TCInicio.TabPages(TCInicio.SelectedIndex).Name.Split("_")(1)
                    Else
                        filtro_est = -1
                    End If
                    ' Passes the first space-separated word of the panel name along with the
                    ' table, key and name columns of the row.
                    dt_valores = datatable_caracteristicas(row("tabla_caracteristica"), row("campoid"),
                                                           row("campo_nombre"), row("filtro_asunto"), Panel.Name.Split(" ")(0),
                                                           row("filtro_isometrico"), filtro_est)
                    cargar_combobox(cb_control, dt_valores)
                    ' Marks employee combos with Tag "empl" so other code can tell them apart.
                    If row("tabla_caracteristica") = "empleados" Then
                        cb_control.Tag = "empl"
                    End If
                    cb_cp = cb_control
                End If
            ElseIf TypeOf cb_cp Is DateTimePicker Then
                Dim dp As DateTimePicker = cb_cp
                ' Changing a date calls cargar_empleados_por_fecha.
                AddHandler dp.ValueChanged, AddressOf cargar_empleados_por_fecha
                cb_cp = dp
            ElseIf TypeOf cb_cp Is CheckBox Then
                Dim chk As CheckBox = cb_cp
                ' For check-box rows the button is disabled, and the check box's click handler
                ' sets the highlight instead.
                AddHandler chk.Click, AddressOf checkedchange_caracteristicas
                '//activar que si lo chequea active los botones (buscar todos los que contengan y activar )
                boton.Enabled = False
            End If
            ' Putting the input and its button on the same ub_fila is what lets
            ' caracteristicas_activadas use GetRow and column 1.
            layout.Controls.Add(cb_cp, 1, ub_fila)
            ub_fila += 1
        Next

        '//creamos el boton AÑADIR
        reset_parametros("editar")
        ' The action grid is 3 columns by 4 rows. Row 0 holds the panel-specific items, and rows 1
        ' to 3 hold the common buttons.
        Dim layout_bts As New TableLayoutPanel
        layout_bts.Location = New Point(1, 1)
        layout_bts.Name = "tlp1_" & Panel.Name
        layout_bts.ColumnCount = 3
        layout_bts.RowCount = 4
        '//angadimos columnas
        For i As Integer = 0 To layout_bts.ColumnCount - 1
            layout_bts.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, sc.Panel2.Width / layout_bts.ColumnCount))
        Next
        '//angadimos filas
        For i As Integer = 0 To layout_bts.RowCount - 1
            Dim alt As Integer = sc.Panel2.Height / layout_bts.RowCount
            layout_bts.RowStyles.Add(New RowStyle(SizeType.Absolute, alt))
        Next
        layout_bts.Dock = DockStyle.Fill

        ' Adds one percent-sized style after the absolute ones, so the styles outnumber the
        ' declared 3 columns and 4 rows.
        layout_bts.ColumnStyles.Add(New ColumnStyle(SizeType.Percent))
        layout_bts.RowStyles.Add(New RowStyle(SizeType.Percent))
        sc.Panel2.Controls.Add(layout_bts)


        layout_bts.BorderStyle = BorderStyle.Fixed3D
        layout_bts.CellBorderStyle = TableLayoutPanelCellBorderStyle.Inset
        ' Panel 1 gets AÑADIR and REVISION ISOMETRICO, panel 3 gets AÑADIR and two text boxes only
        ' when the isometric exists, panel 9 gets no row-0 item, and every other panel gets
        ' AÑADIR.
        If num_panel = 1 Then
            Dim bt_nuevo As New Button
            bt_nuevo = crear_cuadro_herramienta(5, "btn_nuevo", "AÑADIR", num_panel, 1)
            layout_bts.Controls.Add(bt_nuevo, 0, 0)
            AddHandler bt_nuevo.Click, AddressOf bt_añadir

            Dim bt_revision As New Button
            bt_revision = crear_cuadro_herramienta(5, "btn_revision", "REVISION ISOMETRICO", num_panel, 1)
            layout_bts.Controls.Add(bt_revision, 1, 0)
            layout_bts.SetRowSpan(bt_revision, 1)
            AddHandler bt_revision.Click, AddressOf nueva_revision_isometrico
        ElseIf num_panel = 3 Then
            ' The unit is the last space-separated word of the tab text, e.g. "X Y 7" gives "7".
            ' The isometric id comes from the Name part after the first "_".
            Dim unid_existente As String = TCInicio.TabPages(TCInicio.SelectedIndex).Text.Split(" "c)(TCInicio.TabPages(TCInicio.SelectedIndex).Text.Split(" "c).Count - 1)
            Dim iso_existente As Integer = TCInicio.TabPages(TCInicio.SelectedIndex).Name.Split("_")(1)
            If cs.Getexiste_isometrico(iso_existente, unid_existente) = True Then
                Dim bt_nuevo As New Button
                bt_nuevo = crear_cuadro_herramienta(5, "btn_nuevo", "AÑADIR", num_panel, 1)
                layout_bts.Controls.Add(bt_nuevo, 0, 0)
                layout_bts.SetRowSpan(bt_nuevo, 1)
                AddHandler bt_nuevo.Click, AddressOf bt_añadir
                Dim tb_uniones_a_crear As New TextBox
                tb_uniones_a_crear = crear_cuadro_herramienta(2, "tb_uniones_a_crear", "Indica uniones a crear", 0, 1)
                tb_uniones_a_crear.Dock = DockStyle.Bottom
                layout_bts.Controls.Add(tb_uniones_a_crear, 1, 0)
                layout_bts.SetColumnSpan(tb_uniones_a_crear, 1)
                Dim tb_numinicial As New TextBox
                tb_numinicial = crear_cuadro_herramienta(2, "lb_num_inicial", "Indica numero inicial", 0, 1)
                tb_numinicial.Dock = DockStyle.Bottom
                layout_bts.Controls.Add(tb_numinicial, 2, 0)
                layout_bts.SetColumnSpan(tb_numinicial, 1)
            End If

        ElseIf num_panel = 9 Then
        Else
            Dim bt_nuevo As New Button
            bt_nuevo = crear_cuadro_herramienta(5, "btn_nuevo", "AÑADIR", num_panel, 1)
            layout_bts.Controls.Add(bt_nuevo, 0, 0)
            AddHandler bt_nuevo.Click, AddressOf bt_añadir
        End If


        'crear boton modificar
        Dim boton_modificar As New Button
        ' Every action button receives num_panel as its value argument.
        boton_modificar = crear_cuadro_herramienta(5, "btn_modificar", "MODIFICAR", num_panel, 1)
        layout_bts.Controls.Add(boton_modificar, 0, 2)
        AddHandler boton_modificar.Click, AddressOf bt_modificar
        'crear boton cambiar_nombre
        Dim boton_cambiar_nombre As New Button
        boton_cambiar_nombre = crear_cuadro_herramienta(5, "btn_cambiar_nombre", "CAMBIAR NOMBRE", num_panel, 1)
        layout_bts.Controls.Add(boton_cambiar_nombre, 0, 1)
        AddHandler boton_cambiar_nombre.Click, AddressOf bt_cambiar_nombre
        'crear boton añadir_referencia
        Dim boton_añadir_referencia As New Button
        boton_añadir_referencia = crear_cuadro_herramienta(5, "btn_anadir_referencia", "AÑADIR REFERENCIA", num_panel, 1)
        layout_bts.Controls.Add(boton_añadir_referencia, 1, 1)
        AddHandler boton_añadir_referencia.Click, AddressOf bt_añadir_referencia

        Dim boton_anular As New Button
        boton_anular = crear_cuadro_herramienta(5, "btn_anular", "ANULAR", num_panel, 1)
        layout_bts.Controls.Add(boton_anular, 1, 2)
        AddHandler boton_anular.Click, AddressOf bt_anular

        Dim boton_eliminar As New Button
        boton_eliminar = crear_cuadro_herramienta(5, "btn_eliminar", "ELIMINAR", num_panel, 1)
        layout_bts.Controls.Add(boton_eliminar, 2, 2)
        AddHandler boton_eliminar.Click, AddressOf bt_eliminar
        '//boton quita anulado
        Dim boton_quitaranulado As New Button
        boton_quitaranulado = crear_cuadro_herramienta(5, "btn_quitar_anulado", "QUITAR ANULADO", num_panel, 1)
        layout_bts.Controls.Add(boton_quitaranulado, 0, 3)
        AddHandler boton_quitaranulado.Click, AddressOf bt_quitaranulado

        '//crear boton cerrar
        Dim bt_cerrar_editar As New Button
        bt_cerrar_editar = crear_cuadro_herramienta(5, "btn_cerrar_editar", "CERRAR", num_panel, 1)
        ' CERRAR undoes this whole layout through cerrar_editar.
        AddHandler bt_cerrar_editar.Click, AddressOf cerrar_editar
        layout_bts.Controls.Add(bt_cerrar_editar, 1, 3)
        '//crear boton reset de parametros
        Dim bt_reset_parametros As New Button
        bt_reset_parametros = crear_cuadro_herramienta(5, "btn_reset_parametros", "RESETEAR PARAMETROS", num_panel, 1)
        AddHandler bt_reset_parametros.Click, AddressOf limpiar_parametros_editar
        layout_bts.Controls.Add(bt_reset_parametros, 2, 3)

    End Sub
    ''' <summary>
    ''' Works on the buttons in the check box's parent grid. Substring(3) drops the first three
    ''' characters of the name, e.g. "cbT12" becomes "12", and every button whose name contains that
    ''' text is affected.
    ''' </summary>
    Private Sub checkedchange_caracteristicas(sender As CheckBox, e As EventArgs)
        If sender.Checked = True Then
            '//buscamos los botones que contengan igual nombre y cambiamos sus colores
            For Each btn_existe As Control In ObtenerControles(Of Button)(sender.Parent)
                If btn_existe.Name.Contains(sender.Name.Substring(3, sender.Name.Length - 3)) Then
                    Dim bt As Button = btn_existe
                    ' A checked box turns matching buttons PaleGreen with Tag 1, which is the
                    ' state caracteristicas_activadas requires.
                    bt.BackColor = Color.PaleGreen
                    bt.Tag = 1
                End If
            Next


        ElseIf sender.Checked = False Then

            '//buscamos los botones que contengan igual nombre y cambiamos sus colores
            For Each btn_existe As Control In ObtenerControles(Of Button)(sender.Parent)
                ' The unchecked branch sets the same PaleGreen colour and Tag 1 as the checked
                ' branch.
                If btn_existe.Name.Contains(sender.Name.Substring(3, sender.Name.Length - 3)) Then
                    Dim bt As Button = btn_existe
                    bt.BackColor = Color.PaleGreen
                    bt.Tag = 1
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Empties Panel1 of every SplitContainer on the selected tab and collapses it. The next call
    ''' to editar_isometr_circ_union expands it again.
    ''' </summary>
    Sub cerrar_editar(sender As Button, e As EventArgs)
        For Each page As TabPage In TCInicio.TabPages
            With page
                If .TabIndex = TCInicio.SelectedIndex Then
                    For Each control As Control In page.Controls
                        If TypeOf control Is SplitContainer Then
                            Dim sc As SplitContainer = control
                            For i As Integer = sc.Panel1.Controls.Count - 1 To 0 Step -1
                                Dim ctr As Control = sc.Panel1.Controls(i)
                                sc.Panel1.Controls.Remove(ctr)
                            Next
                            sc.Panel1Collapsed = True
                        End If

                    Next
                End If
            End With
        Next

    End Sub
    Private Sub cerrar_hoja()
        '//eliminar pestaña & dataset de guarddada
        For Each page As TabPage In TCInicio.TabPages
            With page
                ' The first tab, at index 0, is never removed here.
                If .TabIndex = TCInicio.SelectedIndex And TCInicio.SelectedIndex <> 0 Then
                    TCInicio.TabPages.Remove(page)
                End If
            End With
        Next
        '//actualizar index pestañas
        Dim cont As Integer = 0
        ' Renumbers TabIndex as 0..n-1 so that later matches against SelectedIndex find the right
        ' page.
        For Each page As TabPage In TCInicio.TabPages
            page.TabIndex = cont
            cont += 1
        Next
        ' Selects the last remaining tab. With no tabs left, this sets SelectedIndex to -1.
        TCInicio.SelectedIndex = cont - 1
    End Sub
    Private Sub cerrar_visor()
        ' Removes from the end so indexes stay valid, then hides Panel2.
        For i As Integer = SplitContainer2.Panel2.Controls.Count - 1 To 0 Step -1
            Dim ctr As Control = SplitContainer2.Panel2.Controls(i)
            SplitContainer2.Panel2.Controls.Remove(ctr)
        Next
        SplitContainer2.Panel2Collapsed = True
    End Sub
    Private Sub cerrar_asunto()
        '//comprueba cual es el asunto del tab seleccionado
        Dim asunto As String
        For Each page As TabPage In TCInicio.TabPages
            With page
                If .TabIndex = TCInicio.SelectedIndex Then
                    ' The asunto is the first space-separated word of the selected tab's text,
                    ' e.g. "A12 iso 3" gives "A12".
                    asunto = .Text.Split(" ")(0).Trim.ToString
                End If
            End With
        Next


        '//busca los que contengan *asunto* en el nombre y los elimina
        ' Mono's TabPages enumerator skips the page after each one removed (.NET's walks a copy): walk a copy.
        For Each page As TabPage In TCInicio.TabPages.Cast(Of TabPage).ToList()
            ' Only whole space-separated words of the tab text are compared with the asunto.
            If Array.IndexOf(page.Text.Split(" "c), asunto) >= 0 Then
                TCInicio.TabPages.Remove(page)
            End If
        Next
        ' Same renumbering as cerrar_hoja, followed by selecting the last remaining tab.
        Dim cont As Integer = 0
        '//actualizar index pestañas
        For Each page As TabPage In TCInicio.TabPages
            page.TabIndex = cont
            cont += 1
        Next
        TCInicio.SelectedIndex = cont - 1
    End Sub
    ''' <summary>
    ''' These handlers ignore sender and e and only pass a mode name to reset_parametros.
    ''' </summary>
    Sub limpiar_parametros_editar(sender As Button, e As EventArgs)
        reset_parametros("editar")
    End Sub
    Sub limpiar_parametros_crear_panel(sender As Button, e As EventArgs)
        reset_parametros("crear_panel")
    End Sub
    Sub limpiar_parametros_pintura(sender As Button, e As EventArgs)
        reset_parametros("pintura")
    End Sub
    Sub limpiar_parametros_marcar_end(sender As Button, e As EventArgs)
        reset_parametros("marcar_end")
    End Sub
End Class
