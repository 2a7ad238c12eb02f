' Loads the support lookups for the isometric form, keeps its support fields in step as the user
' picks a standard support, a project support or a revision, and sends HTML mail over SMTP. Two
' background workers fetch lookup tables into form-level fields off the UI thread, and their
' RunWorkerCompleted handlers bind those tables to combo boxes on the UI thread. Selection
' handlers then query Consultas_soportes again and push the results into other combos, the support
' picture, the fabrication data and the weight box. Handlers that would cascade are detached while
' values are set in code and reattached afterwards. MaximaRevision and IdRevisionSoporte carry the
' revision chosen in the project-support handler over to the revision box handler.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Text
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Highest revision of the project support selected in ComboBox92; both the ComboBox92 and
    ''' NumericUpDown3 handlers refresh it, and it is shown in the warning label.
    ''' </summary>
    Dim MaximaRevision As Integer
    ''' <summary>
    ''' Id of the revision whose fabrication data is loaded; it is looked up from the
    ''' project-support text and a revision number, then passed to GetCargarDatosFabricacion.
    ''' </summary>
    Dim IdRevisionSoporte As Integer



    ''' <summary>
    ''' Sends one HTML mail with subject ast and body cm from the logged-in user's account. It goes
    ''' to a fixed address plus the stored email of each employee code in destinatarios_correo. The
    ''' Finally block disposes both the message and the SMTP client whether or not sending fails.
    ''' </summary>
    Public Sub EnvioMail(ByVal destinatarios_correo As ArrayList, ByVal ast As String, ByVal cm As String)
        Dim Correo As New System.Net.Mail.MailMessage
        Dim Servidor As New System.Net.Mail.SmtpClient
        Try
        Dim remitente As String
        ' A user name without @ becomes an address by appending the company domain; that same
        ' address is also the SMTP login below.
        If Formulario_Acceso.usuario.Contains("@") Then
            remitente = Formulario_Acceso.usuario
        Else
            remitente = Formulario_Acceso.usuario + "@empresa.example"
        End If

        Dim name2 As String = Formulario_Acceso.usuario
        Dim contraseña As String = Formulario_Acceso.contraseña


        Correo.From = New System.Net.Mail.MailAddress(remitente, name2, System.Text.Encoding.UTF8)
        Dim direccion_correo As String
        direccion_correo = "destinatario@empresa.example"



        ' Direction address 1 
        Correo.To.Add(direccion_correo)
        ' and each person of the list (cod_empleado) at his address in empleados.
        Dim BDC As New Conexion
        ' One scalar query runs per code. A code with no row gives Nothing and a null email gives
        ' DBNull; both are skipped, so unknown employees do not stop the mail.
        For Each cod_empleado In destinatarios_correo
            Dim cmd As New MySqlConnector.MySqlCommand("SELECT email FROM empleados WHERE cod_empleado = @cod_empleado AND email <> ''", BDC.conexion)
            cmd.Parameters.AddWithValue("@cod_empleado", cod_empleado)
            Dim email As Object = cmd.ExecuteScalar()
            If Not IsNothing(email) AndAlso Not IsDBNull(email) Then Correo.To.Add(CStr(email))
        Next
        BDC.cerrarConexion()

        ' Subject of email
        Correo.SubjectEncoding = System.Text.Encoding.UTF8
        Correo.Subject = ast

        ' Body of email
        Correo.Body = cm

        ' Coding title and body of email
        Correo.BodyEncoding = System.Text.Encoding.UTF8

        ' Identies if body of email is in HTML format
        Correo.IsBodyHtml = True

        ' Priority of email
        Correo.Priority = System.Net.Mail.MailPriority.Normal

        ' Server SMTP 
        Servidor.Credentials = New System.Net.NetworkCredential(remitente, contraseña)
        ' Port SMTP, e.g. 587=TLS, 25=NoTLS, 465=SSL
        Servidor.Port = 587
        ' The host comes from application settings; port 587 with EnableSsl gives a TLS-upgraded
        ' submission connection.
        Servidor.Host = My.Settings.ServidorCorreo
        ' Enable TLS  
        Servidor.EnableSsl = True

        ' Sending email 
        Servidor.Send(Correo)
        Finally
            Correo.Dispose()
            Servidor.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Runs on a worker thread and only fills form-level tables, touching no control; the matching
    ''' RunWorkerCompleted handler does the binding. The -1 arguments fill the same parameter that
    ''' the selection handlers later fill with a selected code.
    ''' </summary>
    Private Sub BackgroundWorker_soportes_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_soportes.DoWork
        Dim mysoportes As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        todosIngenieria = mysoportes.GetIngenieria()
        todosstandart = mysoportes.Getstandart(-1)

        todosclass = mysoportes.Getclass(-1)
        todos_name = mysoportes.Get_name(-1)
        todos_name2 = mysoportes.Get_name2(-1)

        todosvariantes = mysoportes.GetVariante(-1)
        todosDelegaciones = mysoportes.GetDelegaciones()
        todosSoportesProyecto = mysoportes.GetSoporteProyecto(-1)
        todosLineas = mysoportes.GetLineasFiltro(-1)
    End Sub
    ''' <summary>
    ''' Second batch of lookups (employees, elements, fabrication orders). These are likewise only
    ''' stored in fields for the UI thread to bind.
    ''' </summary>
    Private Sub BackgroundWorker_soportes2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_soportes2.DoWork
        Dim mysoportes As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        todosEmpleados1 = mysoportes.GetEmpleados1
        todosEmpleados2 = mysoportes.GetEmpleados2
        todoselementos = mysoportes.GetElementos
        todosOrdenFabricacion = mysoportes.GetOrdenFabricacion
    End Sub

    ''' <summary>
    ''' On a worker error, only the message is shown and none of the combos is bound.
    ''' </summary>
    Private Sub BackgroundWorker_soportes_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_soportes.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Exit Sub
        End If
        ' Setting DataSource raises SelectedIndexChanged, so these handlers are detached first.
        ' Otherwise ComboBox78's handler would run its queries and picture load against half-bound
        ' lists.
        RemoveHandler ComboBox76.SelectedIndexChanged, AddressOf ComboBox76_SelectedIndexChanged
        RemoveHandler ComboBox82.SelectedIndexChanged, AddressOf ComboBox82_SelectedIndexChanged
        RemoveHandler ComboBox81.SelectedIndexChanged, AddressOf ComboBox81_SelectedIndexChanged
        RemoveHandler ComboBox92.SelectedIndexChanged, AddressOf ComboBox92_SelectedIndexChanged
        RemoveHandler ComboBox78.SelectedIndexChanged, AddressOf ComboBox78_SelectedIndexChanged
        RemoveHandler ComboBox39.SelectedIndexChanged, AddressOf ComboBox39_SelectedIndexChanged


        ComboBox76.DataSource = todosIngenieria
        ComboBox76.DisplayMember = "nombre"
        ComboBox76.ValueMember = "codigo"
        ComboBox76.ResetText()

        ComboBox82.DataSource = todosstandart
        ComboBox82.DisplayMember = "nombre"
        ComboBox82.ValueMember = "codigo"

        ComboBox92.DataSource = todosSoportesProyecto
        ComboBox92.DisplayMember = "nombre"
        ComboBox92.ValueMember = "codigo"
        ComboBox92.ResetText()

        ComboBox84.DataSource = todosvariantes
        ComboBox84.DisplayMember = "nombre"
        ComboBox84.ValueMember = "codigo"
        ComboBox84.ResetText()

        ComboBox81.DataSource = todosclass
        ComboBox81.DisplayMember = "nombre"
        ComboBox81.ValueMember = "codigo"
        ComboBox81.ResetText()

        ComboBox78.DataSource = todos_name
        ComboBox78.DisplayMember = "nombre"
        ComboBox78.ValueMember = "codigo"

        ComboBox80.DataSource = todos_name2
        ComboBox80.DisplayMember = "nombre"
        ComboBox80.ValueMember = "codigo"

        ComboBox85.DataSource = todosDelegaciones
        ComboBox85.DisplayMember = "nombre"
        ComboBox85.ValueMember = "codigo"
        ' The delegation combo is preselected to a fixed code rather than left without a choice.
        ComboBox85.SelectedValue = 11

        ComboBox39.DataSource = todosLineas
        ComboBox39.DisplayMember = "nombre"
        ComboBox39.ValueMember = "codigo"
        ComboBox39.ResetText()

        ' Reattached only after every list is bound, so later user selections cascade normally.
        AddHandler ComboBox76.SelectedIndexChanged, AddressOf ComboBox76_SelectedIndexChanged
        AddHandler ComboBox82.SelectedIndexChanged, AddressOf ComboBox82_SelectedIndexChanged
        AddHandler ComboBox81.SelectedIndexChanged, AddressOf ComboBox81_SelectedIndexChanged
        AddHandler ComboBox92.SelectedIndexChanged, AddressOf ComboBox92_SelectedIndexChanged
        AddHandler ComboBox78.SelectedIndexChanged, AddressOf ComboBox78_SelectedIndexChanged
        AddHandler ComboBox39.SelectedIndexChanged, AddressOf ComboBox39_SelectedIndexChanged

    End Sub
    Private Sub BackgroundWorker_soportes2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_soportes2.RunWorkerCompleted

        RemoveHandler ComboBox94.SelectedIndexChanged, AddressOf ComboBox94_SelectedIndexChanged

        ComboBox94.DataSource = todosOrdenFabricacion
        ComboBox94.DisplayMember = "nombre"
        ComboBox94.ValueMember = "codigo"
        ComboBox94.ResetText()

        ComboBox89.DataSource = todoselementos
        ComboBox89.DisplayMember = "nombre"
        ComboBox89.ValueMember = "codigo"
        ComboBox89.ResetText()

        ComboBox86.DataSource = todosEmpleados1
        ComboBox86.DisplayMember = "nombre"
        ComboBox86.ValueMember = "codigo"
        ComboBox86.ResetText()

        ComboBox87.DataSource = todosEmpleados2
        ComboBox87.DisplayMember = "nombre"
        ComboBox87.ValueMember = "codigo"
        ComboBox87.ResetText()

        AddHandler ComboBox94.SelectedIndexChanged, AddressOf ComboBox94_SelectedIndexChanged


    End Sub
    ''' <summary>
    ''' The handlers for ComboBox76, 82 and 81 are empty, so setting these combos from code, as the
    ''' 78 and 92 handlers do, has no side effect.
    ''' </summary>
    Private Sub ComboBox76_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox76.SelectedIndexChanged

    End Sub
    Private Sub ComboBox82_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox82.SelectedIndexChanged

    End Sub
    Private Sub ComboBox81_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox81.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Cascade from the standard-support choice. It reloads variants and the picture, mirrors the
    ''' code into ComboBox80, reloads fabrication data and backfills the engineering, class and
    ''' standard combos from the reverse lookup. It then redraws and recomputes the total weight.
    ''' </summary>
    Private Sub ComboBox78_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox78.SelectedIndexChanged

        ComboBox92.ResetText()
        Dim mysoportes As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        todosvariantes = mysoportes.GetVariante(ComboBox78.SelectedValue)
        Dim imagen As String = mysoportes.Get_imagen_soporte(ComboBox78.SelectedValue)
        ComboBox84.DataSource = todosvariantes
        ComboBox84.DisplayMember = "nombre"
        ComboBox84.ValueMember = "codigo"

        ' Selects the ComboBox80 entry whose codigo equals the chosen standard support.
        ComboBox80.SelectedValue = ComboBox78.SelectedValue
        ' The old image is held so it can be disposed after the new one is shown. Disposing it
        ' first would leave the PictureBox painting a disposed image, and never disposing it keeps
        ' the file that Image.FromFile opened locked.
        Dim imagenAnterior As Image = PictureBox4.Image
        PictureBox4.Image = Image.FromFile(imagen)
        If imagenAnterior IsNot Nothing Then imagenAnterior.Dispose()
        Dim dimension2 As Object
        ' Empty combo texts become placeholders: no diameter text gives -1 and no project-support
        ' text gives the series "nulo". For example, a standard chosen with nothing else set
        ' queries (code, -1, "nulo").
        dimension2 = IIf(ComboBox83.Text = "", -1, ComboBox83.SelectedValue)
        Dim serie As String
        serie = IIf(ComboBox92.Text = "", "nulo", ComboBox92.Text)

        ' The previous table is emptied before being replaced, so anything still bound to the old
        ' instance shows no stale rows.
        todosdatosfabricacion.Clear()
        todosdatosfabricacion = mysoportes.GetCargarDatosFabricacion(ComboBox78.SelectedValue, dimension2, serie)

        todos_nameinversa.Clear()
        todos_nameinversa = mysoportes.Get_name_inversa(ComboBox78.SelectedValue)

        ' Each row overwrites the three selections, so with several rows the last one wins; with
        ' no rows the combos keep their current values.
        For Each row In todos_nameinversa.Rows
            ComboBox76.SelectedValue = row("id_ingenieria")
            ComboBox81.SelectedValue = row("id_clases_standar_soportes")
            ComboBox82.SelectedValue = row("id_standar_ingenieria")
        Next
        pintar_elemento_en_formulario()
        TextBox59.Text = GetCalculoPesoTotal()

    End Sub
    ''' <summary>
    ''' Loads a saved project support at its latest revision into the form. It mirrors ComboBox78's
    ''' cascade but loads fabrication data by revision id instead of by standard code.
    ''' </summary>
    Private Sub ComboBox92_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox92.SelectedIndexChanged

        ' Detached so the code-driven ComboBox78 and ComboBox83 changes below do not run their own
        ' handlers. ComboBox78's handler would clear ComboBox92's text and reload fabrication data
        ' by standard instead of by revision.
        RemoveHandler ComboBox78.SelectedIndexChanged, AddressOf ComboBox78_SelectedIndexChanged
        RemoveHandler ComboBox83.SelectedIndexChanged, AddressOf ComboBox83_SelectedIndexChanged

        Dim mysoportes As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        todosDatosSoportesProyecto.Clear()
        MaximaRevision = mysoportes.GetMaximaRevisionSoprteProyecto(ComboBox92.SelectedValue)
        ' The revision id is looked up by the support's text plus the maximum revision, so the
        ' latest revision is the one that gets loaded.
        IdRevisionSoporte = mysoportes.GetIdRevisionSoprteProyecto(ComboBox92.Text, MaximaRevision)
        todosDatosSoportesProyecto2 = mysoportes.GetDatosSoprteProyecto(ComboBox92.Text, MaximaRevision)

        Dim contador_filas As Integer
        For Each row In todosDatosSoportesProyecto2.Rows
            ' contador_filas holds the main diameter, not a count. With several rows the last
            ' row's diameter is used, and with no rows it stays 0 and is passed on as 0.
            contador_filas = row("id_diametro_ppal")

            ComboBox78.SelectedValue = row("id_soporte_standart")
            ' Variants depend on the standard just selected, so ComboBox84 is rebound before its
            ' value is set.
            todosvariantes = mysoportes.GetVariante(ComboBox78.SelectedValue)
            ComboBox84.DataSource = todosvariantes
            ComboBox84.DisplayMember = "nombre"
            ComboBox84.ValueMember = "codigo"
            ComboBox84.SelectedValue = row("id_variante")
            ComboBox83.SelectedValue = row("id_diametro_ppal")
            ComboBox85.SelectedValue = row("id_delegacion")
            ComboBox1.SelectedValue = row("id_isometrico")

            TextBox59.Text = Format(row("peso"), "N2")

            ' A null union code is mapped to -1 instead of assigning DBNull to SelectedValue.
            ComboBox88.SelectedValue = IIf(IsDBNull(row("id_codigo_union")), -1, row("id_codigo_union"))
            ' The revision box handler is suspended while its text is set from data; otherwise it
            ' would re-query and compare revisions in the middle of loading.
            RemoveHandler NumericUpDown3.TextChanged, AddressOf NumericUpDown3_TextChanged
            NumericUpDown3.Text = row("revision_del_soporte")
            AddHandler NumericUpDown3.TextChanged, AddressOf NumericUpDown3_TextChanged
        Next

        todos_nameinversa.Clear()
        todos_nameinversa = mysoportes.Get_name_inversa(ComboBox78.SelectedValue)

        For Each row In todos_nameinversa.Rows
            ComboBox76.SelectedValue = row("id_ingenieria")
            ComboBox81.SelectedValue = row("id_clases_standar_soportes")
            ComboBox82.SelectedValue = row("id_standar_ingenieria")
        Next

        Dim imagen As String = mysoportes.Get_imagen_soporte(ComboBox78.SelectedValue)
        Dim imagenAnterior As Image = PictureBox4.Image
        PictureBox4.Image = Image.FromFile(imagen)
        If imagenAnterior IsNot Nothing Then imagenAnterior.Dispose()

        todosdatosfabricacion.Clear()
        ' Fabrication data is keyed by the revision id, the last row's main diameter and the
        ' project-support text.
        todosdatosfabricacion = mysoportes.GetCargarDatosFabricacion(IdRevisionSoporte, contador_filas, ComboBox92.Text)
        pintar_elemento_en_formulario()
        AddHandler ComboBox78.SelectedIndexChanged, AddressOf ComboBox78_SelectedIndexChanged
        AddHandler ComboBox83.SelectedIndexChanged, AddressOf ComboBox83_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Reacts to a typed revision. A value equal to the maximum does nothing, and a lower value
    ''' loads that older revision with a yellow warning naming the maximum. A higher value is
    ''' rejected and the box is set back to the maximum. Example: with maximum 3, entering 2 loads
    ''' revision 2 and shows "(3)", while entering 5 shows the message and restores 3.
    ''' </summary>
    Private Sub NumericUpDown3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown3.TextChanged
        Dim mysoportes As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        ' The maximum is re-read from the database on every change rather than taken from the
        ' stored field.
        MaximaRevision = mysoportes.GetMaximaRevisionSoprteProyecto(ComboBox92.SelectedValue)
        If MaximaRevision <> sender.Value Then
            If MaximaRevision > sender.Value Then
                Label260.BackColor = Color.Yellow
                Label260.Text = "La revision seleccionada no es la última (" & MaximaRevision & ")"
                Label260.Visible = True
                ' Same loading steps as the ComboBox92 handler, but for the entered revision
                ' instead of the maximum.
                IdRevisionSoporte = mysoportes.GetIdRevisionSoprteProyecto(ComboBox92.Text, sender.Value)
                todosDatosSoportesProyecto = mysoportes.GetDatosSoprteProyecto(ComboBox92.Text, sender.Value)
                Dim contador_filas2 As Integer
                RemoveHandler ComboBox78.SelectedIndexChanged, AddressOf ComboBox78_SelectedIndexChanged
                RemoveHandler ComboBox83.SelectedIndexChanged, AddressOf ComboBox83_SelectedIndexChanged
                For Each row In todosDatosSoportesProyecto.Rows
                    ComboBox78.SelectedValue = row("id_soporte_standart")
                    todosvariantes = mysoportes.GetVariante(ComboBox78.SelectedValue)
                    ComboBox84.DataSource = todosvariantes
                    ComboBox84.DisplayMember = "nombre"
                    ComboBox84.ValueMember = "codigo"
                    ComboBox84.SelectedValue = row("id_variante")
                    ComboBox83.SelectedValue = row("id_diametro_ppal")
                    ComboBox85.SelectedValue = row("id_delegacion")
                    ComboBox1.SelectedValue = row("id_isometrico")

                    TextBox59.Text = Format(row("peso"), "N2")

                    ComboBox88.SelectedValue = IIf(IsDBNull(row("id_codigo_union")), -1, row("id_codigo_union"))


                    ' As in the ComboBox92 handler, the last row's main diameter is kept for the
                    ' fabrication query, and it stays 0 when no rows come back.
                    contador_filas2 = row("id_diametro_ppal")
                Next
                todosdatosfabricacion.Clear()
                ' Uses the main diameter of the loaded rows.
                todosdatosfabricacion = mysoportes.GetCargarDatosFabricacion(IdRevisionSoporte, contador_filas2, ComboBox92.Text)
                AddHandler ComboBox78.SelectedIndexChanged, AddressOf ComboBox78_SelectedIndexChanged
                AddHandler ComboBox83.SelectedIndexChanged, AddressOf ComboBox83_SelectedIndexChanged
                pintar_elemento_en_formulario()
                ' Unlike the ComboBox92 handler, the stored weight written in the loop is then
                ' overwritten by the computed total.
                TextBox59.Text = GetCalculoPesoTotal()
            Else
                MsgBox("La revision introducida no existe")
                NumericUpDown3.Text = MaximaRevision
                ' The warning label is reset and hidden on this rejection path, because the box
                ' returns to the latest revision.
                Label260.BackColor = System.Drawing.SystemColors.Window
                Label260.Visible = False
            End If


        End If

    End Sub

End Class
