Imports System.Linq
Imports System.Security.Cryptography
Partial Public Class OrdenFabricacionIsometrico
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Flips filtro_listaMateriales between 0 and 1, shows the state by the button colour and
    ''' reloads the grid. A value other than 0 or 1 is left as it is.
    ''' </summary>
    Private Sub Button4_Click(sender As Button, e As EventArgs) Handles Button4.Click
        If filtro_listaMateriales = 0 Then
            filtro_listaMateriales = 1
            sender.BackColor = Color.PaleGreen
        ElseIf filtro_listaMateriales = 1 Then
            filtro_listaMateriales = 0
            sender.BackColor = SystemColors.Control
        End If
        llenar_despiece()
    End Sub

    ''' <summary>
    ''' Reloads the material list in ComboBox5 for the selected asunto. When filtro_asunto is 0 it
    ''' passes -1 instead of the ComboBox4 value, then rebuilds the grid.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Dim consultas As New Consultas_OrdenFabricacion(
            id_asunto,
            _auth_id,
            id_cliente, _obra_generica)

        If filtro_asunto = 0 Then
            todoslistaMateriales = consultas.GetMateriales(-1)
        ElseIf filtro_asunto = 1 Then
            todoslistaMateriales = consultas.GetMateriales(ComboBox4.SelectedValue)
        End If

        ComboBox5.DataSource = todoslistaMateriales
        ComboBox5.DisplayMember = "nombre"
        ComboBox5.ValueMember = "codigo"

        llenar_despiece()
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        llenar_despiece()
    End Sub

    Sub llenar_despiece()
        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)

        ' Each filter passes -1 when off and the combo's selected code when on. For example, with
        ' only the material filter on and ComboBox5 on code 12, the call is GetDespiece(-1, 12).
        Dim listamateriales_value As Integer
        If filtro_listaMateriales = 0 Then
            listamateriales_value = -1
        ElseIf filtro_listaMateriales = 1 Then
            listamateriales_value = ComboBox5.SelectedValue
        End If

        Dim asunto_value As Integer
        If filtro_asunto = 0 Then
            asunto_value = -1
        ElseIf filtro_asunto = 1 Then
            asunto_value = ComboBox4.SelectedValue
        End If
        todosDespiece = consultas.GetDespiece(asunto_value, listamateriales_value)


        ' The full result is bound first. It is replaced by the filtered list when a status filter
        ' is on, and filtro_disponible is checked before filtro_reservado.
        Dim bs As New BindingSource
        bs.DataSource = todosDespiece

        DataGridView1.DataSource = bs

        DataGridView1.AllowUserToAddRows = False
        Dim MaterialesProduccion As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        If filtro_disponible = 1 Then
            DataGridView1.DataSource = MaterialesProduccion.GetFiltroDatagrid_por_Button(todosDespiece, Button6.Text)
        ElseIf filtro_reservado = 1 Then
            DataGridView1.DataSource = MaterialesProduccion.GetFiltroDatagrid_por_Button(todosDespiece, Button7.Text)
        End If

        ' These columns are looked up by name, so every name must exist in whichever source ended
        ' up bound; a missing name returns no column and the property access fails.
        DataGridView1.Columns("id_despiece").Visible = False
        DataGridView1.Columns("id_elementos_lista").Visible = False
        DataGridView1.Columns("cod_despiece").ReadOnly = True

        DataGridView1.Columns("cod_despiece").Width = 80
        DataGridView1.Columns("Material").Width = 450
        DataGridView1.Columns("UD_DESPIECE").Width = 100
        DataGridView1.Columns("Dimensiones").Width = 80
        DataGridView1.Columns("fecha_limite").Width = 80
        DataGridView1.Columns("UD_asignadas").Width = 100
        DataGridView1.Columns("UD_pte_asignar").Width = 100
        DataGridView1.Columns("Recepcionado").Width = 100
        DataGridView1.Columns("id_material").Visible = False
        DataGridView1.Columns("pz_resto").Visible = False
        DataGridView1.Columns("pz_enteras").Visible = False
        DataGridView1.Columns("origen").Visible = False
        DataGridView1.Columns("Estandar").Visible = False

    End Sub

    ''' <summary>
    ''' Colours every row by the text in cell index 15 on each formatting event, so it depends on
    ''' the column order of the bound data. Rows with any other text keep their current colour. No
    ''' Handles clause wires it in this file.
    ''' </summary>
    Private Sub dgv_CellFormatting_estado_despiece(sender As Object, e As DataGridViewCellFormattingEventArgs)
        Dim dgv As DataGridView = sender
        For Each r As DataGridViewRow In dgv.Rows
            If r.Cells(15).Value = "FABRICADO" Then
                r.DefaultCellStyle.BackColor = Color.DeepSkyBlue
            ElseIf r.Cells(15).Value = "ASIGNADO" Then
                r.DefaultCellStyle.BackColor = Color.PaleGoldenrod
            ElseIf r.Cells(15).Value = "RESERVADO" Then
                r.DefaultCellStyle.BackColor = Color.PaleVioletRed
            ElseIf r.Cells(15).Value = "DISPONIBLE" Then
                r.DefaultCellStyle.BackColor = Color.PaleGreen
            End If
        Next

    End Sub

    Private Sub Button7_Click(sender As Button, e As EventArgs) Handles Button7.Click 'Boton Reservado

        Dim MaterialesProduccion As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        If filtro_reservado = 0 Then
            filtro_reservado = 1
            sender.BackColor = Color.PaleGreen
            ' Turning reserved on turns the available filter off, so at most one status filter is
            ' active.
            DataGridView1.DataSource = MaterialesProduccion.GetFiltroDatagrid_por_Button(todosDespiece, Button7.Text)

            filtro_disponible = 0
            Button6.BackColor = SystemColors.Control

        ElseIf filtro_reservado = 1 Then
            filtro_reservado = 0
            sender.BackColor = SystemColors.Control
            ' Turning the filter off passes an empty string instead of a caption.
            DataGridView1.DataSource = MaterialesProduccion.GetFiltroDatagrid_por_Button(todosDespiece, "")
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the reserved button: uses Button6's caption as the key and clears the reserved
    ''' flag when switching on.
    ''' </summary>
    Private Sub Button6_Click(sender As Button, e As EventArgs) Handles Button6.Click 'Boton DISPONIBLE

        Dim MaterialesProduccion As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        If filtro_disponible = 0 Then
            filtro_disponible = 1
            sender.BackColor = Color.PaleGreen
            DataGridView1.DataSource = MaterialesProduccion.GetFiltroDatagrid_por_Button(todosDespiece, Button6.Text)

            filtro_reservado = 0
            Button7.BackColor = SystemColors.Control
        ElseIf filtro_disponible = 1 Then
            filtro_disponible = 0
            sender.BackColor = SystemColors.Control
            DataGridView1.DataSource = MaterialesProduccion.GetFiltroDatagrid_por_Button(todosDespiece, "")
        End If

    End Sub

    ''' <summary>
    ''' Flips ver_orden_fabricacion and its colour, then always calls obtener_todosUnion whichever
    ''' way the flag went.
    ''' </summary>
    Private Sub Button8_Click(sender As Button, e As EventArgs) Handles Button8.Click 'ORDEN FABRICACION (isom o union)
        Dim MaterialesProduccion As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
        If ver_orden_fabricacion = 0 Then
            ver_orden_fabricacion = 1
            sender.BackColor = Color.PaleGreen
        ElseIf ver_orden_fabricacion = 1 Then
            ver_orden_fabricacion = 0
            sender.BackColor = SystemColors.Control
        End If

        Dim consultas As New Consultas_OrdenFabricacion(
                            id_asunto,
                            _auth_id,
                            id_cliente, _obra_generica)
        obtener_todosUnion()


    End Sub
    ''' <summary>
    ''' A new date drops all four worker selections and their button colours, because the worker
    ''' lists are reloaded for that day. The date is sent as a year-month-day string.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As DateTimePicker, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim consultas As New Consultas_OrdenFabricacion(
        id_asunto,
        _auth_id,
        id_cliente, _obra_generica)

        sel_tubero1 = -1 : Me.Button16.BackColor = SystemColors.Control
        sel_tubero2 = -1 : Me.Button19.BackColor = SystemColors.Control

        sel_soldador1 = -1 : Me.Button17.BackColor = SystemColors.Control
        sel_soldador2 = -1 : Me.Button13.BackColor = SystemColors.Control

        todosTuberos = consultas.GetTuberos(sender.Value.ToString("yyyy-MM-dd"))
        ComboBox7.DataSource = todosTuberos
        ComboBox7.DisplayMember = "nombre"
        ComboBox7.ValueMember = "codigo"

        todosSoldadores = consultas.GetSoldadores(sender.Value.ToString("yyyy-MM-dd"))
        ComboBox8.DataSource = todosSoldadores
        ComboBox8.DisplayMember = "nombre"
        ComboBox8.ValueMember = "codigo"

    End Sub

    ''' <summary>
    ''' Fitter 1 toggles between none (-1) and the id currently shown in ComboBox7, and its tooltip
    ''' holds the name. If fitter 2 is set, fitter 2 is cleared first, because fitter 2 requires
    ''' fitter 1.
    ''' </summary>
    Private Sub Button16_Click(sender As Button, e As EventArgs) Handles Button16.Click 'Boton Tubero 1
        Dim texto As String = ComboBox7.Text


        If sel_tubero2 <> -1 Then
            sel_tubero2 = -1
            Me.Button19.BackColor = SystemColors.Control
            If sel_tubero1 = -1 Then
                sel_tubero1 = ComboBox7.SelectedValue
                sender.BackColor = Color.PaleGreen
                ToolTip1.SetToolTip(sender, texto)
            Else
                sel_tubero1 = -1
                sender.BackColor = SystemColors.Control
                ToolTip1.SetToolTip(sender, "")
            End If
        End If

        If sel_tubero1 = -1 Then
            sel_tubero1 = ComboBox7.SelectedValue
            sender.BackColor = Color.PaleGreen
            ToolTip1.SetToolTip(sender, texto)
        Else
            sel_tubero1 = -1
            sender.BackColor = SystemColors.Control
            ToolTip1.SetToolTip(sender, "")
        End If
        ' When the union comparison panel is open, its fabrication data is fetched and shown again
        ' so it reflects the new selection.
        If CompararDatosUnion.Visible Then
            obtener_datos_fabricacion_por_union()
            pasar_datos_fabricacion_por_union()
        End If
    End Sub


    ''' <summary>
    ''' Fitter 2 can only be chosen after fitter 1 and must differ from it. For example, with fitter
    ''' 1 = 5 and ComboBox7 on 5, the message is shown and sel_tubero2 goes back to -1.
    ''' </summary>
    Private Sub Button19_Click(sender As Button, e As EventArgs) Handles Button19.Click 'Boton Tubero 2
        Dim texto As String = ComboBox7.Text
        If sel_tubero1 = -1 Then
            MsgBox("Seleccione el tubero 1 antes")

        Else
            If sel_tubero2 = -1 Then
                sel_tubero2 = ComboBox7.SelectedValue
                If sel_tubero1 = sel_tubero2 Then
                    MsgBox("Ambos tuberos no pueden ser el mismo, seleccione otro")
                    sel_tubero2 = -1
                    sender.BackColor = SystemColors.Control
                Else
                    sender.BackColor = Color.PaleGreen
                    ToolTip1.SetToolTip(sender, texto)
                End If

            Else
                sel_tubero2 = -1
                sender.BackColor = SystemColors.Control
            End If
            If CompararDatosUnion.Visible Then
                obtener_datos_fabricacion_por_union()
                pasar_datos_fabricacion_por_union()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Welder 1 toggles the same way as fitter 1, using ComboBox8. Any welder 2 selection is
    ''' cleared first.
    ''' </summary>
    Private Sub Button17_Click(sender As Button, e As EventArgs) Handles Button17.Click 'Boton Soldador 1
        Dim texto As String = ComboBox8.Text
        If sel_soldador2 <> -1 Then
            sel_soldador2 = -1
            Me.Button13.BackColor = SystemColors.Control
            If sel_soldador1 = -1 Then
                sel_soldador1 = ComboBox8.SelectedValue
                sender.BackColor = Color.PaleGreen
                ToolTip1.SetToolTip(sender, texto)
            Else
                sel_soldador1 = -1
                sender.BackColor = SystemColors.Control
            End If
        End If

        If sel_soldador1 = -1 Then
            sel_soldador1 = ComboBox8.SelectedValue
            sender.BackColor = Color.PaleGreen
            ToolTip1.SetToolTip(sender, texto)
        Else
            sel_soldador1 = -1
            sender.BackColor = SystemColors.Control

        End If
        If CompararDatosUnion.Visible Then
            obtener_datos_fabricacion_por_union()
            pasar_datos_fabricacion_por_union()
        End If
    End Sub

    ''' <summary>
    ''' Welder 2 needs welder 1 and must be a different id. Choosing the same one shows the message
    ''' and resets the selection to -1.
    ''' </summary>
    Private Sub Button13_Click(sender As Button, e As EventArgs) Handles Button13.Click 'Boton Soldador 2
        Dim texto As String = ComboBox8.Text
        If sel_soldador1 = -1 Then
            MsgBox("Seleccione el soldador 1 antes")

        Else

            If sel_soldador2 = -1 Then
                sel_soldador2 = ComboBox8.SelectedValue
                If sel_soldador1 = sel_soldador2 Then
                    MsgBox("Ambos soldadores no pueden ser el mismo, seleccione otro")
                    sel_soldador2 = -1
                    sender.BackColor = SystemColors.Control
                Else
                    sender.BackColor = Color.PaleGreen
                    ToolTip1.SetToolTip(sender, texto)

                End If
            Else
                sel_soldador2 = -1
                sender.BackColor = SystemColors.Control


            End If
            If CompararDatosUnion.Visible Then
                obtener_datos_fabricacion_por_union()
                pasar_datos_fabricacion_por_union()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting an isometric reloads its spool and union lists. The spool and union handlers are
    ''' detached while their lists are rebound, so the rebinding does not run them with partial
    ''' values. They are attached again at the end.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        id_isometrico = ComboBox1.SelectedValue
        RemoveHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged
        RemoveHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged

        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        todosSpool = consultas.GetSpool(id_isometrico)
        ComboBox2.DataSource = consultas.todosSpool_id
        ComboBox2.DisplayMember = "nombre"
        ComboBox2.ValueMember = "codigo"
        ComboBox2.ResetText()

        ' The first argument is 0 here with an isometric id and 1 in the spool handler with a
        ' spool id.
        todosUnion = consultas.GetUnion(0, id_isometrico)


        ' Paints the grid in paint mode only when both ver_isometrico and pintura are 1; otherwise
        ' it draws the union assignment grid.
        If ver_isometrico = 1 And pintura = 1 Then

            dibujar_DTG_pintar_spool()
        Else
            dibujar_DTG_uniones_asignar()
        End If

        ComboBox3.DataSource = consultas.todosUnion_id
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"
        ComboBox3.ResetText()
        AddHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged
        AddHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
        ' filtro_TodosDatosUnion records which level made the last choice: 0 isometric, 1 spool, 2
        ' union.
        filtro_TodosDatosUnion = 0

    End Sub

    ''' <summary>
    ''' Selecting a spool reloads only the union list. The spool combo itself is not rebound, so
    ''' only the union handler is detached.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        id_spool = ComboBox2.SelectedValue
        RemoveHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged

        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        todosUnion = consultas.GetUnion(1, id_spool)


        If ver_spool = 1 And pintura = 1 Then

            dibujar_DTG_pintar_spool()
        Else
            dibujar_DTG_uniones_asignar()
        End If

        ComboBox3.DataSource = consultas.todosUnion_id
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"
        ComboBox3.ResetText()
        AddHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged
        filtro_TodosDatosUnion = 1
    End Sub

    ''' <summary>
    ''' Selecting a union reads its rows and sets id_isometrico and, when not null, id_spool. With
    ''' several rows the last one wins.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        todosDatosUnion = consultas.GetDatosUnion(ComboBox3.SelectedValue)

        For Each r In todosDatosUnion.Rows
            id_isometrico = r("id_isometrico")
            If Not IsDBNull(r("spool")) Then
                id_spool = r("spool")
                ' Setting the spool combo runs the spool handler, which rebinds the union list and
                ' sets the level flag to 1. The line after the loop then sets it to 2.
                ComboBox2.SelectedValue = id_spool
            End If
        Next
        filtro_TodosDatosUnion = 2
    End Sub

    ''' <summary>
    ''' Deletes the breakdown entry whose id is in cell index 13 of the selected row. Deletion only
    ''' happens when no assignment is counted for it, and the grid is then reloaded. Exit For means
    ''' only the first selected row is handled, even when several are selected.
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click 'Button32 Eliminar Materiales de despiece

        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)

        For Each f In DataGridView1.SelectedRows
            Dim id_Seleccionado As Integer = DataGridView1.Rows(f.index).Cells(13).Value
            Dim cuenta As Integer = consultas.CuentaAsignacionDespiece(id_Seleccionado)
            If cuenta = 0 Then
                consultas.Eliminar_Despiece(id_Seleccionado)
                llenar_despiece()
                MsgBox("Se restaura la pieza a su estado inicial")
            Else
                MsgBox("No se puede eliminar el despiece seleccionado, parte del material se encuentra asignado")
            End If
            Exit For
        Next

    End Sub
End Class
