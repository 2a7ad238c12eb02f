' Rebuilds the production area of the form when a production-zone button is clicked. The handler
' marks the clicked button as the only highlighted one and sets the two mode flags to 1. It then
' removes and disposes every control in TableLayoutPanel5, unfreezing and clearing any grid first.
' Next it loads the colada, colada material de aporte and WPS lists into form fields and builds
' two TableLayoutPanels: colada/WPS selectors in row 0, and orden, tubero and soldador selectors
' in row 1, both sized from TableLayoutPanel5's current cell sizes. Finally it redraws the joints
' grid for the selected material, joint type and zone.
Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Click handler for a production-zone button. Its sender is typed as Button, so it is meant to
    ''' be wired only to buttons. Every call discards and rebuilds the whole content of
    ''' TableLayoutPanel5, so controls and handlers from an earlier build do not pile up.
    ''' </summary>
    Private Sub crear_TLP_produccion_zona2(sender As Button, e As EventArgs)


        ' Both branches leave calidad_porduccion at 1. The empty first branch only skips the write
        ' when the field already holds that value.
        If calidad_porduccion = 1 Then
            'pasa
        Else

            calidad_porduccion = 1
        End If

        ' Resets every sibling of the clicked button to system colours. Each sibling is cast
        ' straight to Button, so the sender's parent is expected to hold only buttons.
        For Each ctrl As Control In sender.Parent.Controls

            Dim butn = CType(ctrl, Button)
            butn.BackColor = SystemColors.Control
            butn.ForeColor = SystemColors.ControlText

        Next


        ' Also clears the highlight on buttons inside any TableLayoutPanel that sits directly in
        ' SplitContainer13.Panel1. Non-button children are left as they are, and only that one
        ' nesting level is searched.
        For Each ctrl0 As Control In SplitContainer13.Panel1.Controls
            If TypeOf ctrl0 Is TableLayoutPanel Then


                For Each ctrl As Control In CType(ctrl0, Windows.Forms.TableLayoutPanel).Controls

                    If TypeOf ctrl Is Button Then


                        Dim butn = CType(ctrl, Button)

                        butn.BackColor = SystemColors.Control
                        butn.ForeColor = SystemColors.ControlText
                    End If

                Next

            End If
        Next


        ' Painted after both reset loops, so the clicked button ends up as the single PaleGreen
        ' one, even if it sits inside one of the panels just reset.
        sender.BackColor = System.Drawing.Color.PaleGreen
        sender.ForeColor = SystemColors.ControlText

        ' Together with calidad_porduccion, sets the form to production mode before
        ' tlp_resumen_uniones and the rebuild below run.
        seleccion_produccion_calidad = 1


        Call tlp_resumen_uniones()

        ' Walks the children backwards because each pass removes one of them. A forward index
        ' would shift after each removal and skip every other control.
        For i As Integer = TableLayoutPanel5.Controls.Count - 1 To 0 Step -1

            Dim ctrl As Control = TableLayoutPanel5.Controls(i)

            If TypeOf ctrl Is DataGridView Then
                Dim dgv As DataGridView = CType(ctrl, DataGridView)

                ' Desbloquear primero las columnas si están congeladas
                For Each col As DataGridViewColumn In dgv.Columns
                    col.Frozen = False ' Descongela todas las columnas
                Next


                ' Limpia las columnas del DataGridView
                Formulario_Acceso.Quitar_rejilla(dgv)

            End If

            ' Finalmente eliminar el control
            TableLayoutPanel5.Controls.Remove(ctrl)
            ' Disposing releases the removed control's window handle, so it cannot be reused or
            ' re-added later.
            ctrl.Dispose()
        Next


        ' Top selector panel, placed in cell (0,0) of TableLayoutPanel5. The row span of 1 keeps
        ' it out of row 1, which receives tlp_crear_produccion further down.
        Dim tlp_crear_coladas As New TableLayoutPanel
        tlp_crear_coladas.Name = "tlp_crear_coladas"
        tlp_crear_coladas.Dock = DockStyle.Fill
        TableLayoutPanel5.Controls.Add(tlp_crear_coladas, 0, 0)
        TableLayoutPanel5.SetRowSpan(tlp_crear_coladas, 1)

        ' Both new panels take their sizes from TableLayoutPanel5's cells as measured at this
        ' moment. GetRowHeights()(1) is the height of the second row and GetColumnWidths()(0) the
        ' width of the first column. The absolute rows and columns built from them do not follow
        ' later resizes of the form.
        Dim Alto_tlp_crear_coladas As Integer = Integer.Parse(TableLayoutPanel5.GetRowHeights()(1))
        Dim ancho_tlp_crear_coladas As Integer = Integer.Parse(TableLayoutPanel5.GetColumnWidths()(0))


        ' One query object, built from the asunto, auth, cliente and obra ids, serves all four
        ' lookups. The results are stored in form-level fields, so they remain available after
        ' this method returns.
        Dim consulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        todosColadas1 = consulta.GetColadas1()
        todosColadas2 = consulta.GetColadas2()
        todosColadasMaporte = consulta.GetColadasMaporte()
        todosWPS = consulta.GetWPS()


        ' Editable drop-down whose suggest-append completion is drawn from its own items. The user
        ' can type part of a name and pick from the matching entries.
        Dim cb_produccion_Colada1 As New ComboBox With {
            .Name = "cb_produccion_Colada1",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
          .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        cb_produccion_Colada1.ResetText()
        ' The returned items must expose properties named nombre and codigo. The first is the text
        ' shown; the second becomes SelectedValue.
        cb_produccion_Colada1.DataSource = todosColadas1
        cb_produccion_Colada1.DisplayMember = "nombre"
        cb_produccion_Colada1.ValueMember = "codigo"

        ' Two handlers share this event, and WinForms calls them in the order attached. On each
        ' selection change, combobox_guardar_produccion_Click runs before colada.
        AddHandler cb_produccion_Colada1.SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click
        AddHandler cb_produccion_Colada1.SelectedIndexChanged, AddressOf colada


        Dim cb_produccion_Colada2 As New ComboBox With {
            .Name = "cb_produccion_Colada2",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
            .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        cb_produccion_Colada2.ResetText()
        cb_produccion_Colada2.DataSource = todosColadas2
        cb_produccion_Colada2.DisplayMember = "nombre"
        cb_produccion_Colada2.ValueMember = "codigo"

        ' Unlike Colada1, this combo has only the save handler and no colada handler.
        AddHandler cb_produccion_Colada2.SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click

        Dim cb_produccion_Coladamaporte As New ComboBox With {
            .Name = "cb_produccion_Coladamaporte",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
            .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        cb_produccion_Coladamaporte.ResetText()
        cb_produccion_Coladamaporte.DataSource = todosColadasMaporte
        cb_produccion_Coladamaporte.DisplayMember = "nombre"
        cb_produccion_Coladamaporte.ValueMember = "codigo"

        AddHandler cb_produccion_Coladamaporte.SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click

        Dim cb_produccion_WPS As New ComboBox With {
            .Name = "cb_produccion_WPS",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
            .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        cb_produccion_WPS.ResetText()
        cb_produccion_WPS.DataSource = todosWPS
        cb_produccion_WPS.DisplayMember = "nombre"
        cb_produccion_WPS.ValueMember = "codigo"

        AddHandler cb_produccion_WPS.SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click

        ' Row-label buttons for column 0. The four with Click handlers share
        ' Botones_guardar_produccion_Click, and besides Text, their Name is the only per-button
        ' value set on them.
        Dim btn_Colada1_0 As New Button With {
            .Name = "btn_Colada1_0",
            .Text = "Colada 1",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_Colada1_0.Click, AddressOf Botones_guardar_produccion_Click

        Dim btn_Colada2_0 As New Button With {
            .Name = "btn_Colada2_0",
            .Text = "Colada 2",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_Colada2_0.Click, AddressOf Botones_guardar_produccion_Click

        Dim btn_Coladamaporte_0 As New Button With {
            .Name = "btn_Coladamaporte_0",
            .Text = "Colada Mat. Aporte",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_Coladamaporte_0.Click, AddressOf Botones_guardar_produccion_Click


        Dim btn_WPS_0 As New Button With {
            .Name = "btn_WPS_0",
            .Text = "WPS",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_WPS_0.Click, AddressOf Botones_guardar_produccion_Click


        Dim tlp_botonera_Pdf As New TableLayoutPanel
        ' botonera_Pdf(7) returns its own panel, which replaces the one created on the line
        ' before. It is docked to fill the three absolute columns it spans in row 0.
        tlp_botonera_Pdf = botonera_Pdf(7)
        tlp_botonera_Pdf.Dock = DockStyle.Fill


        ' Image-only button with empty Text and a zoomed background image. Overlay keeps text and
        ' image in the same spot if text is ever set. Clicking it calls crear_colada.
        Dim btn_crear_colada As New Button With {
            .Name = "btn_crear_colada",
            .Text = "",
            .BackgroundImage = My.Resources.mas,
            .TextImageRelation = TextImageRelation.Overlay,
            .BackgroundImageLayout = ImageLayout.Zoom,
            .TextAlign = ContentAlignment.MiddleCenter,
            .ImageAlign = ContentAlignment.MiddleCenter,
            .FlatStyle = FlatStyle.Standard,
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_crear_colada.Click, AddressOf crear_colada


        Dim btn_crear_WPS As New Button With {
            .Name = "btn_crear_WPS",
            .Text = "",
            .BackgroundImage = My.Resources.mas,
            .TextImageRelation = TextImageRelation.Overlay,
            .BackgroundImageLayout = ImageLayout.Zoom,
            .TextAlign = ContentAlignment.MiddleCenter,
            .ImageAlign = ContentAlignment.MiddleCenter,
            .FlatStyle = FlatStyle.Standard,
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        ' Blank buttons with no text and no handlers, used to fill cells of the grid that have no
        ' selector or action.
        Dim btn_colada_1 As New Button With {
            .Name = "btn_colada_1",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_2 As New Button With {
            .Name = "btn_colada_2",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_3 As New Button With {
            .Name = "btn_colada_3",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_4 As New Button With {
            .Name = "btn_colada_4",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_5 As New Button With {
            .Name = "btn_colada_5",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_6 As New Button With {
            .Name = "btn_colada_6",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_7 As New Button With {
            .Name = "btn_colada_7",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_8 As New Button With {
            .Name = "btn_colada_8",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_9 As New Button With {
            .Name = "btn_colada_9",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_10 As New Button With {
            .Name = "btn_colada_10",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_11 As New Button With {
            .Name = "btn_colada_11",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_12 As New Button With {
            .Name = "btn_colada_12",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_colada_13 As New Button With {
            .Name = "btn_colada_13",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        ' Percent styles act as relative weights. After the three 45-pixel columns take their
        ' share, columns 0 and 1 split the rest 40:60. For a 600-pixel-wide panel, 600 - 135 = 465
        ' pixels remain, giving 186 and 279 pixels.
        tlp_crear_coladas.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.4F))
        tlp_crear_coladas.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 0.6F))
        tlp_crear_coladas.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 45.0F))
        tlp_crear_coladas.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 45.0F))
        tlp_crear_coladas.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 45.0F))

        ' Five equal fixed rows, each a fifth of the measured row height less a 10-pixel
        ' allowance. With a 260-pixel row, each is (260 - 10) / 5 = 50 pixels.
        tlp_crear_coladas.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_coladas.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_coladas.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_coladas.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_coladas.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))

        ' Column 0 holds the labels and column 1 the matching combos on the same rows, so each
        ' label sits beside its selector. Row 4 holds only blank buttons.
        tlp_crear_coladas.Controls.Add(btn_Colada1_0, 0, 0)
        tlp_crear_coladas.Controls.Add(btn_Colada2_0, 0, 1)
        tlp_crear_coladas.Controls.Add(btn_Coladamaporte_0, 0, 2)
        tlp_crear_coladas.Controls.Add(btn_WPS_0, 0, 3)
        tlp_crear_coladas.Controls.Add(btn_colada_1, 0, 4)

        tlp_crear_coladas.Controls.Add(cb_produccion_Colada1, 1, 0)
        tlp_crear_coladas.Controls.Add(cb_produccion_Colada2, 1, 1)
        tlp_crear_coladas.Controls.Add(cb_produccion_Coladamaporte, 1, 2)
        tlp_crear_coladas.Controls.Add(cb_produccion_WPS, 1, 3)
        tlp_crear_coladas.Controls.Add(btn_colada_2, 1, 4)

        ' The PDF strip and the crear_colada button each span columns 2–4. Rows 2–4 of those
        ' columns are split into single cells.
        tlp_crear_coladas.Controls.Add(tlp_botonera_Pdf, 2, 0)
        tlp_crear_coladas.SetColumnSpan(tlp_botonera_Pdf, 3)
        tlp_crear_coladas.Controls.Add(btn_crear_colada, 2, 1)
        tlp_crear_coladas.SetColumnSpan(btn_crear_colada, 3)

        tlp_crear_coladas.Controls.Add(btn_colada_4, 2, 2)
        ' btn_crear_WPS sits on row 3, beside the WPS combo, and gets no click handler here.
        tlp_crear_coladas.Controls.Add(btn_crear_WPS, 2, 3)
        tlp_crear_coladas.Controls.Add(btn_colada_5, 2, 4)
        tlp_crear_coladas.Controls.Add(btn_colada_7, 3, 2)
        tlp_crear_coladas.Controls.Add(btn_colada_8, 3, 3)
        tlp_crear_coladas.Controls.Add(btn_colada_9, 3, 4)
        tlp_crear_coladas.Controls.Add(btn_colada_11, 4, 2)
        tlp_crear_coladas.Controls.Add(btn_colada_12, 4, 3)
        tlp_crear_coladas.Controls.Add(btn_colada_13, 4, 4)


        ' Second panel, placed in row 1 of TableLayoutPanel5 below the colada panel.
        Dim tlp_crear_produccion As New TableLayoutPanel
        tlp_crear_produccion.Name = "tlp_crear_produccion"
        tlp_crear_produccion.Dock = DockStyle.Fill


        TableLayoutPanel5.Controls.Add(tlp_crear_produccion, 0, 1)
        TableLayoutPanel5.SetRowSpan(tlp_crear_produccion, 1)

        Dim cb1_produccion_orden As New ComboBox With {
            .Name = "cb1_produccion_orden",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
            .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        cb1_produccion_orden.ResetText()
        ' The orden list comes from a separate Consultas_OrdenFabricacion built with the same four
        ' ids. It is bound directly and not kept in a field.
        cb1_produccion_orden.DataSource = New Consultas_OrdenFabricacion(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica).GetOrdenFabricacion()
        cb1_produccion_orden.DisplayMember = "nombre"
        cb1_produccion_orden.ValueMember = "codigo"

        ' The tubero and soldador combos get no data source and no handlers here, so they start
        ' empty.
        Dim cb1_produccion_tubero As New ComboBox With {
            .Name = "cb1_produccion_tubero",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
            .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        Dim cb1_produccion_soldador1 As New ComboBox With {
            .Name = "cb1_produccion_soldador1",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
            .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        Dim cb1_produccion_soldador2 As New ComboBox With {
            .Name = "cb1_produccion_soldador2",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1),
            .DropDownStyle = ComboBoxStyle.DropDown,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend,
            .AutoCompleteSource = AutoCompleteSource.ListItems
        }

        ' Only this picker keeps TabStop. The tubero and soldador pickers are skipped by the Tab
        ' key and have no Dock, so they keep their default size in their cells.
        Dim dtp_fecha_orden As New DateTimePicker With {
            .Name = "dtp_fecha_orden",
            .Format = DateTimePickerFormat.Short
        }

        Dim dtp_fecha_tubero As New DateTimePicker With {
            .Name = "dtp_fecha_tubero",
            .Format = DateTimePickerFormat.Short,
            .TabStop = False
        }

        ' Mono raises no LostFocus when this picker is first left after the joint grid that held the
        ' focus was removed (a joint double-clicked before "Fabricación"); it raises Leave.
        AddHandler dtp_fecha_tubero.Leave, AddressOf empleados1_tubero

        Dim dtp_fecha_soldador As New DateTimePicker With {
            .Name = "dtp_fecha_soldador",
            .Format = DateTimePickerFormat.Short,
            .TabStop = False
        }

        ' The soldador picker still uses LostFocus, unlike the tubero picker above.
        AddHandler dtp_fecha_soldador.LostFocus, AddressOf empleados2_soldador

        Dim btn_orden_0 As New Button With {
            .Name = "btn_orden_0",
            .Text = "Orden de Fabricación",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_tubero_0 As New Button With {
            .Name = "btn_tubero_0",
            .Text = "Tubero",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_tubero_0.Click, AddressOf Botones_guardar_produccion_Click


        Dim btn_soldador1_0 As New Button With {
            .Name = "btn_soldador1_0",
            .Text = "Soldador 1",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_soldador1_0.Click, AddressOf Botones_guardar_produccion_Click

        Dim btn_soldador2_0 As New Button With {
            .Name = "btn_soldador2_0",
            .Text = "Soldador 2",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_soldador2_0.Click, AddressOf Botones_guardar_produccion_Click

        Dim btn_crear_orden_0 As New Button With {
            .Name = "btn_crear_orden_0",
            .Text = "Crear",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_imprimir_orden_0 As New Button With {
            .Name = "btn_imprimir_orden_0",
            .Text = "Imprimir",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_parte_prod_0 As New Button With {
            .Name = "btn_parte_prod_0",
            .Text = "Parte Producción",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }


        ' Blank placeholder buttons for cells of the lower grid that carry no action.
        Dim btn_produccion_1 As New Button With {
            .Name = "btn_produccion_1",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_produccion_2 As New Button With {
            .Name = "btn_produccion_2",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_produccion_3 As New Button With {
            .Name = "btn_produccion_3",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_produccion_4 As New Button With {
            .Name = "btn_produccion_4",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_produccion_5 As New Button With {
            .Name = "btn_produccion_5",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_eliminarproduccion_0 As New Button With {
            .Name = "btn_eliminarproduccion_0",
            .Text = "Eliminar Producción",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        AddHandler btn_eliminarproduccion_0.Click, AddressOf Botones_guardar_produccion_Click


        Dim btn_produccion_6 As New Button With {
            .Name = "btn_produccion_5",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        Dim btn_produccion_7 As New Button With {
            .Name = "btn_produccion_5",
            .Text = "",
            .Dock = DockStyle.Fill,
            .Margin = New Padding(1)
        }

        ' Five equal fixed columns taken from the measured width of TableLayoutPanel5's first
        ' column. For a 510-pixel column, each is (510 - 10) / 5 = 100 pixels.
        tlp_crear_produccion.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, ((ancho_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, ((ancho_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, ((ancho_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, ((ancho_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, ((ancho_tlp_crear_coladas - 10) / 5)))


        ' Rows use the same formula and height as the top panel, so the two panels line up row for
        ' row.
        tlp_crear_produccion.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))
        tlp_crear_produccion.RowStyles.Add(New RowStyle(SizeType.Absolute, ((Alto_tlp_crear_coladas - 10) / 5)))

        tlp_crear_produccion.Controls.Add(btn_orden_0, 0, 0)
        tlp_crear_produccion.Controls.Add(btn_tubero_0, 0, 1)
        tlp_crear_produccion.Controls.Add(btn_soldador1_0, 0, 2)
        tlp_crear_produccion.Controls.Add(btn_soldador2_0, 0, 3)
        tlp_crear_produccion.Controls.Add(btn_produccion_1, 0, 4)

        ' The three people combos span columns 1–2, which covers column 2 on rows 1–3. The orden
        ' combo takes only column 1, leaving column 2 of row 0 for the Crear button.
        tlp_crear_produccion.Controls.Add(cb1_produccion_orden, 1, 0)
        tlp_crear_produccion.Controls.Add(cb1_produccion_tubero, 1, 1)
        tlp_crear_produccion.SetColumnSpan(cb1_produccion_tubero, 2)
        tlp_crear_produccion.Controls.Add(cb1_produccion_soldador1, 1, 2)
        tlp_crear_produccion.SetColumnSpan(cb1_produccion_soldador1, 2)
        tlp_crear_produccion.Controls.Add(cb1_produccion_soldador2, 1, 3)
        tlp_crear_produccion.SetColumnSpan(cb1_produccion_soldador2, 2)
        tlp_crear_produccion.Controls.Add(btn_produccion_2, 1, 4)

        tlp_crear_produccion.Controls.Add(btn_crear_orden_0, 2, 0)
        tlp_crear_produccion.Controls.Add(btn_produccion_3, 2, 4)

        tlp_crear_produccion.Controls.Add(btn_imprimir_orden_0, 3, 0)
        tlp_crear_produccion.Controls.Add(btn_eliminarproduccion_0, 3, 1)
        tlp_crear_produccion.Controls.Add(btn_produccion_6, 3, 2)
        tlp_crear_produccion.Controls.Add(btn_produccion_7, 3, 3)
        tlp_crear_produccion.Controls.Add(btn_produccion_4, 3, 4)

        ' Column 4 holds a date picker beside each person row: orden on row 0, tubero on row 1 and
        ' soldador on row 2.
        tlp_crear_produccion.Controls.Add(dtp_fecha_orden, 4, 0)
        tlp_crear_produccion.Controls.Add(dtp_fecha_tubero, 4, 1)
        tlp_crear_produccion.Controls.Add(dtp_fecha_soldador, 4, 2)
        tlp_crear_produccion.Controls.Add(btn_parte_prod_0, 4, 3)
        tlp_crear_produccion.Controls.Add(btn_produccion_5, 4, 4)


        ' Runs last, after both panels are in TableLayoutPanel5. It uses the material, joint type
        ' and zone held in the form's selection fields.
        dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)


    End Sub


End Class
