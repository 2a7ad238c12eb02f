Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button_Subir_Documento shows this dialog and reads its FileName once the user confirms.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As New OpenFileDialog

    ''' <summary>
    ''' On an isometric list, opens beside it the tramo characteristics (element 9) and the TRAMEAR
    ''' button, which cuts one tramo of each selected isometric (bt_añadir_tramo).
    ''' </summary>
    Private Sub Tramear(sender As Button, e As EventArgs)
        ' Element 9 is the tramo element: its characteristics fill the editor, and its id becomes
        ' the Tag of both action buttons.
        Dim id_elemento As Integer = 9
        Dim Panel As SplitContainer = Nothing
        ' Only the last SplitContainer placed directly on the tab is kept.
        For Each control As Control In TCInicio.SelectedTab.Controls
            If TypeOf control Is SplitContainer Then Panel = control
        Next
        ' Only a panel whose Tag is 1 goes on. Any other list, or a tab with no SplitContainer,
        ' leaves the form as it was.
        If Panel Is Nothing OrElse Not Panel.Tag = 1 Then Exit Sub
        Panel.Panel1Collapsed = False
        Panel.SplitterDistance = 375
        ' The loop removes from the end so the remaining indexes stay valid while the collection
        ' shrinks. This clears any earlier editor.
        For i As Integer = Panel.Panel1.Controls.Count - 1 To 0 Step -1
            Panel.Panel1.Controls.Remove(Panel.Panel1.Controls(i))
        Next

        Dim sc As New SplitContainer
        ' The editor is named after the list panel, so reset_parametros, which matches part of a
        ' SplitContainer name, can reach its label buttons.
        sc.Name = Panel.Name & "editar"
        sc.Dock = DockStyle.Fill
        sc.Orientation = Orientation.Horizontal
        Panel.Panel1.Controls.Add(sc)
        ' This runs after the Add so Height holds the docked size. For a height of 600, 600 * 0.99
        ' / 3 * 2 = 396, so the inputs get the upper two thirds and the buttons the rest.
        sc.SplitterDistance = sc.Height * 0.99 / 3 * 2

        Dim cs As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim dt As DataTable = cs.GetCaracteristicas(id_elemento, "1,2,3,4,5,6")
        Dim tlp As New TableLayoutPanel
        tlp.Name = "tlp_" & sc.Name
        tlp.ColumnCount = 2
        ' There is one row more than there are characteristics. Each row is a fixed 28 px, and
        ' AutoScroll lets the table scroll when the rows outgrow it.
        tlp.RowCount = dt.Rows.Count + 1
        tlp.Dock = DockStyle.Fill
        tlp.AutoScroll = True
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        For i As Integer = 0 To tlp.RowCount - 1
            tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, 28))
        Next
        sc.Panel1.Controls.Add(tlp)

        Dim fila As Integer = 0
        For Each row As DataRow In dt.Rows
            ' The label button carries Tag 0 and its code as caption. A click on it toggles the
            ' PaleGreen/Tag 1 mark through seleccionar_boton, and because its Tag is not a String,
            ' reset_parametros can clear it.
            Dim boton As Button = crear_cuadro_herramienta(5, "bt" & row("cod_caracteristica"), row("cod_caracteristica"), 0, 1)
            AddHandler boton.Click, AddressOf seleccionar_boton
            tlp.Controls.Add(boton, 0, fila)
            ' id_cuadro_herramienta decides the kind of input, and an unknown number falls to the
            ' Button case. The code becomes the tooltip.
            Dim cuadro = crear_cuadro_herramienta(row("id_cuadro_herramienta"), "cb" & row("cod_caracteristica"), row("cod_caracteristica"), "0", 1)
            If TypeOf cuadro Is ComboBox AndAlso Not IsDBNull(row("tabla_caracteristica")) Then
                ' The project id is the part of the panel name before the first space, so "12 Zona
                ' A" gives 12. The isometric filter is off (0).
                cargar_combobox(cuadro, datatable_caracteristicas(row("tabla_caracteristica"), row("campoid"), row("campo_nombre"), row("filtro_asunto"), Panel.Name.Split(" ")(0), 0))
            End If
            tlp.Controls.Add(cuadro, 1, fila)
            fila += 1
        Next

        ' Both action buttons sit in sc.Panel2, which reset_parametros never scans, so their Tag 9
        ' survives an unmark.
        Dim bt_tramear As Button = crear_cuadro_herramienta(5, "btn_tramear", "TRAMEAR", id_elemento, 1)
        bt_tramear.Dock = DockStyle.Top
        AddHandler bt_tramear.Click, AddressOf bt_añadir_tramo
        Dim bt_cerrar As Button = crear_cuadro_herramienta(5, "btn_cerrar_editar", "CERRAR", id_elemento, 1)
        bt_cerrar.Dock = DockStyle.Top
        AddHandler bt_cerrar.Click, AddressOf cerrar_editar
        ' With Dock Top the control added last docks first, so TRAMEAR shows above CERRAR.
        sc.Panel2.Controls.Add(bt_cerrar)
        sc.Panel2.Controls.Add(bt_tramear)
    End Sub

    ''' <summary>
    ''' Marks each selected union of a fabrication order as welded (fabrication state 4), with the
    ''' same lock check as Union Montada.
    ''' </summary>
    Private Sub asignar_Fabricado()
        Dim insert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' An empty grid stands in when the tab has none, so the check below shows the "nothing
        ' selected" message. Otherwise the last grid found is used.
        Dim dgv As New DataGridView
        For Each control As Control In ObtenerControles(Of DataGridView)(TCInicio.SelectedTab)
            dgv = control
        Next
        If dgv.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado ninguna union fabricada. Proceso cancelado")
            Exit Sub
        End If
        ' Rows are handled in order. A row without soldador1 ends the whole call, and rows before
        ' it keep the state already written. The grid refresh below is skipped in that case.
        For Each fila As DataGridViewRow In dgv.SelectedRows
            Dim id_union As Integer = fila.Cells("id_union").Value
            If IsDBNull(fila.Cells("soldador1").Value) Then
                MsgBox("Introduzca al menos un soldador. Proceso cancelado")
                Exit Sub
            End If
            ' An empty string means no lock applies to fabrication state 4 for this union (element
            ' 3). Any other text is the reason, shown as it stands.
            Dim estado_bloqueo As String = ConsultaBloqueo(3, id_union, 4, "gstpr_wm_estados_fabricacion", "id_estado_fabricacion")
            If estado_bloqueo = "" Then
                insert.wm_anadir_estado(3, id_union, -1, 4, -1, -1)
                consultas.estado_padre_union(id_union, 1, 0, 0)
                consultas.estado_padre_union(id_union, 2, 0, 0)
                consultas.estado_padre_union(id_union, 7, 0, 0)
                consultas.estado_padre_union(id_union, 9, 0, 0)
            Else
                MsgBox(estado_bloqueo, , "ACCION CANCELADA POR BLOQUEO")
            End If
        Next
        ' The grid is refreshed once, after all rows, from the tab's Tag, Text and Name.
        actualizar_grid_iso_circ_unio_tramo(TCInicio.SelectedTab.Tag, TCInicio.SelectedTab.Text, TCInicio.SelectedTab.Name)
    End Sub

