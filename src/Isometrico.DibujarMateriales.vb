' Builds and drives a materials-assignment panel for the unions of an isometric or a spool.
' dibujar_materiales queries the unions and draws one row per union: a checkbox between two text
' boxes. Double-clicks on DataGridView9 and DataGridView13 store the chosen list element, material
' and piece codes in the shared fields and sync ComboBox45. DataGridView13 can also create a
' missing piece row in the database first. Clicking a text box then writes the stored piece code
' into it and locks it, and a double-click unlocks and clears it. Switching the view radio buttons
' redraws the panel.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set together with codigo_material and codigo_despiece by the grid double-click handlers, and
    ''' overwritten on each new selection.
    ''' </summary>
    Private codigo_elemento_listado_materiales As Integer
    Private codigo_material As Integer
    ''' <summary>
    ''' Piece code from column 0 of DataGridView13; rellenar_asignacion_materiales copies it into a
    ''' clicked material box.
    ''' </summary>
    Private codigo_despiece As Integer


    Private Sub dibujar_materiales()
        Panel13.VerticalScroll.Visible = True
        ' The controls are copied to a list before disposing, because disposing a control removes
        ' it from the collection being walked.
        For Each ctl As Control In Panel13.Controls.Cast(Of Control)().ToList()
            ctl.Dispose()
        Next
        Panel13.Controls.Clear()

        'Obtenemos el radiobutton activo (Ver spool - Ver Isometrico)
        Dim radio_b_check As RadioButton
        Dim iso_spool As Integer = ComboBox1.SelectedValue
        Dim spool As Integer = ComboBox49.SelectedValue


        'Dibujamos el nombre correcto en función a si el radiobutton es uno u otro
        radio_b_check = TabPage12.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        ' The filter uses the combo's SelectedValue, but the empty-selection check below uses its
        ' Text, and either one stops the redraw before any query runs.
        Dim where_usar As String
        If radio_b_check.Text = "Ver Isometrico" Then
            where_usar = " AND u.id_isometrico= " & iso_spool & " ORDER BY CAST(orden1 as INT) ASC, u.id_union"
            If ComboBox1.Text = "" Then
                MsgBox("No hay ningun isometrico seleccionado")
                Exit Sub
            End If
        Else
            where_usar = " AND u.spool= " & spool & " ORDER BY CAST(orden1 as INT) ASC, u.id_union"
            If ComboBox49.Text = "" Then
                MsgBox("No hay ningun spool seleccionado")
                Exit Sub
            End If
        End If


        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        ' orden1 builds a sort key from cod_union: the text before the first dot if there is one,
        ' otherwise its signed numeric value when that is non-zero. Codes starting with a
        ' non-digit get the prefix 1000_, and anything else stays as is. For example, "12.3" gives
        ' "12" and "7" gives 7.
        Dim sql_spool As String = "SELECT u.id_isometrico, u.spool, u.id_union, u.id_tipo_union, rr.id_repeticion, u.cod_union, t.tipo_union, d.diametro_pulgadas, cr.cod_repeticion,
