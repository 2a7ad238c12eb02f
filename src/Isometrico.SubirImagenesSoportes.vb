' Loads images for engineering supports and links them to the standard support records. Each image
' gets a row in uploads; the new row's id becomes the remote file name sent over SFTP, and that
' same id is written into the imagen column of gstpr_iso_ing_soportes_standar. The bulk routine
' reads many rows from a spreadsheet. Button77 first finds or creates the support and its variant,
' then uploads one chosen image. All database writes in a routine share the transaction on
' cnx.mytrans and are committed only at the end; any exception rolls them back. Button81 shows a
' panel of diameter checkboxes, ticking those already saved.
Imports System.IO
Imports Renci.SshNet

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set by Button77 from the lookups or from the inserts, then used for the final imagen update.
    ''' </summary>
    Dim id_soporte_ingenieria As Integer
    Dim id_variante_soporte_ingenieria As Integer
    Dim revision_standart_ingenieria As Integer

    ''' <summary>
    ''' Doubles each backslash and single quote so the text can sit inside a quoted SQL literal,
    ''' e.g. a'b\c becomes a''b\\c; Nothing gives an empty string.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub subir_masivo_imagenes()
        ' Excel is driven through late-bound COM; the blank workbook from Workbooks.Add is
        ' replaced by the file opened read-only below.
        Dim app = CreateObject("Excel.Application")
        Dim excbk As Object
        excbk = app.Workbooks.Add()

        Form_Produccion.OpenFileDialog1.ShowDialog()
        Dim nombre_archivo As String
        nombre_archivo = Form_Produccion.OpenFileDialog1.FileName
        excbk = app.Workbooks.Open(nombre_archivo, ReadOnly:=True)
        Dim sheet = excbk.ActiveSheet


        ' Goes up from row 1000000 of column A to the last filled cell. With a header and ten data
        ' rows this gives 11, so the range covers rows 2 to 11.
        Dim UltimaFila = sheet.Range("A1000000").End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row

        With sheet.Range(sheet.Cells(2, 1), sheet.Cells(UltimaFila, 8))
            'Le pasamos los datos del Rango a un Array

            Dim DatosHoja As Array = .Value()

            ' Holds one entry per data row. The array from .Value is 1-based, so entry y comes
            ' from row y+1 of the range. Column 2 holds the support id.
            Dim matriz(0 To UltimaFila - 2) As String

            For y As Integer = 0 To UltimaFila - 2
                matriz(y) = DatosHoja(y + 1, 2).ToString()
            Next

            If cnx.isOpen = False Then

                cnx.abrirConexion()

            End If

            ' One transaction covers the whole sheet, so a failure on any row undoes the database
            ' rows of every earlier row.
            cnx.mytrans = cnx.conexion.BeginTransaction

            Try


                For h As Integer = 0 To matriz.Length - 1
                    ' Throws if column 2 is not numeric, which sends control to the rollback.
                    Dim row As Integer = CInt(matriz(h).ToString)

                    Dim timestampp As String
                    timestampp = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")

                    Dim timestamp As Long
                    Dim fullPath As String = "C:\Users\usuario\Documents\NorlaLor\soportes2\"
                    Dim titulo_adjunto As String

                    ' Column 1 is a file path relative to the local supports folder. Column 6 is
                    ' the stored name and column 7 the extension, without a dot.
                    titulo_adjunto = DatosHoja(h + 1, 1)
                    Dim nombre_imagen = DatosHoja(h + 1, 6)
                    Dim extension = DatosHoja(h + 1, 7)
                    Dim sql As String


                    If cnx.isOpen = False Then

                        cnx.abrirConexion()

                    End If
                    sql = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload) " &
                                      "VALUES ('" & EscaparSql(CStr(nombre_imagen)) & "', '" & EscaparSql(CStr(extension)) & "', 3, " & _auth_id & ", 1 , '" & timestampp & "')"
                    cnx.manipuladorDatos(sql)


                    ' Holds the id just generated in uploads, not a time. With id 512 and
                    ' extension png, the remote file is 512.png.
                    timestamp = cnx.ultimo_id("uploads")

                    ' A new SFTP connection on port 222 is opened for every spreadsheet row.
                    Dim Sftp As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
                    Sftp.Connect()

                    Sftp.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")

                    Dim carpetaBase As String = Path.GetFullPath(fullPath)
                    Dim rutaAdjunto As String = Path.GetFullPath(Path.Combine(carpetaBase, CStr(titulo_adjunto)))
                    ' After resolving, the path must stay under the base folder. A value like
                    ' ..\x.png resolves outside it and aborts the batch.
                    If Not rutaAdjunto.StartsWith(carpetaBase, StringComparison.OrdinalIgnoreCase) Then
                        Throw New InvalidOperationException("El fichero '" & CStr(titulo_adjunto) & "' no está dentro de la carpeta de soportes.")
                    End If
                    If CStr(extension).IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
                        Throw New InvalidOperationException("La extensión '" & CStr(extension) & "' no es válida.")
                    End If

                    ' FileMode.Open needs the file to exist already; a missing file throws and
                    ' rolls back.
                    Dim Source As New FileStream(rutaAdjunto, IO.FileMode.Open)
                    Sftp.BufferSize = 4096

                    Sftp.UploadFile(Source, CStr(timestamp) & "." & extension)

                    ' Points the support whose id came from column 2 at the upload id used as the
                    ' file name.
                    sql = "UPDATE gstpr_iso_ing_soportes_standar SET imagen = " & CStr(timestamp) & " WHERE id_soporte_ingenieria = " & CStr(row)
                    cnx.manipuladorDatos(sql)

                Next

                ' Files already sent by SFTP stay on the server even when the rollback in the
                ' catch runs.
                cnx.mytrans.Commit()
                cnx.cerrarConexion()



            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
                cnx.mytrans.Rollback()
                cnx.cerrarConexion()
            End Try


        End With


    End Sub

    Private Sub Button77_Click(sender As Object, e As EventArgs) Handles Button77.Click
        Dim nombre_soporte_ingenieria As String = ComboBox78.Text
        ' Converted before the transaction starts, so a non-numeric index fails before anything is
        ' written.
        Dim indice_soporte_ingenieria As Integer = CInt(ComboBox80.Text)
        Dim id_clase_ingenieria As Integer = CInt(ComboBox81.SelectedValue)
        Dim ejemplo_lectura_ingenieria As Integer = CInt(ComboBox81.SelectedValue)
        Dim sql As String
        Dim nombre_variante_ingenieria As String = ComboBox84.Text
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        cnx.mytrans = cnx.conexion.BeginTransaction

        Try
            Dim consultas_soporte As New Consultas_soportes(CStr(_asunto), CStr(_auth_id), CStr(id_cliente))
            ' The lookups below return -1 when nothing matches, which the branches rely on.
            revision_standart_ingenieria = CInt(consultas_soporte.GetRevisionStandart(CInt(ComboBox82.SelectedValue), Convert.ToInt32(NumericUpDown2.Value)))

            id_soporte_ingenieria = CInt(consultas_soporte.GetExisteSoporteIngenieria(nombre_soporte_ingenieria, id_clase_ingenieria, revision_standart_ingenieria))

            id_variante_soporte_ingenieria = CInt(consultas_soporte.GetExisteVarianteSoporteIngenieria(id_soporte_ingenieria, nombre_variante_ingenieria, revision_standart_ingenieria))

            ' There are three cases. A missing support gets both the support and the variant
            ' inserted. An existing support without the variant gets only the variant. When both
            ' exist, nothing is inserted and only the image is replaced.
            If id_soporte_ingenieria = -1 Then
                If cnx.isOpen = False Then cnx.abrirConexion()
                sql = "INSERT INTO gstpr_iso_ing_soportes_standar (id_clase, indice_soporte, nombre_soporte, ejemplo_lectura, id_revision, 
             usuario_creacion, fecha_creacion) VALUES (" & id_clase_ingenieria & ", '" & indice_soporte_ingenieria & "', '" & EscaparSql(nombre_soporte_ingenieria) &
             "', '" & ejemplo_lectura_ingenieria & "', " & revision_standart_ingenieria & ",
              " & _auth_id & ", Now())"
                cnx.manipuladorDatos(sql)
                id_soporte_ingenieria = cnx.ultimo_id("gstpr_iso_sop_soportes_proyecto")

                sql = "INSERT INTO gstpr_iso_ing_variante_soportes (id_soporte, nombre, id_revision, usuario_creacion, fecha_creacion) VALUES
                (" & id_soporte_ingenieria & ", '" & EscaparSql(nombre_variante_ingenieria) & "', " & revision_standart_ingenieria & ", " & _auth_id & ", Now())"
                cnx.manipuladorDatos(sql)
            ElseIf id_soporte_ingenieria <> -1 And id_variante_soporte_ingenieria = -1 Then
                If cnx.isOpen = False Then cnx.abrirConexion()
                sql = "INSERT INTO gstpr_iso_ing_variante_soportes (id_soporte, nombre, id_revision, usuario_creacion, fecha_creacion) VALUES
                (" & id_soporte_ingenieria & ", '" & EscaparSql(nombre_variante_ingenieria) & "', " & revision_standart_ingenieria & ", " & _auth_id & ", Now())"
                cnx.manipuladorDatos(sql)
            End If

            MsgBox("Añada una imagen de la plantilla correspondiente al soporte que está creando")

            Dim nombre_archivo_subido As String
            OpenFileDialog1.ShowDialog()
            nombre_archivo_subido = OpenFileDialog1.FileName
            ' For C:\img\foto.v2.png this gives the file name foto.v2.png, the stored name foto
            ' (text before the first dot) and the extension png (text after the last dot).
            Dim arrNombreFichero() As String = nombre_archivo_subido.Split("\")
            Dim indexFile As Integer = arrNombreFichero.Count - 1

            Dim arrTipoImagen() As String = nombre_archivo_subido.Split(".")
            Dim indexTipoImagen As Integer = arrTipoImagen.Count - 1

            Dim nombre_archivo As String = arrNombreFichero(indexFile)
            Dim nombre_image As String = nombre_archivo.Split(".")(0)
            Dim extension As String = nombre_archivo_subido.Split(".")(indexTipoImagen)
            Dim timestampp As String
            timestampp = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
            'Aqui creo el registro en la tabla uploads.
            sql = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload) " &
                                  "VALUES ('" & EscaparSql(nombre_image) & "', '" & EscaparSql(extension) & "', 1, " & _auth_id & ", 45 , '" & timestampp & "')"
            cnx.manipuladorDatos(sql)

            ' The upload id becomes the remote file name, as in the bulk routine.
            Dim timestamp As Long = cnx.ultimo_id("uploads")

            Dim Sftp As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_sftp", "<SFTP_PASSWORD>")
            Sftp.Connect()

            Sftp.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")

            Dim Source As New FileStream(nombre_archivo_subido, IO.FileMode.Open)
            Sftp.BufferSize = 4096
            Sftp.UploadFile(Source, CStr(timestamp) & "." & extension)

            ' Uses the support id found by the lookup or set after the insert above.
            sql = "UPDATE gstpr_iso_ing_soportes_standar SET imagen = " & CStr(timestamp) & " WHERE id_soporte_ingenieria = " & CStr(id_soporte_ingenieria)
            cnx.manipuladorDatos(sql)

            cnx.mytrans.Commit()
            cnx.cerrarConexion()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            cnx.mytrans.Rollback()
            cnx.cerrarConexion()
        End Try

    End Sub

    Private Sub Button81_Click(sender As Object, e As EventArgs) Handles Button81.Click
        Dim consultas_soporte As New Consultas_soportes(CStr(_asunto), CStr(_auth_id), CStr(id_cliente))

        ' Loads the diameters already saved for the selected support (ComboBox78) and variant
        ' (ComboBox84).
        todosDiametrosPlanillas = consultas_soporte.GetDiametrosPlanillas(CInt(ComboBox78.SelectedValue), CInt(ComboBox84.SelectedValue))
        Panel36.Visible = True
        ' Mono draws the panel under the element panel: it is brought to the front.
        Panel36.BringToFront()
        Dim x As Integer = 50

        ' Adds one checkbox per row of tabla77, named diametro_ plus its codigo, stacked 25 pixels
        ' apart from y=50; the third sits at y=100.
        For Each row As Object In tabla77.Rows
            Dim CheckBox As New CheckBox
            CheckBox.Name = "diametro_" & row("codigo")
            CheckBox.Text = row("nombre")
            CheckBox.Location = New System.Drawing.Point(45, x)
            CheckBox.TextAlign = ContentAlignment.TopRight
            Panel36.Controls.Add(CheckBox)
            x += 25
        Next

        For Each ctrl As Control In Panel36.Controls
            If TypeOf ctrl Is CheckBox Then
                ' para convertir a CheckBox
                Dim chkBox As CheckBox = DirectCast(ctrl, CheckBox)

                ' buscamos el codigo de soporte para activar los diametros que ya esten guardados con el mismo codigo
                For Each fila As Object In todosDiametrosPlanillas.Rows
                    ' The name match links a saved id_diametro to the checkbox built from the same
                    ' codigo.
                    If chkBox.Name = "diametro_" & fila("id_diametro") Then

                        chkBox.Checked = True

                    End If

                Next

            End If


        Next


    End Sub
End Class
