' Builds the edit panel for a fabrication order inside the split container of the currently
' selected tab of TCInicio, but only when that container's Tag is 10. The container's left panel
' is emptied and refilled with a nested horizontal split container whose top half holds a
' two-column, twelve-row table: column 0 carries action buttons and column 1 the matching inputs
' (date, order, staff, filler material and WPS). The order, filler and WPS lists are filled from a
' Consultas_OrdenFabricacion query object built from the current matter, user, client and
' generic-work ids. Clicks and order changes are passed on to other methods of the form.
Imports Microsoft.VisualBasic.ControlChars
Imports System
Imports System.Data
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.IO.Directory
Imports System.Net.WebRequestMethods
Imports MySqlConnector
Imports Renci.SshNet
Imports AxAcroPDFLib
Imports DataGridViewAutoFilter

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs the selected tab's split container to carry Tag 10 and a name shaped as number, space,
    ''' text, underscore, number, because both the order id and the preselected value are parsed
    ''' from that name further down.
    ''' </summary>
    Private Sub Modificar_Fabricacion()
        Dim myappF As Consultas_OrdenFabricacion = New Consultas_OrdenFabricacion(CStr(id_asunto_), _auth_id, CStr(id_cliente_), CStr(id_ObraGenerica))

        Dim scParent As SplitContainer = New SplitContainer()
        ' Takes the tab whose TabIndex equals the selected index and keeps the last SplitContainer
        ' among its direct controls; if none is found, scParent stays the unplaced container
        ' created above.
        For Each Tabs As TabPage In TCInicio.TabPages
            With Tabs
                If .TabIndex = TCInicio.SelectedIndex Then
                    For Each Split_Cont As Control In .Controls
                        If TypeOf Split_Cont Is SplitContainer Then
                            scParent = DirectCast(Split_Cont, SplitContainer)
                            ' The left panel width is set to 375 before the Tag check, so it
                            ' changes even when the method then stops.
                            scParent.SplitterDistance = 375
                        End If
                    Next
                End If
            End With
        Next
        Dim scParentII As Integer = scParent.Tag
        '--------------borrar todo lo demas
        If Not scParent.Tag = 10 Then
            Exit Sub
        End If
        ' Panel1 is shown again in case it was collapsed, since every new control goes into it.
        scParent.Panel1Collapsed = False

        Dim numCntrls As Integer = scParent.Controls.Count
        ' Walks backwards so removing a control does not shift the indexes still to visit; each
        ' removed control is disposed so its window handle is released.
        For i = scParent.Panel1.Controls.Count - 1 To 0 Step -1
            Dim ctr = scParent.Panel1.Controls(i)
            scParent.Panel1.Controls.Remove(ctr)
            ctr.Dispose()
        Next
        Dim scNewChild = New SplitContainer()
        scNewChild.Name = scParent.Name & "modificar_fabr"
        scNewChild.Dock = DockStyle.Fill
        scNewChild.Width = scParent.Panel1.Width
        scNewChild.Height = scParent.Panel1.Height
        scNewChild.Orientation = System.Windows.Forms.Orientation.Horizontal
        ' Puts the splitter just under half the height: for a 400-pixel panel, 400 * 0.99 / 2 =
        ' 198.
        scNewChild.SplitterDistance = CInt(scNewChild.Height * 0.99 / 2)
        scParent.Panel1.Controls.Add(scNewChild)

        Dim tLP As TableLayoutPanel = New TableLayoutPanel
        tLP.Location = New System.Drawing.Point(1, 1)
        tLP.Name = "tlp_" & scParent.Name
        tLP.ColumnCount = 2
        tLP.RowCount = 12
        tLP.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        ' Takes the form's own AutoSize value rather than a fixed True.
        tLP.AutoSize = AutoSize 'set to True if you want the table to resize automatically  
        For columnOrderSplitContainer As Integer = 0 To tLP.ColumnCount - 1
            If columnOrderSplitContainer = 0 Then
                ' Column widths are fixed from the child panel width at build time: a 600-pixel
                ' panel gives 200 pixels to the button column and 400 to the input column, and
                ' being absolute they stay so on resize.
                tLP.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (scNewChild.Panel1.Width * 1) / 3))
            ElseIf columnOrderSplitContainer = 1 Then
                tLP.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (scNewChild.Panel1.Width * 2) / 3))
            End If
        Next
        For i As Integer = 0 To tLP.RowCount - 1
            ' Each of the 12 rows gets an equal absolute share of the top panel, so 360 pixels
            ' gives rows of 30; CInt rounds, so the rows need not add up exactly.
            Dim PRowHeight As Integer = (CInt(scNewChild.Panel1.Height / (tLP.RowCount)))
            tLP.RowStyles.Add(New RowStyle(SizeType.Absolute, PRowHeight))
        Next
        tLP.Dock = DockStyle.Fill
        scNewChild.Panel1.Controls.Add(tLP)
        '===========================================Botones de herramientas
        Dim btorden_fabricacion As Button = New Button

        ' Kind 5 of crear_cuadro_herramienta yields a button, replacing the Button created on the
        ' line above; buttons go in column 0, one per row.
        btorden_fabricacion = crear_cuadro_herramienta(5, "btorden_fabricacion", "Orden Fabricacion", 0, 1)
        ' The field buttons share seleccionar_boton, so the name given at creation is what tells
        ' one sender from another.
        AddHandler btorden_fabricacion.Click, AddressOf seleccionar_boton
        tLP.Controls.Add(btorden_fabricacion, 0, 1)
        Dim bttubero1 As Button = New Button

        bttubero1 = crear_cuadro_herramienta(5, "bttubero1", "Tubero 1", 0, 1)
        AddHandler bttubero1.Click, AddressOf seleccionar_boton
        tLP.Controls.Add(bttubero1, 0, 2)
        Dim bttubero2 As Button = New Button

        bttubero2 = crear_cuadro_herramienta(5, "bttubero2", "Tubero 2", 0, 1)
        AddHandler bttubero2.Click, AddressOf seleccionar_boton
        tLP.Controls.Add(bttubero2, 0, 3)
        Dim btsoldador1 As Button = New Button

        btsoldador1 = crear_cuadro_herramienta(5, "btsoldador1", "Soldador 1", 0, 1)
        AddHandler btsoldador1.Click, AddressOf seleccionar_boton
        tLP.Controls.Add(btsoldador1, 0, 4)
        Dim btsoldador2 As Button = New Button

        btsoldador2 = crear_cuadro_herramienta(5, "btsoldador2", "Soldador 2", 0, 1)
        AddHandler btsoldador2.Click, AddressOf seleccionar_boton
        tLP.Controls.Add(btsoldador2, 0, 5)
        Dim btmaterial_aporte As Button = New Button

        btmaterial_aporte = crear_cuadro_herramienta(5, "btmaterial_aporte", "Material Aporte", 0, 1)
        AddHandler btmaterial_aporte.Click, AddressOf seleccionar_boton
        tLP.Controls.Add(btmaterial_aporte, 0, 6)
        Dim btwps As Button = New Button

        btwps = crear_cuadro_herramienta(5, "btwps", "W P S", 0, 1)
        AddHandler btwps.Click, AddressOf seleccionar_boton
        tLP.Controls.Add(btwps, 0, 7)
        Dim btfecha_fabricacion As Button = New Button

        btfecha_fabricacion = crear_cuadro_herramienta(5, "btfecha_fabricacion", "Fecha Fabricacion", 0, 1)
        AddHandler btfecha_fabricacion.Click, AddressOf seleccionar_boton
        ' Created after the other field buttons but placed in row 0, beside the date picker in
        ' column 1.
        tLP.Controls.Add(btfecha_fabricacion, 0, 0)
        Dim btlimpiar As Button = New Button

        btlimpiar = crear_cuadro_herramienta(5, "btlimpiar", "Limpiar", 0, 1)
        ' Row 8 pairs Limpiar and Modificar, which go to limpiar_parametros_editar and
        ' modificar_prefabricacion instead of the shared handler.
        AddHandler btlimpiar.Click, AddressOf limpiar_parametros_editar
        tLP.Controls.Add(btlimpiar, 0, 8)
        Dim btmodificar As Button = New Button

        btmodificar = crear_cuadro_herramienta(5, "btmodificar", "Modificar", 0, 1)
        AddHandler btmodificar.Click, AddressOf modificar_prefabricacion
        tLP.Controls.Add(btmodificar, 1, 8)
        Dim btunion_montada As Button = New Button

        btunion_montada = crear_cuadro_herramienta(5, "btunion_montada", "Union Montada", 0, 1)
        ' Rows 9 and 10 pair a union button in column 0 with an order button in column 1; the
        ' union buttons call asignar_montado and asignar_Fabricado.
        AddHandler btunion_montada.Click, AddressOf asignar_montado
        tLP.Controls.Add(btunion_montada, 0, 9)
        Dim btorden_montada As Button = New Button

        btorden_montada = crear_cuadro_herramienta(5, "btorden_montada", "Orden Montada", 0, 1)
        tLP.Controls.Add(btorden_montada, 1, 9)
        Dim btunion_fabricada As Button = New Button

        btunion_fabricada = crear_cuadro_herramienta(5, "btunion_fabricada", "Union Fabricada", 0, 1)
        AddHandler btunion_fabricada.Click, AddressOf asignar_Fabricado
        tLP.Controls.Add(btunion_fabricada, 0, 10)
        Dim btorden_fabricada As Button = New Button

        btorden_fabricada = crear_cuadro_herramienta(5, "btorden_fabricada", "Orden Fabricada", 0, 1)
        tLP.Controls.Add(btorden_fabricada, 1, 10)
        Dim btunion_cortada As Button = New Button

        btunion_cortada = crear_cuadro_herramienta(5, "btunion_cortada", "Union Cortada", 0, 1)
        tLP.Controls.Add(btunion_cortada, 0, 11)

        '========================================= No ocupa la funcion boton. Es un cuadro de texto
        Dim cborden_fabricacion As ComboBox = New ComboBox
        ' Kind 1 yields a ComboBox, built with the same label text and flags as the buttons.
        cborden_fabricacion = crear_cuadro_herramienta(1, "cborden_fabricacion", "Orden_Fabricacion", 0, 1)
        Dim ofab = New DataTable
        ' The order id is the text before the first space of the child's name, which starts with
        ' the parent's name: a parent named "12 x_7" gives "12 xmodificar_fabr" and so 12; a name
        ' not starting with a number makes Integer.Parse throw.
        ofab = myappF.wm_GetOrdenFabricacion(Integer.Parse(scNewChild.Name.Split(" ")(0)))
        cargar_combobox(cborden_fabricacion, ofab)
        tLP.Controls.Add(cborden_fabricacion, 1, 1)
        AddHandler cborden_fabricacion.SelectedValueChanged, AddressOf cargar_soldadores_por_fecha
        ' The handler is attached first, so this selection can raise it. The value is the third
        ' "_"-separated part of "tlp_" plus the parent name: "tlp_12 x_7" splits into tlp, 12 x
        ' and 7, selecting 7; a name with no underscore leaves no third part.
        cborden_fabricacion.SelectedValue = Integer.Parse(tLP.Name.Split("_")(2).ToString)
        '------------------------------------------------------------------------------------------------
        Dim emp_cbtubero1 As ComboBox = New ComboBox
        ' The four staff lists get no data in this method; each carries the Tag "empl" that marks
        ' it as a staff list.
        emp_cbtubero1 = crear_cuadro_herramienta(1, "emp_cbtubero1")
        emp_cbtubero1.Tag = "empl"
        tLP.Controls.Add(emp_cbtubero1, 1, 2)
        Dim emp_cbtubero2 As ComboBox = New ComboBox
        emp_cbtubero2 = crear_cuadro_herramienta(1, "emp_cbtubero2")
        emp_cbtubero2.Tag = "empl"
        tLP.Controls.Add(emp_cbtubero2, 1, 3)
        Dim emp_cbsoldador1 As ComboBox = New ComboBox
        emp_cbsoldador1 = crear_cuadro_herramienta(1, "emp_cbsoldador1")
        emp_cbsoldador1.Tag = "empl"
        tLP.Controls.Add(emp_cbsoldador1, 1, 4)
        Dim emp_cbsoldador2 As ComboBox = New ComboBox
        emp_cbsoldador2 = crear_cuadro_herramienta(1, "emp_cbsoldador2")
        emp_cbsoldador2.Tag = "empl"
        tLP.Controls.Add(emp_cbsoldador2, 1, 5)
        Dim cbmaterialaporte As ComboBox = New ComboBox
        cbmaterialaporte = crear_cuadro_herramienta(1, "cbmaterialaporte", "material aporte", 0, 1)
        Dim dtcolada = New DataTable
        ' The filler-material list from GetColadasMaporte and the WPS list from wm_GetWPS are
        ' loaded through cargar_combobox like the order list.
        dtcolada = myappF.GetColadasMaporte()
        cargar_combobox(cbmaterialaporte, dtcolada)
        tLP.Controls.Add(cbmaterialaporte, 1, 6)
        Dim cbwps As ComboBox = New ComboBox
        cbwps = crear_cuadro_herramienta(1, "cbwps", "wps", 0, 1)
        Dim dtwps = New DataTable
        dtwps = myappF.wm_GetWPS
        cargar_combobox(cbwps, dtwps)
        tLP.Controls.Add(cbwps, 1, 7)

        'DateTimePicker=================================================================
        Dim dtpf_fabricacion As DateTimePicker = New DateTimePicker
        ' Kind 3 yields a DateTimePicker, placed in row 0 beside the date button.
        dtpf_fabricacion = crear_cuadro_herramienta(3, "dtpf_fabricacion", "", 0, 1)
        tLP.Controls.Add(dtpf_fabricacion, 1, 0)
        ' Under Mono the order the list starts on raises no SelectedValueChanged, so with one open order no staff was ever loaded: load that order's staff now.
        If cborden_fabricacion.SelectedIndex >= 0 Then cargar_soldadores_por_fecha(cborden_fabricacion, EventArgs.Empty)

    End Sub

End Class
