' Form logic for one isometric: it lists the isometric's unions from MySQL in DataGridView1,
' searches isometrics by code words, soft-deletes an isometric, generates numbered union rows in
' bulk, duplicates a row and removes selected rows. Picking an item in ComboBox1 is the central
' path, and tab_select decides what that pick recalculates. Each query opens the shared cnx
' connection only when it is closed and closes it afterwards. The tab-0 load stores its
' BindingSource in bindingsource_6, which Button11_Click later edits through tabla59, so that load
' must run before a row can be duplicated.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reader for the revision query in ComboBox1_SelectedIndexChanged; it is closed there before
    ''' the connection is closed.
    ''' </summary>
    Dim lect As MySqlConnector.MySqlDataReader

    ''' <summary>
    ''' Read only by ComboBox1_SelectedIndexChanged, which branches on 0, 1, 2, 5 and 8; any other
    ''' value runs only the revision and spool part of that handler.
    ''' </summary>
    Dim tab_select As Integer

    ''' <summary>
    ''' Reloads whatever the active tab shows for the isometric whose id is ComboBox1.SelectedValue,
    ''' then always refreshes the revision boxes and the ComboBox49 spool list. Any exception ends
    ''' in a message box and a closed connection.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            Dim cod_iso As Integer
            Dim sql, cadena As String
            cod_iso = ComboBox1.SelectedValue
            If tab_select = 0 Then 'Aquí seleccionamos el dgv de dibujar los iso
                If DataGridView1.ColumnCount > 0 Then
                    ' Columns are removed from last to first so that each RemoveAt index stays
                    ' valid. The grid then rebuilds its columns in the query's select order, which
                    ' the index-based sums further down rely on.
                    For i As Integer = DataGridView1.ColumnCount - 1 To 0 Step -1
                        DataGridView1.Columns.RemoveAt(i)
                    Next
                End If
                If cnx.isOpen = False Then
                    cnx.abrirConexion()
                End If
                ' orden1 gives each union code a sort key: the text before the first dot ("12.3"
                ' gives "12"), the number when the code converts to a nonzero integer ("7" gives
                ' 7), "1000_" plus the code when it starts with a non-digit ("A5" gives "1000_A5",
                ' whose numeric value starts at 1000), else the code unchanged. Rows are ordered
                ' by that key and then by id_union. Soft-deleted unions (fecha_eliminar set) are
                ' left out.
                cadena = "SELECT u.cod_union, d.diametro_pulgadas, t.tipo_union, z.zona_trabajo, s.schedule, 
