Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kinds of control crear_cuadro_herramienta makes, as gstpr_wm_caracteristicas.id_cuadro_herramienta
    ''' numbers them.
    ''' </summary>
    Enum tipos
        combobox = 1
        textbox = 2
        datetimepicker = 3
        checkbox = 4
        button = 5
        toolstrip = 7
    End Enum

    Private ayuda As New ToolTip

    ''' <summary>
    ''' The menu comes from gstpr_wm_menu_principal_form, the projects from those the user may see.
    ''' The project chosen at the start is selected; choosing another one makes it the current one.
    ''' </summary>
    Private Sub norlalor_evolution_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim datos As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        menu = datos.GetMenus()
        cargar_menu()
        AddHandler TCmenus.SelectedIndexChanged, AddressOf evento_click_tabcontrol_menu
        AddHandler TCInicio.SelectedIndexChanged, AddressOf evento_click_tabcontrol_menu

        ComboBox1.DataSource = datos.asuntosvisiblesporusuario().Copy()
        ComboBox1.DisplayMember = "nombre"
        ComboBox1.ValueMember = "codigo"
        ComboBox1.SelectedValue = id_asunto_
        AddHandler ComboBox1.SelectedIndexChanged, AddressOf elegir_asunto
        elegir_asunto(ComboBox1, EventArgs.Empty)

        AddHandler Button1.Click, AddressOf datos_inicio
        AddHandler Button2.Click, AddressOf datos_inicio
        AddHandler Button3.Click, AddressOf datos_inicio
        evento_click_tabcontrol_menu()
    End Sub

    Private Sub elegir_asunto(sender As Object, e As EventArgs)
        Dim fila As DataRowView = ComboBox1.SelectedItem
        If fila Is Nothing Then Exit Sub
        id_asunto_ = fila("codigo")
        id_cliente_ = If(IsDBNull(fila("id_cliente")), 0, fila("id_cliente"))
        id_ObraGenerica = If(IsDBNull(fila("obra_generica")), 0, fila("obra_generica"))
        asunto_ = fila("nombre")
        BT_asunto.Text = fila("nombre")
        BT_asunto.Tag = fila("codigo")
    End Sub

    ''' <summary>
    ''' Makes the control of a panel row: 1 ComboBox, 2 TextBox, 3 DateTimePicker, 4 CheckBox,
    ''' 5 Button (texto is its caption), 7 ToolStrip. flag01 = 0 leaves it disabled. tag is what the
    ''' handlers read back: the element id of an action button, the addhandler of an input.
    ''' </summary>
    Public Function crear_cuadro_herramienta(tipo As Integer, nombre As String, Optional texto As String = "", Optional tag As Object = 0, Optional flag01 As Integer = 1) As Object
        Dim c As Control
        Select Case tipo
            Case tipos.combobox
                c = New ComboBox
            Case tipos.textbox
                c = New TextBox
            Case tipos.datetimepicker
                Dim dtp As New DateTimePicker
                dtp.Format = DateTimePickerFormat.Short
                c = dtp
            Case tipos.checkbox
                c = New CheckBox
            Case tipos.toolstrip
                Dim ts As New ToolStrip
                ts.GripStyle = ToolStripGripStyle.Hidden
                ts.Dock = DockStyle.Fill
                c = ts
            Case Else
                Dim bt As New Button
                bt.Text = texto
                bt.UseVisualStyleBackColor = True
                c = bt
        End Select
        c.Name = nombre
        c.Tag = tag
        c.Enabled = (flag01 = 1)
        c.Dock = DockStyle.Fill
        c.Margin = New Padding(1)
        If tipo <> tipos.button And texto <> "" Then ayuda.SetToolTip(c, texto)
        Return c
    End Function

    ''' <summary>
    ''' A label button marked pale green with Tag 1 is a field to save; a second click unmarks it.
    ''' </summary>
    Public Sub seleccionar_boton(sender As Button, e As EventArgs)
        If sender.BackColor = Color.PaleGreen Then
            sender.BackColor = SystemColors.Control
            sender.UseVisualStyleBackColor = True
            sender.Tag = 0
        Else
            sender.BackColor = Color.PaleGreen
            sender.Tag = 1
        End If
    End Sub

    Public Sub seleccionar_boton_reservar_materiales(sender As Button, e As EventArgs)
        seleccionar_boton(sender, e)
    End Sub

    ''' <summary>
    ''' Unmarks the label buttons of the current tab's panels whose name contains seccion. Action
    ''' buttons keep their Tag: those of the editor sit in Panel2, those of the panels carry the
    ''' addhandler text.
    ''' </summary>
    Public Sub reset_parametros(seccion As String)
        If TCInicio.SelectedIndex < 0 Then Exit Sub
        For Each sc As SplitContainer In ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If sc.Name.Contains(seccion) Then
                For Each tlp As TableLayoutPanel In sc.Panel1.Controls.OfType(Of TableLayoutPanel)()
                    For Each bt As Button In tlp.Controls.OfType(Of Button)()
                        If Not TypeOf bt.Tag Is String Then
                            bt.BackColor = SystemColors.Control
                            bt.UseVisualStyleBackColor = True
                            bt.Tag = 0
                        End If
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' The values of a characteristic's combo: campoid as codigo and campo_nombre as nombre of
    ''' tabla, only the current project's when filtro_asunto is 1 and only the isometric's
    ''' (filtro_est) when filtro_isometrico is 1.
    ''' </summary>
    Public Function datatable_caracteristicas(tabla As String, campoid As String, campo_nombre As String, filtro_asunto As Integer, id_asunto As Integer, filtro_isometrico As Integer, Optional filtro_est As Integer = -1) As DataTable
        Dim sql As String = "SELECT " & campoid & " AS codigo, " & campo_nombre & " AS nombre FROM " & tabla & " WHERE 1 = 1"
        If filtro_asunto = 1 Then sql &= " AND id_asunto = @id_asunto"
        If filtro_isometrico = 1 Then sql &= " AND id_isometrico = @id_isometrico"
        sql &= " ORDER BY " & campo_nombre
        Dim cn As New Conexion
        If Not cn.isOpen Then cn.abrirConexion()
        Dim da As New MySqlConnector.MySqlDataAdapter(sql, cn.conexion)
        da.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto)
        da.SelectCommand.Parameters.AddWithValue("@id_isometrico", filtro_est)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.cerrarConexion()
        Return dt
    End Function

    Public Sub cargar_combobox(cb As ComboBox, dt As DataTable)
        Dim datos As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        datos.cargar_combobox(cb, dt)
    End Sub

    ' The inputs and action buttons of the panels run the shell method their Tag names
    ' (gstpr_wm_caracteristicas.addhandler, gstpr_wm_button.addhandler).
    Private Sub ejecutar_addhandler(sender As Object, e As EventArgs)
        Dim metodo = Me.GetType().GetMethod(CStr(sender.Tag), System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
        If metodo Is Nothing Then
            MsgBox("No existe la acción " & CStr(sender.Tag))
            Exit Sub
        End If
        Try
            metodo.Invoke(Me, New Object() {sender, e})
        Catch ex As System.Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    Public Sub asignar_evento_dinamico_button(sender As Button, e As EventArgs)
        ejecutar_addhandler(sender, e)
    End Sub

    Public Sub asignar_evento_dinamico_combobox(sender As ComboBox, e As EventArgs)
        ejecutar_addhandler(sender, e)
    End Sub

    Public Sub asignar_evento_dinamico_datetimepicker(sender As DateTimePicker, e As EventArgs)
        ejecutar_addhandler(sender, e)
    End Sub

    Public Sub asignar_evento_dinamico_textbox(sender As TextBox, e As EventArgs)
        ejecutar_addhandler(sender, e)
    End Sub

    Private Sub alternar_color_filas(dgv As DataGridView)
        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.Honeydew
    End Sub

    Public Sub dgv_DataBindingComplete(sender As DataGridView, e As DataGridViewBindingCompleteEventArgs)
        alternar_color_filas(sender)
        sender.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        If sender.Columns.Count > 0 Then sender.Columns(0).DefaultCellStyle.Font = New Font(sender.Font, FontStyle.Bold)
    End Sub

    Public Sub dgv_DataBindingComplete2(sender As DataGridView, e As DataGridViewBindingCompleteEventArgs)
        alternar_color_filas(sender)
        sender.ReadOnly = True
    End Sub

    Public Sub dgv_DataBindingComplete_solo_alternar_color_filas(sender As DataGridView, e As DataGridViewBindingCompleteEventArgs)
        alternar_color_filas(sender)
    End Sub

End Class