#Region "DOCUMENTOS"
    ' The documents of a list row are filed in gstpr_gestor_documental under the document type
    ' (gstpr_calidad_documentacion) whose table is the element's tabla_elemento_general, and the
    ' row's id (grid column 0). The files go to the SFTP server, named after their uploads row.

    Private Function documento_seleccionado(ByRef id_tabla As Integer, ByRef id_doc As Integer) As Boolean
        Dim dgv As DataGridView = Nothing
        For Each control As DataGridView In ObtenerControles(Of DataGridView)(TCInicio.SelectedTab)
            ' Grids whose grandparent is SplitContainer4 are skipped. Of the rest, the last one
            ' found wins.
            If control.Parent Is Nothing OrElse Not control.Parent.Parent Is SplitContainer4 Then dgv = control
        Next
        If dgv Is Nothing OrElse dgv.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado ningún registro. Proceso cancelado")
            Return False
        End If
        ' Only the first selected row counts. Its column 0 is the record id under which the
        ' document is filed.
        id_tabla = dgv.SelectedRows(0).Cells(0).Value
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' The tab Tag holds the element id. The join finds the document type whose table is that
        ' element's general table.
        Dim cmd As New MySqlConnector.MySqlCommand("SELECT d.id_tabla_documentacion FROM gstpr_calidad_documentacion AS d JOIN gstpr_wm_elementos_generales AS g ON g.tabla_elemento_general = d.tabla WHERE g.id_elemento_general = @id", c.conexion)
        cmd.Parameters.AddWithValue("@id", CInt(TCInicio.SelectedTab.Tag))
        Dim tipo = cmd.ExecuteScalar()
        c.cerrarConexion()
        ' ExecuteScalar gives Nothing when the join finds no row, meaning this element has no
        ' document type.
        If tipo Is Nothing Then
            MsgBox("Esta lista no admite documentos")
            Return False
        End If
        id_doc = tipo
        Return True
    End Function

    Private Sub Button_Subir_Documento(sender As Button, e As EventArgs)
        Dim id_tabla, id_doc As Integer
        If Not documento_seleccionado(id_tabla, id_doc) Then Exit Sub
        Dim consultasDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim tabla As String = ""
        Dim id_tipo_fichero As Integer
        ' If several rows come back, the last one's values are kept. With no rows, tabla stays ""
        ' and id_tipo_fichero stays 0.
        For Each row As DataRow In consultasDW.DatosDocumentacion(id_doc).Rows
            tabla = row("tabla")
            id_tipo_fichero = row("id_tipo_fichero")
        Next
        ' Cancelling here stops before any database work.
        If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        Dim rutaArchivo As String = OpenFileDialog1.FileName
        Dim nombre As String = System.IO.Path.GetFileNameWithoutExtension(rutaArchivo)
        ' For "plano.PDF" this gives nombre "plano" and exten "PDF". The dot is dropped because
        ' the server file name adds its own.
        Dim exten As String = System.IO.Path.GetExtension(rutaArchivo).TrimStart(".")
        Dim hash_doc As String = HomologacionSoldador.CreateMD5Sum(rutaArchivo)

        Dim conn As New Conexion
        If Not conn.isOpen Then conn.abrirConexion()
        ' The MD5 hash finds the same file already filed. The call returns -1 when it is absent
        ' and otherwise the id of the gestor row holding it.
        Dim id_gestor_previo As Integer = consultasDW.ExisteDocumentoEnGestor(id_tabla, id_doc, hash_doc, 0)
        If id_gestor_previo <> -1 Then
            ' Only Yes continues. No or Cancel closes the connection and leaves everything
            ' unchanged.
            If MsgBox("El documento ya está subido, como adjunto de " & consultasDW.IdentificarRegistroporHash(id_gestor_previo) & ", ¿desea eliminarlo y asignarlo al registro actual?", vbYesNoCancel) <> vbYes Then
                conn.cerrarConexion()
                Exit Sub
            End If
            ' The earlier filing is marked deleted, not removed. This runs before the transaction
            ' opens, so it stays even if the steps below roll back.
            Dim cmd As New MySqlConnector.MySqlCommand("UPDATE gstpr_gestor_documental SET fecha_eliminar = Now(), empleado_eliminar = @empleado WHERE id_gestor_documentacion = @id_gestor", conn.conexion)
            cmd.Parameters.AddWithValue("@empleado", _auth_id)
            cmd.Parameters.AddWithValue("@id_gestor", id_gestor_previo)
            cmd.ExecuteNonQuery()
        End If

        conn.mytrans = conn.conexion.BeginTransaction()
        Try
            ' Every live document of this record is marked historical, so only the row inserted
            ' below remains current.
            Dim cmd As New MySqlConnector.MySqlCommand("UPDATE gstpr_gestor_documental SET fecha_historico = Now() WHERE id_tabla = @id_tabla AND id_elemento_general = @id_doc AND fecha_eliminar IS NULL", conn.conexion, conn.mytrans)
            cmd.Parameters.AddWithValue("@id_tabla", id_tabla)
            cmd.Parameters.AddWithValue("@id_doc", id_doc)
            cmd.ExecuteNonQuery()

            cmd = New MySqlConnector.MySqlCommand("INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload, tam_bytes, hash) VALUES (@nombre, @exten, 3, @empleado, @tipo, Now(), @tam, @hash)", conn.conexion, conn.mytrans)
            cmd.Parameters.AddWithValue("@nombre", nombre)
            cmd.Parameters.AddWithValue("@exten", exten)
            cmd.Parameters.AddWithValue("@empleado", _auth_id)
            cmd.Parameters.AddWithValue("@tipo", id_tipo_fichero)
            ' A decimal comma becomes a point, so "1,25" is sent as "1.25".
            cmd.Parameters.AddWithValue("@tam", HomologacionSoldador.getTamFile(rutaArchivo).Replace(",", "."))
            cmd.Parameters.AddWithValue("@hash", hash_doc)
            cmd.ExecuteNonQuery()
            ' The new uploads id also names the file on the server. For id 57 and exten "pdf" the
            ' file is "57.pdf".
            Dim id_upload As Integer = conn.ultimo_id("uploads")

            ' The transfer runs inside the Try, so a failed connect or upload rolls back the
            ' history mark and the uploads row.
            Dim sftp As New Renci.SshNet.SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            sftp.Connect()
            sftp.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")
            Using Arch As New System.IO.FileStream(rutaArchivo, System.IO.FileMode.Open)
                sftp.UploadFile(Arch, id_upload & "." & exten)
            End Using
            sftp.Disconnect()

            ' id_doc fills both id_documento and id_elemento_general. The history update above
            ' matches on id_elemento_general.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO gstpr_gestor_documental (tabla, id_tabla, id_documento, id_elemento_general, id_upload, hash_doc, empleado_crear, fecha_crear) VALUES (@tabla, @id_tabla, @id_doc, @id_doc, @id_upload, @hash, @empleado, Now())", conn.conexion, conn.mytrans)
            cmd.Parameters.AddWithValue("@tabla", tabla)
            cmd.Parameters.AddWithValue("@id_tabla", id_tabla)
            cmd.Parameters.AddWithValue("@id_doc", id_doc)
            cmd.Parameters.AddWithValue("@id_upload", id_upload)
            cmd.Parameters.AddWithValue("@hash", hash_doc)
            cmd.Parameters.AddWithValue("@empleado", _auth_id)
            cmd.ExecuteNonQuery()
            conn.mytrans.Commit()
            conn.cerrarConexion()
            MsgBox("Documento subido")
        Catch ex As Exception
            conn.mytrans.Rollback()
            conn.cerrarConexion()
            MsgBox(ex.Message, vbExclamation, Me.Text)
        End Try
    End Sub

    ' Copies the row's current document from the server to C:\temporal and returns its path, or
    ' Nothing when the row has none.
    Private Function descargar_documento() As String
        Dim id_tabla, id_doc As Integer
        If Not documento_seleccionado(id_tabla, id_doc) Then Return Nothing
        Dim consultasDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        ' Mode 1 yields the upload id that names the server file, as the name match below shows.
        ' -1 means the record has no document.
        Dim id_upload As Integer = consultasDW.ExisteDocumentoEnGestor(id_tabla, id_doc, "#", 1)
        If id_upload = -1 Then
            MsgBox("No hay documento para este registro")
            Return Nothing
        End If
        ' Mode 0 yields the gestor id, from which IdentificarRegistroporHash builds the label used
        ' in the local file name.
        Dim identificador As String = consultasDW.IdentificarRegistroporHash(consultasDW.ExisteDocumentoEnGestor(id_tabla, id_doc, "#", 0))
        System.IO.Directory.CreateDirectory("C:\temporal")
        Dim ruta As String = Nothing
        Dim sftp As New Renci.SshNet.SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
        sftp.Connect()
        ' Every file whose name before the first dot equals the upload id is copied; "57.pdf"
        ' matches upload 57. With no match the result is Nothing and no message appears.
        For Each entry In sftp.ListDirectory("/var/www/html/portalSolvirel/uploads/darwing/")
            If Not entry.IsDirectory And entry.Name.Split(".")(0) = id_upload.ToString Then
                ' Slashes would read as folders, so asunto "A/1" and label "ISO/3" give
                ' "A_1_ISO_3.pdf". File.Create overwrites an earlier copy.
                ruta = System.IO.Path.Combine("C:\temporal", asunto_.Replace("/", "_") & "_" & identificador.Replace("/", "_") & System.IO.Path.GetExtension(entry.Name))
                Using fichero As System.IO.Stream = System.IO.File.Create(ruta)
                    sftp.DownloadFile(entry.FullName, fichero)
                End Using
            End If
        Next
        sftp.Disconnect()
        Return ruta
    End Function

    Private Sub Button_Ver_Documento(sender As Button, e As EventArgs)
        Dim ruta As String = descargar_documento()
        If IsNothing(ruta) Then Exit Sub
        cerrar_visor()
        ' The viewer goes into SplitContainer2.Panel2, which is uncollapsed to show it.
        Dim visor As New AxAcroPDFLib.AxAcroPDF
        visor.Name = "visor_pdf"
        visor.Dock = DockStyle.Fill
        SplitContainer2.Panel2.Controls.Add(visor)
        SplitContainer2.Panel2Collapsed = False
        ' src is set only after the viewer is added to the form, because an ActiveX control's
        ' properties can't be set before the control is created.
        visor.src = ruta
    End Sub

    Private Sub Button_Descargar_Documento(sender As Button, e As EventArgs)
        Dim ruta As String = descargar_documento()
        ' The message gives the local path the file was copied to.
        If Not IsNothing(ruta) Then MsgBox("Documento descargado: " & ruta)
    End Sub
#End Region

End Class
