' Handles the document and homologation buttons of the welder homologation form. The upload, view
' and download handlers share one lookup. The document type comes from the second
' underscore-separated part of the button name, its configuration row comes from
' DatosDocumentacion, and the record id comes from a combo box or the third part of the name. An
' upload hashes the local file, retires earlier entries, inserts an uploads row, sends the file by
' SFTP under the new upload id and registers it, all in one transaction. Viewing and downloading
' fetch the remote file whose name starts with the current upload id into C:\temporal. The
' remaining handlers write homologation records for the grid's selected rows.
Imports System.Data
Imports System.IO
Imports System.IO.Path
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports AxAcroPDFLib
Imports MySqlConnector
Imports Renci.SshNet
Imports Renci.SshNet.Sftp

Partial Public Class HomologacionSoldador

    ''' <summary>
    ''' Uploads a local file for the record the button refers to. The database writes share one
    ''' transaction that commits only after the SFTP transfer and the final insert succeed; any
    ''' exception in the Try rolls them back and closes the connection.
    ''' </summary>
    Private Sub Button_SubirDocumentacion(sender As Button, e As EventArgs)
        Dim conn As New Conexion
        If (Not conn.isOpen()) Then
            conn.abrirConexion()
        End If

        Dim sSQL As String
        ' Button names follow prefix_docType or prefix_docType_recordId, so "bt_4_17" gives id_doc
        ' 4. The string part is converted implicitly to Integer, so a non-numeric part throws
        ' here.
        Dim id_doc As Integer = sender.Name.Split("_")(1)
        Dim nombre_tabla_bd As String
        Dim id_doc_bd As Integer

        Dim id_upload As Long

        Dim consultasDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        DatosTablaDocumentos = consultasDW.DatosDocumentacion(id_doc)

        Dim campo_id_tabla_bd, campo_nombre_tabla_bd As String
        Dim id_tipo_fichero As Integer
        ' Only the last row's values survive the loop; with no rows the table name and file type
        ' stay Nothing and 0.
        For Each row In DatosTablaDocumentos.Rows
            nombre_tabla_bd = row("tabla")
            campo_id_tabla_bd = row("campo_id")
            campo_nombre_tabla_bd = row("campo_nombre")
            id_tipo_fichero = row("id_tipo_fichero") ' tipo pdf
        Next

        ' Picks the record id by document type: 3 reads ComboBox4, 4 reads the third part of the
        ' button name ("bt_4_17" gives 17), and 5 or 6 read ComboBox2. Any other type leaves
        ' id_doc_bd at 0.
        If (id_doc = 3) Then
            id_doc_bd = ComboBox4.SelectedValue
        ElseIf (id_doc = 4) Then
            id_doc_bd = sender.Name.Split("_")(2)

        ElseIf (id_doc = 5) Or (id_doc = 6) Then
            id_doc_bd = ComboBox2.SelectedValue
        End If

        If (OpenFileDialog1.ShowDialog() = DialogResult.Cancel) Then Exit Sub
        Dim rutaArchivo As String = OpenFileDialog1.FileName
        ' numDots and numDots_2 are the indexes of the last segment after splitting on "\" and on
        ' ".". For "C:\docs\cert.v2.pdf" they are 2 and 2, giving nombre_arch "cert.v2.pdf",
        ' nombre "cert" (text before the first dot) and exten "pdf". A path with no dot gives
        ' index 0, so exten is the whole path.
        Dim numDots As Integer = rutaArchivo.Split("\").Count() - 1
        Dim numDots_2 As Integer = rutaArchivo.Split(".").Count() - 1

        Dim nombre_arch As String = rutaArchivo.Split("\")(numDots)
        Dim nombre As String = nombre_arch.Split(".")(0)
        Dim exten As String = rutaArchivo.Split(".")(numDots_2)

        Dim sftp As SftpClient
        Dim Arch As FileStream
        ' Formatted as a MySQL datetime literal and stored as the upload's fh_upload.
        Dim fh_upload As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        ' The MD5 of the file's contents identifies an identical file that is already registered,
        ' wherever it is attached.
        Dim hash_doc As String = CreateMD5Sum(rutaArchivo)
        Dim insertar As Integer = 0
        ' An id other than -1 means this hash already has an entry; that id is used to describe
        ' its owner and to mark it removed.
        Dim id_doc_act_2 As Integer = consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, hash_doc, 0)

        If (id_doc_act_2 <> -1) Then

            Dim asunto As String = consultasDW.IdentificarRegistroporHash(id_doc_act_2)

            ' Only Yes continues. No and Cancel leave before any transaction or write has started.
            If (MsgBox("El documento ya está subido, como adjunto de " & asunto & ", ¿desea eliminarlo y asignarlo al registro actual?", vbYesNoCancel) <> vbYes) Then
                Exit Sub
            End If

            ' The upload's transaction starts here, so this removal is rolled back with it if a
            ' later step fails.
            conn.mytrans = conn.conexion.BeginTransaction()
            ' Marks the earlier entry as removed by setting fecha_eliminar and the employee,
            ' rather than deleting the row.
            sSQL = "UPDATE gstpr_gestor_documental SET fecha_eliminar = Now(), empleado_eliminar = @empleado WHERE id_gestor_documentacion = @id_gestor"
            Using cmd As New MySqlCommand(sSQL, conn.conexion)
                cmd.Parameters.AddWithValue("@empleado", _auth_id)
                cmd.Parameters.AddWithValue("@id_gestor", id_doc_act_2)
                cmd.ExecuteNonQuery()
            End Using
            insertar = 1

        Else
            insertar = 1

        End If

        If (insertar = 1) Then
            ' Reuses the transaction opened in the duplicate branch, or opens one here, so every
            ' following write commits or rolls back together.
            If (conn.mytrans Is Nothing) Then conn.mytrans = conn.conexion.BeginTransaction()
            Try
                ' Called with "#" in place of a hash. When it returns an id, every entry for the
                ' same id_tabla and id_documento is stamped with fecha_historico before the new
                ' entry is added.
                Dim id_doc_emp As Integer = consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 0)
                If (id_doc_emp <> -1) Then
                    sSQL = "UPDATE gstpr_gestor_documental SET fecha_historico = Now() WHERE id_tabla = @id_tabla AND id_documento = @id_documento"
                    Using cmd As New MySqlCommand(sSQL, conn.conexion, conn.mytrans)
                        cmd.Parameters.AddWithValue("@id_tabla", id_doc_bd)
                        cmd.Parameters.AddWithValue("@id_documento", id_doc)
                        cmd.ExecuteNonQuery()
                    End Using
                End If

                ' The Replace turns a comma separator from the culture-dependent ToString into a
                ' dot before storing the size text.
                Dim tam_bytes As String = getTamFile(rutaArchivo).Replace(",", ".")
                sSQL = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload, tam_bytes, hash) VALUES (@nombre, @exten, 3, @empleado, @tipo, @fh, @tam, @hash)"
                Using cmd As New MySqlCommand(sSQL, conn.conexion, conn.mytrans)
                    cmd.Parameters.AddWithValue("@nombre", nombre)
                    cmd.Parameters.AddWithValue("@exten", exten)
                    cmd.Parameters.AddWithValue("@empleado", _auth_id)
                    cmd.Parameters.AddWithValue("@tipo", id_tipo_fichero)
                    cmd.Parameters.AddWithValue("@fh", fh_upload)
                    cmd.Parameters.AddWithValue("@tam", tam_bytes)
                    cmd.Parameters.AddWithValue("@hash", hash_doc)
                    cmd.ExecuteNonQuery()
                End Using
                ' The new upload id becomes the remote file name, which is what links the stored
                ' file to this uploads row.
                id_upload = conn.ultimo_id("uploads")

                ' Connects to the server from My.Settings on port 222 and stores uploads in one
                ' fixed remote directory.
                sftp = New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
                sftp.Connect()
                sftp.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")

                Arch = New FileStream(rutaArchivo, FileMode.Open)

                sftp.BufferSize = 4 * 1024
                ' The remote name is id_upload.extension, for example 512.pdf. The view and
                ' download handlers match files on the part before the first dot.
                sftp.UploadFile(Arch, id_upload & "." & exten)
                Arch.Close()

                ' id_elemento_general receives the same value as id_documento.
                sSQL = "INSERT gstpr_gestor_documental (tabla, id_tabla, id_documento, id_elemento_general, id_upload, hash_doc, empleado_crear, fecha_crear) VALUES (@tabla, @id_tabla, @id_documento, @id_documento, @id_upload, @hash, @empleado, Now())"
                Using cmd As New MySqlCommand(sSQL, conn.conexion, conn.mytrans)
                    cmd.Parameters.AddWithValue("@tabla", nombre_tabla_bd)
                    cmd.Parameters.AddWithValue("@id_tabla", id_doc_bd)
                    cmd.Parameters.AddWithValue("@id_documento", id_doc)
                    cmd.Parameters.AddWithValue("@id_upload", id_upload)
                    cmd.Parameters.AddWithValue("@hash", hash_doc)
                    cmd.Parameters.AddWithValue("@empleado", _auth_id)
                    cmd.ExecuteNonQuery()
                End Using
                ' The commit comes after the SFTP transfer, so a failed transfer leaves no uploads
                ' or gestor rows behind.
                conn.mytrans.Commit()

                conn.cerrarConexion()

                MsgBox("Documento subido")
            Catch ex As Exception
                MsgBox(ex.Message(), vbExclamation, Me.Text)
                If (Arch IsNot Nothing) Then Arch.Close()
                conn.mytrans.Rollback()
                conn.cerrarConexion()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hashes the whole file. BitConverter gives uppercase hex pairs such as "9E-10-AB", and
    ''' removing the dashes leaves a 32-character string like "9E10AB…".
    ''' </summary>
    Friend Shared Function CreateMD5Sum(ByVal MiArchivo As String) As String
        Using MD5 As MD5 = System.Security.Cryptography.MD5.Create
            Using stream As FileStream = File.OpenRead(MiArchivo)
                Dim hash As Byte() = MD5.ComputeHash(stream)
                Return BitConverter.ToString(hash).Replace("-", String.Empty)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Returns the file length in bytes as text, or an empty string when the file does not exist.
    ''' Rounding a whole byte count to 0 decimals does not change it.
    ''' </summary>
    Public Shared Function getTamFile(ByVal path As String) As String
        Dim fi As New FileInfo(path)
        If fi.Exists Then
            Return (Math.Round(CDec(fi.Length), 0).ToString())
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Shows the current record's document in the embedded PDF viewer. The flow is the same as the
    ''' download handler, except that the file is assigned to AxAcroPDF2.
    ''' </summary>
    Private Function visor_de_documentos(sender As Button, e As EventArgs)
        Dim conn As New Conexion
        If (Not conn.isOpen()) Then
            conn.abrirConexion()
        End If

        Dim id_doc As Integer = sender.Name.Split("_")(1)
        Dim nombre_tabla_bd As String
        Dim id_doc_bd As Integer
        Dim campo_id_tabla_bd, campo_nombre_tabla_bd As String


        Dim consultasDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        DatosTablaDocumentos = consultasDW.DatosDocumentacion(id_doc)
        For Each row In DatosTablaDocumentos.Rows
            nombre_tabla_bd = row("tabla")
            campo_id_tabla_bd = row("campo_id")
            campo_nombre_tabla_bd = row("campo_nombre")
        Next

        If (id_doc = 3) Then
            id_doc_bd = ComboBox4.SelectedValue
        ElseIf (id_doc = 4) Then
            id_doc_bd = sender.Name.Split("_")(2)

        ElseIf (id_doc = 5) Or (id_doc = 6) Then
            id_doc_bd = ComboBox2.SelectedValue

        End If

        ' With a last argument of 1, the result is compared against the numeric prefix of the
        ' remote file names, so it acts as the upload id. With 0, as on the next line, the result
        ' is passed to IdentificarRegistroporHash, just as in the upload handler.
        Dim id_doc_emp As Integer = consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 1)
        If (id_doc_emp = -1) Then
            MsgBox("No hay documento para mostrar")
        Else

            Dim identificador As String = consultasDW.IdentificarRegistroporHash(consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 0))

            Dim sftp As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            sftp.Connect()

            Dim fileCollection As IEnumerable(Of ISftpFile) = sftp.ListDirectory("/var/www/html/portalSolvirel/uploads/darwing/", Nothing)

            For Each entry In fileCollection
                ' Skips names with nothing before the first dot, such as "." and "..", which would
                ' make CDbl("") throw.
                If (entry.Name.Split(".")(0) <> "") Then

                    If (CDbl(entry.Name.Split(".")(0)) = id_doc_emp) Then
                        ' The local name is built from asunto_ with slashes replaced by
                        ' underscores, then the identifier, and always ends in .pdf. For example,
                        ' "A/12" and "X" give "A_12_X.pdf".
                        Dim nombre_descarga As String = asunto_.Replace("/", "_") & "_" & identificador & ".pdf"

                        ' Downloads only when no file with the target name exists yet. The file is
                        ' written under its remote name and then renamed with VB's Rename.
                        If Not entry.IsDirectory And Not (File.Exists(Combine("C:\temporal\", nombre_descarga))) Then
                            Dim fileStream As Stream
                            fileStream = File.OpenWrite(Combine("C:\temporal\", entry.Name))
                            sftp.DownloadFile(entry.FullName, fileStream, Nothing)
                            fileStream.Close()
                            Rename(Combine("C:\temporal\", entry.Name), Combine("C:\temporal\", nombre_descarga))
                        End If
                        AxAcroPDF2.src = Combine("C:\temporal\", nombre_descarga)
                        ' Remembered in the form field pdf_para_borrar so the block below deletes
                        ' the temporary copy.
                        pdf_para_borrar = Combine("C:\temporal\", nombre_descarga)
                    End If
                End If
            Next
        End If

        'borrar documentos
        If (Not IsNothing(pdf_para_borrar)) Then
            ' Runs whether or not a document was found. The field can still hold a path from an
            ' earlier call, and File.Delete raises no error for a missing file.
            System.IO.File.Delete(pdf_para_borrar)
        End If

    End Function

    ''' <summary>
    ''' Copies the current record's document into C:\temporal under the same derived name as the
    ''' viewer. When that file already exists, nothing is downloaded and no message is shown.
    ''' </summary>
    Private Sub Button_DescargarDocumentacion(sender As Button, e As EventArgs)
        Dim conn As New Conexion
        If (Not conn.isOpen()) Then
            conn.abrirConexion()
        End If

        Dim id_doc As Integer = sender.Name.Split("_")(1)
        Dim nombre_tabla_bd As String
        Dim id_doc_bd As Integer
        Dim campo_id_tabla_bd, campo_nombre_tabla_bd As String


        Dim consultasDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        DatosTablaDocumentos = consultasDW.DatosDocumentacion(id_doc)
        For Each row In DatosTablaDocumentos.Rows
            nombre_tabla_bd = row("tabla")
            campo_id_tabla_bd = row("campo_id")
            campo_nombre_tabla_bd = row("campo_nombre")
        Next

        If (id_doc = 3) Then
            id_doc_bd = ComboBox4.SelectedValue
        ElseIf (id_doc = 4) Then
            id_doc_bd = sender.Name.Split("_")(2)

        ElseIf (id_doc = 5) Or (id_doc = 6) Then
            id_doc_bd = ComboBox2.SelectedValue

        End If

        Dim id_doc_emp As Integer = consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 1)
        If (id_doc_emp = -1) Then
            MsgBox("No hay documento para descargar")
        Else

            Dim identificador As String = consultasDW.IdentificarRegistroporHash(consultasDW.ExisteDocumentoEnGestor(id_doc_bd, id_doc, "#", 0))

            Dim sftp As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            sftp.Connect()

            Dim fileCollection As IEnumerable(Of ISftpFile) = sftp.ListDirectory("/var/www/html/portalSolvirel/uploads/darwing/", Nothing)

            For Each entry In fileCollection

                If (entry.Name.Split(".")(0) <> "") Then
                    If (CDbl(entry.Name.Split(".")(0)) = id_doc_emp) Then

                        Dim nombre_descarga As String = asunto_.Replace("/", "_") & "_" & identificador & ".pdf"

                        If Not entry.IsDirectory And Not (File.Exists(Combine("C:\temporal\", nombre_descarga))) Then
                            Dim fileStream As Stream
                            fileStream = File.OpenWrite(Combine("C:\temporal\", entry.Name))
                            sftp.DownloadFile(entry.FullName, fileStream, Nothing)
                            fileStream.Close()
                            Rename(Combine("C:\temporal\", entry.Name), Combine("C:\temporal\", nombre_descarga))

                            MsgBox("Documento descargado: " & nombre_descarga)
                        End If

                    End If
                End If
            Next
        End If


    End Sub


    ''' <summary>
    ''' Records a favourable homologation for each selected welder, but only when
    ''' convocadosProcHomolog is 1. Grid column 0 holds the welder id and column 4 holds
    ''' id_homol_sold.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        If (convocadosProcHomolog <> 1) Then Exit Sub

        Dim contador As Integer = 0
        Dim DataGrid_table As DataGridView

        ' Keeps the last DataGridView found in the panel; when there is none, DataGrid_table stays
        ' Nothing.
        For Each ctl As Control In SplitContainer8.Panel1.Controls
            If TypeOf ctl Is DataGridView Then
                DataGrid_table = CType(ctl, DataGridView)
            End If
        Next

        Dim consultas As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        ' One confirmation covers all selected rows and is asked before any row is processed.
        If MsgBox("Va a introducir la homologación favorable de los Soldadores seleccionados, continuar?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim resp As Integer
        For Each row In DataGrid_table.SelectedRows
            Dim id_homol_sold As Integer = DataGrid_table.Item(4, row.Index).Value
            Dim id_soldador As Integer = DataGrid_table.Item(0, row.Index).Value

            Dim resp_i As String = consultas.GetExisteHomologacionSoldadores(id_soldador, ComboBox5.SelectedValue)
            ' resp_i is an underscore-joined string. A first part equal to 0 leads to an insert
            ' with mode 0, and parts 3 and 4 are passed on as the call's third and fourth
            ' arguments.
            If resp_i.Split("_")(0) = 0 Then
                Dim fechaRev As String = consultas.GetFechaRenovacionProcesoHomologacion(ComboBox5.SelectedValue)
                resp = consultas.InsertHomologacionSoldador(0, id_soldador, resp_i.Split("_")(3), resp_i.Split("_")(4), 1, TextBox6.Text, fechaRev, 0, id_homol_sold, 0)

            Else
                ' Only Yes updates the record, with mode 2. No and Cancel skip this welder only,
                ' and the loop moves on to the next row.
                Dim resp_YN As Integer = MsgBox("La homologacion ya existe, desea modificar los datos", MsgBoxStyle.YesNoCancel)
                If resp_YN = MsgBoxResult.Yes Then

                    Dim fechaRev As String = consultas.GetFechaRenovacionProcesoHomologacion(ComboBox5.SelectedValue)
                    resp = consultas.InsertHomologacionSoldador(2, id_soldador, resp_i.Split("_")(3), resp_i.Split("_")(4), 1, TextBox6.Text, fechaRev, 0, id_homol_sold, 0)

                End If
            End If

        Next
        MsgBox("Proceso terminado")
    End Sub

    ''' <summary>
    ''' Same flow as the favourable handler, except that the fifth argument is 0 and "#" is passed
    ''' instead of the renewal date.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        If (convocadosProcHomolog <> 1) Then Exit Sub

        Dim contador As Integer = 0
        Dim DataGrid_table As DataGridView

        For Each ctl As Control In SplitContainer8.Panel1.Controls
            If TypeOf ctl Is DataGridView Then
                DataGrid_table = CType(ctl, DataGridView)
            End If
        Next


        Dim consultas As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        If MsgBox("Va a introducir la homologación NO favorable de los Soldadores seleccionados, SOLDADOR NO HOMOLOGADO, continuar?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim resp As Integer
        For Each row In DataGrid_table.SelectedRows
            Dim id_homol_sold As Integer = DataGrid_table.Item(4, row.Index).Value
            Dim id_soldador As Integer = DataGrid_table.Item(0, row.Index).Value
            Dim resp_i As String = consultas.GetExisteHomologacionSoldadores(id_soldador, ComboBox5.SelectedValue)

            If resp_i.Split("_")(0) = 0 Then
                Dim fechaRev As String = consultas.GetFechaRenovacionProcesoHomologacion(ComboBox5.SelectedValue)

                resp = consultas.InsertHomologacionSoldador(0, id_soldador, resp_i.Split("_")(3), resp_i.Split("_")(4), 0, TextBox6.Text, "#", 0, id_homol_sold, 0)

            Else
                Dim resp_YN As Integer = MsgBox("La homologacion ya existe, desea modificar los datos", MsgBoxStyle.YesNoCancel)
                If resp_YN = MsgBoxResult.Yes Then
                    Dim fechaRev As String = consultas.GetFechaRenovacionProcesoHomologacion(ComboBox5.SelectedValue)
                    resp = consultas.InsertHomologacionSoldador(2, id_soldador, resp_i.Split("_")(3), resp_i.Split("_")(4), 0, TextBox6.Text, "#", 0, id_homol_sold, 0)

                End If
            End If

        Next
        MsgBox("Proceso terminado")
    End Sub


    ''' <summary>
    ''' Highlights the chosen PQR button and rewrites the document buttons in TableLayoutPanel2.
    ''' Choosing btpqrend_6 turns "bt_5" into "bt_6", so the upload, view and download handlers then
    ''' read id_doc 6; both 5 and 6 still take the record id from ComboBox2.
    ''' </summary>
    Private Sub Seleccionar_informe_end_pqr(sender As Button, e As EventArgs) Handles btpqrinf_5.Click, btpqrend_6.Click
        btpqrinf_5.BackColor = SystemColors.Control
        btpqrend_6.BackColor = SystemColors.Control
        sender.BackColor = Color.PaleGreen

        ' The check for "5" comes first, so a name containing both digits takes this branch.
        If (sender.Name.Contains("5")) Then
            For Each ctl As Control In TableLayoutPanel2.Controls
                If (TypeOf ctl Is Button) Then
                    Dim client_control As Button = CType(ctl, Button)
                    client_control.Name = client_control.Name.Replace("6", "5")
                End If
            Next
        ElseIf (sender.Name.Contains("6")) Then
            For Each ctl As Control In TableLayoutPanel2.Controls
                If (TypeOf ctl Is Button) Then
                    Dim client_control As Button = CType(ctl, Button)
                    client_control.Name = client_control.Name.Replace("5", "6")
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Creates a new homologation with mode 1 for each selected welder, using ComboBox4 and
    ''' ComboBox5 and -1 for id_homol_sold. This handler has no convocadosProcHomolog check and no
    ''' confirmation.
    ''' </summary>
    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        Dim DataGrid_table As DataGridView
        For Each ctl As Control In SplitContainer8.Panel1.Controls
            If TypeOf ctl Is DataGridView Then
                DataGrid_table = CType(ctl, DataGridView)
            End If
        Next
        Dim consultas As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        For Each row In DataGrid_table.SelectedRows
            Dim id_soldador As Integer = DataGrid_table.Item(0, row.Index).Value
            Dim resp_i As String = consultas.GetExisteHomologacionSoldadores(id_soldador, ComboBox5.SelectedValue)

            If resp_i.Split("_")(0) = 0 Then

                Dim resp As Integer = consultas.InsertHomologacionSoldador(1, id_soldador, ComboBox4.SelectedValue, ComboBox5.SelectedValue, 0, TextBox6.Text, "#", 0, -1, 0)

            Else
                ' An existing homologation is only reported, using the welder name from column 1,
                ' and is never changed here.
                MsgBox("La homologacion del soldador " & DataGrid_table.Item(1, row.Index).Value & " ya existe")
            End If

        Next

    End Sub
End Class
