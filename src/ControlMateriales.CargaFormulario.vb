' Loads the form's lookup data without blocking the UI: the load handler starts a background
' worker that fetches delegations and isometrics, and the completion handler binds them to two
' combo boxes. Combo selection handlers are detached first and reattached only after binding, so
' filling the lists does not trigger them.
Imports System.ComponentModel

Partial Public Class ControlMateriales
    Inherits System.Windows.Forms.Form


    Private Sub ControlMateriales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler DataGridView23.CellFormatting, AddressOf dgv_CellFormatting_estado_materiales

        ' Detached so that setting DataSource and SelectedValue in RunWorkerCompleted does not
        ' fire these handlers; ComboBox1 and ComboBox6 are reattached there.
        RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        RemoveHandler ComboBox6.SelectedIndexChanged, AddressOf ComboBox6_SelectedIndexChanged
        RemoveHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged


        Me.WindowState = FormWindowState.Maximized

        BackgroundWorker1.RunWorkerAsync()


        Timer1.Interval = 4000
        Timer1.Start()

        ' These click handlers run immediately, while the worker may still be fetching data.
        Button3.PerformClick()
        Button20.PerformClick()


    End Sub


    ''' <summary>
    ''' Runs off the UI thread, so it only fills the shared lists and does not touch controls.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim Obj As ConsultasHomologacionSoldador = New ConsultasHomologacionSoldador(id_asunto, _auth_id, id_cliente)
        TodosDelegaciones = Obj.GetDelegaciones

        Dim Obj4 As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto, _auth_id, id_cliente, _obra_generica)
        TodosIsometricos = Obj4.GetTodosIsometricos


    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' An exception thrown in DoWork arrives here; the combos then stay unbound and their
        ' handlers stay detached.
        If e.Error IsNot Nothing Then
            System.Windows.Forms.MessageBox.Show("Error al cargar los datos: " & e.Error.Message)
            Return
        End If

        ComboBox6.DataSource = TodosDelegaciones
        ComboBox6.DisplayMember = "nombre"
        ComboBox6.ValueMember = "codigo"

        Dim Obj4 As ConsultasNorlalorWeldingBook = New ConsultasNorlalorWeldingBook(id_asunto, _auth_id, id_cliente, _obra_generica)
        iddelegacion = Obj4.GetDelegacionAsunto
        ComboBox6.SelectedValue = iddelegacion


        ComboBox1.DataSource = TodosIsometricos
        ComboBox1.DisplayMember = "cod_isometrico"
        ComboBox1.ValueMember = "id_isometrico"

        ' Binding selects the first isometric, so idisometrico starts with that item's id.
        idisometrico = ComboBox1.SelectedValue

        AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        AddHandler ComboBox6.SelectedIndexChanged, AddressOf ComboBox6_SelectedIndexChanged


    End Sub


End Class
