' The code fills lookup combo boxes on the Isometrico form from MySQL tables, and it creates,
' edits and revises isometric records. Each loader opens the shared cnx connection if it is
' closed, fills a DataTable through a MySqlDataAdapter, binds the table to the combo with the
' columns nombre and codigo, and then closes the connection. Creating a record inserts a row into
' gstpr_iso_isometricos, reads its id back with cnx.ultimo_id, inserts the first revision, and
' then reloads ComboBox1 and selects the new row. Editing and adding revisions both act on the id
' selected in ComboBox1. Choosing a circuit in ComboBox26 narrows ComboBox1 to the isometrics that
' have unions in that circuit. Loaders that filter by asunto read ComboBox23.SelectedValue, so
' ComboBox23 needs a selection before they run.
Imports System.Drawing.Drawing2D
Imports AxAcroPDFLib
Imports MySqlConnector
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports DataGridViewAutoFilter

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Id of the logged-in employee, written to id_empleado both when a record is created and when
    ''' it is updated.
    ''' </summary>
    Public _auth_id As Integer
    Public isometrico As String

    ''' <summary>
    ''' Fills tbl with the union types and binds it to sender. Clearing tbl before Fill stops
    ''' repeated calls from appending a second copy of every row. ResetText clears the text the
    ''' combo shows after binding.
    ''' </summary>
    Private Sub cargar_tipo_union(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If

        Dim query As String, da As MySqlDataAdapter
        query = "SELECT tipo_union AS nombre, id_tipo_union AS codigo FROM gstpr_iso_tipo_union"

        da = New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        da.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()

        cnx.cerrarConexion()
    End Sub

    ' combos estratificados en cascada sobre asuntos
    Private Sub cargar_unidad(sender As ComboBox)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If

        Dim query As String, da As MySqlDataAdapter

        ' ComboBox23.SelectedValue is appended directly to the WHERE clause. With no selection the
        ' query ends in "id_asunto= " and Fill throws.
        query = "SELECT unidad AS nombre, id_unidad AS codigo FROM gstpr_iso_unidad WHERE id_asunto= " & ComboBox23.SelectedValue

        da = New MySqlDataAdapter(query, cnx.conexion)
        ' tabla11 is a form-level table reused on every call, so the combo stays bound to the same
        ' object while its rows are replaced.
        tabla11.Clear()
        da.Fill(tabla11)
        sender.DataSource = tabla11
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()

        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_ubicacion(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If

        Dim query As String, da As MySqlDataAdapter

        query = "SELECT zona_trabajo AS nombre, id_zona_trabajo AS codigo FROM gstpr_iso_zonas_trabajo"

        da = New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        da.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()

        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_informe(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If

        Dim query As String, da As MySqlDataAdapter
        ' Informes are filtered on the column asunto, not id_asunto, again using the selection in
        ' ComboBox23.
        query = "SELECT informe AS nombre, id_informe AS codigo FROM gstpr_iso_informe WHERE asunto= " & ComboBox23.SelectedValue
        da = New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        da.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()

        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_carpeta_ubicacion(sender As ComboBox)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If

        Dim query As String, da As MySqlDataAdapter
        query = "Select carpeta As nombre, id_carpeta As codigo FROM gstpr_ubicacion_carpetas"
        da = New MySqlDataAdapter(query, cnx.conexion)
        ' tabla16 is a form-level table, so each call replaces the rows of the table that is
        ' already bound.
        tabla16.Clear()
        da.Fill(tabla16)
        sender.DataSource = tabla16
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()

        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_coladas(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim query As String, da As MySqlDataAdapter
        query = "SELECT colada AS nombre, id_colada AS codigo FROM gstpr_calidad_coladas"
        da = New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        da.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    Private Sub cargar_wps(sender As ComboBox, tbl As DataTable)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim query As String, da As MySqlDataAdapter
        query = "SELECT procedimiento AS nombre, id_wps AS codigo FROM gstpr_calidad_wps"
        da = New MySqlDataAdapter(query, cnx.conexion)
        tbl.Clear()
        da.Fill(tbl)
        sender.DataSource = tbl
        sender.DisplayMember = "nombre"
        sender.ValueMember = "codigo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Asignar los nuevos valores a cada campo
        Dim dia_h As Long = ComboBox2.SelectedValue
        ' The value -1 stands for "no selection" and is later written as SQL Null. For example, if
        ' ComboBox3 has nothing selected, sh_h is -1 and id_system receives Null. IIf evaluates
        ' both branches, which causes no error here because reading SelectedValue does not throw.
        Dim sh_h As Long = IIf(IsNothing(ComboBox3.SelectedValue), -1, ComboBox3.SelectedValue)
        Dim mh_h As Long = IIf(IsNothing(ComboBox5.SelectedValue), -1, ComboBox5.SelectedValue)
        Dim lh_h As Long = IIf(IsNothing(ComboBox4.SelectedValue), -1, ComboBox4.SelectedValue)
        Dim hh_h As Long = IIf(IsNothing(ComboBox7.SelectedValue), -1, ComboBox7.SelectedValue)
        Dim eh_h As Long = IIf(IsNothing(ComboBox6.SelectedValue), -1, ComboBox6.SelectedValue)
        ' This conversion runs inside the Try, so a non-numeric revision is caught by the
        ' handler below.
        Dim revision As Long
        Dim fecha_creacion As DateTime = DateTimePicker26.Value
        Dim fecha_revision As DateTime = DateTimePicker2.Value
        Dim categoria_i As Long = IIf(IsNothing(ComboBox58.SelectedValue), -1, ComboBox58.SelectedValue)
        Dim especificacion_i As Long = IIf(IsNothing(ComboBox57.SelectedValue), -1, ComboBox57.SelectedValue)
        Dim servicio_i As Long = IIf(IsNothing(ComboBox56.SelectedValue), -1, ComboBox56.SelectedValue)
        Dim material_i As Long = IIf(IsNothing(ComboBox55.SelectedValue), -1, ComboBox55.SelectedValue)
        Dim numero_i As String = "-" & TextBox19.Text
        Dim observaciones_i As String = TextBox51.Text
        ' The code is built from the displayed texts in this order: diameter, material, line,
        ' specification, number, sheet. For example, texts "A", "B", "C", "D", number "12" and
        ' sheet "E" give "A-B-C-D-12-E".
        Dim codigo_completo As String = ComboBox2.Text & "-" & ComboBox55.Text & "-" & ComboBox7.Text & "-" & ComboBox57.Text & numero_i & "-" & ComboBox6.Text

        Try
            ' The value read here is stored as the number of the first revision of the new
            ' isometric.
            revision = TextBox1.Text
            If Not cnx.isOpen Then
                cnx.abrirConexion()
            End If

            ' Text values go through MySqlHelper.EscapeString, and ids are concatenated as numbers
            ' or Null. The date comes from ToShortDateString and is parsed with '%d/%m/%Y', so it
            ' matches only under a day/month/year short date pattern. ComboBox23 and ComboBox30
            ' have no -1 fallback and must have a selection.
            Dim query As String = "INSERT INTO gstpr_iso_isometricos (cod_isometrico, id_diametro, id_system, id_unidad, id_modulo, id_linea, id_hoja, id_empleado, fecha_creacion, id_asunto, id_obra_generica, id_categoria, id_servicio, id_especificacion, id_material) " &
            "VALUES ('" & MySqlHelper.EscapeString(codigo_completo) & "', " & dia_h & ", " & IIf(sh_h = -1, "Null", sh_h) & ", " & IIf(mh_h = -1, "Null", mh_h) & ", " & IIf(lh_h = -1, "Null", lh_h) & ", " & IIf(hh_h = -1, "Null", hh_h) & ", " & IIf(eh_h = -1, "Null", eh_h) & ", " & _auth_id & ", STR_TO_DATE('" & fecha_creacion.ToShortDateString & "', '%d/%m/%Y'), " & ComboBox23.SelectedValue & ", " & ComboBox30.SelectedValue & ", " & IIf(categoria_i = -1, "Null", categoria_i) & ", " & IIf(material_i = -1, "Null", material_i) & ", " & IIf(especificacion_i = -1, "Null", especificacion_i) & ", " & IIf(servicio_i = -1, "Null", servicio_i) & ")"
            cnx.manipuladorDatos(query)

            'Recuperamos el isometrico insertado
            Dim ult_id As Integer = cnx.ultimo_id("gstpr_iso_isometricos")
            'Insertamos el isometrico en la revision primera
            Dim query_revision As String = "INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (" & ult_id & ", " & revision & ", STR_TO_DATE('" & fecha_revision.ToShortDateString & "', '%d/%m/%Y'), '" & MySqlHelper.EscapeString(observaciones_i) & "')"
            ' The two inserts are separate statements. If this one throws, the Catch reports the
            ' error and the isometric row inserted above remains.
            cnx.manipuladorDatos(query_revision)

            cnx.cerrarConexion()

            'Refrescamos el combo
            cargar_isometricos(ComboBox1, tabla30)
            ' Selecting the new id after the reload makes ComboBox1 show the record just created.
            ComboBox1.SelectedValue = ult_id

            MsgBox("El isometrico ha sido creado")

        Catch ex As Exception
            cnx.cerrarConexion()
            ' Err.Number and Err.Description describe the exception caught here.
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try
        ' This close runs after both the success path and the Catch.
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Rewrites every field of the isometric selected in ComboBox1, including cod_isometrico, from
    ''' the current form values. No Try surrounds this code, so a bad selection or a SQL error
    ''' propagates to the caller. Revisions are left unchanged.
    ''' </summary>
    Private Sub Button54_Click(sender As Object, e As EventArgs) Handles Button54.Click
        ' Asignar los nuevos valores a cada campo
        Dim dia_h As Long = ComboBox2.SelectedValue
        Dim sh_h As Long = IIf(IsNothing(ComboBox3.SelectedValue), -1, ComboBox3.SelectedValue)
        Dim mh_h As Long = IIf(IsNothing(ComboBox5.SelectedValue), -1, ComboBox5.SelectedValue)
        Dim lh_h As Long = IIf(IsNothing(ComboBox4.SelectedValue), -1, ComboBox4.SelectedValue)
        Dim hh_h As Long = IIf(IsNothing(ComboBox7.SelectedValue), -1, ComboBox7.SelectedValue)
        Dim eh_h As Long = IIf(IsNothing(ComboBox6.SelectedValue), -1, ComboBox6.SelectedValue)
        Dim fecha_creacion As DateTime = DateTimePicker26.Value
        Dim fecha_revision As DateTime = DateTimePicker2.Value
        Dim categoria_i As Long = IIf(IsNothing(ComboBox58.SelectedValue), -1, ComboBox58.SelectedValue)
        Dim especificacion_i As Long = IIf(IsNothing(ComboBox57.SelectedValue), -1, ComboBox57.SelectedValue)
        Dim servicio_i As Long = IIf(IsNothing(ComboBox56.SelectedValue), -1, ComboBox56.SelectedValue)
        Dim material_i As Long = IIf(IsNothing(ComboBox55.SelectedValue), -1, ComboBox55.SelectedValue)
        Dim numero_i As String = TextBox19.Text
        Dim codigo_completo As String = ComboBox2.Text & "-" & ComboBox55.Text & "-" & ComboBox7.Text & "-" & ComboBox57.Text & "-" & numero_i & "-" & ComboBox6.Text

        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        ' The WHERE clause takes ComboBox1.SelectedValue as it is, so an isometric must be
        ' selected. id_empleado is overwritten with the current _auth_id.
        Dim query As String = "UPDATE gstpr_iso_isometricos SET id_diametro = " & dia_h & ", id_system = " & IIf(sh_h = -1, "Null", sh_h) & ", id_unidad = " & IIf(mh_h = -1, "Null", mh_h) & ", id_modulo = " & IIf(lh_h = -1, "Null", lh_h) & ", id_linea = " & IIf(hh_h = -1, "Null", hh_h) & ", id_hoja = " & IIf(eh_h = -1, "Null", eh_h) & ", id_empleado = " & _auth_id & ", fecha_creacion = STR_TO_DATE('" & fecha_creacion.ToShortDateString & "', '%d/%m/%Y'), id_asunto = " & ComboBox23.SelectedValue & ", id_obra_generica = " & ComboBox30.SelectedValue & ", id_categoria = " & IIf(categoria_i = -1, "Null", categoria_i) & ", id_servicio = " & IIf(material_i = -1, "Null", material_i) & ", cod_isometrico = '" & MySqlHelper.EscapeString(codigo_completo) & "', id_especificacion = " & IIf(especificacion_i = -1, "Null", especificacion_i) & ", id_material = " & IIf(servicio_i = -1, "Null", servicio_i) & " WHERE id_isometrico = " & ComboBox1.SelectedValue

        cnx.manipuladorDatos(query)
        cnx.cerrarConexion()

    End Sub

    Private Sub ComboBox26_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox26.SelectedIndexChanged
        ' cnx2 is declared before the Try so the Catch can close it. It is a separate Conexion,
        ' not the shared cnx.
        Dim cnx2 As Conexion = Nothing
        Try
            ' Both handlers are detached while ComboBox1 is rebound, so that changing its
            ' DataSource does not fire ComboBox1_SelectedIndexChanged. If an exception occurs
            ' before the AddHandler lines, the Catch attaches both again.
            RemoveHandler Button1.Click, AddressOf Button1_Click
            RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
            cnx2 = New Conexion
            If Not cnx2.isOpen Then
                cnx2.abrirConexion()
            End If

            Dim query As String, da As MySqlDataAdapter

            ' The WHERE condition on u.id_circuito discards rows with no union, so the LEFT JOIN
            ' behaves like an inner join. When ComboBox26 is empty the condition becomes "= Null",
            ' which matches nothing. GROUP BY returns each isometric once, even when it has
            ' several unions.
            query = "SELECT i.id_isometrico, i.cod_isometrico FROM gstpr_iso_isometricos AS i
            LEFT JOIN gstpr_iso_union AS u ON u.id_isometrico=i.id_isometrico
            WHERE u.id_circuito = " & IIf(ComboBox26.Text = "", "Null", ComboBox26.SelectedValue) & " GROUP BY i.id_isometrico"
            da = New MySqlDataAdapter(query, cnx2.conexion)
            ' If ComboBox1 is already bound to tabla23_7 from an earlier call, this Clear also
            ' empties ComboBox1.
            tabla23_7.Clear()

            da.Fill(tabla23_7)
            ' When no rows come back, ComboBox1 is not rebound.
            If tabla23_7.Rows.Count = 0 Then
            Else
                ComboBox1.DataSource = tabla23_7
                ComboBox1.DisplayMember = "cod_isometrico"
                ComboBox1.ValueMember = "id_isometrico"
            End If

            cnx2.cerrarConexion()
            ' Both handlers are attached again once ComboBox1 has been rebound.
            AddHandler Button1.Click, AddressOf Button1_Click
            AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        Catch ex As Exception
            If cnx2 IsNot Nothing Then cnx2.cerrarConexion()
            AddHandler Button1.Click, AddressOf Button1_Click
            AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a revision to the isometric selected in ComboBox1 and then shows the highest revision
    ''' number for it in TextBox1.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' The revision number comes from TextBox4 and must be an integer. The conversion runs
        ' inside the Try.
        Dim revis As Long
        Dim fech As DateTime = DateTimePicker2.Value
        ' With Option Strict off, a selection of Nothing converts to 0 here, so the insert would
        ' use id_isometrico 0.
        Dim iso As Long = ComboBox1.SelectedValue
        Dim obs As String = TextBox51.Text

        Try
            revis = TextBox4.Text
            If Not cnx.isOpen Then
                cnx.abrirConexion()
            End If

            Dim query As String = "INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (" & iso & ", " & revis & ", STR_TO_DATE('" & fech.ToShortDateString & "', '%d/%m/%Y'), '" & MySqlHelper.EscapeString(obs) & "')"

            cnx.manipuladorDatos(query)

            ' TextBox1 receives max(revision), not the value just typed. For example, if revision
            ' 2 exists, inserting 3 shows 3, but inserting 1 still shows 2.
            Dim query3 As String = "SELECT max(revision) AS revis FROM gstpr_iso_revision WHERE id_isometrico= " & ComboBox1.SelectedValue
            Dim registro3 As MySqlDataReader = cnx.consulta(query3)
            Dim cont As Integer = 0
            ' The aggregate returns a single row, and it is never NULL because the revision
            ' inserted just above always exists.
            Do While registro3.Read
                TextBox1.Text = registro3("revis")
            Loop
            ' The reader is closed before the connection it reads from is closed.
            registro3.Close()

            cnx.cerrarConexion()
        Catch ex As Exception
            cnx.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try
    End Sub
End Class