r.rating, m.material, c.numero_circuito, sp.spool, u.id_diametro, u.id_tipo_union, u.id_zona_trabajo, u.id_schedule, 
u.id_rating, u.id_material, u.id_circuito, u.spool AS id_spool, u.id_union, 
IF(d.diametro_centesimal > 0, d.diametro_centesimal, 0) as diametro_centesimal, 
IF(u.pulgadas_equivalentes > 0, u.pulgadas_equivalentes, 0) as pulgadas_equivalentes,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1), 
if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED), 
IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1
FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_zonas_trabajo AS z ON z.id_zona_trabajo=u.id_zona_trabajo
LEFT JOIN gstpr_iso_schedule AS s ON s.id_schedule=u.id_schedule
LEFT JOIN gstpr_iso_rating AS r ON r.id_rating=u.id_rating
LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
LEFT JOIN gstpr_calidad_circuitos AS c ON c.id_circuito=u.id_circuito
LEFT JOIN gstpr_iso_spool AS sp ON sp.id_spool=u.spool
WHERE u.fecha_eliminar IS NULL AND u.id_isometrico= " & cod_iso & " ORDER BY CAST(orden1 as INT)ASC, u.id_union"
                ' The adapter is built from the connection string, not from cnx.conexion, so Fill
                ' opens and closes its own connection.
                sql = cnx.conectionString
                Dim adaptar As New MySqlConnector.MySqlDataAdapter
                Dim fuente As New BindingSource
                adaptar = New MySqlConnector.MySqlDataAdapter(cadena, sql)
                Dim command As New MySqlConnector.MySqlCommandBuilder(adaptar)
                Dim tabla6 As New DataTable
                tabla6.Reset()
                tabla6.Locale = System.Globalization.CultureInfo.InvariantCulture
                adaptar.Fill(tabla6)
                fuente.DataSource = tabla6
                DataGridView1.DataSource = fuente
                cnx.cerrarConexion()
                ' These names are the aliases in the select list, so renaming an alias in the
                ' query breaks these lines. Only cod_union is left editable; the id columns and
                ' the sort and measure columns are hidden.
                DataGridView1.Columns("orden1").Visible = False
                DataGridView1.Columns("diametro_centesimal").Visible = False
                DataGridView1.Columns("pulgadas_equivalentes").Visible = False
                DataGridView1.Columns("id_diametro").Visible = False
                DataGridView1.Columns("id_tipo_union").Visible = False
                DataGridView1.Columns("id_zona_trabajo").Visible = False
                DataGridView1.Columns("id_schedule").Visible = False
                DataGridView1.Columns("id_rating").Visible = False
                DataGridView1.Columns("id_material").Visible = False
                DataGridView1.Columns("id_circuito").Visible = False
                DataGridView1.Columns("id_spool").Visible = False
                DataGridView1.Columns("id_union").Visible = False
                DataGridView1.Columns("cod_union").ReadOnly = False
                DataGridView1.Columns("diametro_pulgadas").ReadOnly = True
                DataGridView1.Columns("tipo_union").ReadOnly = True
                DataGridView1.Columns("zona_trabajo").ReadOnly = True
                DataGridView1.Columns("schedule").ReadOnly = True
                DataGridView1.Columns("rating").ReadOnly = True
                DataGridView1.Columns("material").ReadOnly = True
                DataGridView1.Columns("numero_circuito").ReadOnly = True
                DataGridView1.Columns("spool").ReadOnly = True
                DataGridView1.Columns("cod_union").Width = 65
                DataGridView1.Columns("diametro_pulgadas").Width = 100
                DataGridView1.Columns("tipo_union").Width = 75
                DataGridView1.Columns("zona_trabajo").Width = 75
                DataGridView1.Columns("schedule").Width = 100
                DataGridView1.Columns("rating").Width = 75
                DataGridView1.Columns("material").Width = 100
                DataGridView1.Columns("numero_circuito").Width = 75
                DataGridView1.Columns("spool").Width = 75
                DataGridView1.AllowUserToAddRows = False
                cargar_empleados_varias_tablas(ComboBox42, tabla56_3)
                cargar_empleados_varias_tablas(ComboBox43, tabla56_4)
                ' The handler is detached while ComboBox47 is rebound so the reload does not fire
                ' ComboBox47_SelectedIndexChanged; it is attached again right after.
                RemoveHandler ComboBox47.SelectedIndexChanged, AddressOf ComboBox47_SelectedIndexChanged
                cargar_spool(ComboBox47, tabla56)
                cargar_spool(ComboBox63, tabla56_2)
                AddHandler ComboBox47.SelectedIndexChanged, AddressOf ComboBox47_SelectedIndexChanged
                ' Shared with Button11_Click, which inserts duplicated rows into this
                ' BindingSource's DataTable.
                bindingsource_6 = fuente
                Dim suma As Double = 0
                Dim suma_pulg_eq As Double = 0
                ' Cells 18 and 19 are diametro_centesimal and pulgadas_equivalentes by their place
                ' in the select list, so the list's column order must not change. The query
                ' already turns NULL or non-positive values into 0, and Val gives 0 for anything
                ' non-numeric. For example, two rows with 2.5 and 4 give 6.5.
                For Each elem In DataGridView1.Rows
                    suma += Val(elem.cells(18).value)
                    suma_pulg_eq += Val(elem.cells(19).value)
                Next
                TextBox8.Text = suma
                TextBox9.Text = suma_pulg_eq
            ElseIf tab_select = 1 Then
                marcar_uniones_produccion()
            ElseIf tab_select = 2 Then
                marcar_uniones_remesa()
            ElseIf tab_select = 5 Then
                calcular_uniones_tipo_material()
                calculo_marcadas_ensayadas()
                desglose_linea()
            ElseIf tab_select = 8 Then
                dibujar_materiales()
            End If
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim consulta As String
            ' MAX with no GROUP BY returns exactly one row, so the loop body runs once. TextBox1
            ' gets the latest revision and TextBox4 gets the next one, for example 3 and 4.
            consulta = "SELECT max(revision) AS revis FROM gstpr_iso_revision WHERE id_isometrico= " & ComboBox1.SelectedValue
            lect = cnx.consulta(consulta)
            While lect.Read()
                TextBox1.Text = lect("revis")
                TextBox4.Text = lect("revis") + 1
            End While
            lect.Close()
            cnx.cerrarConexion()
            RemoveHandler ComboBox49.SelectedIndexChanged, AddressOf ComboBox49_SelectedIndexChanged
            cargar_spool(ComboBox49, tabla56_1)
            AddHandler ComboBox49.SelectedIndexChanged, AddressOf ComboBox49_SelectedIndexChanged

        Catch ex As Exception
            ' Err.Number and Err.Description carry the caught exception's details.
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
            cnx.cerrarConexion()
        End Try
    End Sub

    ''' <summary>
    ''' Soft delete after an OK/Cancel confirmation. Setting fecha_eliminar and the deleting
    ''' employee (_auth_id) drops the isometric from the fecha_eliminar IS NULL searches in
    ''' Button52_Click, but the row stays in gstpr_iso_isometricos.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


        Try
            If MsgBox("Va a eliminar un isometrico, desea continuar", MsgBoxStyle.OkCancel, "Eliminar Isometrico") = vbOK Then
                Dim sql As String
                If cnx.isOpen = False Then
                    cnx.abrirConexion()
                End If
                Dim id_iso As Long = ComboBox1.SelectedValue
                Dim myDate As Date = DateTimePicker26.Value
                ' STR_TO_DATE parses with day/month/year, so this needs a culture whose short date
                ' pattern is dd/mm/yyyy. Under another pattern the date is misread or gives NULL.
                sql = "UPDATE gstpr_iso_isometricos SET id_empleado_eliminar = " & _auth_id & " , fecha_eliminar = STR_TO_DATE('" & myDate.ToShortDateString & "', '%d/%m/%Y') WHERE id_isometrico = " & id_iso
                cnx.manipuladorDatos(sql)
                cnx.cerrarConexion()
            End If
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Searches isometrics of the matter selected in ComboBox23. With text in ComboBox1 it lists
    ''' the codes containing every typed word; with empty text it lists all of them and shows the
    ''' latest revision of the first one.
    ''' </summary>
    Private Sub Button52_Click(sender As Object, e As EventArgs) Handles Button52.Click
        Dim Vacio As Integer
        Vacio = 0
        If ComboBox1.Text = "" Then
            Vacio = 1
        Else
            Vacio = 0
        End If

        Dim Palabras As String = ComboBox1.Text
        Palabras.Split(" ")
        Dim NumCadena As Integer
        ' Split with no arguments splits on any whitespace, while the loops below split on single
        ' spaces; the two counts agree only when words are separated by single spaces. Two spaces
        ' in a row give an empty word, whose pattern "%%" matches every code.
        NumCadena = Palabras.Split.Count
        Dim Termino As String = Nothing
        Dim Palabra As String
        ' Both branches append the same condition, so each word adds one AND clause with its own
        ' numbered parameter. The words therefore must all appear in the code, in any order: "AB
        ' 12" matches "12-AB-3".
        For i As Integer = 0 To NumCadena - 1
            If i = 0 Then
                Palabra = Palabras.Split(" ")(i)
                Termino = Termino & " AND cod_isometrico LIKE @palabra" & i
            Else
                Palabra = Palabras.Split(" ")(i)
                Termino = Termino & " AND cod_isometrico LIKE @palabra" & i
            End If

        Next
        If Vacio = 0 Then
            If cnx.isOpen = False Then cnx.abrirConexion()
            Dim consulta As String = "SELECT id_isometrico, cod_isometrico FROM gstpr_iso_isometricos
            WHERE fecha_eliminar IS NULL AND id_asunto = " & ComboBox23.SelectedValue & Termino
            Dim adaptador As MySqlConnector.MySqlDataAdapter = New MySqlConnector.MySqlDataAdapter(consulta, cnx.conexion)
            For i As Integer = 0 To NumCadena - 1
                ' Each word is bound as a parameter wrapped in % wildcards, so the typed text goes
                ' into LIKE as data and never becomes part of the SQL.
                adaptador.SelectCommand.Parameters.AddWithValue("@palabra" & i, "%" & Palabras.Split(" ")(i) & "%")
            Next
            tabla30.Clear()
            adaptador.Fill(tabla30)
            ' The handler is not detached here, so binding the new list raises
            ' ComboBox1_SelectedIndexChanged and reloads the first match on the active tab.
            ComboBox1.DisplayMember = "cod_isometrico"
            ComboBox1.ValueMember = "id_isometrico"
            ComboBox1.DataSource = tabla30
            cnx.cerrarConexion()
        ElseIf Vacio = 1 Then
            Try
                ' Here the combo is reloaded with every isometric that is not deleted. The
                ' selection handler is detached while the list is bound, so only the revision is
                ' read instead of reloading the whole tab.
                ComboBox1.ResetText()
                Dim tabla701 As New DataTable
                If cnx.isOpen = False Then cnx.abrirConexion()
                Dim consulta As String = "SELECT
    i.cod_isometrico,
    i.id_isometrico
       FROM
    gstpr_iso_isometricos AS i
       LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=i.id_diametro
       LEFT JOIN gstpr_iso_system AS s ON s.id_system=i.id_system
       LEFT JOIN gstpr_iso_unidad AS u ON u.id_unidad=i.id_unidad
       LEFT JOIN gstpr_iso_modulo AS m ON m.id_modulo=i.id_modulo
       LEFT JOIN gstpr_iso_linea AS l ON l.id_linea=i.id_linea
       LEFT JOIN gstpr_iso_hoja AS h ON h.id_hoja=i.id_hoja
    WHERE i.fecha_eliminar IS NULL AND i.id_asunto = " & ComboBox23.SelectedValue
                Dim adaptador As MySqlConnector.MySqlDataAdapter = New MySqlConnector.MySqlDataAdapter(consulta, cnx.conexion)
                tabla701.Clear()
                adaptador.Fill(tabla701)
                cnx.cerrarConexion()
                RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
                ComboBox1.DataSource = tabla701
                ComboBox1.DisplayMember = "cod_isometrico"
                ComboBox1.ValueMember = "id_isometrico"
                AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
                ' SelectedValue is Nothing when the matter has no isometrics, and the revision box
                ' then shows "0".
                If IsNothing(ComboBox1.SelectedValue) = True Then
                    TextBox1.Text = "0"
                Else
                    If cnx.isOpen = False Then
                        cnx.abrirConexion()
                    End If
                    Dim lecto As MySqlConnector.MySqlDataReader
                    Dim consulta3 As String
                    consulta3 = "SELECT max(revision) AS revis FROM gstpr_iso_revision WHERE id_isometrico= " & ComboBox1.SelectedValue
                    lecto = cnx.consulta(consulta3)
                    Dim i As Integer = 0
                    While lecto.Read()
                        TextBox1.Text = lecto("revis")
                    End While
                    lecto.Close()
                    cnx.cerrarConexion()
                End If
            Catch ex As Exception
                cnx.cerrarConexion()
                MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
            End Try

        End If
        ' Runs after both branches; the text branch has no Try, so an exception there skips this
        ' line.
        cnx.cerrarConexion()


    End Sub

    ''' <summary>
    ''' Typing a count N (0 to 99) in TextBox5 replaces the grid with N new union rows, numbered
    ''' from the start value in TextBox16 and filled from the current choices in the attribute
    ''' combos. None of these rows are written to the database here.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim número As Integer
            ' An empty start number stops the generation with a prompt. Non-numeric text fails the
            ' Integer conversion and ends in the Catch message.
            If TextBox16.Text = "" Then
                número = -1
            Else
                número = TextBox16.Text
            End If

            If número = -1 Then
                MsgBox("Introduzca numero inicial")
                Exit Sub
            End If
            ' Clearing the box raises TextChanged again with "", which fails IsNumeric and sets ""
            ' once more; setting the same text raises no further event.
            If IsNumeric(TextBox5.Text) = False Then
                TextBox5.Text = ""
            Else
                ' Counts above 99 are refused: the box and the staged rows are cleared.
                If Convert.ToInt32(TextBox5.Text) > 99 Then
                    TextBox5.Text = ""
                    tabla59.Rows.Clear()
                Else
                    Dim valor As Integer = Convert.ToInt32(TextBox5.Text)
                    If DataGridView1.Rows.Count > 0 Then
                        For i As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                            DataGridView1.Rows.RemoveAt(i)
                        Next
                    End If
                    ' Grid rows and columns are dropped first, and tabla59 is rebuilt with the 18
                    ' columns of the query view. diametro_centesimal, pulgadas_equivalentes and
                    ' orden1 are left out, so the sums in ComboBox1_SelectedIndexChanged do not
                    ' apply to this grid.
                    If DataGridView1.Columns.Count > 0 Then
                        For i As Integer = DataGridView1.Columns.Count - 1 To 0 Step -1
                            DataGridView1.Columns.RemoveAt(i)
                        Next
                    End If
                    tabla59.Rows.Clear()
                    For l As Integer = tabla59.Columns.Count - 1 To 0 Step -1
                        tabla59.Columns.RemoveAt(l)
                    Next

                    tabla59.Columns.Add("cod_union")
                    tabla59.Columns.Add("diametro_pulgadas")
                    tabla59.Columns.Add("tipo_union")
                    tabla59.Columns.Add("zona_trabajo")
                    tabla59.Columns.Add("schedule")
                    tabla59.Columns.Add("rating")
                    tabla59.Columns.Add("material")
                    tabla59.Columns.Add("numero_circuito")
                    tabla59.Columns.Add("spool")
                    tabla59.Columns.Add("id_diametro")
                    tabla59.Columns.Add("id_tipo_union")
                    tabla59.Columns.Add("id_zona_trabajo")
                    tabla59.Columns.Add("id_schedule")
                    tabla59.Columns.Add("id_rating")
                    tabla59.Columns.Add("id_material")
                    tabla59.Columns.Add("id_circuito")
                    tabla59.Columns.Add("id_spool")
                    tabla59.Columns.Add("id_union")

                    For i As Integer = 1 To valor
                        Dim myRow As DataRow = tabla59.NewRow()
                        ' Codes run from the start number upward: start 10 with count 3 gives 10,
                        ' 11 and 12.
                        myRow("cod_union") = i + (número - 1)
                        myRow("diametro_pulgadas") = ComboBox19.Text
                        myRow("tipo_union") = ComboBox18.Text
                        myRow("zona_trabajo") = ComboBox17.Text
                        myRow("schedule") = ComboBox16.Text
                        myRow("rating") = ComboBox15.Text
                        myRow("material") = ComboBox59.Text
                        myRow("numero_circuito") = ComboBox20.Text
                        myRow("spool") = ComboBox63.Text
                        ' A combo with nothing selected stores -1 as its id. id_union is left
                        ' empty because these rows are new.
                        myRow("id_diametro") = IIf(IsNothing(ComboBox19.SelectedValue) = True, -1, ComboBox19.SelectedValue)
                        myRow("id_tipo_union") = IIf(IsNothing(ComboBox18.SelectedValue) = True, -1, ComboBox18.SelectedValue)
                        myRow("id_zona_trabajo") = IIf(IsNothing(ComboBox17.SelectedValue) = True, -1, ComboBox17.SelectedValue)
                        myRow("id_schedule") = IIf(IsNothing(ComboBox16.SelectedValue) = True, -1, ComboBox16.SelectedValue)
                        myRow("id_rating") = IIf(IsNothing(ComboBox15.SelectedValue) = True, -1, ComboBox15.SelectedValue)
                        myRow("id_material") = IIf(IsNothing(ComboBox59.SelectedValue) = True, -1, ComboBox59.SelectedValue)
                        myRow("id_circuito") = IIf(IsNothing(ComboBox20.SelectedValue) = True, -1, ComboBox20.SelectedValue)
                        myRow("id_spool") = IIf(IsNothing(ComboBox63.SelectedValue) = True, -1, ComboBox63.SelectedValue)
                        ' InsertAt adds the row at the end when the position is past the current
                        ' row count. Since i is always one more than the rows already added, rows
                        ' stay in ascending order.
                        tabla59.Rows.InsertAt(myRow, i)
                    Next
                    ' Binds tabla59 directly rather than through bindingsource_6, so that field
                    ' still points at the table from the last query load.
                    DataGridView1.DataSource = tabla59
                    DataGridView1.AllowUserToAddRows = False
                    DataGridView1.Columns("id_diametro").Visible = False
                    DataGridView1.Columns("id_tipo_union").Visible = False
                    DataGridView1.Columns("id_zona_trabajo").Visible = False
                    DataGridView1.Columns("id_schedule").Visible = False
                    DataGridView1.Columns("id_rating").Visible = False
                    DataGridView1.Columns("id_material").Visible = False
                    DataGridView1.Columns("id_circuito").Visible = False
                    DataGridView1.Columns("id_spool").Visible = False
                    DataGridView1.Columns("id_union").Visible = False
                    DataGridView1.Columns("cod_union").ReadOnly = False
                    DataGridView1.Columns("diametro_pulgadas").ReadOnly = True
                    DataGridView1.Columns("tipo_union").ReadOnly = True
                    DataGridView1.Columns("zona_trabajo").ReadOnly = True
                    DataGridView1.Columns("schedule").ReadOnly = True
                    DataGridView1.Columns("rating").ReadOnly = True
                    DataGridView1.Columns("material").ReadOnly = True
                    DataGridView1.Columns("numero_circuito").ReadOnly = True
                    DataGridView1.Columns("spool").ReadOnly = True
                    DataGridView1.Columns("cod_union").Width = 65
                    DataGridView1.Columns("diametro_pulgadas").Width = 100
                    DataGridView1.Columns("tipo_union").Width = 75
                    DataGridView1.Columns("zona_trabajo").Width = 75
                    DataGridView1.Columns("schedule").Width = 100
                    DataGridView1.Columns("rating").Width = 75
                    DataGridView1.Columns("material").Width = 100
                    DataGridView1.Columns("numero_circuito").Width = 75
                    DataGridView1.Columns("spool").Width = 75
                End If
            End If
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & " - " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into a new row inserted just below it. Every field is copied
    ''' except cod_union, which stays blank for the user to fill in the editable column, and
    ''' id_union, which a new row does not have yet.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' A table of its own: after a first copy tabla59 is the grid's table, which must not be emptied.
        tabla59 = New DataTable
        tabla59.Rows.Clear()
        For l As Integer = tabla59.Columns.Count - 1 To 0 Step -1
            tabla59.Columns.RemoveAt(l)
        Next

        tabla59.Columns.Add("cod_union")
        tabla59.Columns.Add("diametro_pulgadas")
        tabla59.Columns.Add("tipo_union")
        tabla59.Columns.Add("zona_trabajo")
        tabla59.Columns.Add("schedule")
        tabla59.Columns.Add("rating")
        tabla59.Columns.Add("material")
        tabla59.Columns.Add("numero_circuito")
        tabla59.Columns.Add("spool")
        tabla59.Columns.Add("id_diametro")
        tabla59.Columns.Add("id_tipo_union")
        tabla59.Columns.Add("id_zona_trabajo")
        tabla59.Columns.Add("id_schedule")
        tabla59.Columns.Add("id_rating")
        tabla59.Columns.Add("id_material")
        tabla59.Columns.Add("id_circuito")
        tabla59.Columns.Add("id_spool")
        tabla59.Columns.Add("id_union")


        ' tabla59 now refers to the table the grid is showing through bindingsource_6, so the
        ' insert appears in the grid at once. This needs a tab-0 load in
        ' ComboBox1_SelectedIndexChanged first; before that bindingsource_6 holds no table.
        tabla59 = bindingsource_6.DataSource
        Dim index As Integer
        Dim myRow As DataRow

        ' The grid's row index is used as the table position, which matches only while the grid
        ' keeps the table's order and a current row exists.
        index = DataGridView1.CurrentRow.Index
        myRow = tabla59.NewRow()
        myRow("diametro_pulgadas") = DataGridView1.CurrentRow.Cells("diametro_pulgadas").Value
        myRow("tipo_union") = DataGridView1.CurrentRow.Cells("tipo_union").Value
        myRow("zona_trabajo") = DataGridView1.CurrentRow.Cells("zona_trabajo").Value
        myRow("schedule") = DataGridView1.CurrentRow.Cells("schedule").Value
        myRow("rating") = DataGridView1.CurrentRow.Cells("rating").Value
        myRow("material") = DataGridView1.CurrentRow.Cells("material").Value
        myRow("numero_circuito") = DataGridView1.CurrentRow.Cells("numero_circuito").Value
        myRow("spool") = DataGridView1.CurrentRow.Cells("spool").Value
        myRow("id_diametro") = DataGridView1.CurrentRow.Cells("id_diametro").Value
        myRow("id_tipo_union") = DataGridView1.CurrentRow.Cells("id_tipo_union").Value
        myRow("id_zona_trabajo") = DataGridView1.CurrentRow.Cells("id_zona_trabajo").Value
        myRow("id_schedule") = DataGridView1.CurrentRow.Cells("id_schedule").Value
        myRow("id_rating") = DataGridView1.CurrentRow.Cells("id_rating").Value
        myRow("id_material") = DataGridView1.CurrentRow.Cells("id_material").Value
        myRow("id_circuito") = DataGridView1.CurrentRow.Cells("id_circuito").Value
        myRow("id_spool") = DataGridView1.CurrentRow.Cells("id_spool").Value

        ' index + 1 places the copy directly after the source row; past the end, InsertAt appends
        ' it.
        tabla59.Rows.InsertAt(myRow, index + 1)
    End Sub

    ''' <summary>
    ''' Takes the selected rows out of the grid. On a bound grid this also removes them from the
    ''' bound table, and nothing is written to the database here.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        For Each row As DataGridViewRow In DataGridView1.SelectedRows
            DataGridView1.Rows.Remove(row)
        Next
    End Sub
End Class
