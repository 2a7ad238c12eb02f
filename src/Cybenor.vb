''' <summary>
''' Review of the daily reports (partes) pending for the Cybenor time system. The caller sets the
''' public fields before ShowDialog. Load lists in SplitContainer1.Panel1 one button per report whose
''' empleado_conforma is the user; the panel of each button is named with the report id, and
''' Consultas_Cybenor fills the TableLayoutPanels with its employees and sub-matters when clicked.
''' </summary>
Public Class Cybenor
    Public _auth_id As String
    Public _permisos As ArrayList
    Public asunto As Integer
    Public id_cliente As Integer
    Public id_obra_generica As Integer

    ' Set by Consultas_Cybenor: the last button or text box it created, or the employee button
    ' Shift+clicked before the employee panel is shown.
    Public btn_nuevo_empleado As Button
    Public btn_nuevo_subasunto_tipo As Button
    Public tb_nuevo_empleado_Tipo As TextBox
    ' 1 when the employee panel is opened to change the employee of btn_nuevo_empleado.
    Public opcion As Integer

    Private Sub Cybenor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim c As New Consultas_Cybenor(asunto, _auth_id, id_cliente, id_obra_generica)
        Dim partes As DataTable = c.GetPartesPendientes(_auth_id)

        SplitContainer1.Panel1.Controls.Clear()
        Panel1.Visible = False
        Panel3.Visible = False

        ' The panel name is the report id, which btt_click reads back from the button's parent.
        For Each row As DataRow In partes.Rows
            c.añadir_panel(row("codigo"), partes.Rows.IndexOf(row), row("nombre"), SplitContainer1.Panel1)
        Next
    End Sub

    ''' <summary>
    ''' Shows in Panel3 the employee list from Consultas_Cybenor.GetEmpleados, for the option set in
    ''' opcion.
    ''' </summary>
    Public Sub ver_panel_empleados()
        If opcion = 1 Then
            Dim c As New Consultas_Cybenor(asunto, _auth_id, id_cliente, id_obra_generica)
            ComboBox1.DataSource = c.GetEmpleados()
            ComboBox1.DisplayMember = "nombre"
            ComboBox1.ValueMember = "codigo"
            ComboBox1.ResetText()
            Label2.Text = IIf(IsNothing(btn_nuevo_empleado), "", btn_nuevo_empleado.Text)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The employee button takes the chosen employee; its name keeps the column and row it has
        ' in TLP_nombres, which are the last two parts of the name.
        If IsNothing(btn_nuevo_empleado) Or IsNothing(ComboBox1.SelectedValue) Then
            Exit Sub
        End If
        Dim partes() As String = btn_nuevo_empleado.Name.Split("_")
        Dim columna As Integer = CInt(partes(partes.Length - 2))
        Dim fila As Integer = CInt(partes(partes.Length - 1))
        Dim c As New Consultas_Cybenor(asunto, _auth_id, id_cliente, id_obra_generica)
        c.cambiar_nombre_button(btn_nuevo_empleado, ComboBox1.SelectedValue, ComboBox1.Text, "#", "#", TLP_nombres, columna, fila)
        btn_nuevo_empleado.Text = ComboBox1.Text
        opcion = 0
        Panel3.Visible = False
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        opcion = 0
        Panel3.Visible = False
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Panel1.Visible = False
    End Sub
End Class
