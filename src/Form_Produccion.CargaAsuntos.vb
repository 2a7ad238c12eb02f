Imports MySqlConnector
Imports Renci.SshNet
Imports Renci.SshNet.Common
Imports System.Data.Common
Imports System.DirectoryServices


Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents Button52 As Button
    Friend WithEvents Button53 As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents DataGridView9 As DataGridView
    Friend WithEvents CheckBox20 As CheckBox

    ''' <summary>
    ''' The worker starts first so its queries overlap with the rest of Load. The combos it feeds
    ''' are bound only in RunWorkerCompleted, so nothing in Load can rely on their contents.
    ''' </summary>
    Private Sub Form_Produccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackgroundWorker_ActualizarAsunto.RunWorkerAsync()


        Me.WindowState = FormWindowState.Maximized

        RadioButton1.Checked = True
        ' The handler is detached so that setting the default "30" does not run
        ' TextBox8_TextChanged during setup. It is reattached right after.
        RemoveHandler TextBox8.TextChanged, AddressOf Me.TextBox8_TextChanged
        TextBox8.Text = "30"
        AddHandler TextBox8.TextChanged, AddressOf Me.TextBox8_TextChanged

        Tipo_mo_solvirel.id_cliente_ = id_cliente

        formulario_documentacion_ot()
        ' Runs synchronously. It may check an asunto radio button, which raises
        ' RadioButton_CheckedChanged_Asunto while Load is still running.
        añadir_asuntos_por_obra()


        Label59.Visible = False
        Panel3.Visible = False
        Button20.Visible = False
        ' Only the first matching permission applies. Restricted-data access just reveals three
        ' extra controls and leaves the designed layout alone. The other two profiles hide
        ' everything and then reshow a fixed subset.
        If _permisos.Contains("accesos_datos_restringidos_produccion") Then
            Label59.Visible = True
            Panel3.Visible = True
            Button20.Visible = True
        ElseIf _permisos.Contains("consulta_produccion_tecnico_calidad") Then
            ' Me.Controls holds only the form's direct children, so nested controls vanish with
            ' their hidden container. That is why containers such as GroupBox5 are made visible
            ' again below.
            For Each Control As Control In Me.Controls
                Control.Visible = False
            Next
            Label7.Visible = True
            Label53.Visible = True
            Label58.Visible = True
            Label61.Visible = True
            ComboBox5.Visible = True
            ComboBox16.Visible = True
            TextBox1.Visible = True
            TextBox12.Visible = True
            DataGridView1.Visible = True
            DataGridView3.Visible = True
            DataGridView4.Visible = True
            GroupBox5.Visible = True
            GroupBox11.Visible = False
        ElseIf _permisos.Contains("acceso_usuario_en_practicas_produccion") Then
            For Each Control As Control In Me.Controls
                Control.Visible = False
            Next
            Label7.Visible = True
            Label53.Visible = True
            Label58.Visible = True
            ComboBox5.Visible = True
            TextBox1.Visible = True
            TextBox12.Visible = True
            DataGridView1.Visible = True
            DataGridView3.Visible = True
            DataGridView4.Visible = True
            GroupBox5.Visible = True
            GroupBox11.Visible = False
            ComboBox12.Visible = False
            NumericUpDown7.Visible = False
            TextBox7.Visible = False
            TextBox11.Visible = False
            TextBox13.Visible = False
            TextBox14.Visible = False
            TextBox15.Visible = False
            Button4.Visible = False
            Button5.Visible = False
            Button6.Visible = False
            Button8.Visible = False
            Button9.Visible = False
            DataGridView2.Visible = False
            Label36.Visible = False
            Label37.Visible = False
            Label38.Visible = False
            Label39.Visible = False
            Label40.Visible = False
            Label41.Visible = False
            Label42.Visible = False
        End If
        NOT_Cliente.actualizar_not_form_produccion = 0

    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so it only queries and stores the results in form fields without
    ''' touching any control. If a call throws, the later fields stay unset and the exception
    ''' reaches RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub BackgroundWorker_ActualizarAsunto_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_ActualizarAsunto.DoWork
        Dim c = New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

        Resumen_not = c.GetCalcular_resumen_asunto_not
        Resumen_horas = c.GetCalcular_resumen_asunto_horas
        Resumen_importe = c.GetCalcular_resumen_asunto_importe
        todosEmpleados = c.GetEmpleados
        todosEmpleados1 = c.GetEmpleados1
        todosEmpleados2 = c.GetEmpleados2
        todostipoHoraNorravex = c.Gettipo_hora_cl
        todostipoImproductivos = c.GetImproductivo
        todossupervisores = c.GetSupervisor
    End Sub

    Private Sub BackgroundWorker_ActualizarAsunto_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_ActualizarAsunto.RunWorkerCompleted
        ' On failure only the message is shown. No combo is bound and calcular_resumen_asunto does
        ' not run.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            Exit Sub
        End If
        calcular_resumen_asunto()

        ' Assigning DataSource and calling ResetText change the selection and text. Without
        ' detaching, these handlers would run against half-bound combos; ComboBox20's TextChanged
        ' would also open and refilter its list. All three are reattached at the end.
        RemoveHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox16_SelectedIndexChanged
        RemoveHandler ComboBox20.TextChanged, AddressOf ComboBox20_TextChanged
        RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged

        Dim c = New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

        ComboBox16.DataSource = Nothing
        ComboBox16.DataSource = todosEmpleados
        ComboBox16.DisplayMember = "nombre"
        ComboBox16.ValueMember = "codigo"
        ComboBox16.ResetText()
        ComboBox1.DataSource = todosEmpleados1
        ComboBox1.DisplayMember = "nombre"
        ComboBox1.ValueMember = "codigo"
        ComboBox1.ResetText()
        ' Mono's ResetText keeps the first row selected; with no team leader chosen Guardar asks for one.
        ComboBox1.SelectedIndex = -1
        ComboBox6.DataSource = todosEmpleados2
        ComboBox6.DisplayMember = "nombre"
        ComboBox6.ValueMember = "codigo"

        ' ResetText clears the shown text, so the combo appears empty until the user picks an
        ' employee.
        ComboBox6.ResetText()


        ComboBox19.DataSource = todostipoHoraNorravex
        ComboBox19.DisplayMember = "nombre"
        ComboBox19.ValueMember = "codigo"
        ' Only the hour-type combo gets a preselected value, the client's default; the other
        ' combos start blank.
        ComboBox19.SelectedValue = c.GetTipo_hora_cliente_por_defecto()

        ComboBox20.DataSource = todostipoImproductivos
        ComboBox20.DisplayMember = "nombre"
        ComboBox20.ValueMember = "codigo"
        ComboBox20.ResetText()

        ComboBox2.DataSource = todossupervisores
        ComboBox2.DisplayMember = "nombre"
        ComboBox2.ValueMember = "codigo"
        ComboBox2.ResetText()
        AddHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox16_SelectedIndexChanged
        AddHandler ComboBox20.TextChanged, AddressOf ComboBox20_TextChanged
        AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Takes the user's highest delegacion level to choose a scope filter. It then loads the
    ''' contract asuntos of id_obra_generica into tabla10 and adds one radio button per row to
    ''' Panel1. Finally it checks the button whose text equals asunto_.
    ''' </summary>
    Private Sub añadir_asuntos_por_obra()
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()

        Dim lector As MySqlDataReader
        Dim delegacion_ As Integer
        Dim sql_delegacion As String = ""

        Dim consulta_ As String = "SELECT MAX(delegacion) AS nivel FROM gstpr_permisos_asunto WHERE usuario = @usuario"
        Dim comando_ As New MySqlCommand(consulta_, c.conexion)
        comando_.Parameters.AddWithValue("@usuario", _auth_id)
        lector = comando_.ExecuteReader()
        ' MAX yields a single row, and it is NULL when the user has no rows. In that case
        ' delegacion_ stays 0, the narrowest scope.
        While lector.Read
            If Not IsDBNull(lector("nivel")) Then delegacion_ = lector("nivel")
        End While
        lector.Close()

        ' Level 0 lists only asuntos assigned to the user, and level 1 lists asuntos of the
        ' delegations linked to the employee. Level 2, or any other value, leaves the filter
        ' empty, so every asunto of the work is listed.
        If delegacion_ = 0 Then
            sql_delegacion = " AND cc.id_asunto IN (SELECT asunto FROM gstpr_permisos_asunto WHERE usuario = @usuario)"
        ElseIf delegacion_ = 1 Then
            sql_delegacion = " AND cc.id_asunto IN (SELECT id_asunto AS codigo FROM asuntos WHERE id_delegacion_libro_asuntos IN (SELECT id_delegacion FROM relacion_empleado_delegacion WHERE cod_empleado = @usuario))"
        ElseIf delegacion_ = 2 Then
            sql_delegacion = ""
        End If



        ' The scope filter is appended after the obra_generica condition, which is why each filter
        ' starts with AND. Ordering by asunto fixes the top-to-bottom order of the buttons.
        Dim sql As String = "SELECT cc.id_asunto, a.asunto FROM gstpr_prod_contrato_cliente AS cc
LEFT JOIN asuntos AS a ON a.id_asunto=cc.id_asunto
WHERE cc.obra_generica = @obra_generica" & sql_delegacion & " ORDER BY a.asunto"
        Dim lector1 As New MySqlDataAdapter(sql, c.conexion)
        lector1.SelectCommand.Parameters.AddWithValue("@obra_generica", id_obra_generica)
        ' @usuario is bound only when the chosen filter references it.
        If sql_delegacion <> "" Then
            lector1.SelectCommand.Parameters.AddWithValue("@usuario", _auth_id)
        End If

        ' Clearing tabla10 before Fill stops rows from accumulating when the method is called
        ' again.
        tabla10.Clear()
        lector1.Fill(tabla10)
        c.cerrarConexion()
        ' Buttons start at y=35 and step down by 25 pixels while each is 22 high, giving rows at
        ' 35, 60, 85… with a 3-pixel gap between them.
        Dim posicion As Integer = 35

        For Each fila In tabla10.Rows
            Dim nuevoRadioButton As New RadioButton()
            ' The name carries the id_asunto, e.g. "asunto_7", while the visible text is the
            ' asunto name.
            nuevoRadioButton.Name = "asunto_" & fila.item("id_asunto")
            nuevoRadioButton.Text = fila.item("asunto")
            nuevoRadioButton.Height = 22
            nuevoRadioButton.Width = 120
            nuevoRadioButton.Font = New Font(nuevoRadioButton.Font, FontStyle.Bold)

            nuevoRadioButton.Location = New Point(10, posicion)
            posicion += 25
            nuevoRadioButton.Visible = True
            AddHandler nuevoRadioButton.CheckedChanged, AddressOf RadioButton_CheckedChanged_Asunto
            Panel1.Controls.Add(nuevoRadioButton)

        Next
        ' The match is by displayed text, not by id. Checking a radio button unchecks its siblings
        ' in Panel1, so if several share the text only the last stays checked. Each check raises
        ' RadioButton_CheckedChanged_Asunto.
        For Each valor As Control In Panel1.Controls

            If TypeOf valor Is RadioButton Then
                Dim radio = DirectCast(valor, RadioButton)
                If valor.Text = asunto_ Then
                    radio.Checked = True
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds Panel2 from nothing for the current asunto: a header label, then one radio button
    ''' per subasunto loaded into tabla11. The first row is selected and its id stored in subasunto.
    ''' With no rows, subasunto keeps whatever value it had.
    ''' </summary>
    Private Sub añadir_subasuntos_por_obra()
        Dim c As New Conexion

        Panel2.Controls.Clear()

        Dim Label_subasunto As New Label
        Label_subasunto.Name = "Label_subasunto"
        Label_subasunto.Text = "Subasunto"
        Label_subasunto.Height = 18
        Label_subasunto.Width = 97
        Label_subasunto.Font = New Font(Me.Font.FontFamily, 11.25F)
        Label_subasunto.Font = New Font(Label_subasunto.Font, FontStyle.Bold)
        Label_subasunto.Location = New Point(16, 9)
        Label_subasunto.Visible = True
        Panel2.Controls.Add(Label_subasunto)

        If Not c.isOpen Then c.abrirConexion()

        ' The display text is subasunto, "_", then nombre_subasunto, or a single space when that
        ' is NULL. For example, "03" with name "Pintura" gives "03_Pintura", and "03" with NULL
        ' gives "03_ ".
        Dim sql As String = "SELECT s.id_subasunto, s.subasunto, CONCAT(s.subasunto, '_', IF(ISNULL(s.nombre_subasunto), ' ', s.nombre_subasunto)) AS subasunto_ FROM subasuntos AS s
