' Fills a fixed unit list at load, then starts a background worker that runs three queries off the
' UI thread and stores the resulting lists in form-level fields. When the worker finishes, the UI
' thread binds those lists to the OT, position and identifier combos. Their change handlers are
' detached during binding and re-attached afterwards, so binding alone runs no selection logic.
' N_ot_ decides the starting OT, and -1 means none.
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Diagnostics.Eventing

Partial Public Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    Private Sub Subcontratas_Mantenimiento_Load(ByVal sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox15.Items.Add("Ud")
        ComboBox15.Items.Add("Ml")
        ComboBox15.Items.Add("Kg")
        ComboBox15.Items.Add("H")
        ComboBox15.Items.Add("M3")
        ComboBox15.Items.Add("Dia")
        '
        ' Segundo Plano
        BackgroundWorker_SubcontratasMantenimiento.RunWorkerAsync()
        '
        If N_ot_ = -1 Then
            ' A value of -1 means no OT was passed in, so the OT combo starts with empty text.
            ComboBox4.Text = ""
        Else
            ComboBox4.SelectedValue = N_ot_
        End If

    End Sub

    Private Sub BackgroundWorker_BackgroundWorker_SubcontratasMantenimiento_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_SubcontratasMantenimiento.DoWork
        '
        ' Carga las consultas
        '
        Dim consulta_stc_mnto = New Consultas_Subcontratas_Mantenimiento(asunto_, CStr(N_ot_), _auth_id)
        Dim consulta_stcs = New Consultas_Form_Produccion(asunto_, _auth_id, CStr(id_cliente_))
        '
        ' Carga los datos
        '
        todosnotNueva = consulta_stcs.GetNot_nueva
        todosposicion = consulta_stc_mnto.Getposicion
        todosidentificador = consulta_stc_mnto.GetIdentificador
        '
    End Sub

    Private Sub BackgroundWorker_SubcontratasMantenimiento_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_SubcontratasMantenimiento.RunWorkerCompleted
        '
        If e.Error IsNot Nothing Then
            ' On failure nothing is bound and the handlers stay attached, because the removal
            ' below is skipped.
            MessageBox.Show("No se pudieron cargar los datos: " & e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        '
        RemoveHandler ComboBox14.SelectedIndexChanged, AddressOf ComboBox14_SelectedIndexChanged
        ' Detaching first stops the DataSource, DisplayMember and ValueMember assignments from
        ' running the handlers against a half-configured combo.
        RemoveHandler ComboBox4.SelectedIndexChanged, AddressOf ComboBox4_SelectedIndexChanged
        RemoveHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
        '
        ComboBox4.DataSource = todosnotNueva
        ComboBox4.DisplayMember = "nombre"
        ComboBox4.ValueMember = "codigo"
        ' The handler is added back before SelectedValue is set, so selecting N_ot_ runs
        ' ComboBox4_SelectedIndexChanged. Binding has already selected the first (newest) OT, and
        ' setting the index already selected raises no event: the selection is cleared first.
        ComboBox4.SelectedIndex = -1
        AddHandler ComboBox4.SelectedIndexChanged, AddressOf ComboBox4_SelectedIndexChanged
        ComboBox4.SelectedValue = N_ot_
        '
        ComboBox14.DataSource = todosposicion
        ComboBox14.DisplayMember = "nombre"
        ComboBox14.ValueMember = "codigo"
        '
        ComboBox2.DataSource = todosidentificador
        ComboBox2.DisplayMember = "nombre"
        ComboBox2.ValueMember = "codigo"
        '
        AddHandler ComboBox14.SelectedIndexChanged, AddressOf ComboBox14_SelectedIndexChanged
        ' Added only after binding, so the first items bound into these combos fire nothing and
        ' only later selections run the handlers.
        AddHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
        '

    End Sub

End Class
