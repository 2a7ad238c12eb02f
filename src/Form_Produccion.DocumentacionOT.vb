' Handles per-work-order tasks on the production form: logging indirect hours for several
' employees at once, storing a certification number on an order, listing orders idle for a number
' of days, preparing a weekly-production employee grid, and keeping each order's document
' checklist with SFTP upload and download. The certification and document handlers act on the
' order selected in ComboBox5. Form state (asunto, _auth_id, id_cliente, id_obra_generica) feeds
' the queries and the Consultas_Form_Produccion helper. formulario_documentacion_ot builds the
' Panel8 checklist with one checkbox and two buttons per document, and names each control with the
' document id so the click handlers can parse it back. An uploaded file is stored remotely under
' its uploads row id, and the download handler matches that id against remote file names.
Imports System.Drawing.Text
Imports System.IO
Imports System.Net.Mail
Imports System.Security
Imports Microsoft.SqlServer.Server
Imports MySqlConnector
Imports Renci.SshNet

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the address GetDocumentosOtCalidad returned for the last checked document. The value
    ''' "x" skips the mail prompt.
    ''' </summary>
    Dim enviarcorreocalidad As String

    ''' <summary>
    ''' Loads the indirect employees of the generic site and asks once for the hours. Each employee
    ''' is then selected in ComboBox16 and recorded through Button2's own handler, so every one gets
    ''' the same hours.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If

        Dim sql = "SELECT e.id_empleados as codigo FROM gstpr_prod_empleadosmeisa AS e WHERE e.indirecto = 1 AND e.obra_generica = " & id_obra_generica
        Dim da = New MySqlDataAdapter(sql, c.conexion)
        Dim dt = New DataTable
        da.Fill(dt)
        ' The connection is closed before the InputBox, so it is not held open while the user
        ' answers.
        c.cerrarConexion()

        ' The default "0,25" uses a comma as the decimal separator.
        Dim Horas As String = InputBox("introduzca numero de horas", "INDIRECTOS", "0,25")
        ' Cancel returns an empty string, so nothing is recorded for anyone.
        If IsNothing(Horas) Or Horas = "" Then
        Else
            For Each x In dt.Rows
                ComboBox16.SelectedValue = x("codigo")
                ' A dot is swapped for a comma before the implicit string-to-Decimal conversion,
                ' so "0.25" and "0,25" give the same value. Text that is not numeric throws here.
                NumericUpDown1.Value() = Horas.Replace(".", ",")
                ' PerformClick runs Button2's handler at once, so it sees the employee and hours
                ' just set in these controls.
                Button2.PerformClick()

            Next

        End If
    End Sub

    'CERTIFICACION '

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        ' Finds the order that carries the certification typed in TextBox77 and selects it in
        ' ComboBox5.
        Dim f As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        ComboBox5.SelectedValue = f.GetBuscarCertificacion(TextBox77.Text)
    End Sub

    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Dim c As Conexion = New Conexion()
        Dim name_folder As String = TextBox77.Text
        If (TextBox77.Text = "") Then
            MsgBox("No ha indicado ninguna certificación")
        Else
            ' Only Yes writes the value. No and Cancel both leave the order unchanged.
            If (MsgBox("ha comprobado el número de certificación", vbYesNoCancel) = vbYes) Then
                Try

                    If Not c.isOpen() Then
                        c.abrirConexion()
                    End If

                    ' The certification text goes in as a parameter. The order id is concatenated
                    ' from ComboBox5.SelectedValue.
                    Dim sql As String = "UPDATE gstpr_prod_not SET certificacion = @certificacion WHERE id_not = " & ComboBox5.SelectedValue
                    Using cmd As New MySqlCommand(sql, c.conexion)
                        cmd.Parameters.AddWithValue("@certificacion", name_folder)
                        cmd.ExecuteNonQuery()
                    End Using
                    c.cerrarConexion()

                    MsgBox("Numero de certificación introducido")
                    ' Reloads the order so the form shows the stored certification.
                    actualizar_not(ComboBox5.SelectedValue)

                Catch ex As Exception
                    MsgBox(ex.Message, vbExclamation)
                    c.cerrarConexion()
                End Try
            End If

        End If

    End Sub


    Private Sub TextBox77_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox77.KeyPress
        ' Upper-cases each typed character so certification numbers are kept in capitals.
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    'MAS 10 DIAS SIN TRABAJAR OT'
    Private Sub mas_10_dias_sin_trabajar()
        ' Integer.Parse throws on an empty or non-numeric threshold. The label handler puts 10 in
        ' TextBox83 before its first call.
        Dim diasSinTrabajar As Integer = Integer.Parse(TextBox83.Text)
        Dim f As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        TodosUltimoDiaTrabajado = f.GetUltimoDiaTrabajado(diasSinTrabajar)
        Dim sourcevacio As New BindingSource
        sourcevacio.DataSource = TodosUltimoDiaTrabajado
        DataGridView7.DataSource = sourcevacio

        ' Columns(name) returns Nothing for a column the query did not return, so each of these
        ' lines needs that column in the result.
        DataGridView7.Columns("id_not").Visible = False
        DataGridView7.Columns("not_nueva").Visible = True
        DataGridView7.Columns("fecha_inicio").Visible = True
        DataGridView7.Columns("ultimo_dia").Visible = True
        DataGridView7.Columns("hr").Visible = True
        DataGridView7.Columns("hcl").Visible = True

        DataGridView7.Columns("not_nueva").Width = 100
        DataGridView7.Columns("fecha_inicio").Width = 100
        DataGridView7.Columns("ultimo_dia").Width = 100
        DataGridView7.Columns("hr").Width = 50
        DataGridView7.Columns("hcl").Width = 50

        DataGridView7.Columns("not_nueva").ReadOnly = True
        DataGridView7.Columns("fecha_inicio").ReadOnly = True
        DataGridView7.Columns("ultimo_dia").ReadOnly = True
        DataGridView7.Columns("hr").ReadOnly = True
        DataGridView7.Columns("hcl").ReadOnly = True
        ' Without the placeholder new row, Rows.Count is only the data rows. For example, 7 orders
        ' and a threshold of 10 give "7 OT con más de 10 días sin actividad".
        DataGridView7.AllowUserToAddRows = False

        Label76.Text = DataGridView7.Rows.Count & " OT con más de " & diasSinTrabajar & " días sin actividad"
    End Sub

    ''' <summary>
    ''' Either label opens the idle-orders panel at a fixed position and resets the threshold to 10
    ''' before filling the grid.
    ''' </summary>
    Private Sub Label17_DoubleClick(sender As Object, e As EventArgs) Handles Label19.DoubleClick, Label17.DoubleClick
        Panel5.Visible = True
        Panel5.Location = New Point(50, 464)
        TextBox83.Text = 10
        mas_10_dias_sin_trabajar()
    End Sub

    Private Sub Panel5_DoubleClick(sender As Object, e As EventArgs) Handles Panel5.DoubleClick
        ' Double-clicking a panel's background hides it. Panel7 and Panel8 do the same below.
        Panel5.Visible = False
    End Sub

    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        ' Reruns the query with whatever threshold the user typed in TextBox83.
        mas_10_dias_sin_trabajar()
    End Sub

    '.......PRODUCCIÓN SEMANAL.........

    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        ' Toggles the panel. Each opening rebuilds the grid from the current employee list.
        If Panel6.Visible = True Then
            Panel6.Visible = False
        ElseIf Panel6.Visible = False Then
            Panel6.Location = New Point(93, 37)
            ' The columns are cleared so that reopening the panel does not stack another name
            ' column. The rows go first: under Mono a grid whose rows went with its columns gets
            ' no new row back.
            DataGridView9.Rows.Clear()
            DataGridView9.Columns.Clear()
            DataGridView9.ColumnHeadersVisible = False
            Dim f As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
            todosEmpleadosMultiples = f.GetEmpleados_ObraGenerica(id_obra_generica)
            Dim sourcevacio As New BindingSource
            sourcevacio.DataSource = todosEmpleadosMultiples
            ' The combo column shows each employee's nombre and stores its codigo as the cell
            ' value.
            Dim nombres As New DataGridViewComboBoxColumn()


            nombres.Name = "nombre"
            nombres.AutoComplete = True
            nombres.DataSource = sourcevacio
            nombres.DisplayMember = "nombre"
            nombres.ValueMember = "codigo"

            DataGridView9.Columns.Add(nombres)
            ' The width is set after Add because the column is looked up by the name it was given.
            DataGridView9.Columns("nombre").Width = 265
            Panel6.Visible = True
        End If
    End Sub


    ' Mono's grid combo cell keeps the shown text of the item chosen from its list as its value (it
    ' does not look it up in ValueMember as .NET does): the item's value is put in its place, once,
    ' as a cell of the new row reads empty and Mono raises this again for it.
    ' FormParteDiario's Nombre column uses it too.
    Friend Sub DataGridView9_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView9.CellValueChanged
        Static cambiando As Boolean
        ' sender is an Object, so CurrentCell and EditingControl are resolved at run time, and any
        ' grid wired to this handler must expose them. The Static flag keeps its value between
        ' calls and stops the assignment below from re-entering this branch. Equals also compares
        ' cleanly when either side is Nothing.
        If TypeOf sender.EditingControl Is ComboBox AndAlso Not cambiando AndAlso Not Equals(sender.CurrentCell.Value, sender.EditingControl.SelectedValue) Then
            cambiando = True
            sender.CurrentCell.Value = sender.EditingControl.SelectedValue
            ' The flag is cleared so the next user edit is handled again.
            cambiando = False
        End If
    End Sub

    Private Sub Panel7_DoubleClick(sender As Object, e As EventArgs) Handles Panel7.DoubleClick
        Panel7.Visible = False
    End Sub

    Private Sub Panel8_DoubleClick(sender As Object, e As EventArgs) Handles Panel8.DoubleClick
        Panel8.Visible = False
    End Sub

    ''' <summary>
    ''' Adds a document type to the current asunto. CheckBox14 sets requerido and CheckBox13 sets
    ''' calidad, each stored as 1 or 0, and TextBox85 gives the mail address.
    ''' </summary>
    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        Dim nombre_documento = TextBox84.Text
        Dim requerido As Integer
        Dim calidad As Integer
        Dim correo = TextBox85.Text
        If CheckBox14.Checked = True Then
            requerido = 1
        ElseIf CheckBox14.Checked = False Then
            requerido = 0
        End If
        If CheckBox13.Checked = True Then
            calidad = 1
        ElseIf CheckBox13.Checked = False Then
            calidad = 0
        End If

        Dim c As New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' The name and mail go in as parameters. asunto, the two flags and the user id are
        ' concatenated as numbers.
        Dim sql = "INSERT INTO gstpr_prod_documento_ot (nombre_documento, asunto, requerido, calidad, correo, usuario_crear,
            fecha_crear) VALUES (@nombre_documento, " & asunto & ", " & requerido & ", " & calidad & ", @correo,
            " & _auth_id & ", Now())"
        Using cmd As New MySqlCommand(sql, c.conexion)
            cmd.Parameters.AddWithValue("@nombre_documento", nombre_documento)
            cmd.Parameters.AddWithValue("@correo", correo)
            cmd.ExecuteNonQuery()
        End Using
        c.cerrarConexion()
        MsgBox("Añadido documento al asunto")
        ' Rebuilds the document list for the selected order so the new type appears.
        documentacion_ot(ComboBox5.SelectedValue)

    End Sub

    ''' <summary>
    ''' Click handler for each generated checkbox. The id is the text before the first underscore of
    ''' its name, so "12_ck" gives 12. Checking inserts a gestion row marked required and turns the
    ''' box red; unchecking marks it not required and turns it salmon.
    ''' </summary>
    Private Sub CheckBox_documentacion(sender As CheckBox, e As EventArgs)
        Dim c = New Conexion
        Dim id_not As Integer = ComboBox5.SelectedValue
        Dim id_documento = CInt(sender.Name.Split("_")(0))
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Try
            If sender.Checked = True Then
                sender.BackColor = Color.Red
                Dim sql = "INSERT INTO gstpr_prod_documentacion_gestion (id_not, id_documento, requerido, empleado_creacion, fecha_creacion) VALUES (" & id_not & ", " & id_documento & ", '1', " & _auth_id & ", Now())"

                c.manipuladorDatos(sql)
                c.cerrarConexion()

                MsgBox("Añadido documento a OT")

                Dim f As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
                enviarcorreocalidad = f.GetDocumentosOtCalidad(id_documento)

                ' "x" means the document has no quality address, so no mail is offered.
                If enviarcorreocalidad = "x" Then

                Else
                    Dim com As String = "¿Desea informar a calidad del documento pendiente de gestionar"
                    If MsgBox(com, MsgBoxStyle.YesNo) = vbYes Then

                        ' The subject joins the checkbox text, the order text shown in ComboBox5
                        ' and TextBox1.
                        Dim asunto_correo As String = "NORLALOR " & sender.Text & " " & ComboBox5.Text & "-" & TextBox1.Text
                        Dim cuerpo_correo As String = "Hola, requerimos la siguiente documentacion por parte de su departamento " & asunto_correo
                        f.EnvioMail(enviarcorreocalidad, asunto_correo, cuerpo_correo)

                    End If
                End If

            ElseIf sender.Checked = False Then
                sender.BackColor = Color.Salmon
                If Not c.isOpen Then
                    c.abrirConexion()
                End If
                Dim sql As String = "UPDATE gstpr_prod_documentacion_gestion SET requerido= '0', empleado_modifica = " & _auth_id & ", fecha_modifica = Now() WHERE id_not = " & id_not & " AND id_documento = " & id_documento
                c.manipuladorDatos(sql)
                c.cerrarConexion()

            End If


        Catch exm As MySqlException
            ' 1062 is MySQL's duplicate-entry error, raised when this order already has a row for
            ' this document. That row is set back to required, and the mail prompt runs as on a
            ' first check. Any other MySQL error number shows nothing and ends at the close below.
            If exm.Number = 1062 Then
                Dim sql As String = "UPDATE gstpr_prod_documentacion_gestion SET requerido= '1', empleado_modifica = " & _auth_id & ", fecha_modifica = Now() WHERE id_not = " & id_not & " AND id_documento = " & id_documento

                c.manipuladorDatos(sql)
                c.cerrarConexion()

                Dim f As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
                enviarcorreocalidad = f.GetDocumentosOtCalidad(id_documento)

                If enviarcorreocalidad = "x" Then

                Else
                    Dim com As String = "¿Desea informar a calidad del documento pendiente de gestionar"
                    If MsgBox(com, MsgBoxStyle.YesNo) = vbYes Then

                        Dim asunto_correo As String = "NORLALOR " & sender.Text & " " & ComboBox5.Text & "-" & TextBox1.Text
                        Dim cuerpo_correo As String = "Hola, requerimos la siguiente documentacion por parte de su departamento " & asunto_correo
                        f.EnvioMail(enviarcorreocalidad, asunto_correo, cuerpo_correo)

                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            c.cerrarConexion()
        End Try

        c.cerrarConexion()

    End Sub
    ''' <summary>
    ''' Click handler for each upload button. In one transaction it inserts an uploads row, copies
    ''' the chosen file over SFTP under that row's id, and links the id to the order's gestion row.
    ''' Cancelling the file dialog does nothing.
    ''' </summary>
    Private Sub Button_SubirDocumentacion(sender As Button, e As EventArgs)
        Dim c = New Conexion
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        Dim RutaCompleta = OpenFileDialog1.FileName
        ' For example, "C:\docs\plano.v2.pdf" gives NombreCompleto "plano.v2.pdf". nombre_fichero
        ' is "plano", the text before the first dot, and extension_fichero is "pdf", the text
        ' after the last dot of the whole path.
        Dim tamano_ruta_arr = RutaCompleta.Split("\").Count
        Dim tamano_nombre_arr = RutaCompleta.Split(".").Count
        Dim NombreCompleto = RutaCompleta.Split("\")(tamano_ruta_arr - 1)
        Dim nombre_fichero = NombreCompleto.Split(".")(0)
        Dim extension_fichero = RutaCompleta.Split(".")(tamano_nombre_arr - 1)
        ' Formatted as a MySQL datetime literal for the fh_upload column.
        Dim fh_upload = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim id_not As Integer = ComboBox5.SelectedValue
        Dim id_documento = CInt(sender.Name.Split("_")(0))

        If Not c.isOpen Then
            c.abrirConexion()
        End If

        ' Every command in this method must be given c.mytrans so that commit and rollback cover
        ' it.
        c.mytrans = c.conexion.BeginTransaction()
        Try

            'PASO 1
            Dim sql As String = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload) VALUES (@nombre_fichero, @extension, 3, " & _auth_id & ", 1 , '" & fh_upload & "')"
            Using cmd As New MySqlCommand(sql, c.conexion, c.mytrans)
                cmd.Parameters.AddWithValue("@nombre_fichero", nombre_fichero)
                cmd.Parameters.AddWithValue("@extension", extension_fichero)
                cmd.ExecuteNonQuery()
            End Using
            ' The uploads id read here becomes the remote file name, and the download handler
            ' later matches files by it.
            Dim id_Upload = c.ultimo_id("uploads")

            'PASO 2'
            Dim cliente As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            cliente.Connect()
            cliente.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")

            Dim fileStream As New FileStream(RutaCompleta, FileMode.Open)
            cliente.BufferSize = 4096
            ' The remote name is the id plus the extension, for example "57.pdf".
            cliente.UploadFile(fileStream, id_Upload & "." & extension_fichero)
            fileStream.Close()

            ' This links the upload to the order's gestion row. A document never checked for this
            ' work order gets its row here, not required (requerido 0), so the upload is kept.
            Dim sql2 As String = "INSERT INTO gstpr_prod_documentacion_gestion (id_not, id_documento, requerido, empleado_creacion, fecha_creacion, id_upload) VALUES (@id_not, @id_documento, '0', @empleado, Now(), @id_upload) ON DUPLICATE KEY UPDATE id_upload = @id_upload"
            ' manipuladorDatos takes the parameters as alternating name and value arguments.
            c.manipuladorDatos(sql2, "@id_not", id_not, "@id_documento", id_documento, "@empleado", _auth_id, "@id_upload", id_Upload)


            c.mytrans.Commit()
            c.cerrarConexion()
            MsgBox("Documento subido")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            ' An error in the SFTP step or the link undoes both inserts.
            c.mytrans.Rollback()
            c.cerrarConexion()

        End Try
    End Sub
    ''' <summary>
    ''' Click handler for each download button. It reads the order's upload id and naming fields,
    ''' finds the remote file whose name starts with that id, and saves it in C:\temporal as
    ''' "&lt;not_nueva&gt;_&lt;tag&gt;_&lt;nombre_documento&gt;.pdf".
    ''' </summary>
    Private Sub Button_DescargarDocumentacion(sender As Button, e As EventArgs)

        Dim id_not As Integer = ComboBox5.SelectedValue
        Dim id_documento = CInt(sender.Name.Split("_")(0))

        '/var/www/html/portalSolvirel/uploads/darwing/

        'Codigo para la descarga
        Dim c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If

        Dim dr As MySqlDataReader
        Dim id_upload As Integer
        Dim nombre_documento As String
        Dim nombre_fichero As String
        Dim sql As String = "SELECT g.id_upload, d.nombre_documento, n.not_nueva, n.tag FROM gstpr_prod_documentacion_gestion as g
        LEFT JOIN gstpr_prod_documento_ot as d on d.id_documento=g.id_documento
        LEFT JOIN gstpr_prod_not as n on n.id_not=g.id_not
        WHERE g.id_not = " & id_not & " AND g.id_documento = " & id_documento
        Dim da As New MySqlDataAdapter(sql, c.conexion)

        dr = c.consulta(sql)
        If dr.HasRows = False Then
            id_upload = -1
            dr.Close()
        Else
            While dr.Read()
                ' A NULL id_upload becomes -1, meaning no file is linked. If several rows came
                ' back, the last one read wins.
                id_upload = IIf(IsDBNull(dr("id_upload")), -1, dr("id_upload"))
                nombre_documento = dr("nombre_documento")
                nombre_fichero = dr("not_nueva") & "_" & dr("tag")
            End While
            dr.Close()

        End If

        c.cerrarConexion()
        ' With -1, from no gestion row or no linked upload, the method ends without any message.
        If Not id_upload = -1 Then

            If Not Directory.Exists("C:\temporal") Then
                ' The local folder is created on first use.
                Directory.CreateDirectory("C:\temporal")
            End If


            Dim cliente As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            cliente.Connect()
            Dim ficheros_carpeta As IEnumerable(Of Renci.SshNet.Sftp.ISftpFile)
            ficheros_carpeta = cliente.ListDirectory("/var/www/html/portalSolvirel/uploads/darwing/")
            For Each fichero_interno In ficheros_carpeta
                ' Names with nothing before the first dot, such as the "." and ".." directory
                ' entries, are skipped.
                If fichero_interno.Name.Split(".")(0) = "" Then
                Else
                    ' The prefix is compared as a number, so "57.pdf" matches upload 57. A
                    ' non-numeric prefix throws here.
                    If CDbl(fichero_interno.Name.Split(".")(0)) = id_upload Then


                        ' The saved name always ends in ".pdf", whatever extension was uploaded.
                        Dim nombre_final_documento = nombre_fichero & "_" & nombre_documento & ".pdf"
                        ' If a file with the final name already exists locally, nothing is
                        ' downloaded and no message is shown.
                        If fichero_interno.IsDirectory = False And File.Exists(Path.Combine("C:\temporal\", nombre_final_documento)) = False Then 'Ver si es un directorio o un archivo

                            ' The file is written under its remote name first and then renamed to
                            ' the readable name.
                            Dim fileStream As FileStream = File.OpenWrite(Path.Combine("C:\temporal\", fichero_interno.Name))

                            cliente.DownloadFile(fichero_interno.FullName, fileStream)
                            fileStream.Close()
                            Rename(Path.Combine("C:\temporal\", fichero_interno.Name), Path.Combine("C:\temporal\", nombre_final_documento))
                            MsgBox("Documento descargado: " & nombre_final_documento)

                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the Panel8 checklist. It removes the controls made on a previous call, then adds
    ''' one row per document: a checkbox plus upload and download buttons, 33 pixels apart.
    ''' </summary>
    Private Sub formulario_documentacion_ot()

        ' The loop runs backwards so removing a control does not shift the indexes still to be
        ' visited.
        For index As Integer = Panel8.Controls.Count - 1 To 0 Step -1
            Dim control As Control = Panel8.Controls(index)
            If TypeOf control Is Button Then
                Dim button As Button = control
                ' Only generated controls have an underscore in their names, so the panel's own
                ' designer controls stay.
                If button.Name.Contains("_") Then

                    Panel8.Controls.Remove(button)
                    button.Dispose()

                End If
            End If
            If TypeOf control Is CheckBox Then
                Dim checkbox As CheckBox = control
                If checkbox.Name.Contains("_") Then
                    Panel8.Controls.Remove(checkbox)
                    checkbox.Dispose()
                End If
            End If
        Next

        Panel8.Visible = True
        Dim f As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        TodosDocumentosOt = f.GetDocumentosOt()
        Dim location_top As Integer = 55
        For Each item In TodosDocumentosOt.Rows
            Dim checkbox As New CheckBox
            ' The handlers read the document id back from the text before the underscore.
            checkbox.Name = item("codigo") & "_ck"
            checkbox.Location = New Point(15, location_top)
            checkbox.Visible = True
            checkbox.Text = item("nombre")
            checkbox.TextAlign = ContentAlignment.TopLeft
            ' Red marks documents flagged required in the query and salmon those not required.
            If item("requerido") = 1 Then
                checkbox.BackColor = Color.Red
            ElseIf item("requerido") = 0 Then
                checkbox.BackColor = Color.Salmon
            End If
            ' Every box starts unchecked, so its first click checks it and takes the insert path.
            checkbox.Checked = False
            ' Click is used rather than CheckedChanged, so setting Checked in code does not write
            ' to the database.
            AddHandler checkbox.Click, AddressOf CheckBox_documentacion
            Panel8.Controls.Add(checkbox)

            Dim button As New Button
            button.Name = item("codigo") & "_bt1"

            button.Location = New Point(240, location_top)
            button.Width = 29
            button.Height = 27

            button.BackgroundImage = My.Resources.boton_up1
            button.BackgroundImageLayout = ImageLayout.Zoom
            button.TextAlign = ContentAlignment.MiddleCenter
            button.ImageAlign = ContentAlignment.MiddleCenter
            button.FlatStyle = FlatStyle.Standard
            AddHandler button.Click, AddressOf Button_SubirDocumentacion
            button.Visible = True

            Panel8.Controls.Add(button)

            Dim button_descarga As New Button
            button_descarga.Name = item("codigo") & "_bt2"

            button_descarga.Location = New Point(280, location_top)
            button_descarga.Width = 29
            button_descarga.Height = 27
            button_descarga.Visible = True

            button_descarga.BackgroundImage = My.Resources.boton_down
            button_descarga.BackgroundImageLayout = ImageLayout.Zoom
            button_descarga.TextAlign = ContentAlignment.MiddleCenter
            button_descarga.ImageAlign = ContentAlignment.MiddleCenter
            AddHandler button_descarga.Click, AddressOf Button_DescargarDocumentacion

            button_descarga.Visible = True
            Panel8.Controls.Add(button_descarga)

            ' Rows start at 55, so the third document's controls sit at 55 + 2 × 33 = 121.
            location_top = location_top + 33
        Next


    End Sub

End Class