WHERE s.id_asunto = @asunto ORDER BY s.subasunto"
        Dim lector As New MySqlDataAdapter(sql, c.conexion)
        lector.SelectCommand.Parameters.AddWithValue("@asunto", asunto)
        tabla11.Clear()
        lector.Fill(tabla11)
        c.cerrarConexion()
        Dim posicion As Integer = 35
        Dim primero As Integer = 0

        For Each fila In tabla11.Rows
            Dim nuevoRadioButton As New RadioButton()
            nuevoRadioButton.Name = "subasunto_" & fila.item("id_subasunto")
            nuevoRadioButton.Text = fila.item("subasunto_")
            nuevoRadioButton.Height = 22
            nuevoRadioButton.Width = 375
            nuevoRadioButton.Font = New Font(nuevoRadioButton.Font, FontStyle.Bold)

            nuevoRadioButton.Location = New Point(10, posicion)
            posicion += 25
            nuevoRadioButton.Visible = True
            ' The first button is checked before its handler is attached, so
            ' RadioButton_CheckedChanged_Subasunto does not run for it. That is why subasunto is
            ' assigned here directly.
            If primero = 0 Then
                nuevoRadioButton.Checked = True
                primero = 1
                subasunto = fila.item("id_subasunto")
            End If
            AddHandler nuevoRadioButton.CheckedChanged, AddressOf RadioButton_CheckedChanged_Subasunto
            Panel2.Controls.Add(nuevoRadioButton)
        Next

    End Sub

    Private Sub ComboBox16_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox16.KeyDown
        RemoveHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox16_SelectedIndexChanged
        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todosEmpleados)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
        AddHandler ComboBox16.SelectedIndexChanged, AddressOf ComboBox16_SelectedIndexChanged
    End Sub

    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown

        RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todosEmpleados1)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
        AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
    End Sub

    Private Sub ComboBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox6.KeyDown

        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todosEmpleados2)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If

    End Sub
    Private Sub ComboBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox5.KeyDown
        RemoveHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged
        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todosnot)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
        AddHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged
    End Sub

    Private Sub ComboBox4_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox4.KeyDown
        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todosnotNueva)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
    End Sub

    Private Sub ComboBox19_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox19.KeyDown

        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todostipoHoraNorravex)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
    End Sub

    Private Sub ComboBox20_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox20.KeyDown


        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todostipoImproductivos)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
    End Sub

    ''' <summary>
    ''' Filters the improductive list as the user types. It opens the dropdown and rebinds to the
    ''' rows matching the current text. Rebinding resets the text, so the typed text is saved first,
    ''' restored afterwards, and the caret is placed at its end.
    ''' </summary>
    Private Sub ComboBox20_TextChanged(sender As Object, e As EventArgs) Handles ComboBox20.TextChanged
        If TypeOf (sender) Is System.Windows.Forms.ComboBox Then

            Dim combo As ComboBox = CType(sender, ComboBox)
            combo.DroppedDown = True
            Dim texto As String = combo.Text 'guardamos el texto introducido por el usuario para no perderlo.


            Dim x = New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

            combo.DataSource = x.GetFiltrocombobox_(todostipoImproductivos, texto) 'sobreescribimos los datos filtrando por los que incluyan el texto introducido

            combo.Text = texto 'recuperamos el texto introducido por el usuario

            combo.Select(combo.Text.Length, 0) 'seleccionamos el final del texto
        End If
    End Sub

    Private Sub ComboBox12_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox12.KeyDown

        RemoveHandler ComboBox12.SelectedIndexChanged, AddressOf ComboBox12_SelectedIndexChanged

        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If

            Next
            sender.DataSource = seleccionarDentroTabla(where, todoslineaContrato)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
        AddHandler ComboBox12.SelectedIndexChanged, AddressOf ComboBox12_SelectedIndexChanged


    End Sub

End Class
