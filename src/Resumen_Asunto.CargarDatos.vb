' Shows a movable summary window for one matter. The header labels come from asunto_ and resumen_,
' and combo-box lists are loaded on a background worker. Load starts BackgroundWorker_cargarDatos,
' whose DoWork fills the shared list fields through a Consultas_Resumen_Asunto query object.
' RunWorkerCompleted then binds those lists to ComboBox2 and ComboBox1 on the UI thread. The mouse
' handlers share ex, ey and Arrastre so the window can be dragged from any point, and
' double-clicking the window closes it.
Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button51 As Button
    Friend WithEvents Button52 As Button
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Button53 As Button
    Friend WithEvents Button55 As Button
    Friend WithEvents TextBox281 As TextBox
    Friend WithEvents TextBox280 As TextBox
    Friend WithEvents RadioButton84 As RadioButton
    Friend WithEvents TabPage18 As TabPage
    Friend WithEvents bt_mot_modificar As Button
    Friend WithEvents bt_mot_supervisor As Button
    Friend WithEvents cb_mot_supervisor As ComboBox
    Friend WithEvents bt_mot_subasunto As Button
    Friend WithEvents cb_mot_subasunto As ComboBox
    Friend WithEvents bt_mot_jefe_equipo As Button
    Friend WithEvents cb_mot_jefe_equipo As ComboBox
    Friend WithEvents cb_mot_not_nueva As ComboBox
    Friend WithEvents Button58 As Button
    Friend WithEvents dtg_lineas_modificar As DataGridView
    Friend WithEvents Label126 As Label
    Friend WithEvents Label125 As Label
    Friend WithEvents Label124 As Label
    Friend WithEvents Label123 As Label
    Friend WithEvents Label122 As Label
    Friend WithEvents TextBox290 As TextBox
    Friend WithEvents TextBox291 As TextBox
    Friend WithEvents TextBox292 As TextBox
    Friend WithEvents TextBox293 As TextBox
    Friend WithEvents Label121 As Label
    Friend WithEvents TextBox286 As TextBox
    Friend WithEvents TextBox287 As TextBox
    Friend WithEvents TextBox288 As TextBox
    Friend WithEvents TextBox289 As TextBox
    Friend WithEvents Label120 As Label
    Friend WithEvents TextBox282 As TextBox
    Friend WithEvents TextBox283 As TextBox
    Friend WithEvents TextBox284 As TextBox
    Friend WithEvents TextBox285 As TextBox

    ''' <summary>
    ''' User id passed to every Consultas_Resumen_Asunto built here, together with the matter and
    ''' client ids.
    ''' </summary>
    Public _auth_id As String


    ''' <summary>
    ''' Read only in Load, so asunto_ and resumen_ must be set before the form is shown to affect
    ''' the header labels.
    ''' </summary>
    Public asunto_ As String
    Public resumen_ As String
    ''' <summary>
    ''' Cursor offset inside the form at MouseDown, kept so the grabbed point stays under the cursor
    ''' while dragging.
    ''' </summary>
    Private ex As Int32
    Private ey As Int32
    Private Arrastre As Boolean

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ex = e.X
        ey = e.Y
        Arrastre = True

    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Arrastre = False
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If (Arrastre) Then

            ' Worked example when the client area starts at the form's location: form at x=100,
            ' grabbed at ex=20, cursor moves to 150 gives 150-100-20=30, and PointToScreen turns
            ' that into 130, so the cursor stays 20 pixels in.
            Me.Location = Me.PointToScreen(New Point((Control.MousePosition.X - Me.Location.X) - ex, (Control.MousePosition.Y - Me.Location.Y) - ey))

        End If

    End Sub
#Region "CargarDatos"


    Private Sub Resumen_Asunto_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim Consultas As New Consultas_Resumen_Asunto(CStr(id_asunto_), _auth_id, CStr(id_cliente))


        BackgroundWorker_cargarDatos.RunWorkerAsync(sender.Name)


        Label1.Text = asunto_
        ' Only this exact text runs consulta_sin_actividad, and it leaves Label2 empty.
        If resumen_ = "Dias sin actividad" Then
            Label2.Text = ""
            Label3.Text = "Días Sin Actividad"
            consulta_sin_actividad()
        Else
            Label2.Text = resumen_
            Label3.Text = "Días Sin Actividad"
        End If

        RadioButton1.Checked = True
        RadioButton3.Checked = True


        ' Presets TextBox193 for four specific matter ids. Any other id leaves the box as it is.
        If id_asunto_ = 16043 Then
            TextBox193.Text = "27,18"
        ElseIf id_asunto_ = 46435 Then
            TextBox193.Text = "30,95"
        ElseIf id_asunto_ = 48956 Then
            TextBox193.Text = "30,61"
        ElseIf id_asunto_ = 48934 Then
            TextBox193.Text = "27,18"
        End If


    End Sub

    ''' <summary>
    ''' Runs off the UI thread, so it only fills fields and touches no controls. Binding waits for
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker_cargarDatos_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_cargarDatos.DoWork


        Dim Consultas As New Consultas_Resumen_Asunto(CStr(id_asunto_), _auth_id, CStr(id_cliente))


        todosEmpleados = Consultas.GetEmpleados
        Empleados_ids = Consultas.getIdsEmpleados
        todosDiferencias = Consultas.GetDifeciasContrato
        todossupervisores = Consultas.GetSupervisor
        todossubasuntos = Consultas.GetSubasunto




    End Sub


    Private Sub BackgroundWorker_cargarDatos_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_cargarDatos.RunWorkerCompleted
        ' When any query throws, the error is shown and both combo boxes stay unbound.
        If e.Error IsNot Nothing Then
            MessageBox.Show("Error al cargar los datos: " & e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Detaching the handler keeps data binding from firing ComboBox2_SelectedIndexChanged
        ' while the list loads. It is reattached once both combos are filled.
        RemoveHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
        cargar_diferencias(ComboBox2)
        cargar_empleados(ComboBox1)
        AddHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged



    End Sub


    ''' <summary>
    ''' Binds a list whose items expose "nombre" and "codigo" properties. ResetText clears the text
    ''' the binding would otherwise show.
    ''' </summary>
    Private Sub cargar_diferencias(ByVal sender As ComboBox)
        sender.DataSource = todosDiferencias
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()


    End Sub
    Private Sub cargar_empleados(ByVal sender As ComboBox)
        sender.DataSource = todosEmpleados
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()


    End Sub
#End Region

    Private Sub Seleccionar_consulta(sender As Object, e As EventArgs) Handles Label3.DoubleClick, Label34.DoubleClick, Label35.DoubleClick, Label46.DoubleClick, Label47.DoubleClick, Label48.DoubleClick, Label49.DoubleClick, Label28.DoubleClick, Label29.DoubleClick, Label24.DoubleClick, Label25.DoubleClick, Label22.DoubleClick, Label21.DoubleClick
        ' Stores the double-clicked label's text as the current summary, read late-bound from
        ' sender. Nothing is reloaded here.
        resumen_ = sender.text

    End Sub

    Private Sub Resumen_Asunto_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        Me.Close()
    End Sub


End Class
