' Manages the spool and joint data of the isometric form, and the search lists for reports,
' folders and test batches. It soft-deletes joints, shows joint counts per spool and creates
' spools and test batches ("remesas") in MySQL. Every database step goes through the shared cnx
' helper, which is opened only when closed and closed again after each statement. ComboBox1 (the
' selected isometric) and ComboBox23 (the selected subject) supply the keys for most queries. The
' three buscar_* routines share one search scheme: each space-separated word typed into a combo
' becomes its own LIKE filter, and the combo is rebound to the rows found.
Imports MySqlConnector
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Partial Public Class Isometrico
    Inherits Form

    ''' <summary>
    ''' Soft-deletes the joints selected in DataGridView1. It does not DELETE them: it stamps the
    ''' current user, the latest revision and the DateTimePicker26 date onto each row. The spool
    ''' queries below skip these rows through their "fecha_eliminar IS NULL" joins.
    ''' </summary>
    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click
        Try
            Dim result As Integer = MsgBox("Va a eliminar las uniones seleccionadas, desea continuar", vbOKCancel, "Eliminar unión")
            If result = vbOK Then
                If Not cnx.isOpen() Then cnx.abrirConexion()
                ' Stays -1 when the isometric has no revision rows, and the UPDATE then writes
                ' Null into id_revision_eliminacion.
                Dim revision As Integer = -1
                Dim lect As MySqlDataReader
                ' ORDER BY revision DESC LIMIT 1 returns at most one row, so the loop below
                ' assigns at most once. It keeps id_revision, not the revision number.
                Dim jjj As String = "SELECT revision AS revis, id_revision FROM gstpr_iso_revision WHERE 
id_isometrico= " & ComboBox1.SelectedValue & " ORDER BY revision DESC LIMIT 1"
                lect = cnx.consulta(jjj)
                Dim n As Integer = 0
                While lect.Read()
                    revision = lect.Item("id_revision")
                End While
                lect.Close()
                ' The connection is closed before the loop, and each selected row reopens it for
                ' its own UPDATE.
                cnx.cerrarConexion()
                For Each row In DataGridView1.SelectedRows
                    ' Column 17 holds id_union. An empty cell means the row exists only in the
                    ' grid and has no database row to mark yet.
                    If IsNothing(DataGridView1.Rows(row.index).Cells(17).Value) OrElse IsDBNull(DataGridView1.Rows(row.index).Cells(17).Value) Then
                        MsgBox("La union aun no ha sido creada, tiene que utilizar el botón de borrar")
                    Else
                        Dim id_union As Long = DataGridView1.Rows(row.index).Cells(17).Value
                        Dim fecha_ele As Date = DateTimePicker26.Value
                        If Not cnx.isOpen() Then cnx.abrirConexion()
                        ' The date goes out through ToShortDateString and is parsed back with
                        ' '%d/%m/%Y', so the current culture must print short dates as
                        ' day/month/year for the stored date to match the picker.
                        Dim hjh As String = "UPDATE gstpr_iso_union SET id_empleado_eliminar = " & _auth_id & ", 
id_revision_eliminacion = " & IIf(revision = -1, "Null", revision) & " , 
fecha_eliminar = STR_TO_DATE('" & fecha_ele.ToShortDateString & "', '%d/%m/%Y') WHERE id_union = " & id_union
                        cnx.manipuladorDatos(hjh)
                        cnx.cerrarConexion()
                    End If
                Next
            End If
        Catch ex As Exception  'si se produce un error
            ' Closes the shared connection so the next handler starts from a known state.
            ' Err.Number and Err.Description are filled from the caught exception.
            cnx.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description) 'se muestra el mensaje de error
        End Try
    End Sub
    ''' <summary>
    ''' Each click flips ComboBox19 between orange and white and sets cod_01 to 1 or 0. The colour
    ''' itself is the state being tested, so setting this BackColor anywhere else changes what the
    ''' next click does. The seven handlers below repeat this pattern for cod_02 to cod_08.
    ''' </summary>
    Private Sub Label23_Click(sender As Object, e As EventArgs) Handles Label23.Click
        If ComboBox19.BackColor = Color.Orange Then
            ComboBox19.BackColor = Color.White
            cod_01 = 0
        Else
            ComboBox19.BackColor = Color.Orange
            cod_01 = 1
        End If
    End Sub

    Private Sub Label22_Click(sender As Object, e As EventArgs) Handles Label22.Click
        If ComboBox18.BackColor = Color.Orange Then
            ComboBox18.BackColor = Color.White
            cod_02 = 0
        Else
            ComboBox18.BackColor = Color.Orange
            cod_02 = 1
        End If
    End Sub

    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles Label21.Click
        If ComboBox17.BackColor = Color.Orange Then
            ComboBox17.BackColor = Color.White
            cod_03 = 0
        Else
            ComboBox17.BackColor = Color.Orange
            cod_03 = 1
        End If
    End Sub

    Private Sub Label20_Click(sender As Object, e As EventArgs) Handles Label20.Click
        If ComboBox16.BackColor = Color.Orange Then
            ComboBox16.BackColor = Color.White
            cod_04 = 0
        Else
            ComboBox16.BackColor = Color.Orange
            cod_04 = 1
        End If
    End Sub

    Private Sub Label19_Click(sender As Object, e As EventArgs) Handles Label19.Click
        If ComboBox15.BackColor = Color.Orange Then
            ComboBox15.BackColor = Color.White
            cod_05 = 0
        Else
            ComboBox15.BackColor = Color.Orange
            cod_05 = 1
        End If
    End Sub
    ''' <summary>
    ''' Same toggle, pairing Label107 with ComboBox59 and cod_06.
    ''' </summary>
    Private Sub Label107_Click(sender As Object, e As EventArgs) Handles Label107.Click
        If ComboBox59.BackColor = Color.Orange Then
            ComboBox59.BackColor = Color.White
            cod_06 = 0
        Else
            ComboBox59.BackColor = Color.Orange
            cod_06 = 1
        End If
    End Sub

    ''' <summary>
    ''' Same toggle, pairing Label122 with ComboBox20 and cod_07.
    ''' </summary>
    Private Sub Label122_Click(sender As Object, e As EventArgs) Handles Label122.Click
        If ComboBox20.BackColor = Color.Orange Then
            ComboBox20.BackColor = Color.White
            cod_07 = 0
        Else
            ComboBox20.BackColor = Color.Orange
            cod_07 = 1
        End If
    End Sub

    ''' <summary>
    ''' Same toggle, pairing Label97 with ComboBox63 and cod_08.
    ''' </summary>
    Private Sub Label97_Click(sender As Object, e As EventArgs) Handles Label97.Click
        If ComboBox63.BackColor = Color.Orange Then
            ComboBox63.BackColor = Color.White
            cod_08 = 0
        Else
            ComboBox63.BackColor = Color.Orange
            cod_08 = 1
        End If
    End Sub

    ''' <summary>
    ''' Loads the summary of the selected spool into the text boxes and employee combos, then
    ''' refreshes the per-spool grid. The LEFT JOINs keep a spool that has no joints, and it then
    ''' shows zero counts. COUNT(DISTINCT ...) counts each joint once even when it has several
    ''' production rows.
    ''' </summary>
    Private Sub ComboBox47_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox47.SelectedIndexChanged
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Dim h As String = "SELECT 
s.id_spool,
s.spool,
s.fecha_trameado,
e1.nombre_completo AS empleado_tramear_nombre,
e2.nombre_completo AS responsable_ejecucion_nombre,
COUNT(DISTINCT u.id_union) AS total_uniones,
COUNT(DISTINCT IF(p.fecha_armado is not null, p.id_union, NULL)) AS total_fabricadas,
COUNT(DISTINCT IF(p.fecha_soldado is not null, p.id_union, NULL)) AS total_soldadas,
s.empleado_tramear,
s.responsable_ejecucion,
MIN(p.fecha_armado) AS arm_prim_union,
MIN(p.fecha_soldado) AS sol_prim_union,
MAX(p.fecha_armado) AS arm_ult_union,
MAX(p.fecha_soldado) AS sol_ult_union
FROM gstpr_iso_spool as s
LEFT JOIN gstpr_iso_union as u on u.spool=s.id_spool AND u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union AND p.fecha_eliminar IS NULL
LEFT JOIN empleados as e1 on e1.cod_empleado=s.empleado_tramear
LEFT JOIN empleados as e2 on e2.cod_empleado=s.responsable_ejecucion
WHERE s.id_spool= " & ComboBox47.SelectedValue
        lect = cnx.consulta(h)
        Dim rr As Date
        Dim empleado_tramear As Integer
        Dim responsable_ejecucion As Integer
        Dim total_uniones As Integer
        Dim total_fabricadas As Integer
        Dim total_soldadas As Integer
        Dim Arm_prim_Uni As String
        Dim Sol_prim_Uni As String
        Dim Arm_ult_Uni As String
        Dim Sol_ult_Uni As String
        ' If no row comes back, the counts stay 0 and the date strings stay Nothing, so the boxes
        ' show zeros and blanks.
        While lect.Read()
            rr = IIf(IsDBNull(lect("fecha_trameado")), Now(), lect("fecha_trameado"))
            ' -1 marks a missing employee. Assigned to ComboBox42/43 below, it matches no item in
            ' their lists.
            empleado_tramear = IIf(IsDBNull(lect("empleado_tramear")), -1, lect("empleado_tramear"))
            responsable_ejecucion = IIf(IsDBNull(lect("responsable_ejecucion")), -1, lect("responsable_ejecucion"))
            total_uniones = IIf(IsDBNull(lect("total_uniones")), 0, lect("total_uniones"))
            total_fabricadas = IIf(IsDBNull(lect("total_fabricadas")), 0, lect("total_fabricadas"))
            total_soldadas = IIf(IsDBNull(lect("total_soldadas")), 0, lect("total_soldadas"))
            ' MIN/MAX of the production dates arrive as values and are converted to strings. A
            ' spool with no armed joint gets an empty string here.
            Arm_prim_Uni = IIf(IsDBNull(lect("arm_prim_union")), "", lect("arm_prim_union"))
            Sol_prim_Uni = IIf(IsDBNull(lect("sol_prim_union")), "", lect("sol_prim_union"))
            Arm_ult_Uni = IIf(IsDBNull(lect("arm_ult_union")), "", lect("arm_ult_union"))
            Sol_ult_Uni = IIf(IsDBNull(lect("sol_ult_union")), "", lect("sol_ult_union"))
        End While
        lect.Close()
        cnx.cerrarConexion()
        ' The pending boxes are total minus done. For example, 12 joints with 9 armed shows 3 in
        ' TextBox12, and 5 welded shows 7 in TextBox10.
        TextBox21.Text = Integer.Parse(total_uniones)
        TextBox14.Text = Integer.Parse(total_fabricadas)
        TextBox12.Text = Integer.Parse(total_uniones - total_fabricadas)
        TextBox15.Text = Integer.Parse(total_uniones)
        TextBox13.Text = Integer.Parse(total_soldadas)
        TextBox10.Text = Integer.Parse(total_uniones - total_soldadas)
        ComboBox42.SelectedValue = empleado_tramear
        ComboBox43.SelectedValue = responsable_ejecucion
        TextBox26.Text = Arm_prim_Uni
        TextBox40.Text = Arm_ult_Uni
        TextBox27.Text = Sol_prim_Uni
        TextBox41.Text = Sol_ult_Uni
        ' Refreshes DataGridView20 for the whole isometric so the grid matches the spool just
        ' shown.
        contar_uniones_por_spool()
    End Sub

    ''' <summary>
    ''' Creates a spool named by the text typed in ComboBox47, for the isometric in ComboBox1, with
    ''' the chosen trace date and employees. It then reloads both spool combos and selects the new
    ''' row.
    ''' </summary>
    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click
        Dim nombre As String = ComboBox47.Text
        Dim fecha_spool As Date = DateTimePicker8.Value
        Dim empleado_tramear As Integer = ComboBox42.SelectedValue
        Dim responsable_ejecucion As Integer = ComboBox43.SelectedValue
        Dim id_ortho As Integer = ComboBox1.SelectedValue
        Dim id_spool As Integer
        Try
            If Not cnx.isOpen() Then cnx.abrirConexion()
            ' Only the free-text name is escaped, because the remaining values are numbers or
            ' formatted dates. fecha_crear stores today's date without the time.
            Dim ji As String = "INSERT INTO gstpr_iso_spool (spool, id_isometrico, fecha_trameado, empleado_tramear, responsable_ejecucion, id_usuario_crear, fecha_crear) 
