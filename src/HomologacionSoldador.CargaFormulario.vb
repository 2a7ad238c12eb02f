Imports MySql.Data.MySqlClient
Imports System.Drawing.Text
Partial Public Class HomologacionSoldador
    Inherits System.Windows.Forms.Form

    Private Sub HomologacionSoldador_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Detaching these handlers keeps the DataSource assignments in RunWorkerCompleted, which
        ' change SelectedIndex, from running them early; they are attached again at the end of
        ' that method.
        RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        RemoveHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
        RemoveHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged
        RemoveHandler ComboBox4.SelectedIndexChanged, AddressOf ComboBox4_SelectedIndexChanged
        RemoveHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged
        RemoveHandler ComboBox6.SelectedIndexChanged, AddressOf ComboBox6_SelectedIndexChanged

        Me.WindowState = FormWindowState.Maximized
        BackgroundWorker1.RunWorkerAsync()
        ' Several buttons share one handler, which has to tell them apart through its sender.
        AddHandler btmaterial1.Click, AddressOf boton_material_p
        AddHandler bttipoun.Click, AddressOf boton_material_p
        AddHandler btdiseno.Click, AddressOf boton_material_p
        AddHandler btmaterial2.Click, AddressOf boton_material_p

        AddHandler btgtaw.Click, AddressOf boton_si_no
        AddHandler btsmaw.Click, AddressOf boton_si_no


        AddHandler btndoc_3.Click, AddressOf Button_SubirDocumentacion
        AddHandler btnvisor_3.Click, AddressOf visor_de_documentos
        AddHandler btndown_3.Click, AddressOf Button_DescargarDocumentacion

        AddHandler btndoc_5.Click, AddressOf Button_SubirDocumentacion
        AddHandler btnvisor_5.Click, AddressOf visor_de_documentos
        AddHandler btndown_5.Click, AddressOf Button_DescargarDocumentacion

        btpqrinf_5.PerformClick()
        DtgSoldadores()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so it only fills the lists and touches no controls; today's date is
    ''' passed to the employee queries as yyyy-MM-dd.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim consultas As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        TodosWPS = consultas.GetWPS()
        TodosEmpleados = consultas.GetEmpleados(Now.ToString("yyyy-MM-dd"))
        TodosEmpleados2 = consultas.GetEmpleados2(-1, Now.ToString("yyyy-MM-dd"))
        TodosPQR = consultas.GetPQR
        TodosDelegaciones = consultas.GetDelegaciones
        TodosProcesoHomologacion = consultas.GetProcesoHomologacion
        TodosLaboratorios = consultas.GetLaboratorios
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' If any query throws, the exception arrives here; the combos stay unbound and their
        ' selection handlers stay detached.
        If e.Error IsNot Nothing Then
            MsgBox("Error al cargar los datos: " & e.Error.Message)
            Exit Sub
        End If

        ComboBox4.DataSource = TodosWPS
        ComboBox4.DisplayMember = "nombre"
        ComboBox4.ValueMember = "codigo"

        ComboBox6.DataSource = TodosEmpleados
        ComboBox6.DisplayMember = "nombre"
        ComboBox6.ValueMember = "codigo"

        ComboBox2.DataSource = TodosPQR
        ComboBox2.DisplayMember = "nombre"
        ComboBox2.ValueMember = "codigo"

        ComboBox1.DataSource = TodosDelegaciones
        ComboBox1.DisplayMember = "nombre"
        ComboBox1.ValueMember = "codigo"

        ComboBox5.DataSource = TodosProcesoHomologacion
        ComboBox5.DisplayMember = "nombre"
        ComboBox5.ValueMember = "codigo"

        ComboBox3.DataSource = TodosLaboratorios
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"

        ' The initial selections are read by hand because the detached handlers did not run during
        ' binding; ComboBox6 caches only its value, not its text.
        iddelegacion = ComboBox1.SelectedValue
        txtdelegacion = ComboBox1.Text

        idpqr = ComboBox2.SelectedValue
        txtpqr = ComboBox2.Text

        idlaboratorio = ComboBox3.SelectedValue
        txtlaboratorio = ComboBox3.Text

        idwps = ComboBox4.SelectedValue
        txtwps = ComboBox4.Text

        idprocesoshomolog = ComboBox5.SelectedValue
        txtprocesoshomolog = ComboBox5.Text

        idsolicitadopor = ComboBox6.SelectedValue

        AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        AddHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
        AddHandler ComboBox3.SelectedIndexChanged, AddressOf ComboBox3_SelectedIndexChanged
        AddHandler ComboBox4.SelectedIndexChanged, AddressOf ComboBox4_SelectedIndexChanged
        AddHandler ComboBox5.SelectedIndexChanged, AddressOf ComboBox5_SelectedIndexChanged
        AddHandler ComboBox6.SelectedIndexChanged, AddressOf ComboBox6_SelectedIndexChanged
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Joins the WPS text, the date as yyyyMMdd, the delegation text and the laboratory id with
        ' underscores; e.g. WPS "A", delegation "B" and laboratory 7 give A_<yyyyMMdd>_B_7. This
        ' name is what ExisteProcesoHomologacion looks up.
        Dim WP As String = txtwps & "_" & DateTimePicker2.Value.ToString("yyyyMMdd") & "_" & txtdelegacion & "_" & idlaboratorio
        Dim idproceso2 As Integer
        ' The cached fields are read, not the combos, so they must have been kept current by the
        ' selection handlers; an unset value arrives here as 0.
        Dim id_delegacion As Integer = iddelegacion
        Dim idwps22 As Integer = idwps
        Dim fechasinicio As String = DateTimePicker2.Value.ToString("yyyy-MM-dd")
        Dim idempleado_3 As Integer = idsolicitadopor
        Dim idpqr2 As Integer = idpqr

        Dim consultas As ConsultasHomologacionSoldador


        Dim id_laboratorio As Integer = idlaboratorio
        ' Only laboratory, delegation and WPS are checked; the PQR and requester values go through
        ' unchecked.
        If id_laboratorio <= 0 Or id_delegacion <= 0 Or idwps22 <= 0 Then
            MsgBox("Falta seleccionar laboratorio, delegación o procedimiento")
            Exit Sub
        End If
        consultas = New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)

        idproceso2 = consultas.ExisteProcesoHomologacion(WP)
        ' -1 means no process with this name was found, so a new one may be created.
        If idproceso2 = -1 Then
            Dim Result = MsgBox("Se va a generar el proceso de homologación " + WP + " solicitado por " + ComboBox6.Text + ", Continuar?", MsgBoxStyle.YesNo)
            If Result = MsgBoxResult.No Then Exit Sub

            idproceso2 = consultas.InsertProcesoHomologacion(WP, fechasinicio, id_laboratorio, idwps22, idpqr2, id_delegacion)

            ' The process list is reloaded so the new id is among its values before it is
            ' selected.
            ComboBox5.DataSource = consultas.GetProcesoHomologacion
            ComboBox5.SelectedValue = idproceso2
        Else
            MsgBox("El proceso ya existe")
        End If
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Keeps the cached delegation in step with the combo for Button4's name and check.
        iddelegacion = ComboBox1.SelectedValue
        txtdelegacion = ComboBox1.Text
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        idpqr = ComboBox2.SelectedValue
        txtpqr = ComboBox2.Text
        ' Changing the PQR clears the PDF viewer, so no document from the earlier PQR stays shown.
        AxAcroPDF2.src = "none"
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' The laboratory id becomes the last part of the process name built in Button4.
        idlaboratorio = ComboBox3.SelectedValue
        txtlaboratorio = ComboBox3.Text
    End Sub

End Class
