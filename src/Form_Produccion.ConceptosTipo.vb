Imports System.Net.Sockets
Imports MySqlConnector
Imports Renci.SshNet

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Code of the concept selected in ComboBox7. descripcion_tipo refreshes it on every call and
    ''' uses it as the row key when a concept is deleted or edited.
    ''' </summary>
    Private id_concepto As Integer

    Friend WithEvents CheckBox2 As CheckBox

    ''' <summary>
    ''' Conforms a daily report. Each row of DataGridView11 is read by cell position and its hours
    ''' are recorded through introducir_horas_produccion, and then that line is marked as conformed.
    ''' Once every row is done, the whole report is marked and the form data is reloaded. The button
    ''' shows aqua while this runs and yellow-green when it finishes.
    ''' </summary>
    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click

        Button47.BackColor = Color.Aqua

        Dim parte_diario As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)

        ' The text of TextBox96 must contain an underscore, and the part after the first one is
        ' converted to the line number. For example, "L_3" gives 3. Text with no underscore
        ' throws, because index 1 does not exist.
        Dim linea As Integer = TextBox96.Text.Split("_")(1)

        Dim fecha = DateTimePicker7.Value.ToString("yyyy-MM-dd")
        ' The text is converted to Integer implicitly, so an empty or non-numeric box throws
        ' before any row is processed.
        Dim id_parte_diario As Integer = TextBox102.Text
        For Each row In DataGridView11.Rows

            Dim id_un As Integer = row.cells(1).value
            Dim elemento As Integer = row.cells(2).value
            Dim num_linea As Integer = row.cells(3).value
            Dim id_linea As Integer = row.cells(4).value
            Dim parentesis As String = Nothing
            Dim id_cliente As Integer = row.cells(5).value
            Dim absentismo As Double = row.cells(7).value
            Dim estructura As Double = row.cells(8).value
            Dim no_eliminable As Double = row.cells(9).value
            Dim ferralla As Double = row.cells(10).value
            Dim prefabricado As Double = row.cells(11).value
            Dim no_prefabricado As Double = row.cells(12).value
            ' The checkbox cells here and down to cell 18 are compared as text. "False" gives N or
            ' 0, and any other value gives S or 1.
            Dim observaciones As String = IIf(row.cells(13).value = "False", "N", "S")
            Dim prorrateo As Integer = IIf(row.cells(14).value = "False", 0, 1)
            Dim co_ejecucion As Integer = IIf(row.cells(15).value = "False", 0, 1)
            Dim co_programacion As Integer = IIf(row.cells(16).value = "False", 0, 1)
            Dim co_certificacion As Integer = IIf(row.cells(17).value = "False", 0, 1)
            Dim numero_of As Integer = 0
            Dim recargo_nocturn As Integer = IIf(row.cells(18).value = "False", 0, 1)
            ' A stored 0 is passed on as -1. Cell 26 is treated the same way below.
            Dim pk As Integer = IIf(row.cells(19).value = 0, -1, row.cells(19).value)
            Dim prefabricacion As String = row.cells(20).value
            Dim ayudante_especialista As Boolean = row.cells(21).value
            Dim color_rojo As Integer = 14
            Dim color_prefa As Integer = IIf(row.cells(26).value = 0, -1, row.cells(26).value)

            ' For these rows numero_of is always 0, parentesis is always Nothing and color_rojo is
            ' always 14.
            introducir_horas_produccion(elemento, prorrateo, co_ejecucion, num_linea, fecha, co_programacion, co_certificacion, numero_of, parentesis, pk, color_rojo, linea, absentismo, estructura, no_eliminable, ferralla, prefabricado, no_prefabricado, id_cliente, prefabricacion, id_un, asunto, observaciones, color_prefa)
            ' Each line is marked only after its hours have been recorded, so if the call above
            ' throws, that line and all later lines stay unmarked.
            parte_diario.marcar_linea_conformada(id_linea)

        Next


        ' The report is marked only after the loop has handled every row without an exception.
        parte_diario.marcar_parte_conformado(id_parte_diario, asunto)
        actualizar_datos()
        Button47.BackColor = Color.YellowGreen


    End Sub
    Private Sub DataGridView11_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView11.DataError

    End Sub
    Private Sub Button54_Click(sender As Object, e As EventArgs) Handles Button54.Click


    End Sub
    Private Sub CheckBox19_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' When the box is ticked, the TNP list for the work order selected in ComboBox5 is loaded into
    ''' ComboBox14, which shows nombre and stores codigo. When it is unticked, only the shown text
    ''' is cleared and the loaded list stays. If nothing is selected, SelectedValue converts to 0.
    ''' </summary>
    Private Sub CheckBox24_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox24.CheckedChanged

        Dim id_of As Integer = ComboBox5.SelectedValue

        If sender.Checked = True Then
            Dim consultas As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
            Dim tnp As New DataTable
            tnp = consultas.GetTNP(id_of)


            Dim bs As New BindingSource()
            bs.DataSource = tnp
            ComboBox14.DataSource = bs
            ComboBox14.DisplayMember = "nombre"
            ComboBox14.ValueMember = "codigo"
        ElseIf sender.Checked = False Then
            ComboBox14.ResetText()
        End If
    End Sub
    Private Sub CheckBox26_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox26.CheckedChanged
        ' The selection handler is detached while the data source is swapped, because rebinding
        ' changes the selected index and would raise the handler in the middle of the swap. It is
        ' attached again at the end.
        RemoveHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox16_SelectedIndexChanged

        ' The old binding is dropped first, so each branch starts from an empty list.
        ComboBox16.DataSource = Nothing
        If sender.Checked = True Then
            Dim consultas As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

            ' When ticked, only the employees of the current generic work are offered. When
            ' unticked, all employees are offered.
            todosEmpleadosObraGenerica = consultas.GetEmpleados_ObraGenerica(id_obra_generica)

            Dim bs As New BindingSource()
            bs.DataSource = todosEmpleadosObraGenerica
            ComboBox16.DataSource = bs
            ComboBox16.DisplayMember = "nombre"
            ComboBox16.ValueMember = "codigo"
            ' No employee is shown as selected after rebinding.
            ComboBox16.ResetText()

        ElseIf sender.Checked = False Then
            Dim consultas As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

            todosEmpleados = consultas.GetEmpleados()

            Dim bs As New BindingSource()
            bs.DataSource = todosEmpleados
            ComboBox16.DataSource = todosEmpleados
            ComboBox16.DisplayMember = "nombre"
            ComboBox16.ValueMember = "codigo"
            ComboBox16.ResetText()

        End If
        AddHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox16_SelectedIndexChanged

    End Sub
    Private Sub Button90_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub Button77_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub Button89_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub Button86_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Double-clicking each of these labels resets its own pair of numeric boxes to zero.
    ''' </summary>
    Private Sub Label66_DoubleClick(sender As Object, e As EventArgs) Handles Label66.DoubleClick
        NumericUpDown1.Value = 0
        NumericUpDown4.Value = 0
    End Sub
    Private Sub Label65_DoubleClick(sender As Object, e As EventArgs) Handles Label65.DoubleClick
        NumericUpDown2.Value = 0
        NumericUpDown3.Value = 0
    End Sub

    Private Sub Label33_DoubleClick(sender As Object, e As EventArgs) Handles Label33.DoubleClick
        NumericUpDown5.Value = 0
        NumericUpDown6.Value = 0
    End Sub
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            ' guardar_Cybenor holds 1 while CheckBox2 is ticked and 0 while it is not.
            guardar_Cybenor = 1
        ElseIf CheckBox2.Checked = False Then
            guardar_Cybenor = 0

        End If
    End Sub

    ''' <summary>
    ''' Opens the notes popup at (800,100) with empty values. The order of these lines matters. loto
    ''' is set to Nothing first, and unticking CheckBox15 then raises its handler, which sets loto
    ''' to 0. So loto ends as Nothing only when the box was already unticked.
    ''' </summary>
    Private Sub Label56_DoubleClick(sender As Object, e As EventArgs) Handles Label56.DoubleClick
        SplitContainer1.Visible = True
        SplitContainer1.Location = New Point(800, 100)
        observ_improductivos = Nothing
        loto = Nothing
        CheckBox15.Checked = False

        TextBox94.ResetText()
        TextBox94.Focus()
    End Sub
    ''' <summary>
    ''' Escape closes the popup and saves the typed note, with empty text stored as Nothing. Other
    ''' keys do nothing here.
    ''' </summary>
    Private Sub TextBox94_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox94.KeyDown
        If e.KeyData = Keys.Escape Then
            SplitContainer1.Visible = False

            If TextBox94.Text = "" Then
                observ_improductivos = Nothing

            Else
                observ_improductivos = TextBox94.Text
            End If
        End If
    End Sub
    Private Sub CheckBox15_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox15.CheckedChanged
        If sender.Checked = True Then
            loto = 1
        ElseIf sender.Checked = False Then
            loto = 0
        End If
    End Sub
    ''' <summary>
    ''' Escape on the checkbox also closes the popup, but it leaves observ_improductivos as it was.
    ''' </summary>
    Private Sub CheckBox15_KeyDown(sender As Object, e As KeyEventArgs) Handles CheckBox15.KeyDown
        If e.KeyData = Keys.Escape Then
            SplitContainer1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Ticking the box replaces the free text box TextBox12 with ComboBox7 and enables Button49,
    ''' Button50 and Button51. The list of predefined concepts is reloaded every time the box is
    ''' ticked.
    ''' </summary>
    Private Sub CheckBox16_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox16.CheckedChanged
        If sender.Checked = True Then
            Dim consultas As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

            todosConceptosTipo = consultas.GetConceptosTipo()
            ComboBox7.DataSource = todosConceptosTipo
            ComboBox7.DisplayMember = "nombre"
            ComboBox7.ValueMember = "codigo"
            ComboBox7.ResetText()
            ComboBox7.Visible = True
            TextBox12.Visible = False
            Button49.Enabled = True
            Button50.Enabled = True
            Button51.Enabled = True
        Else
            ComboBox7.Visible = False
            TextBox12.Visible = True
            Button49.Enabled = False
            Button50.Enabled = False
            Button51.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' accion 1 inserts the combo text as a new concept. accion 2 stamps the selected concept with
    ''' the deleting user and time, and the row itself stays in the table. accion 3 renames the
    ''' selected concept to the current combo text. The statement runs in a transaction, and on
    ''' success ComboBox7 is reloaded.
    ''' </summary>
    Private Function descripcion_tipo(accion As Integer)
        ' Quotes in the typed text are escaped, because the text is concatenated into the SQL.
        Dim concepto As String = MySqlHelper.EscapeString(ComboBox7.Text)
        id_concepto = ComboBox7.SelectedValue
        Dim conn As New Conexion
        If Not conn.isOpen Then conn.abrirConexion()
        Dim sql As String
        'accion = 1 para insert, 2 para borrar y 3 para editar
        If accion = 1 Then
            sql = "INSERT gstpr_prod_descripciones_tipo (concepto, asunto, empleado_crear, fecha_crear) VALUES ('" & concepto & "', " & asunto & ", " & _auth_id & ", Now())"
        ElseIf accion = 2 Then
            sql = "UPDATE gstpr_prod_descripciones_tipo SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_concepto_predefinido = " & id_concepto
        ElseIf accion = 3 Then
            sql = "UPDATE gstpr_prod_descripciones_tipo SET concepto = '" & concepto & "', empleado_modificar = " & _auth_id & ", fecha_modificar = Now() WHERE id_concepto_predefinido = " & id_concepto
        End If

        ' confirmado becomes True only after Commit. The catch therefore rolls back only an
        ' uncommitted transaction, and a failure while reloading the list after the commit does
        ' not try to roll back work that is already saved.
        Dim confirmado As Boolean = False
        Try
            conn.mytrans = conn.conexion.BeginTransaction()
            conn.manipuladorDatos(sql)
            conn.mytrans.Commit()
            confirmado = True
            conn.cerrarConexion()
            Dim consultas As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
            todosConceptosTipo = consultas.GetConceptosTipo()
            ComboBox7.DataSource = todosConceptosTipo
            ComboBox7.DisplayMember = "nombre"
            ComboBox7.ValueMember = "codigo"
            ComboBox7.ResetText()
        Catch ex As Exception
            If Not confirmado AndAlso conn.mytrans IsNot Nothing Then conn.mytrans.Rollback()
            MsgBox("No se ha podido llevar a cabo la acción: " & ex.Message)
            conn.cerrarConexion()
        End Try
    End Function
    ''' <summary>
    ''' Buttons 49, 50 and 51 call descripcion_tipo with 1, 2 and 3, which are add, delete and edit.
    ''' </summary>
    Private Sub Button49_Click(sender As Object, e As EventArgs) Handles Button49.Click
        descripcion_tipo(1)

    End Sub
    Private Sub Button50_Click(sender As Object, e As EventArgs) Handles Button50.Click
        descripcion_tipo(2)

    End Sub
    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click
        descripcion_tipo(3)
    End Sub

    Private Sub editar_pintura()
    End Sub

    ''' <summary>
    ''' Changes the team leader of the selected work order for the date in DateTimePicker1. Only Yes
    ''' goes ahead, and No or Cancel change nothing.
    ''' </summary>
    Private Sub Button53_Click(sender As Object, e As EventArgs) Handles Button53.Click
        Dim OT As String = ComboBox5.Text
        Dim id_not As String = ComboBox5.SelectedValue
        ' fecha uses the default date text for the confirmation message, while fecha2 uses the
        ' yyyy-MM-dd form for the query.
        Dim fecha As String = DateTimePicker1.Value
        Dim fecha2 As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        Dim id_jefe As Integer = ComboBox1.SelectedValue
        If MsgBox("Va a cambiar el Jefe de Equipo de la OT " + OT + " en el dia " + fecha, MsgBoxStyle.YesNoCancel) = vbYes Then
            Dim conn As New Conexion
            If Not conn.isOpen Then conn.abrirConexion()
            Dim sql As String
            ' Every production row of that work order and date that has no fecha_elimina is
            ' updated. Rows already marked as deleted keep their leader.
            sql = "UPDATE gstpr_prod_produccion SET id_jefeequipo = " & id_jefe & ", fecha_modifica= Now(), empleado_modifica= " & _auth_id & " WHERE fecha_elimina IS NULL AND fecha = '" & fecha2 & "' AND id_not = " & id_not
            conn.manipuladorDatos(sql)
            conn.cerrarConexion()
            MsgBox("Jefe de equipo modificado")
        End If

    End Sub
End Class