VALUES ('" & MySqlHelper.EscapeString(nombre) & "', " & id_ortho & ", STR_TO_DATE('" & fecha_spool.ToShortDateString & "', '%d/%m/%Y'), " & empleado_tramear & ", " & responsable_ejecucion & ", " & _auth_id & ", STR_TO_DATE('" & Now.ToShortDateString & "', '%d/%m/%Y'))"
            cnx.manipuladorDatos(ji)
            ' ultimo_id supplies the key of the row just inserted. If the insert throws, id_spool
            ' stays 0.
            id_spool = cnx.ultimo_id("gstpr_iso_spool")
            cnx.cerrarConexion()
        Catch ex As Exception  'si se produce un error
            cnx.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description) 'se muestra el mensaje de error
        End Try
        ' These steps run after the Try even when the insert failed, so the lists are reloaded in
        ' either case.
        contar_uniones_por_spool()
        cargar_spool(ComboBox47, tabla56)
        ' Setting SelectedValue changes the index, which raises ComboBox47_SelectedIndexChanged
        ' and loads the new spool's summary.
        ComboBox47.SelectedValue = id_spool
        cargar_spool(ComboBox49, tabla56_1)
    End Sub
    ''' <summary>
    ''' Fills DataGridView20 with one row per spool of the current isometric, using the same counts
    ''' as the single-spool query but grouped by id_spool. The column names used below must match
    ''' the SQL aliases, because Columns("...") returns Nothing for an unknown name.
    ''' </summary>
    Private Sub contar_uniones_por_spool()
        If Not cnx.isOpen() Then cnx.abrirConexion()
        Dim hu As String = "SELECT 
s.id_spool,
s.spool,
s.fecha_trameado,
e1.nombre_completo AS empleado_tramear,
e2.nombre_completo AS responsable_ejecucion,
COUNT(DISTINCT u.id_union) AS total_uniones,
COUNT(DISTINCT IF(p.fecha_armado is not null, p.id_union, NULL)) AS total_fabricadas,
COUNT(DISTINCT IF(p.fecha_soldado is not null, p.id_union, NULL)) AS total_soldadas
FROM gstpr_iso_spool as s
LEFT JOIN gstpr_iso_union as u on u.spool=s.id_spool AND u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union AND p.fecha_eliminar IS NULL
LEFT JOIN empleados as e1 on e1.cod_empleado=s.empleado_tramear
LEFT JOIN empleados as e2 on e2.cod_empleado=s.responsable_ejecucion
WHERE s.id_isometrico= " & ComboBox1.SelectedValue & " GROUP BY s.id_spool"
        Dim myConn As String = cnx.conectionString
        Dim dad As New MySqlDataAdapter
        Dim consulta_sql As MySqlCommand
        Dim consultaBuilder As MySqlCommandBuilder
        Dim ds As DataSet
        Dim bs As New BindingSource
        Dim tbl As DataTable
        ' The adapter is built from the connection string, not from the cnx connection. Fill opens
        ' and closes that connection itself.
        dad = New MySqlDataAdapter(hu, myConn)
        consultaBuilder = New MySqlCommandBuilder(dad)
        tbl = New DataTable
        tbl.Reset()
        ' The invariant culture keeps the table's sorting and comparisons independent of the
        ' user's regional settings.
        tbl.Locale = System.Globalization.CultureInfo.InvariantCulture
        dad.Fill(tbl)
        bs.DataSource = tbl
        DataGridView20.DataSource = bs
        cnx.cerrarConexion()
        ' id_spool stays in the bound table for code that reads the key, but is hidden from the
        ' user.
        DataGridView20.Columns("id_spool").Visible = False
        DataGridView20.Columns("spool").Width = 200
        DataGridView20.Columns("fecha_trameado").Width = 75
        DataGridView20.Columns("empleado_tramear").Width = 75
        DataGridView20.Columns("responsable_ejecucion").Width = 75
        DataGridView20.Columns("total_uniones").Width = 75
        DataGridView20.Columns("total_fabricadas").Width = 75
        DataGridView20.Columns("total_soldadas").Width = 75
        DataGridView20.Columns("spool").ReadOnly = True
        DataGridView20.Columns("fecha_trameado").ReadOnly = True
        DataGridView20.Columns("empleado_tramear").ReadOnly = True
        DataGridView20.Columns("responsable_ejecucion").ReadOnly = True
        DataGridView20.Columns("total_uniones").ReadOnly = True
        DataGridView20.Columns("total_fabricadas").ReadOnly = True
        DataGridView20.Columns("total_soldadas").ReadOnly = True
        ' Disabling the new-row line keeps the grid to the rows returned by the query.
        DataGridView20.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub TabPage25_Enter(sender As Object, e As EventArgs)
        Try
            TabControl2.Visible = False
        Catch ex As Exception  'si se produce un error
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description) 'se muestra el mensaje de error
        End Try
    End Sub

    ''' <summary>
    ''' Creates a test batch whose code is the test date as yyyyMMdd, an underscore and the text of
    ''' the checked radio button in GroupBox14; a radio labelled "T1" gives "yyyyMMdd_T1" with the
    ''' test date's digits. The code is first looked up, the user confirms, and the row is inserted.
    ''' ComboBox64 is then reloaded and set to the new id.
    ''' </summary>
    Private Sub Button49_Click(sender As Object, e As EventArgs) Handles Button49.Click
        Dim id_laboratorio As Long = ComboBox21.SelectedValue
        Dim fecha_aviso As Date = DateTimePicker9.Value
        Dim fecha_ensayo As Date = DateTimePicker7.Value
        Dim id_auditor As Long = _auth_id
        ' Formatting to "yyyy/MM/dd" and converting back to Date drops the time of day.
        Dim fecha_modif As Date = DateTime.Now.ToString("yyyy/MM/dd")
        ' FirstOrDefault gives Nothing when no radio is checked, so the next line needs one to be
        ' checked.
        Dim radio = GroupBox14.Controls.OfType(Of System.Windows.Forms.RadioButton)().FirstOrDefault(Function(r) r.Checked = True)
        Dim rem_dos = DateTimePicker7.Value.ToString("yyyyMMdd") & "_" & radio.Text
        Dim selected_asunto As Integer = ComboBox23.SelectedValue
        Dim selected_obra As Integer = ComboBox30.SelectedValue
        Dim last_id As Integer
        If Not radio.Text = "" Or Not ComboBox21.Text = "" Or Not IsNothing(id_laboratorio) Then
            If Not cnx.isOpen() Then cnx.abrirConexion()
            Dim consulta_sql_03 As String = "SELECT r.remesa FROM gstpr_calidad_remesas as r WHERE r.remesa = '" & rem_dos & "'"
            lect = cnx.consulta(consulta_sql_03)
            ' An existing code with the same name means the batch was already created, so no
            ' second insert is made.
            If Not lect.HasRows Then
                cnx.cerrarConexion()
                Dim result As Integer = MsgBox("Se va a generar la remesa de fecha " & fecha_ensayo & " en la ventana de " & radio.Text & " y creada por codigo de empleado " & id_auditor, vbYesNo, "Nueva Remesa")
                If result = vbYes Then
                    Try
                        If Not cnx.isOpen() Then cnx.abrirConexion()
                        'insertar en la tabla de remesa
                        Dim consulta_sql_04 As String = "INSERT INTO gstpr_calidad_remesas (remesa, id_laboratorio, fecha_aviso, fecha_ensayo, id_usuario_modif, fecha_modificacion, id_asunto, id_obra_generica) VALUES ('" & rem_dos & "', " & id_laboratorio & ", STR_TO_DATE('" & fecha_aviso.ToShortDateString & "', '%d/%m/%Y'), STR_TO_DATE('" & fecha_ensayo.ToShortDateString & "', '%d/%m/%Y'), " & id_auditor & ", STR_TO_DATE('" & fecha_modif.ToShortDateString & "', '%d/%m/%Y'), " & selected_asunto & ", " & selected_obra & ")"
                        cnx.manipuladorDatos(consulta_sql_04)
                        ' The new id is kept for the final selection in ComboBox64. When nothing
                        ' is inserted it stays 0.
                        last_id = cnx.ultimo_id("gstpr_calidad_remesas")
                        cargar_remesas(ComboBox22, tabla)
                        lect.Close()
                        cnx.cerrarConexion()
                    Catch ex As Exception  'si se produce un error
                        cnx.cerrarConexion()
                        MsgBox("Error numero: " & Err.Number & " - " & Err.Description) 'se muestra el mensaje de error
                        lect.Close()
                    End Try
                End If
            Else
                ' The button pressed here is not read, so either one only closes the message.
                MsgBox("la remesa ya existe", MsgBoxStyle.OkCancel)
                lect.Close()
            End If
            cnx.cerrarConexion()
        End If
        ComboBox22.Refresh()
        cargar_remesas(ComboBox64, tabla_b)
        ComboBox64.ResetText()
        ' last_id is 0 when no row was inserted on this click.
        ComboBox64.SelectedValue = last_id
    End Sub

    ''' <summary>
    ''' Search-as-you-type for reports of the current subject. ComboBox54's SelectedIndexChanged
    ''' handler is detached while the list is rebound, so changing the DataSource does not run it,
    ''' and it is reattached at the end. Empty text reloads the full list through cargar_informe.
    ''' </summary>
    Private Sub buscar_informe(sender As ComboBox)
        RemoveHandler ComboBox54.SelectedIndexChanged, AddressOf ComboBox54_SelectedIndexChanged
        Dim num_inc As Integer = 0
        Dim numero As String
        Dim partido As String
        Dim palabras As New List(Of String)
        If sender.Text = "" Then
            num_inc = 1
        Else
            num_inc = 0
        End If
        Dim Value As String = sender.Text
        Dim aSplit() As String = Value.Split(" ")
        Dim nu As Integer = Value.Split.Count
        partido = Nothing
        ' Each word adds its own condition joined by AND, so a row must contain every word, in any
        ' order. "TUB 3" gives "AND informe LIKE @p0 AND informe LIKE @p1" with "%TUB%" and "%3%".
        ' Two spaces in a row produce an empty word whose "%%" matches anything.
        For s As Integer = 0 To nu - 1
            numero = Value.Split(" ")(s)
            If s = 0 Then
                partido = partido & " AND informe LIKE @p" & s
            Else
                partido = partido & " AND informe LIKE @p" & s
            End If
            palabras.Add("%" & numero & "%")
        Next
        If num_inc = 0 Then
            If Not cnx.isOpen() Then cnx.abrirConexion()
            Dim consulta_sql_b As String = "SELECT informe, id_informe FROM gstpr_iso_informe
            WHERE asunto = " & ComboBox23.SelectedValue & partido
            ' The words are passed as parameters. Only the subject key is joined into the SQL
            ' text.
            Dim adaptador_b As New MySqlDataAdapter(consulta_sql_b, cnx.conexion)
            For p As Integer = 0 To palabras.Count - 1
                adaptador_b.SelectCommand.Parameters.AddWithValue("@p" & p, palabras(p))
            Next
            ' tabla14 is also filled by buscar_carpeta, so every control bound to it shows
            ' whichever search ran last.
            tabla14.Clear()
            adaptador_b.Fill(tabla14)
            cnx.cerrarConexion()
            sender.DataSource = tabla14
            sender.DisplayMember = "informe"
            sender.ValueMember = "id_informe"
        ElseIf num_inc = 1 Then
            cargar_informe(sender, tabla14)
        End If
        AddHandler ComboBox54.SelectedIndexChanged, AddressOf ComboBox54_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Same word search over the folder table, with no subject filter. "WHERE 1=1" lets each
    ''' generated condition start with AND. No handler is detached here.
    ''' </summary>
    Private Sub buscar_carpeta(sender As ComboBox)
        Dim num_inc As Integer = 0
        Dim numero As String
        Dim partido As String
        Dim palabras As New List(Of String)
        If sender.Text = "" Then
            num_inc = 1
        Else
            num_inc = 0
        End If
        Dim Value As String = sender.Text
        Dim aSplit() As String = Value.Split(" ")
        Dim nu As Integer = Value.Split.Count
        partido = Nothing
        For s As Integer = 0 To nu - 1
            numero = Value.Split(" ")(s)
            partido = partido & " AND carpeta LIKE @p" & s
            palabras.Add("%" & numero & "%")
        Next
        If num_inc = 0 Then
            If Not cnx.isOpen() Then cnx.abrirConexion()
            Dim consulta_sql_b As String = "SELECT carpeta, id_carpeta FROM gstpr_ubicacion_carpetas
            WHERE 1=1" & partido
            Dim adaptador_b As New MySqlDataAdapter(consulta_sql_b, cnx.conexion)
            For p As Integer = 0 To palabras.Count - 1
                adaptador_b.SelectCommand.Parameters.AddWithValue("@p" & p, palabras(p))
            Next
            tabla14.Clear()
            adaptador_b.Fill(tabla14)
            cnx.cerrarConexion()
            sender.DataSource = tabla14
            sender.DisplayMember = "carpeta"
            sender.ValueMember = "id_carpeta"
        ElseIf num_inc = 1 Then
            ' Empty text reloads every folder through cargar_carpeta_ubicacion instead of
            ' filtering.
            cargar_carpeta_ubicacion(sender)
        End If
    End Sub
    ''' <summary>
    ''' Same word search over test batches of the current subject, filling the DataTable passed in,
    ''' so different combos can keep separate lists. The handler detached and reattached is always
    ''' ComboBox22's, whichever combo is the sender.
    ''' </summary>
    Private Sub buscar_remesa(sender As ComboBox, tbl As DataTable)
        RemoveHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged
        Dim num_inc As Integer = 0
        Dim numero As String
        Dim partido As String
        Dim palabras As New List(Of String)
        If sender.Text = "" Then
            num_inc = 1
        Else
            num_inc = 0
        End If
        Dim Value As String = sender.Text
        Dim aSplit() As String = Value.Split(" ")
        Dim nu As Integer = Value.Split.Count
        partido = Nothing
        For s As Integer = 0 To nu - 1
            numero = Value.Split(" ")(s)
            partido = partido & " AND remesa LIKE @p" & s
            palabras.Add("%" & numero & "%")
        Next
        If num_inc = 0 Then
            If Not cnx.isOpen() Then cnx.abrirConexion()
            Dim consulta_sql_b As String = "SELECT remesa, id_remesa FROM gstpr_calidad_remesas 
            WHERE id_asunto = " & ComboBox23.SelectedValue & partido
            Dim adaptador_b As New MySqlDataAdapter(consulta_sql_b, cnx.conexion)
            For p As Integer = 0 To palabras.Count - 1
                adaptador_b.SelectCommand.Parameters.AddWithValue("@p" & p, palabras(p))
            Next
            ' Clearing before Fill replaces the previous results instead of adding to them.
            tbl.Clear()
            adaptador_b.Fill(tbl)
            cnx.cerrarConexion()
            sender.DataSource = tbl
            sender.DisplayMember = "remesa"
            sender.ValueMember = "id_remesa"
        ElseIf num_inc = 1 Then
            ' Empty text reloads the full batch list into the given combo and table through
            ' cargar_remesas.
            cargar_remesas(sender, tbl)
        End If
        AddHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged
    End Sub
End Class