IF(INSTR(u.cod_union, '.')> 0, SUBSTRING_INDEX(u.cod_union, '.', 1), if(CONVERT(u.cod_union, SIGNED)<> 0, CONVERT(u.cod_union, SIGNED), IF(not LEFT(u.cod_union, 1) REGEXP('[0-9]'), CONCAT('1000_', u.cod_union), u.cod_union)))  as orden1
FROM gstpr_iso_union AS u 
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union=u.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=rr.cod_repeticion
WHERE u.fecha_eliminar IS NULL " & where_usar


        Dim adaptador As New MySqlConnector.MySqlDataAdapter(sql_spool, cnx.conexion)
        tabla54.Clear()
        ' tabla54 is cleared first so rows from an earlier isometric or spool do not stay in the
        ' table.
        adaptador.Fill(tabla54)

        Dim top As Integer = 10
        ' -1 cannot be a real id_union, so the first row always starts a new line of controls.
        Dim id As Integer = -1

        Dim c As New CheckBox


        ' The LEFT JOIN on repetitions can return several rows for one union. They arrive next to
        ' each other because the sort ends on id_union, so only the first row per union draws
        ' controls.
        For Each row As Object In tabla54.Rows
            Dim id_isometrico As Integer = row.Item("id_union")
            If id_isometrico <> id Then
                'creamos el checkbox 
                Dim check As New CheckBox
                ' The controls are named with the id_union and a suffix so each one can be found
                ' later by name.
                check.Name = row.Item("id_union") & "_union_"
                check.Text = row.Item("tipo_union") & " - " & row.Item("cod_union") & row.Item("cod_repeticion") & " -Ø " & row.Item("diametro_pulgadas")
                check.Height = 20
                check.Width = 130
                ' Layout per line: mat1 at x=1, the checkbox at x=85 and mat2 at x=215. Lines
                ' start at y=10 and step 25 pixels, so the third union sits at y=60.
                check.Location = New Point(85, top)
                check.Visible = True
                check.Enabled = True
                Panel13.Controls.Add(check)

                Dim mat1 As New TextBox
                mat1.Name = row.Item("id_union") & "_mat1_"
                mat1.Text = ""
                mat1.Height = 20
                mat1.Width = 75
                mat1.Location = New Point(1, top)
                mat1.Visible = True
                mat1.Enabled = True
                AddHandler mat1.Click, AddressOf rellenar_asignacion_materiales
                AddHandler mat1.DoubleClick, AddressOf desbloquear_textbox_material
                Panel13.Controls.Add(mat1)

                Dim mat2 As New TextBox
                mat2.Name = row.Item("id_union") & "_mat2_"
                mat2.Text = ""
                mat2.Height = 20
                mat2.Width = 75
                mat2.Location = New Point(215, top)
                mat2.Visible = True
                mat2.Enabled = True
                AddHandler mat2.Click, AddressOf rellenar_asignacion_materiales
                AddHandler mat2.DoubleClick, AddressOf desbloquear_textbox_material
                Panel13.Controls.Add(mat2)
                top = top + 25
                id = id_isometrico
            End If

        Next

        cnx.cerrarConexion()

        ' Runs after the panel is rebuilt, so it works on the newly created controls.
        consultar_uniones_con_materiales()


    End Sub

    Private Sub rellenar_asignacion_materiales(sender As TextBox, e As EventArgs)

        ' A locked box keeps its value, so a second click does not overwrite it with a newer piece
        ' code.
        If sender.ReadOnly Then Exit Sub
        sender.Text = codigo_despiece
        sender.ReadOnly = True
    End Sub
    Private Sub desbloquear_textbox_material(sender As TextBox, e As EventArgs)

        ' Double-click is the only way to unlock a filled box; it also clears the box so the next
        ' click can assign a piece again.
        sender.ReadOnly = False
        sender.Text = ""
    End Sub

    Private Sub RadioButton34_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton34.CheckedChanged, RadioButton37.CheckedChanged
        Dim scriptRadioButton As RadioButton = DirectCast(sender, RadioButton)
        ' CheckedChanged fires for the button being cleared and for the one being set. Acting only
        ' on the checked one redraws once per switch.
        If scriptRadioButton.Checked Then
            If scriptRadioButton.Text = "Ver Spool" Then
                dibujar_materiales()
                dibujar_estado_proyecto()
            ElseIf scriptRadioButton.Text = "Ver Isometrico" Then
                dibujar_materiales()
                dibujar_estado_proyecto()
            End If
        End If
    End Sub


    Private Sub DataGridView9_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView9.CellDoubleClick
        ' A RowIndex below zero is the column header, which has no data to read.
        If e.RowIndex < 0 Then Exit Sub
        'cuando seleccionamos un elemento de la lista de materiales, nos tiene que marcar en el combobox el elemento de material que sea
        Dim radio_b_check As RadioButton = GroupBox42.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        'si está marcado el radiobutton deseleccionamos material
        If radio_b_check.Text = "Crear lista" Then
            codigo_elemento_listado_materiales = 0
            codigo_elemento_listado_materiales = DataGridView9.Rows(e.RowIndex).Cells(0).Value

            codigo_material = 0
            ' In "Crear lista" mode the material comes from column 1; in the other mode it comes
            ' from column 0, the same cell as the list element.
            codigo_material = DataGridView9.Rows(e.RowIndex).Cells(1).Value
            ComboBox45.SelectedValue = codigo_material

        Else
            codigo_elemento_listado_materiales = 0
            codigo_elemento_listado_materiales = DataGridView9.Rows(e.RowIndex).Cells(0).Value

            codigo_material = 0
            codigo_material = DataGridView9.Rows(e.RowIndex).Cells(0).Value
            ComboBox45.SelectedValue = codigo_material


        End If

    End Sub

    Private Sub DataGridView13_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView13.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        'primero comprobamos si hay id materia
        Dim existe As Integer = 0
        ' A DBNull in column 0 means the row has no piece record yet, and -1 marks that case.
        Dim id_material As Integer = IIf(IsDBNull(DataGridView13.Rows(e.RowIndex).Cells(0).Value), -1, DataGridView13.Rows(e.RowIndex).Cells(0).Value)
        Dim cantidad As Decimal = DataGridView13.Rows(e.RowIndex).Cells(4).Value
        Dim estandar As Decimal = 1
        existe = IIf(id_material = -1, 0, 1)

        If existe = 0 Then
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            Dim sql_spool As String = "SELECT l.cantidad, mc.Estandar FROM gstpr_prod_list_elementosdelalista as l LEFT JOIN gstpr_prod_list_material_cliente AS mc ON mc.id_material=l.id_material WHERE l.id_elementos_lista= " & CInt(DataGridView13.Rows(e.RowIndex).Cells(1).Value)
            lect = cnx.consulta(sql_spool)
            While lect.Read
                ' A null quantity or standard length falls back to 1, so the insert always gets a
                ' number.
                cantidad = IIf(IsDBNull(lect("cantidad")), 1, lect("cantidad"))
                estandar = IIf(IsDBNull(lect("Estandar")), 1, lect("Estandar"))
            End While
            lect.Close()

            ' The decimals are written with their comma replaced by a dot, so 2,5 becomes 2.5 in
            ' the SQL. The standard value goes into the largo column.
            sql_spool = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta) VALUES
