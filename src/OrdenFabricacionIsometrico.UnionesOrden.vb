' Event handlers for the fabrication-order form. They add selected unions to the order chosen in
' ComboBox6 and let the user pick up to two materials from DataGridView1 through two toggle
' buttons. They record fitting and welding data for selected unions as an insert or update on
' gstpr_iso_produccion, and flip several 0/1 flags whose state is shown by the button colour
' (PaleGreen on, SystemColors.Control off). State is shared through form fields: the sel_* values
' use -1 for "nothing chosen", and filtro_TodosDatosUnion decides what obtener_todosUnion reloads.
' Handlers that change data end by reloading through obtener_todosUnion or llenar_despiece so the
' grids show the result.
Imports System.Globalization.CultureInfo
Imports NorlaLor.My.Resources
Partial Public Class OrdenFabricacionIsometrico
    Inherits System.Windows.Forms.Form

    'OBTENEMOS LOS VALORES DEL PERMISOS EN FUNCION DEL USUARIO

    'VARIABLES GLODABELS!!
    'DEFINIMOS VARIABLES GLOBALES 

    'tabla que almacena todos los datos de las UNIONES!

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        ' Adds each selected union whose status (column 9) is "PTE. O FABRIC" to the chosen order,
        ' using column 12 as the union id. Any other status gets its own message, and its code
        ' (column 0) is collected for a summary.
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente

        ' SelectedValue is converted to Integer here; the same number goes to the query and into
        ' every message.
        Dim numero_orden As Integer = Me.ComboBox6.SelectedValue

        ' The opening date is formatted as yyyy-MM-dd and sent with each union added in this
        ' click.
        Dim fecha_apertura As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")

        Dim con As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, Me._obra_generica)
        Dim cdw As New ConsultasNorlalorWeldingBook(id_asunto, _auth_id, id_cliente, Me._obra_generica)

        Dim noAsignados As String = ""

        ' Walks Panel2's controls from last to first and handles only DataGridViews. A grid with
        ' no selection stops the whole walk with Exit For, so grids at lower indices are not
        ' visited.
        For index = Me.SplitContainer6.Panel2.Controls.Count - 1 To 0 Step -1
            Dim ctr As Control = Me.SplitContainer6.Panel2.Controls(index)

            If TypeOf ctr Is DataGridView Then
                Dim dgr As DataGridView = ctr

                If dgr.SelectedRows.Count = 0 Then
                    MsgBox("Selecciona las uniones que quieres añadir a la orden de trabajo nº " & numero_orden)
                    Exit For
                End If

                For Each dgr_seleccionado In dgr.SelectedRows
                    Dim estado As String = dgr.Rows(dgr_seleccionado.index).Cells(9).Value

                    If estado = "PTE. O FABRIC" Then
                        ' Me.id_union is a form field, overwritten for each union added, so after
                        ' the loop it holds the last one.
                        Me.id_union = dgr.Rows(dgr_seleccionado.index).Cells(12).Value
                        ' GetUltimaRevision returns a string, and only the text before the first
                        ' underscore is converted to Integer. For example, "3_A" gives 3; a
                        ' non-numeric prefix makes the implicit conversion throw.
                        Dim last_version As Integer = cdw.GetUltimaRevision(Me.ComboBox1.SelectedValue).Split("_")(0)

                        con.Añadir_Datos_a_Orden_Fabricacion(numero_orden, Me.id_union, last_version, fecha_apertura)
                        ' The union data is reloaded after every single addition, not once after
                        ' the loop.
                        obtener_todosUnion()
                    Else
                        Dim codigo_union As String = dgr.Rows(dgr_seleccionado.index).Cells(0).Value
                        ' Each code is prefixed with ", ", so two rejected unions U1 and U2 give
                        ' ", U1, U2".
                        noAsignados = noAsignados & ", " & codigo_union

                        If estado = "FABRICADO" Then
                            MsgBox("la unión nº " & codigo_union & " no se puede añadir a la orden de fabricacion nº " & numero_orden & ", ya se encuentra fabricada")
                        ElseIf estado = "EN FABRICACION" Then
                            MsgBox("la unión nº " & codigo_union & " no se puede añadir a la orden de fabricacion nº " & numero_orden & ", se encuentra fabricandose")
                        Else
                            MsgBox("la unión nº " & codigo_union & " no se puede añadir a la orden de fabricacion nº " & numero_orden & ", faltan datos por introducir")
                        End If
                    End If
                Next

                ' noAsignados is declared before the control loop, so a later grid's summary also
                ' lists codes gathered from earlier grids.
                If noAsignados <> "" Then
                    MsgBox("Las uniones nº " & noAsignados & " no se han añadido a la orden de fabricacion nº " & numero_orden)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggles the first material slot. When sel_material1 is -1 it validates and reserves the
    ''' selected row; otherwise it clears the slot. Either way it refreshes the breakdown and, when
    ''' CompararDatosUnion is visible, the per-union comparison.
    ''' </summary>
    Private Sub Button34_Click(sender As Button, e As EventArgs) Handles Button34.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente


        Dim con As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, Me._obra_generica)

        Dim descripcion As String
        Dim id_material As Integer
        If sel_material1 = -1 Then 'solo podemos asignar un material
            Dim stock_disponible As Integer
            Dim estado As String
            ' Exactly one selected row is required, and the values are read from it. Mono's grid
            ' selects a row clicked by its header but leaves CurrentRow where it was (.NET moves it).
            If Me.DataGridView1().SelectedRows.Count = 1 Then
                Dim index As Integer = Me.DataGridView1().SelectedRows(0).Index

                id_material = Me.DataGridView1().Item(0, index).Value
                ' The tooltip text joins columns 2 and 3, e.g. "Tubo" and "DN50" give "Tubo _
                ' DN50".
                descripcion = Me.DataGridView1().Item(2, index).Value & " _ " & Me.DataGridView1().Item(3, index).Value
                stock_disponible = Me.DataGridView1().Item(6, index).Value
                estado = Me.DataGridView1().Item(15, index).Value
            Else
                MsgBox("Solo puede seleccionar 1 material para asignar")
                Exit Sub
            End If

            ' Needs stock above zero and status DISPONIBLE or ASIGNADO. Stock 0 with DISPONIBLE is
            ' rejected, and so is stock 5 with any other status. VB's And/Or evaluate both sides
            ' here.
            If stock_disponible > 0 And (estado = "DISPONIBLE" Or estado = "ASIGNADO") Then

                sel_material1 = id_material

                sender.BackColor = Color.PaleGreen
                ToolTip1.SetToolTip(sender, descripcion)

                ' The reservation call takes both slots as a pair; slot one passes its id first
                ' and -1 in the second position.
                con.Reserva_material_antes_asignar(sel_material1, -1)
            Else
                MsgBox("Cantidad insuficiente o material no disponible")
            End If

        Else
            ' Clearing resets the slot before the call, which then receives -1 for this slot and
            ' the current value of slot two.
            sel_material1 = -1
            sender.BackColor = SystemColors.Control
            ToolTip1.SetToolTip(sender, "")

            con.Quitar_Reserva_material_antes_asignar(-1, sel_material2)
        End If
        ' Runs on every path that does not exit early, including a rejected selection, so the
        ' breakdown is redrawn even when nothing changed.
        llenar_despiece()

        If CompararDatosUnion.Visible = True Then
            obtener_datos_fabricacion_por_union()
            pasar_datos_fabricacion_por_union()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of Button34 for the second slot. The material id goes in the second argument
    ''' position, and clearing passes sel_material1 with -1 for this slot.
    ''' </summary>
    Private Sub Button35_Click(sender As Button, e As EventArgs) Handles Button35.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente


        Dim con As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, Me._obra_generica)


        Dim descripcion As String
        Dim id_material As Integer
        If sel_material2 = -1 Then 'solo podemos asignar un material
            Dim stock_disponible As Integer
            Dim estado As String
            If Me.DataGridView1().SelectedRows.Count = 1 Then

                Dim index As Integer = Me.DataGridView1().SelectedRows(0).Index

                id_material = Me.DataGridView1().Item(0, index).Value
                descripcion = Me.DataGridView1().Item(2, index).Value & " _ " & Me.DataGridView1().Item(3, index).Value
                stock_disponible = Me.DataGridView1().Item(6, index).Value
                estado = Me.DataGridView1().Item(15, index).Value
            Else
                MsgBox("Solo puede seleccionar 1 material para asignar")
                Exit Sub
            End If

            ' Same acceptance rule as slot one: positive stock and status DISPONIBLE or ASIGNADO.
            If stock_disponible > 0 And (estado = "DISPONIBLE" Or estado = "ASIGNADO") Then
                sender.BackColor = Color.PaleGreen
                sel_material2 = id_material
                ToolTip1.SetToolTip(sender, descripcion)

                con.Reserva_material_antes_asignar(-1, sel_material2)
            Else
                MsgBox("Cantidad insuficiente o material no disponible")
            End If


        Else
            sel_material2 = -1
            sender.BackColor = SystemColors.Control
            ToolTip1.SetToolTip(sender, "")

            con.Quitar_Reserva_material_antes_asignar(sel_material1, -1)
        End If
        llenar_despiece()

        If CompararDatosUnion.Visible = True Then
            obtener_datos_fabricacion_por_union()
            pasar_datos_fabricacion_por_union()
        End If

    End Sub

    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles Button37.Click

    End Sub

    ''' <summary>
    ''' Reloads the union data every time the selected order in ComboBox6 changes.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente
        Dim con As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, Me._obra_generica)

        obtener_todosUnion()

    End Sub

    Sub obtener_todosUnion()
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente
        Dim con As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, Me._obra_generica)

        Select Case filtro_TodosDatosUnion
            Case 0
                todosUnion = con.GetUnion(0, id_isometrico)
            Case 1
                todosUnion = con.GetUnion(1, id_spool)
            Case 2
                todosDatosUnion = con.GetDatosUnion(Me.ComboBox3.SelectedValue)
        End Select

        dibujar_DTG_uniones_asignar()
    End Sub

    ''' <summary>
    ''' For each selected union in each grid, writes the chosen fitters, welders, filler material
    ''' and WPS. It inserts a new production record when none exists and updates the existing one
    ''' otherwise.
    ''' </summary>
    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente

        Dim con As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, Me._obra_generica)

        Dim fecha_fabricacion As String = Me.DateTimePicker1.Value.ToString("yyyy-MM-dd")

        For index = Me.SplitContainer6.Panel2.Controls.Count - 1 To 0 Step -1
            Dim ctr As Control = Me.SplitContainer6.Panel2.Controls(index)

            If TypeOf ctr Is DataGridView Then
                Dim dgr As DataGridView = ctr
                If dgr.SelectedRows.Count = 0 Then
                    MsgBox("Selecciona las uniones que quieres marcar como fabricadas")
                    Exit For
                End If

                For Each dgr_seleccionado In dgr.SelectedRows

                    ' This local id_union shadows the form field of the same name and is read from
                    ' column 12 of the selected row.
                    Dim id_union As Integer = dgr.Rows(dgr_seleccionado.index).Cells(12).Value

                    ' The returned id is kept on the form; -1 selects the INSERT branch below.
                    Me.id_produccion_iso = con.Get_id_iso_produccion(id_union)

                    Dim comandoSQL As Conexion
                    comandoSQL = New Conexion
                    ' A new Conexion is created for every row and is closed on each path: insert,
                    ' update, error and the early exit.
                    If comandoSQL.isOpen() = False Then
                        comandoSQL.abrirConexion()
                    End If

                    Dim datos As Integer = 0
                    ' Each of the six selections is -1 when unset, so all of them unset sum to -6.
                    ' This check runs inside the row loop and leaves the whole handler, so no row
                    ' is written.
                    datos = sel_tubero1 + sel_tubero2 + sel_soldador1 + sel_soldador2 + sel_material_aporte + sel_wps

                    If datos = -6 Then
                        MsgBox("No hay datos para modificar")
                        comandoSQL.cerrarConexion()
                        Exit Sub
                    End If

                    Try
                        Dim mySQL As String
                        If Me.id_produccion_iso = -1 Then
                            ' Unset selections become SQL Null. Both fecha_armado and
                            ' fecha_soldado receive the picker date, and the creator is _auth_id
                            ' at Now().
                            mySQL = "INSERT INTO gstpr_iso_produccion (id_union, armado1, armado2, fecha_armado, soldado1, soldado2, fecha_soldado, material_aporte, id_wps, empleado_crear, fecha_crear) VALUES " & ControlChars.NewLine &
                                    "(" & id_union & ", " & IIf(sel_tubero1 = -1, "Null", sel_tubero1) & ", " & IIf(sel_tubero2 = -1, "Null", sel_tubero2) & ", " & "'" & fecha_fabricacion & "'" & ", " & IIf(sel_soldador1 = -1, "Null", sel_soldador1) & ", " & IIf(sel_soldador2 = -1, "Null", sel_soldador2) & ", " & ControlChars.NewLine &
                                    "'" & fecha_fabricacion & "'" & ", " & IIf(sel_material_aporte = -1, "Null", sel_material_aporte) & ", " & IIf(sel_wps = -1, "Null", sel_wps) & ", " & Me._auth_id & ", Now())"

                            comandoSQL.manipuladorDatos(mySQL)
                            comandoSQL.cerrarConexion()
                        Else
                            ' Only fields with a selection are added, each ending in a comma, and
                            ' the list always closes with fecha_modificar so that comma is
                            ' consumed. For example, _auth_id 5 with only sel_soldador1 = 7 gives
                            ' "SET empleado_modificar = 5, soldado1 = 7, fecha_modificar = Now()
                            ' WHERE ...". Dates are not changed in this branch.
                            mySQL = "UPDATE gstpr_iso_produccion SET empleado_modificar = " & Me._auth_id & "," & IIf(sel_tubero1 = -1, "", " armado1 = " & sel_tubero1 & ",") & IIf(sel_tubero2 = -1, "", " armado2 = " & sel_tubero2 & ",") & IIf(sel_soldador1 = -1, "", " soldado1 = " & sel_soldador1 & ",") & IIf(sel_soldador2 = -1, "", " " & ControlChars.NewLine & "soldado2 = " & sel_soldador2 & ",") & IIf(sel_material_aporte = -1, "", " material_aporte = " & sel_material_aporte & ",") & IIf(sel_wps = -1, "", " id_wps = " & sel_wps & ",") & " fecha_modificar = Now() WHERE id_produccion_iso = " & Me.id_produccion_iso

                            comandoSQL.manipuladorDatos(mySQL)
                            comandoSQL.cerrarConexion()
                        End If

                    Catch ex As Exception
                        comandoSQL.cerrarConexion()
                        ' Err.Number and Err.Description are filled from the caught exception by
                        ' the VB runtime.
                        MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
                    End Try
                Next
                ' Reloads once per grid, after all of its selected rows have been written.
                obtener_todosUnion()
            End If
        Next

    End Sub

    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged

    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged

    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged

    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged

    End Sub

    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged

    End Sub

    Private Sub ComboBox12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox12.SelectedIndexChanged

    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Toggles ver_isometrico between 0 and 1 and shows the state by colour; any other value is
    ''' left as it is.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente

        Dim con As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        If ver_isometrico = 0 Then
            ver_isometrico = 1
            sender.BackColor = Color.PaleGreen
        ElseIf ver_isometrico = 1 Then
            ver_isometrico = 0
            sender.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' Same toggle as Button2, applied to ver_spool.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente

        Dim con As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        If ver_spool = 0 Then
            ver_spool = 1
            sender.BackColor = Color.PaleGreen
        ElseIf ver_spool = 1 Then
            ver_spool = 0
            sender.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' Turning pintura on loads the RAL list into ComboBox12, showing "nombre" and using "codigo"
    ''' as the value, then draws the spool painting grid. Turning it off only resets the flag and
    ''' colour.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        If pintura = 0 Then
            pintura = 1
            sender.BackColor = Color.PaleGreen


            Dim id_asunto, _auth_id, id_cliente As Integer
            id_asunto = Me.id_asunto
            _auth_id = Me._auth_id
            id_cliente = Me.id_cliente
            Dim con As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, Me._obra_generica)

            Me.todosRalPintura = con.GetRalPintura()
            Me.ComboBox12.DataSource = Me.todosRalPintura
            Me.ComboBox12.DisplayMember = "nombre"
            Me.ComboBox12.ValueMember = "codigo"

            dibujar_DTG_pintar_spool()
        ElseIf pintura = 1 Then
            pintura = 0
            sender.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' Switching enviado_a_pintura on also clears recibido_de_pintura and Button11's colour, so at
    ''' most one of the two is 1. Switching it off leaves both at 0.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente

        Dim con As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        If enviado_a_pintura = 0 Then
            enviado_a_pintura = 1
            sender.BackColor = Color.PaleGreen

            recibido_de_pintura = 0
            Me.Button11.BackColor = SystemColors.Control
        ElseIf enviado_a_pintura = 1 Then
            enviado_a_pintura = 0
            sender.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of Button30: switching this on clears enviado_a_pintura and Button30's colour.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente

        Dim con As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        If recibido_de_pintura = 0 Then
            recibido_de_pintura = 1
            sender.BackColor = Color.PaleGreen

            enviado_a_pintura = 0
            Me.Button30.BackColor = SystemColors.Control
        ElseIf recibido_de_pintura = 1 Then
            recibido_de_pintura = 0
            sender.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' pintar_en_campo toggles on its own and does not touch the sent/received painting flags.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim id_asunto, _auth_id, id_cliente As Integer
        id_asunto = Me.id_asunto
        _auth_id = Me._auth_id
        id_cliente = Me.id_cliente

        Dim con As New Materiales_Produccion(id_asunto, _auth_id, id_cliente)

        If pintar_en_campo = 0 Then
            pintar_en_campo = 1
            sender.BackColor = Color.PaleGreen

        ElseIf pintar_en_campo = 1 Then
            pintar_en_campo = 0
            sender.BackColor = SystemColors.Control
        End If
    End Sub

End Class
