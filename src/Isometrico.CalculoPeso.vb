' Computes the weight of support elements from per-element TextBoxes in Panel28 and a catalogue
' weight read from the database, then sums them into TextBox59. It also reorders the
' Orden_prioridad list and creates, updates or cancels a support's fabrication order. Controls are
' matched by name: an element's boxes start with its numeric id as the first underscore-separated
' segment and hold a field key in the fourth, and its PictureBox carries the element type in the
' third. Editing a value recalculates that element's weight box and then the total, while changing
' ComboBox83 reloads and repaints the elements before summing.
Imports Renci.SshNet
Imports System.Math
Imports System.Timers
Imports MySqlConnector
Imports System.Data.SqlClient
Imports DataGridViewAutoFilter
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    'Calcular peso de un elemento según el hijo dado
    Public Function GetCalculoPeso(ByVal id_elemento As Integer, ByVal tipo_elemento As Integer) As Decimal
        Dim _peso As Decimal
        ' Each dimension starts at 1, so a field with no matching TextBox still counts as 1 in the
        ' formulas below; for example, missing L and H give (1 + 1) / 1000.
        Dim _n_elementos As Decimal = 1
        Dim _L As Decimal = 1
        Dim _H As Decimal = 1
        Dim _A As Decimal = 1
        Dim _B As Decimal = 1
        Dim _MGP As Decimal = 1
        Dim _ALFA As Decimal = 1
        Dim _pesoProntuario As Decimal
        For Each ctrl In Panel28.Controls
            If TypeOf ctrl Is TextBox Then
                Dim ctrl_boton As TextBox = DirectCast(ctrl, TextBox)
                ' y is reset for every TextBox and set to "xx" only when that box is empty, so the
                ' IIf calls below can substitute a default instead of parsing empty text.
                Dim y As String = ""
                If ctrl_boton.Text = "" Then
                    y = "xx"

                End If
                ' The unit count comes only from the box named exactly "<id>_TB_0_unidades"; the
                ' other fields match on the id segment and the key in the fourth segment.
                If ctrl_boton.Name = CStr(id_elemento) & "_TB_0_unidades" Then
                    _n_elementos = Decimal.Parse(ctrl_boton.Text)
                End If
                If CDbl(ctrl_boton.Name.Split("_")(0)) = id_elemento And ctrl_boton.Name.Split("_")(3) = "L" Then
                    _L = Decimal.Parse(IIf(y = "xx", 0, ctrl_boton.Text))
                End If
                If CDbl(ctrl_boton.Name.Split("_")(0)) = id_elemento And ctrl_boton.Name.Split("_")(3) = "H" Then
                    _H = Decimal.Parse(IIf(y = "xx", 0, ctrl_boton.Text))
                End If
                If CDbl(ctrl_boton.Name.Split("_")(0)) = id_elemento And ctrl_boton.Name.Split("_")(3) = "A" Then
                    _A = Decimal.Parse(ctrl_boton.Text)    'veo que en la planilla no viene repetido el valor A
                End If
                If CDbl(ctrl_boton.Name.Split("_")(0)) = id_elemento And ctrl_boton.Name.Split("_")(3) = "B" Then
                    ' An empty B falls back to the A value found so far, so a square plate needs
                    ' only A; this relies on the A box coming before the B box in
                    ' Panel28.Controls.
                    _B = Decimal.Parse(IIf(y = "xx", _A, ctrl_boton.Text))
                End If
                If CDbl(ctrl_boton.Name.Split("_")(0)) = id_elemento And ctrl_boton.Name.Split("_")(3) = "e" Then
                    _MGP = Decimal.Parse(IIf(y = "xx", 0, ctrl_boton.Text))
                End If
                If CDbl(ctrl_boton.Name.Split("_")(0)) = id_elemento And ctrl_boton.Name.Split("_")(3) = "alfa" Then
                    ' An empty angle defaults to 180, which makes the curved cases below use half
                    ' of the straight-length weight.
                    _ALFA = Decimal.Parse(IIf(y = "xx", 180, ctrl_boton.Text))
                End If
                If CDbl(ctrl_boton.Name.Split("_")(0)) = id_elemento And ctrl_boton.Name.Split("_")(3) = "elemento" Then
                    ' For the "elemento" box, the third name segment is the catalogue id, and the
                    ' weight per metre is read from the database.
                    _pesoProntuario = GetPesoProntuario(CInt(ctrl_boton.Name.Split("_")(2)))
                End If

            End If

        Next

        ' A tipo_elemento that matches no case, such as 0 when no PictureBox was found, leaves
        ' _peso at 0.
        Select Case tipo_elemento

            Case 1 'Conos insertados
                ' Example: catalogue 10, 2 units, L 500, H 250 gives 10 * 2 * 750 / 1000 = 15.
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 2 'Tapa elipsoidal
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 3 'Tapa semiesférica
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 4 'Tapa plana
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 5 'Tubería horizontal sin costura
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 6 'Tubería horizontal con costura
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 7 'Viga normalizada
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 8 'Viga cajón
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 9 'Placa base circular
                ' Plates use the area times thickness divided by 1e9. Example: A 200, B 300, e 10,
                ' catalogue 10 and 1 unit gives 10 * 600000 / 1000000000 = 0.006.
                _peso = _pesoProntuario * _n_elementos * (_A * _B * _MGP) / 1000000000
            Case 10 'Placa base rectangular
                _peso = _pesoProntuario * _n_elementos * (_A * _B * _MGP) / 1000000000
            Case 11 'Tubería vertical
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000)
            Case 12 'Tubería curva
                ' The angle scales the straight formula. Example: alfa 90 with the numbers above
                ' gives 15 * 90 / 360 = 3.75.
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000) * (_ALFA / 360)
            Case 13 'Codo
                _peso = _pesoProntuario * _n_elementos * ((_L + _H) / 1000) * (_ALFA / 360)
            Case 14 'Angulos y tees
                ' Angles and tees ignore every dimension and use only the catalogue weight times
                ' the count.
                _peso = _pesoProntuario * _n_elementos

        End Select

        ' The value is rounded to two decimals by formatting it as text and converting it back;
        ' for example, 15.456 becomes 15.46.
        GetCalculoPeso = CDec(Format(_peso, "N2"))
    End Function
    'Coger el peso de un elemento según el prontuario
    Public Function GetPesoProntuario(ByVal id_prontuario As Integer) As Decimal
        Dim _peso As Decimal
        ' This opens its own Conexion, separate from the form-level cnx used by the order methods.
        Dim cnx As New Conexion
        If (Not cnx.isOpen()) Then
            cnx.abrirConexion()
        End If
        Dim sql As String = "SELECT peso_G_Kg_m as peso FROM gstpr_iso_ing_prontuario WHERE id_prontuario = " & id_prontuario
        lect = cnx.consulta(sql)
        ' If several rows match, the last one wins; if none match, the result stays 0.
        While (lect.Read())
            _peso = lect.Item("peso")
        End While
        ' The reader is closed before the connection, and lect is shared form state rather than a
        ' local.
        lect.Close()
        cnx.cerrarConexion()
        GetPesoProntuario = _peso
    End Function

    'Calcular peso total soporte
    Public Function GetCalculoPesoTotal() As Decimal
        Dim _pesoTotal As New Decimal
        ' Every TextBox whose name contains "peso" is summed, which includes each element's
        ' "<id>_TB_0_peso_" box. Example: 15.46 + 3.20 gives 18.66.
        For Each ctrl In Panel28.Controls
            If TypeOf ctrl Is TextBox Then
                Dim ctrl_boton As TextBox = DirectCast(ctrl, TextBox)
                If ctrl_boton.Name.Contains("peso") Then
                    _pesoTotal = Decimal.Parse(ctrl_boton.Text) + _pesoTotal
                End If
            End If
        Next
        GetCalculoPesoTotal = _pesoTotal
    End Function

    Private Sub ComboBox83_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox83.SelectedIndexChanged
        Dim con_s As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        ' An empty element-type combo is sent to the query as the literal "nulo".
        Dim tipo_elemento As String = IIf(ComboBox92.Text = "", "nulo", ComboBox92.Text)
        If Not IsNothing(ComboBox78.SelectedValue) Then
            Dim id_plano As Integer = ComboBox78.SelectedValue
            ' The previous rows are cleared before reloading. The elements are repainted before
            ' the total is summed so that the sum reads the new weight boxes.
            todosdatosfabricacion.Clear()
            todosdatosfabricacion = con_s.GetCargarDatosFabricacion(id_plano, ComboBox83.SelectedValue, tipo_elemento)
            pintar_elemento_en_formulario()
            TextBox59.Text = GetCalculoPesoTotal()
        End If
    End Sub


    Private Sub TextBox_Valor_Variable_Change(sender As TextBox, e As EventArgs)
        ' The element id is the first segment of the edited box's name. It is used to find that
        ' element's PictureBox, whose third segment is the type.
        Dim id_elemento As Integer = CInt(sender.Name.Split("_")(0))
        Dim tipo_elemento As Integer
        For Each ctr_boton In Panel28.Controls
            If TypeOf ctr_boton Is PictureBox Then
                Dim ctrl_boton_obj As PictureBox = DirectCast(ctr_boton, PictureBox)
                If ctrl_boton_obj.Name.StartsWith((CStr(id_elemento)) & "_PB") Then
                    tipo_elemento = CInt(ctrl_boton_obj.Name.Split("_")(2))
                End If
            End If
        Next
        For Each ctr_boton In Panel28.Controls
            If TypeOf ctr_boton Is TextBox Then
                Dim ctrl_boton_obj As TextBox = DirectCast(ctr_boton, TextBox)
                If ctrl_boton_obj.Name.StartsWith((CStr(id_elemento)) & "_TB_0_peso_") Then
                    ' The weight box is rewritten before the total is summed, so TextBox59
                    ' reflects the edited value.
                    ctrl_boton_obj.Text = GetCalculoPeso(id_elemento, tipo_elemento)
                End If
            End If
        Next
        TextBox59.Text = GetCalculoPesoTotal()

    End Sub
    'Mover items hacia arriba en el listado del plano
    Private Sub Button87_Click(sender As Object, e As EventArgs) Handles Button87.Click
        Dim selectedIndex As Integer = Orden_prioridad.SelectedIndex
        If selectedIndex = -1 Then
            ' With nothing selected, this selects an item but moves nothing on this click, because
            ' selectedIndex is still -1.
            Orden_prioridad.SelectedIndex = Math.Min(2, Orden_prioridad.Items.Count - 1)
        End If
        If selectedIndex > 0 Then
            ' A copy is inserted one slot above, which shifts the original down by one, so the
            ' original is removed at selectedIndex + 1. Example: for index 3, insert at 2, remove
            ' at 4, then select 2.
            Orden_prioridad.Items.Insert(selectedIndex - 1, Orden_prioridad.SelectedItem)
            Orden_prioridad.Items.RemoveAt(selectedIndex + 1)
            Orden_prioridad.SelectedIndex = selectedIndex - 1
        End If
    End Sub
    'Mover items hacia abajo en el listado del plano
    Private Sub Button88_Click(sender As Object, e As EventArgs) Handles Button88.Click
        Dim selectedIndex As Integer = Orden_prioridad.SelectedIndex
        If selectedIndex = -1 Then
            Orden_prioridad.SelectedIndex = 0
        End If
        If selectedIndex > -1 And selectedIndex < Orden_prioridad.Items.Count - 1 Then
            ' Inserting at selectedIndex + 2 and then removing the original at selectedIndex
            ' leaves the copy at selectedIndex + 1. Example: for index 1 in four items, insert at
            ' 3, remove at 1, and the copy ends at 2.
            Orden_prioridad.Items.Insert(selectedIndex + 2, Orden_prioridad.SelectedItem)
            Orden_prioridad.Items.RemoveAt(selectedIndex)
            Orden_prioridad.SelectedIndex = selectedIndex + 1
        End If

    End Sub

    Private Shared Function TextoSql(ByVal valor As String) As String
        ' Nothing is treated as empty text and becomes ''; otherwise the value is escaped and
        ' wrapped in single quotes.
        Return "'" & MySqlHelper.EscapeString(If(valor, "")) & "'"
    End Function

    ''' <summary>
    ''' Integer arguments equal to -1 and string arguments equal to "-1" are written as Null;
    ''' fecha_a_fabricar is always quoted.
    ''' </summary>
    Public Function crear_orden_fabricacion(ByVal id_soporte_proyecto As Integer, ByVal fecha_a_fabricar As String, ByVal soldador As Integer, ByVal tubero As Integer, ByVal fecha_fabricacion As String, ByVal informe_visual As String, ByVal informe_liquidos As String, ByVal insp_visual As String, ByVal liquidos As String, ByVal facturable As String)
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Try
            Dim con_s As New Consultas_soportes(_asunto, _auth_id, id_cliente)
            OrdenFabricacion = con_s.GetExisteOrdenFabricacion(id_soporte_proyecto)

            ' A result of -1 means the support has no fabrication order yet, so a new row is
            ' inserted with the creator and the current time.
            If OrdenFabricacion = -1 Then
                If Not cnx.isOpen() Then cnx.abrirConexion()
                Dim query As String
                query = "INSERT INTO gstpr_iso_sop_orden_fabricacion (id_soporte, id_soldador, id_tubero, fecha_fabricacion_programada, fecha_fabricacion_real, insp_visual, liquidos, informe_visual, informe_liquidos, facturable, 
                usuario_creacion, fecha_creacion) VALUES (" & id_soporte_proyecto & ", " & IIf(soldador = -1, "Null", soldador) & ", " & IIf(tubero = -1, "Null", tubero) & ", " & TextoSql(fecha_a_fabricar) & ",
                " & IIf(fecha_fabricacion = "-1", "Null", TextoSql(fecha_fabricacion)) & ", " & IIf(insp_visual = "-1", "Null", TextoSql(insp_visual)) & ", " & IIf(liquidos = "-1", "Null", TextoSql(liquidos)) & "
                , " & IIf(informe_visual = "-1", "Null", TextoSql(informe_visual)) & ", " & IIf(informe_liquidos = "-1", "Null", TextoSql(informe_liquidos)) & ", " & IIf(facturable = "-1", "Null", TextoSql(facturable)) & ", " & _auth_id & ", Now())"
                cnx.manipuladorDatos(query)
                cnx.cerrarConexion()

            Else 'modificar datos orden de fabricación

                ' Only Yes updates the existing order; No or Cancel leave it unchanged, but the
                ' combo below is still reloaded.
                If MsgBox("Va a modificar los datos de la orden de fabricación, continuar", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then

                    If Not cnx.isOpen() Then cnx.abrirConexion()
                    Dim query2 As String
                    query2 = "UPDATE gstpr_iso_sop_orden_fabricacion SET id_soldador = " & IIf(soldador = -1, "Null", soldador) & ",  id_tubero = " & IIf(tubero = -1, "Null", tubero) & ", 
                    fecha_fabricacion_programada = " & TextoSql(fecha_a_fabricar) & ", fecha_fabricacion_real = " & IIf(fecha_fabricacion = "-1", "Null", TextoSql(fecha_fabricacion)) & ", insp_visual = 
                    " & IIf(insp_visual = "-1", "Null", TextoSql(insp_visual)) & ", liquidos = " & IIf(liquidos = "-1", "Null", TextoSql(liquidos)) & ", informe_visual = " & IIf(informe_visual = "-1", "Null", TextoSql(informe_visual)) & ", 
                    informe_liquidos = " & IIf(informe_liquidos = "-1", "Null", TextoSql(informe_liquidos)) & ", facturable = " & IIf(facturable = "-1", "Null", TextoSql(facturable)) & ", usuario_modifica = " & _auth_id & ", fecha_modifica = Now() WHERE id_soporte = " & id_soporte_proyecto
                    cnx.manipuladorDatos(query2)
                    cnx.cerrarConexion()

                End If

            End If

            cnx.cerrarConexion()

            'Recargar combobox orden de fabricación
            todosOrdenFabricacion = DirectCast(con_s.GetOrdenFabricacion, DataTable)
            ComboBox94.DataSource = todosOrdenFabricacion

        Catch ex As Exception
            ' Any error is shown in a message box and the connection is closed, and the combo
            ' reload is skipped.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            cnx.cerrarConexion()
        End Try

    End Function
    Public Function anular_orden_fabricacion(ByVal id_soporte_proyecto As Integer)
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Try
            Dim con_s As New Consultas_soportes(_asunto, _auth_id, id_cliente)
            ' The order data is loaded by the value selected in ComboBox94, while the UPDATE below
            ' targets id_soporte_proyecto.
            DatosOrdenFabricacion = DirectCast(con_s.GetDatosOrdenFabricacion(ComboBox94.SelectedValue), DataTable)
            Dim facturable As String
            For Each fila In DatosOrdenFabricacion.Rows
                ' The billing state comes from the two dates: both Null gives "NO", both set gives
                ' "SI terminado", and only one set gives "SI en fabricación". When there are
                ' several rows, the last row decides.
                If IsDBNull(fila("fecha_fabricacion_programada")) And IsDBNull(fila("fecha_fabricacion_real")) Then
                    facturable = "NO"
                ElseIf Not IsDBNull(fila("fecha_fabricacion_programada")) And Not IsDBNull(fila("fecha_fabricacion_real")) Then
                    facturable = "SI terminado"
                ElseIf Not IsDBNull(fila("fecha_fabricacion_programada")) Or Not IsDBNull(fila("fecha_fabricacion_real")) Then
                    facturable = "SI en fabricación"
                Else
                    facturable = "-1"
                End If
            Next
            If Not cnx.isOpen() Then cnx.abrirConexion()
            Dim query2 As String
            ' Cancelling sets the cancellation date and the billing state together, and stamps the
            ' modifying user and the current time.
            query2 = "UPDATE gstpr_iso_sop_orden_fabricacion SET fecha_cancelacion_fabricacion = Now(), facturable = " & IIf(facturable = "-1", "Null", "'" & facturable & "'") & "
            , usuario_modifica = " & _auth_id & ", fecha_modifica = Now() WHERE id_soporte = " & id_soporte_proyecto
            cnx.manipuladorDatos(query2)
            cnx.cerrarConexion()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            cnx.cerrarConexion()
        End Try

    End Function

End Class
