Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills each tab's combo boxes the first time its page is selected. The flags s1, s2, s4, s5
    ''' and s11 stay at 1 afterwards, so later visits skip the queries. Pages 8, 9 and 12 reload on
    ''' every visit. Every case except 13 stops Timer1, so the timer only runs while page 13 is
    ''' showing.
    ''' </summary>
    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        Select Case e.TabPageIndex
            Case 0
                tab_select = 0
                Timer1.Stop()
            Case 1
                ' s1 = 0 means page 1 has not been filled yet. It is set to 1 at the end of this
                ' block, so the employee, welder, heat and WPS lists are queried only once unless
                ' s1 is reset.
                If s1 = 0 Then
                    cargar_empleados_varias_tablas(ComboBox61, tabla001)
                    cargar_soldadores_varias_tablas(ComboBox62, tabla002)
                    cargar_empleados_varias_tablas(ComboBox27, tabla003)
                    cargar_soldadores_varias_tablas(ComboBox28, tabla004)
                    cargar_coladas(ComboBox31, tabla47_1)
                    cargar_coladas(ComboBox32, tabla47_2)
                    cargar_coladas(ComboBox33, tabla47_3)
                    cargar_wps(ComboBox34, tabla47)
                    ' Clears the text shown in each combo after filling, so the lists start
                    ' without a visible selection while their items stay loaded.
                    ComboBox61.ResetText()
                    ComboBox62.ResetText()
                    ComboBox28.ResetText()
                    ComboBox27.ResetText()
                    ComboBox31.ResetText()
                    ComboBox32.ResetText()
                    ComboBox33.ResetText()
                    ComboBox34.ResetText()
                    marcar_uniones_produccion()
                    s1 = 1
                    Timer1.Stop()
                Else

                End If

                tab_select = 1
                Timer1.Stop()
            Case 2
                If s2 = 0 Then
                    ' The SelectedIndexChanged handlers of ComboBox22 and ComboBox54 are detached
                    ' while their lists are bound. This keeps the handlers from running on the
                    ' selection changes that binding causes. They are reattached once the page is
                    ' filled.
                    RemoveHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged
                    RemoveHandler ComboBox54.SelectedIndexChanged, AddressOf ComboBox54_SelectedIndexChanged
                    cargar_remesas(ComboBox22, tabla)
                    cargar_remesas(ComboBox64, tabla_b)
                    cargar_laboratorios(ComboBox21, tabla1)
                    cargar_laboratorios(ComboBox29, tabla1_b)
                    cargar_informe(ComboBox54, tabla15)
                    cargar_informe(ComboBox65, tabla15_1)
                    cargar_carpeta_ubicacion(ComboBox14)
                    marcar_uniones_remesa()
                    RadioButton1.Checked = True
                    ' Each date is formatted as a yyyy/MM/dd string and converted back to a date,
                    ' which drops the time of day. For example, at 15:30 DateTimePicker9 gets
                    ' today at 00:00 and DateTimePicker7 gets tomorrow at 00:00.
                    DateTimePicker9.Value = DateTime.Now.ToString("yyyy/MM/dd")
                    DateTimePicker7.Value = DateTime.Now.AddDays(1).ToString("yyyy/MM/dd")

                    AddHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged
                    AddHandler ComboBox54.SelectedIndexChanged, AddressOf ComboBox54_SelectedIndexChanged
                    ComboBox21.ResetText()
                    ComboBox22.ResetText()
                    ComboBox64.ResetText()
                    s2 = 1

                Else
                End If

                tab_select = 2
                Timer1.Stop()
            Case 3

                Timer1.Stop()
            Case 4
                If s4 = 0 Then
                    ' Uses the same detach, fill and reattach order as page 2, for the circuit and
                    ' line lists of page 4.
                    RemoveHandler ComboBox35.SelectedIndexChanged, AddressOf ComboBox35_SelectedIndexChanged
                    RemoveHandler ComboBox37.SelectedIndexChanged, AddressOf ComboBox37_SelectedIndexChanged
                    cargar_circuito(ComboBox35, tabla36)
                    cargar_linea(ComboBox37, tabla4_3)
                    cargar_circuito(ComboBox38, tabla29_2)
                    ComboBox35.ResetText()
                    ComboBox37.ResetText()
                    ComboBox38.ResetText()

                    AddHandler ComboBox35.SelectedIndexChanged, AddressOf ComboBox35_SelectedIndexChanged
                    AddHandler ComboBox37.SelectedIndexChanged, AddressOf ComboBox37_SelectedIndexChanged
                    s4 = 1
                Else
                End If

                tab_select = 4
                Timer1.Stop()
            Case 5
                If s5 = 0 Then
                    ' Page 5 has a single line list, guarded by s5 with the same handler detach
                    ' around its loading.
                    RemoveHandler ComboBox39.SelectedIndexChanged, AddressOf ComboBox39_SelectedIndexChanged
                    cargar_linea(ComboBox39, tabla4_2)
                    ComboBox39.ResetText()
                    AddHandler ComboBox39.SelectedIndexChanged, AddressOf ComboBox39_SelectedIndexChanged
                    s5 = 1
                Else
                End If

                tab_select = 5
                Timer1.Stop()
            Case 6

                Timer1.Stop()
            Case 7
                Timer1.Stop()
            Case 8
                ' Page 8 has no load-once flag, so its rating, schedule, joint type, diameter and
                ' material lists are rebuilt on every visit.
                cargar_rating(ComboBox53, tabla6_1)
                cargar_schedule(ComboBox60, tabla7_1)
                cargar_tipo_union(ComboBox66, tabla9_1)
                cargar_diametro(ComboBox67, tabla2_2)
                cargar_material(ComboBox52, tabla28_2)
                ' Unidad medida: the units of the material lists (Materiales_Produccion), saved as their text.
                ComboBox48.Items.Clear()
                ' Builds the units list from the tipo column of each row returned by
                ' GetUnidadesMedida. Items.Clear runs first so repeated visits do not append the
                ' same units again.
                ComboBox48.Items.AddRange(New Materiales_Produccion(_asunto, _auth_id, id_cliente).GetUnidadesMedida.AsEnumerable().Select(Function(r) r("tipo")).ToArray())
                ' Each material list is bound with its own SelectedIndexChanged handler detached,
                ' so filling one list does not trigger the handler that reacts to a user's pick.
                RemoveHandler ComboBox44.SelectedIndexChanged, AddressOf ComboBox44_SelectedIndexChanged
                cargar_listas_material(ComboBox44, tabla51)
                AddHandler ComboBox44.SelectedIndexChanged, AddressOf ComboBox44_SelectedIndexChanged
                RemoveHandler ComboBox45.SelectedIndexChanged, AddressOf ComboBox45_SelectedIndexChanged
                cargar_materiales_lista(ComboBox45, tabla53)
                AddHandler ComboBox45.SelectedIndexChanged, AddressOf ComboBox45_SelectedIndexChanged
                RemoveHandler ComboBox46.SelectedIndexChanged, AddressOf ComboBox46_SelectedIndexChanged
                cargar_materiales_lista_sin_descripcion(ComboBox46, tabla52)
                AddHandler ComboBox46.SelectedIndexChanged, AddressOf ComboBox46_SelectedIndexChanged
                ' The element's colada is a heat of gstpr_calidad_coladas (ComboBox45's handler picks it by id).
                cargar_coladas(ComboBox50, New DataTable)
                ComboBox52.ResetText()
                ComboBox53.ResetText()
                ComboBox60.ResetText()
                ComboBox66.ResetText()
                ComboBox67.ResetText()
                ComboBox51.ResetText()
                ComboBox52.ResetText()
                ComboBox53.ResetText()
                RadioButton11.Checked = True
                RadioButton47.Checked = True
                rellenar_tabla_lista_materiales()
                dibujar_materiales()

                tab_select = 8
                Timer1.Stop()

            Case 9
                ' Page 9 reloads both employee lists and redraws the organisation charts and
                ' assignment views on every visit. Only ComboBox69's handler is detached while
                ' loading.
                RemoveHandler ComboBox69.SelectedIndexChanged, AddressOf ComboBox69_SelectedIndexChanged
                cargar_empleados_varias_tablas(ComboBox69, tabla005)
                cargar_empleados_varias_tablas(ComboBox70, tabla006)
                rellenar_configuracion()
                dibujar_organigrama_produccion()
                dibujar_organigrama_calidad()
                dibujar_isometrico_asignar()
                dibujar_circuito_asignar()

                AddHandler ComboBox69.SelectedIndexChanged, AddressOf ComboBox69_SelectedIndexChanged
                Timer1.Stop()

            Case 10
                Timer1.Stop()
            Case 11
                ' Page 11 is filled once, guarded by s11. Both background workers start only on
                ' that first visit, so RunWorkerAsync is not called again on a worker that may
                ' still be busy from an earlier visit.
                If s11 = 0 Then
                    RemoveHandler ComboBox83.SelectedIndexChanged, AddressOf ComboBox83_SelectedIndexChanged

                    cargar_diametro(ComboBox83, tabla77)
                    AddHandler ComboBox83.SelectedIndexChanged, AddressOf ComboBox83_SelectedIndexChanged
                    ' The order's informe_visual and informe_liquidos are reports of the project.
                    cargar_informe(ComboBox93, New DataTable)
                    cargar_informe(ComboBox95, New DataTable)
                    BackgroundWorker_soportes.RunWorkerAsync()
                    BackgroundWorker_soportes2.RunWorkerAsync()
                    s11 = 1
                End If

                Timer1.Stop()
            Case 12
                ' Each visit to page 12 creates a new Panel_Nuevo_Isometrico with the current
                ' subject, user and client and calls rellenar_isometricos on it. The instance is
                ' not kept after this case.
                Dim iso As New Panel_Nuevo_Isometrico(_asunto, _auth_id, id_cliente)
                iso.rellenar_isometricos()
                Timer1.Stop()
            Case 13
                ' Page 13 is the only page that starts Timer1, ticking every 4000 ms (4 seconds)
                ' until another page is selected.
                Timer1.Interval = 4000
                Timer1.Start()
        End Select

    End Sub

    ''' <summary>
    ''' The checkbox Name carries the joint id after an underscore, and the whole name is passed to
    ''' BackgroundWorker1. A click that arrives while the worker is busy is dropped, not queued.
    ''' </summary>
    Private Sub datos_union(sender As CheckBox, e As EventArgs)
        If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync(sender.Name)
    End Sub
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' For example, a sender named "chk_125" splits into "chk" and "125", so id_union is 125. A
        ' name without an underscore makes valores(1) throw inside DoWork, and the worker reports
        ' that through RunWorkerCompleted.
        Dim valores() = Split(e.Argument, "_")
        Dim id_union As Integer = valores(1)

        If cnx.isOpen = False Then : cnx.abrirConexion() : End If

        ' Returns, per test type, the batch and report recorded for this joint. GROUP BY
        ' t.id_ensayo gives one row per test type. Because the WHERE filters on dr.id_union, only
        ' test types with a batch row for this joint appear.
        Dim sql As String = "SELECT 
t.orden AS ensayo,
 r.remesa AS remesa,
 i.informe AS informe,
u.observaciones
FROM gstpr_calidad_tipos_ensayos AS t
LEFT JOIN gstpr_calidad_datos_remesa AS dr ON dr.id_tipo_ensayo=t.id_ensayo
LEFT JOIN gstpr_calidad_resultados_ensayos AS re ON re.id_ensayo=dr.id_tipo_ensayo AND re.id_union=dr.id_union
LEFT JOIN gstpr_iso_informe AS i ON i.id_informe=re.id_informe
LEFT JOIN gstpr_calidad_remesas AS r ON r.id_remesa=dr.remesa
LEFT JOIN gstpr_iso_union AS u ON u.id_union=dr.id_union
WHERE dr.id_union = " & id_union & " GROUP BY t.id_ensayo"

        lect = cnx.consulta(sql)

        ' ht is emptied first so values from a previously clicked joint do not remain. Its key is
        ' the test's orden, and its value is the batch and report joined by a line feed. For
        ' example, orden 3 with batch R12 and report I7 gives ht(3) = "R12" & vbLf & "I7". A
        ' repeated orden would make Add throw.
        ht.Clear()

        While (lect.Read())
            ht.Add(lect("ensayo"), lect("remesa") & vbLf & lect("informe"))
        End While

        lect.Close()

        cnx.cerrarConexion()
    End Sub


    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' RichTextBox1 to RichTextBox11 each show the entry whose key matches their number, or
        ' empty text when that test has no row for the joint.
        RichTextBox1.Text() = IIf(ht.ContainsKey(1), ht(1), "")
        RichTextBox2.Text() = IIf(ht.ContainsKey(2), ht(2), "")
        RichTextBox3.Text() = IIf(ht.ContainsKey(3), ht(3), "")
        RichTextBox4.Text() = IIf(ht.ContainsKey(4), ht(4), "")
        RichTextBox5.Text() = IIf(ht.ContainsKey(5), ht(5), "")
        RichTextBox6.Text() = IIf(ht.ContainsKey(6), ht(6), "")
        RichTextBox7.Text() = IIf(ht.ContainsKey(7), ht(7), "")
        RichTextBox8.Text() = IIf(ht.ContainsKey(8), ht(8), "")
        RichTextBox9.Text() = IIf(ht.ContainsKey(9), ht(9), "")
        RichTextBox10.Text() = IIf(ht.ContainsKey(10), ht(10), "")
        RichTextBox11.Text() = IIf(ht.ContainsKey(11), ht(11), "")

    End Sub
    ''' <summary>
    ''' Uses the same name-to-id pattern as datos_union, but for production data, handled by
    ''' BackgroundWorker2 with the same busy check.
    ''' </summary>
    Private Sub datos_union_produccion(sender As CheckBox, e As EventArgs)
        If Not BackgroundWorker2.IsBusy Then BackgroundWorker2.RunWorkerAsync(sender.Name)

    End Sub
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim valores() = Split(e.Argument, "_")
        Dim id_union As Integer = valores(1)

        If cnx.isOpen = False Then : cnx.abrirConexion() : End If
        ' Joins the joint to its production row, resolving the two fitters and two welders to
        ' employee names (welders prefixed by their welder code) and the WPS to its procedure.
        ' Every join is LEFT, so missing production data comes back as DBNull.
        Dim sql As String = "SELECT 
    u.id_union,
    u.colada1,
    u.colada2,
    e.nombre_completo AS armado1,
    e1.nombre_completo AS armado2,
    p.fecha_armado,
    CONCAT(e2.cod_soldador,  ' - ', e2.nombre_completo) AS soldado1,
    CONCAT(e3.cod_soldador,  ' - ', e3.nombre_completo) AS soldado2,
    p.fecha_soldado,
    p.material_aporte,
    w.procedimiento
    FROM gstpr_iso_union AS u
    LEFT JOIN gstpr_iso_produccion AS p ON p.id_union=u.id_union
    LEFT JOIN empleados AS e ON e.cod_empleado=p.armado1
    LEFT JOIN empleados AS e1 ON e1.cod_empleado=p.armado2
    LEFT JOIN empleados AS e2 ON e2.cod_empleado=p.soldado1
    LEFT JOIN empleados AS e3 ON e3.cod_empleado=p.soldado2
    LEFT JOIN gstpr_calidad_wps AS w ON w.id_wps=p.id_wps
    WHERE u.id_union = " & id_union
        lect = cnx.consulta(sql)
        ' ht2 uses fixed keys, so it is filled by a single row. A second row for the same joint
        ' would make Add throw on the duplicate key.
        ht2.Clear()
        While (lect.Read())
            ' The two fitter names, and below them the two welder names, are joined with a line
            ' feed so each pair shows on two lines in one box.
            ht2.Add("armado", lect("armado1") & vbLf & lect("armado2"))
            ht2.Add("f_armado", lect("fecha_armado"))
            ht2.Add("soldado", lect("soldado1") & vbLf & lect("soldado2"))
            ht2.Add("f_soldado", lect("fecha_soldado"))
            ht2.Add("colada1", lect("colada1"))
            ht2.Add("colada2", lect("colada2"))
            ht2.Add("mat_aporte", lect("material_aporte"))
            ht2.Add("wps", lect("procedimiento"))

        End While

        lect.Close()

        cnx.cerrarConexion()
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        RichTextBox24.Text = ""
        RichTextBox23.Text = ""
        RichTextBox14.Text = ""
        RichTextBox13.Text = ""
        RichTextBox18.Text = ""
        RichTextBox17.Text = ""
        RichTextBox16.Text = ""
        RichTextBox15.Text = ""

        ' Each box shows empty text when the value from the LEFT JOINs is DBNull, and otherwise
        ' shows the stored value.
        RichTextBox24.Text() = IIf(IsDBNull(ht2("armado")), "", ht2("armado"))
        RichTextBox23.Text() = IIf(IsDBNull(ht2("f_armado")), "", ht2("f_armado"))
        RichTextBox14.Text() = IIf(IsDBNull(ht2("soldado")), "", ht2("soldado"))
        RichTextBox13.Text() = IIf(IsDBNull(ht2("f_soldado")), "", ht2("f_soldado"))
        RichTextBox18.Text() = IIf(IsDBNull(ht2("colada1")), "", ht2("colada1"))
        RichTextBox17.Text() = IIf(IsDBNull(ht2("colada2")), "", ht2("colada2"))
        RichTextBox16.Text() = IIf(IsDBNull(ht2("mat_aporte")), "", ht2("mat_aporte"))
        RichTextBox15.Text() = IIf(IsDBNull(ht2("wps")), "", ht2("wps"))

    End Sub

    ''' <summary>
    ''' When the form closes, the session's access row gets its exit time from the database server's
    ''' Now(). ExitThread then ends the message loop on the UI thread.
    ''' </summary>
    Private Sub Isometrico_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If cnx.isOpen = False Then : cnx.abrirConexion() : End If

        Dim sql As String = "UPDATE gstpr_acceso SET fecha_salida= Now() WHERE id_acceso = " & id_acceso
        cnx.manipuladorDatos(sql)

        cnx.cerrarConexion()
        System.Windows.Forms.Application.ExitThread()
    End Sub

    Private Sub ButtonAñadir_Click(sender As Object, e As EventArgs) Handles Button15.Click

        ' Every file picked in the dialog is appended to ListBox1 as a full path. The same path
        ' can be added more than once.
        OpenFileDialog1.ShowDialog()
        Dim fName() As String = OpenFileDialog1.FileNames
        For Each imageName In fName
            ListBox1.Items.Add(imageName)
        Next

    End Sub

    Private Sub ButtonQuitar_Click(sender As Object, e As EventArgs) Handles Button29.Click

        ' Each pass that finds a selection removes the first selected item. The loop runs Count +
        ' 1 passes and at most Count items can be selected, so every selected item is removed. For
        ' example, with 4 items and 2 selected, the first two passes remove them and the later
        ' passes find SelectedIndex = -1. The inner For Each only ensures the removal runs once
        ' per pass.
        Dim q As Integer = ListBox1.Items.Count
        Dim index As Integer
        For index = 0 To q
            If ListBox1.SelectedIndex <> -1 Then
                For Each i In ListBox1.SelectedItems
                    ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
                    Exit For
                Next

                index = index
            Else
                index = index + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Uploads every path in ListBox1 and links it to the report chosen in ComboBox54, all inside
    ''' one database transaction. For each file, an uploads row is inserted, its new id names the
    ''' remote file, the file is sent over SFTP, and the report is pointed at that upload. Every
    ''' file updates the same report, so the report ends up linked to the last file.
    ''' </summary>
    Private Sub ButtonSubir_Click(sender As Object, e As EventArgs) Handles Button32.Click
        'Todos los archivos'***************************************************************************************************************************************************************************
        If ComboBox54.Text = "" Then
            MsgBox("Indica un informe para asignar el pdf")
        Else
            Try
                If cnx.isOpen = False Then : cnx.abrirConexion() : End If
                cnx.mytrans = cnx.conexion.BeginTransaction()

                Dim id_informe As Integer = ComboBox54.SelectedValue

                For Each item In ListBox1.Items
                    Dim enlace As String = item.ToString
                    ' For example, C:\docs\plano.v2.pdf splits on "\" into 3 parts, so
                    ' nombre_fichero is plano.v2.pdf. n takes the text before its first dot
                    ' (plano), and ext takes the text after the last dot of the whole path (pdf).
                    Dim s As Integer = enlace.Split("\").Count - 1
                    Dim p As Integer = enlace.Split(".").Count - 1
                    Dim nombre_fichero As String = enlace.Split("\")(s)
                    Dim n As String = nombre_fichero.Split(".")(0)
                    Dim ext As String = enlace.Split(".")(p)
                    Dim estado As Integer = 1
                    Dim id_user As Long = _auth_id
                    Dim nowDate As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")

                    ' Single quotes in the name and extension are doubled so they stay inside the
                    ' SQL string literals.
                    Dim sql As String = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload) VALUES ('" & n.Replace("'", "''") & "', '" & ext.Replace("'", "''") & "', " & estado & ", " & id_user & ", 45 , '" & nowDate & "')"
                    cnx.manipuladorDatos(sql)

                    ' ultimo_id is read right after the insert on the same connection to get the
                    ' new row's id. That id becomes the remote file name, so id 812 with extension
                    ' pdf is stored as 812.pdf whatever the local name was.
                    Dim id_upload As Long = cnx.ultimo_id("uploads")

                    ' A new SFTP connection is opened and closed for each file in the list.
                    Dim client As New SftpClient(My.Settings.ServidorSFTP, 222, "usuario_subidas", "<SFTP_PASSWORD>")
                    client.Connect()
                    client.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")

                    ' FileMode.Open needs the file to exist. A missing path throws, and the Catch
                    ' rolls back the rows of this batch. Files already sent over SFTP remain on
                    ' the server, because the rollback only undoes database changes.
                    Dim file As New IO.FileStream(enlace, System.IO.FileMode.Open)
                    client.BufferSize = 4096
                    client.UploadFile(file, id_upload & "." & ext)
                    file.Close()
                    client.Disconnect()

                    Dim sql3 As String = "UPDATE gstpr_iso_informe SET id_upload = " & id_upload & " WHERE id_informe = " & id_informe
                    cnx.manipuladorDatos(sql3)

                    ' This message is shown once per file, inside the loop and before the commit.
                    MsgBox("Los archivos seleccionados han sido subidos")
                Next item

                ' The commit runs only after every file has gone through. Any exception instead
                ' rolls back the whole batch without a message to the user.
                cnx.mytrans.Commit()
                cnx.cerrarConexion()
            Catch ex As Exception
                cnx.mytrans.Rollback()
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Uses the same insert, upload and link steps as ButtonSubir_Click, for a single file picked
    ''' in the dialog and with a different SFTP user.
    ''' </summary>
    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        'un solo archivo
        If ComboBox54.Text = "" Then
            MsgBox("Indica un informe para asignar el pdf")
        Else
            Try
                OpenFileDialog1.ShowDialog()

                Dim fName As String = OpenFileDialog1.FileName

                If cnx.isOpen = False Then : cnx.abrirConexion() : End If
                cnx.mytrans = cnx.conexion.BeginTransaction()

                Dim id_informe As Integer = ComboBox54.SelectedValue
                Dim enlace As String = fName.ToString
                Dim s As Integer = enlace.Split("\").Count - 1
                Dim p As Integer = enlace.Split(".").Count - 1
                Dim nombre_fichero As String = enlace.Split("\")(s)
                Dim n As String = nombre_fichero.Split(".")(0)
                Dim ext As String = enlace.Split(".")(p)
                Dim estado As Integer = 1
                Dim id_user As Long = _auth_id
                Dim nowDate As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")

                Dim sql As String = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload) VALUES ('" & n.Replace("'", "''") & "', '" & ext.Replace("'", "''") & "', " & estado & ", " & id_user & ", 45 , '" & nowDate & "')"
                cnx.manipuladorDatos(sql)

                Dim id_upload As Long = cnx.ultimo_id("uploads")

                Dim client As New SftpClient(My.Settings.ServidorSFTP, 222, "darwing", "<SFTP_PASSWORD>")

                client.Connect()
                client.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")

                ' An exception from here on still reaches the Catch before the commit, so the
                ' uploads row inserted above is rolled back with the rest.
                Dim file As New IO.FileStream(enlace, System.IO.FileMode.Open)
                client.BufferSize = 4096
                client.UploadFile(file, id_upload & "." & ext)
                file.Close()
                client.Disconnect()

                Dim sql3 As String = "UPDATE gstpr_iso_informe SET id_upload = " & id_upload & " WHERE id_informe = " & id_informe
                cnx.manipuladorDatos(sql3)

                MsgBox("Los archivos seleccionados han sido subidos")

                cnx.mytrans.Commit()
                cnx.cerrarConexion()

            Catch ex As Exception
                cnx.mytrans.Rollback()

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Button7's click handler has no body, so clicking it does nothing.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

    End Sub
End Class
