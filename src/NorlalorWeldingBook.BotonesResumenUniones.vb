' Builds and drives the welding-joint summary panel: a grid of material and union-type buttons, a
' column of test-type buttons, and the handlers that react to them. tlp_resumen_uniones rebuilds
' the grid inside TableLayoutPanel7. Each click handler stores its choice in a shared form field
' (Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado or Tipo_Ensayo_Seleccionado), taking
' the value from the clicked button's Name. It then redraws through dibujar_TLP_uniones or
' dibujar_TLP_uniones_produccion, chosen by seleccion_produccion_calidad, and refreshes the counts
' with llenar_tlp_resumen_uniones. Handlers find their sibling buttons through sender.Parent, so
' they depend on the panel layout built here.
Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Always rebuilds from scratch, so it can be called again after a mode change without stacking
    ''' a second grid in TableLayoutPanel7.
    ''' </summary>
    Private Function tlp_resumen_uniones()
        '###################################################### DIBUJAMOS LAS UNIONES EN LA TABLA TLP
        Dim altura_tlp As Integer
        Dim ancho_tlp As Integer
        Dim tlp_uniones As TableLayoutPanel
        Dim btn_encab, btn_ac_1, btn_inox_2, btn_aleado_3 As Button
        Dim cs As ConsultasNorlalorWeldingBook

        'vamos a borrar todos los controles que no sean del diseñedor
        'vamos a borrar todos los controles que no sean del diseñedor
        For index = (TableLayoutPanel7.Controls.Count - 1) To 0 Step -1
            If TypeOf TableLayoutPanel7.Controls(index) Is TableLayoutPanel Then
                Dim tlp_viejo As Control = TableLayoutPanel7.Controls(index)
                TableLayoutPanel7.Controls.Remove(tlp_viejo)
                tlp_viejo.Dispose()
            End If
        Next
        ' The new grid is sized from row 1 of TableLayoutPanel7, where it is placed, and kept 20
        ' px shorter than that row.
        altura_tlp = Integer.Parse(TableLayoutPanel7.GetRowHeights()(1))

        ancho_tlp = Integer.Parse(TableLayoutPanel7.GetColumnWidths()(0))
        tlp_uniones = New TableLayoutPanel
        tlp_uniones.Name = "tlp_uniones"
        tlp_uniones.Dock = DockStyle.Top
        tlp_uniones.AutoScroll = True
        tlp_uniones.Height = altura_tlp - 20
        TableLayoutPanel7.Controls.Add(tlp_uniones, 0, 1)

        btn_encab = New Button
        btn_encab.Name = "btn_encab"
        ' The header caption follows the mode: 0 is quality and 1 is production. Any other value
        ' leaves the header without text.
        If seleccion_produccion_calidad = 0 Then
            btn_encab.Text = "Total/Marcadas/Ensayadas"
        ElseIf seleccion_produccion_calidad = 1 Then
            btn_encab.Text = "Total/Fabricadas/Soldadas"
        End If
        btn_encab.Dock = DockStyle.Fill
        btn_encab.Margin = New Padding(0)
        AddHandler btn_encab.Click, AddressOf limpiar_botones_tlp_resumen_uniones_Click


        ' The material code is the third underscore-separated part of each Name, read by
        ' Botones_tipo_material_Click: "btn_ac_1" gives 1, "btn_aleado_2" gives 2 and "btn_inox_3"
        ' gives 3, whatever the variable names say.
        btn_ac_1 = New Button
        btn_ac_1.Name = "btn_ac_1"
        btn_ac_1.Text = "AC"
        btn_ac_1.Dock = DockStyle.Fill
        btn_ac_1.Margin = New Padding(0)
        AddHandler btn_ac_1.Click, AddressOf Botones_tipo_material_Click

        btn_aleado_3 = New Button
        btn_aleado_3.Name = "btn_aleado_2"
        btn_aleado_3.Text = "Aleado"
        btn_aleado_3.Dock = DockStyle.Fill
        btn_aleado_3.Margin = New Padding(0)
        AddHandler btn_aleado_3.Click, AddressOf Botones_tipo_material_Click

        btn_inox_2 = New Button
        btn_inox_2.Name = "btn_inox_3"
        btn_inox_2.Text = "Inox"
        btn_inox_2.Dock = DockStyle.Fill
        btn_inox_2.Margin = New Padding(0)
        AddHandler btn_inox_2.Click, AddressOf Botones_tipo_material_Click

        ' Column 0, 150 px wide, holds the header and the three material buttons stacked
        ' vertically. Union buttons share row 0 in later columns.
        tlp_uniones.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 150))
        ' Mono draws no text on a button 20 px high: the header row is 22.
        tlp_uniones.RowStyles.Add(New RowStyle(SizeType.Absolute, 22))
        tlp_uniones.Controls.Add(btn_encab, 0, 0)

        ' The three material rows split what is left of the height equally: with altura_tlp = 400
        ' each row is (400 - 55) / 3 = 115 px.
        tlp_uniones.RowStyles.Add(New RowStyle(SizeType.Absolute, (altura_tlp - 55) / 3))
        tlp_uniones.Controls.Add(btn_ac_1, 0, 1)
        tlp_uniones.RowStyles.Add(New RowStyle(SizeType.Absolute, (altura_tlp - 55) / 3))
        tlp_uniones.Controls.Add(btn_aleado_3, 0, 2)
        tlp_uniones.RowStyles.Add(New RowStyle(SizeType.Absolute, (altura_tlp - 55) / 3))
        tlp_uniones.Controls.Add(btn_inox_2, 0, 3)
        cs = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        TodosTiposUnion = cs.GetTipoUnion
        For Each dr In TodosTiposUnion.Rows
            Dim btn_t_u As New Button
            ' The Name ends in "_" & codigo so that Split("_")(4) in Botones_tipo_union_Click
            ' returns the code. This only holds while nombre contains no underscore:
            ' "btn_t_u_Tope_5" gives "5".
            btn_t_u.Name = "btn_t_u_" & dr("nombre") & "_" & dr("codigo")
            btn_t_u.Text = dr("nombre")
            btn_t_u.Dock = DockStyle.Fill
            btn_t_u.Margin = New Padding(0)
            AddHandler btn_t_u.Click, AddressOf Botones_tipo_union_Click
            ' One 90 px column up to codigo: Mono gives a column without a style only the width
            ' left over (none once the grid overflows), so a gap in the codes (no type 10) hid type 15.
            Do While tlp_uniones.ColumnStyles.Count <= dr("codigo")
                tlp_uniones.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90))
            Loop
            ' Each union button goes in the column numbered by its codigo, so the codes decide the
            ' order of columns, not the row order of the query.
            tlp_uniones.Controls.Add(btn_t_u, dr("codigo"), 0)
        Next
        ' Mono's TableLayoutPanel does not scroll the columns beyond its width unless told their size.
        tlp_uniones.AutoScrollMinSize = New Size(60 + 90 * tlp_uniones.ColumnStyles.Count, 0)

        ' Counts are filled only after every button exists.
        llenar_tlp_resumen_uniones()

    End Function

    ''' <summary>
    ''' Handler for the header button. It clears the highlight on every button in the grid and
    ''' resets both selections to -1 before redrawing. Botones_tipos_ensayos_Click also triggers it
    ''' through PerformClick.
    ''' </summary>
    Private Sub limpiar_botones_tlp_resumen_uniones_Click(sender As Button, e As EventArgs)
        For Each c As Control In sender.Parent.Controls
            If TypeOf c Is Button Then
                Dim btn As Button = c
                btn.BackColor = SystemColors.Control
                btn.ForeColor = SystemColors.ControlText
            End If
        Next

        Tipo_Material_RU_Seleccionado = -1
        Tipo_union_RU_Seleccionado = -1
        Dim cs As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        If seleccion_produccion_calidad = 0 Then
            dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)
        ElseIf seleccion_produccion_calidad = 1 Then
            dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)

        End If
        llenar_tlp_resumen_uniones()
    End Sub
    ''' <summary>
    ''' Resets only buttons outside the union set (header and materials), so a union type already
    ''' chosen stays highlighted and both filters apply together in the redraw.
    ''' </summary>
    Private Sub Botones_tipo_material_Click(sender As Button, e As EventArgs)
        For Each c As Control In sender.Parent.Controls
            If TypeOf c Is Button Then
                Dim btn As Button = c
                If btn.Name.Contains("btn_t_u") = False Then
                    btn.BackColor = SystemColors.Control
                    btn.ForeColor = SystemColors.ControlText
                End If

            End If
        Next
        sender.BackColor = Color.PaleGreen
        sender.ForeColor = SystemColors.ControlText

        ' Takes the code from the Name, for example "btn_inox_3" gives 3. The assignment converts
        ' the string to the field's type.
        Tipo_Material_RU_Seleccionado = sender.Name.Split("_")(2)
        Dim cs As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        If seleccion_produccion_calidad = 0 Then
            dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)
        ElseIf seleccion_produccion_calidad = 1 Then
            dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)

        End If
        llenar_tlp_resumen_uniones()
    End Sub
    ''' <summary>
    ''' Mirror of the material handler: it clears only the union buttons, so the chosen material
    ''' stays highlighted.
    ''' </summary>
    Private Sub Botones_tipo_union_Click(sender As Button, e As EventArgs)
        For Each c As Control In sender.Parent.Controls
            If TypeOf c Is Button Then
                Dim btn As Button = c
                If btn.Name.Contains("btn_t_u") = True Then
                    btn.BackColor = SystemColors.Control
                    btn.ForeColor = SystemColors.ControlText
                End If

            End If
        Next
        sender.BackColor = Color.PaleGreen
        sender.ForeColor = SystemColors.ControlText

        ' Index 4 of the split Name is the codigo appended in tlp_resumen_uniones.
        Tipo_union_RU_Seleccionado = sender.Name.Split("_")(4)
        Dim cs As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        If seleccion_produccion_calidad = 0 Then
            dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)
        ElseIf seleccion_produccion_calidad = 1 Then
            dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)

        End If
        llenar_tlp_resumen_uniones()
    End Sub

    ''' <summary>
    ''' Builds one full-width button per test type from consulta_ensayos_TLP(1), stacked in rows of
    ''' TableLayoutPanel8. Unlike tlp_resumen_uniones, it does not remove an earlier panel first.
    ''' </summary>
    Private Sub crear_botones_tipos_ensayos_zona_4()
        Dim tlp_tipos_uniones As TableLayoutPanel
        Dim altura_tlp As Integer


        tlp_tipos_uniones = New TableLayoutPanel
        tlp_tipos_uniones.Name = "tlp_tipos_uniones"
        tlp_tipos_uniones.Dock = DockStyle.Fill

        TableLayoutPanel8.Controls.Add(tlp_tipos_uniones, 0, 1)

        altura_tlp = Integer.Parse(TableLayoutPanel8.GetRowHeights()(1))

        Dim cs As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        TLP_ensayos = cs.consulta_ensayos_TLP(1)
        Dim i = 0
        For Each dr In TLP_ensayos.Rows
            Dim btn_t_u As New Button
            btn_t_u.Name = "btn_t_u_" & dr("nombre") & "_" & dr("codigo")
            btn_t_u.Text = dr("nombre")
            btn_t_u.Dock = DockStyle.Fill
            btn_t_u.Margin = New Padding(0)
            btn_t_u.Visible = True
            AddHandler btn_t_u.Click, AddressOf Botones_tipos_ensayos_Click
            ' Rows share the height equally: 300 px and 5 tests give 60 px each. With no rows the
            ' loop body never runs, so this division is never reached.
            tlp_tipos_uniones.RowStyles.Add(New RowStyle(SizeType.Absolute, altura_tlp / TLP_ensayos.Rows.Count))
            tlp_tipos_uniones.Controls.Add(btn_t_u, 0, i)
            i = i + 1
        Next

        For Each c As Control In tlp_tipos_uniones.Controls
            If TypeOf c Is Button Then
                Dim btn As Button = c
                ' A button whose name contains "RxATT" starts highlighted.
                ' Tipo_Ensayo_Seleccionado is not set here, only the colour.
                If btn.Name.Contains("RxATT") = True Then
                    btn.BackColor = Color.PaleGreen
                End If

            End If
        Next
        TableLayoutPanel12.Visible = True

    End Sub

    ''' <summary>
    ''' Every child of the test panel is cast to Button, which holds because
    ''' crear_botones_tipos_ensayos_zona_4 adds nothing else to it.
    ''' </summary>
    Private Sub Botones_tipos_ensayos_Click(sender As Button, e As EventArgs)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        For Each c As Control In sender.Parent.Controls
            Dim btn As Button = c
            btn.BackColor = SystemColors.Control
            btn.ForeColor = SystemColors.ControlText
        Next
        sender.BackColor = Color.PaleGreen
        sender.ForeColor = SystemColors.ControlText

        ' Same naming rule as the union buttons: part 4 of "btn_t_u_<nombre>_<codigo>" is the test
        ' code.
        Tipo_Ensayo_Seleccionado = sender.Name.Split("_")(4)


        '#####################  EJECUTAR FUNCION DE TABLA LLENAR TABLA ####################################################

        llenar_tlp_resumen_uniones()
        '#####################  EJECUTAR FUNCION DE TABLA LLENAR TABLA ####################################################


        'Collapso el panel2 y destruyo todos los formularios que hay dentro y limpio y oculto los botones.
        If SplitContainer30.Panel2Collapsed = False Then
            For Each CheckControl As Form In SplitContainer30.Panel2.Controls
                CheckControl.Close()
            Next

            For Each c As Control In TableLayoutPanel7.Controls
                If TypeOf c Is TableLayoutPanel Then
                    Dim tlp_roto As TableLayoutPanel = c

                    For Each c_2 As Control In tlp_roto.Controls
                        If TypeOf c_2 Is Button Then

                            Dim btn As Button = c_2
                            If btn.Name.Contains("btn_encab") Then
                                btn.PerformClick()
                            End If
                        End If
                    Next

                End If
            Next

            SplitContainer30.Panel2Collapsed = True
        End If

        ' For test code 11 it clicks every grid button whose name contains "_10" or "_15". Each
        ' click runs Botones_tipo_union_Click, which clears the other union highlights, so the
        ' last one clicked in control order stays selected. It then opens the ParDeApriete form.
        If Tipo_Ensayo_Seleccionado = 11 Then
            For Each c As Control In TableLayoutPanel7.Controls
                If TypeOf c Is TableLayoutPanel Then
                    Dim tlp_roto As TableLayoutPanel = c

                    For Each c_2 As Control In tlp_roto.Controls
                        If TypeOf c_2 Is Button Then

                            Dim btn As Button = c_2
                            If btn.Name.Contains("_10") = True Or btn.Name.Contains("_15") = True Then
                                btn.PerformClick()
                            End If
                        End If
                    Next

                End If
            Next
            pasar_datos_formulario_pardeapriete()

        End If

    End Sub
    ''' <summary>
    ''' Opens the side panel and hosts the single ParDeApriete form in it, passing on the session
    ''' ids and permissions.
    ''' </summary>
    Public Sub pasar_datos_formulario_pardeapriete()
        SplitContainer30.Panel2Collapsed = False

        'Cierro todos los formularios que hayan en el panel2
        For Each CheckControl As Form In SplitContainer30.Panel2.Controls
            CheckControl.Close()
        Next

        ' TopLevel must be False before the form is added to Panel2's Controls, because WinForms
        ' refuses to parent a top-level form.
        ParDeApriete.TopLevel = False
        ParDeApriete._auth_id = _auth_id
        ParDeApriete.id_asunto_ = id_asunto_
        ParDeApriete._permisos = _permisos
        ParDeApriete.id_cliente_ = id_cliente_
        ParDeApriete.Show()
        ParDeApriete.Dock = DockStyle.Fill

        SplitContainer30.Panel2.Controls.Add(ParDeApriete)

    End Sub
    ''' <summary>
    ''' Handler for the remesa and informe buttons. It clears highlights in its own group and in the
    ''' grids of SplitContainer13.Panel2, then empties TableLayoutPanel5 completely before drawing
    ''' the chosen view there.
    ''' </summary>
    Private Sub boton_calidad_marcar_remesa_informe_end(sender As Button, e As EventArgs)

        For Each c As Control In sender.Parent.Controls
            Dim btn As Button = c
            btn.BackColor = SystemColors.Control
            btn.ForeColor = SystemColors.ControlText
        Next

        For Each tlr As Control In SplitContainer13.Panel2.Controls
            If TypeOf tlr Is TableLayoutPanel Then
                Dim tlb As TableLayoutPanel = tlr

                For Each c As Control In tlb.Controls
                    If TypeOf c Is Button Then
                        Dim btn As Button = c
                        btn.BackColor = SystemColors.Control
                        btn.ForeColor = SystemColors.ControlText
                    End If
                Next
            End If
        Next
        'vamos a borrar todos los controles que no sean del diseñedor
        For index = (TableLayoutPanel5.Controls.Count - 1) To 0 Step -1
            Dim crtl As Control = TableLayoutPanel5.Controls(index)
            'vamos a borrar todos los controles que no sean del diseñedor
            If TypeOf crtl Is DataGridView Then
                Dim dtg As DataGridView = crtl
                For Each dtgc As DataGridViewColumn In dtg.Columns
                    dtgc.Frozen = False
                Next
                Formulario_Acceso.Quitar_rejilla(dtg)

            End If
            TableLayoutPanel5.Controls.Remove(crtl)
            crtl.Dispose()
        Next

        sender.BackColor = Color.PaleGreen
        sender.ForeColor = SystemColors.ControlText
        ' Coming from production mode, it switches both mode fields to quality, redraws and
        ' rebuilds the summary grid so the header reads Total/Marcadas/Ensayadas.
        If calidad_porduccion <> 0 Then
            calidad_porduccion = 0
            seleccion_produccion_calidad = 0

            dibujar_TLP_uniones(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona, -1)

            Me.tlp_resumen_uniones()

        End If
        ' The action is the second underscore-separated part of the button's Name. 0 draws the ISO
        ' summary grid filtered by TextBox4, 1 and 2 both build the zone-2 quality panel, and any
        ' other value draws nothing after the panel was emptied.
        AccionesEND = sender.Name.Split("_")(1)
        If AccionesEND = 0 Then
            dtg_resumen_iso_por_uniones(TextBox4.Text, -1, TableLayoutPanel5, 0, 0, 1, 1)
            llenar_tlp_resumen_uniones()
        ElseIf AccionesEND = 1 Then

            crear_TLP_calidad_zona2()
            llenar_tlp_resumen_uniones()
        ElseIf AccionesEND = 2 Then
            crear_TLP_calidad_zona2()
            llenar_tlp_resumen_uniones()

        End If
    End Sub
End Class