(" & CInt(DataGridView13.Rows(e.RowIndex).Cells(1).Value) & ", " & cantidad.ToString.Replace(",", ".") & ", " & estandar.ToString.Replace(",", ".") & ", 0, 0, Null, Null, " & _auth_id & ", Now())"

            cnx.manipuladorDatos(sql_spool)

            cnx.cerrarConexion()
        End If
        ' The grid is refilled before the row is read again, so column 0 can now hold the newly
        ' created piece id.
        rellenar_tabla_lista_materiales_por_desglose()

        'primero comprobamos si está marcado cambiar material o crear lista


        Dim radio_b_check As RadioButton = GroupBox42.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        'si está marcado el radiobutton deseleccionamos material
        If radio_b_check.Text = "Crear lista" Then
            codigo_elemento_listado_materiales = 0
            codigo_elemento_listado_materiales = DataGridView13.Rows(e.RowIndex).Cells(1).Value

            codigo_despiece = 0
            codigo_despiece = DataGridView13.Rows(e.RowIndex).Cells(0).Value

            codigo_material = 0
            ' In "Crear lista" mode the material is taken from column 15; otherwise column 1, the
            ' list element id, is used as the material value.
            codigo_material = DataGridView13.Rows(e.RowIndex).Cells(15).Value
            ComboBox45.SelectedValue = codigo_material

        Else
            codigo_elemento_listado_materiales = 0
            codigo_elemento_listado_materiales = DataGridView13.Rows(e.RowIndex).Cells(1).Value

            codigo_despiece = 0
            codigo_despiece = DataGridView13.Rows(e.RowIndex).Cells(0).Value


            codigo_material = 0
            codigo_material = DataGridView13.Rows(e.RowIndex).Cells(1).Value
            ComboBox45.SelectedValue = codigo_material


        End If


    End Sub
End Class
