' Handles three areas of the drawing form: drill-down from a drawing's status cell to its joint
' list, the coefficient-times-diameter calculation into TextBox6, and building department,
' position and event selectors. A double click on a DataGridView11 cell fills DataGridView12 with
' that drawing's joints, filtered by the clicked column. A DataGridView1 row click, or a change in
' the combos, selects ids and computes TextBox6. rellenar_configuracion fills Panel20, Panel21 and
' Panel22 with controls, and Label209's double click later toggles Panel22's checkboxes. Database
' access goes through the shared cnx helper, which each handler opens when closed and closes at
' the end.
Imports System.Globalization
Imports MySqlConnector
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ' Mono's grid never raises CellContentDoubleClick (a double click on a text cell raises only
    ' CellDoubleClick), so the drill-down answers CellDoubleClick.
    Private Sub DataGridView11_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView11.CellDoubleClick
        Dim _fila1 As Integer = e.RowIndex
        Dim _columna1 As Integer = e.ColumnIndex
        ' Clicks on the header row give a row index of -1 and are ignored.
        If _fila1 < 0 Then
            Exit Sub
        End If

        ' Cell 0 of the clicked row holds the drawing id that restricts the joint list in the
        ' WHERE clause below.
        Dim _id_isometrico As Integer = DataGridView11.Rows(_fila1).Cells(0).Value
        Dim columna_orden4 As String = ", '' as fecha"
        Dim consulta_orden As String
        Dim columna_orden6 As String
        ' Only columns 3 to 10 set a filter, the date column and the sort column for the joint
        ' list; any other column lists all the drawing's joints with an empty date.
        If _columna1 = 3 Then
            columna_orden4 = ", p.fecha_armado as fecha"
            ' The nested IFs yield the joint id when either fecha_soldado or fecha_armado is set,
            ' and NULL when both are missing. Trace: only fecha_soldado set gives id > 0 and
            ' returns the id. Only fecha_armado set gives 0 > id, false, and falls to the
            ' fecha_armado branch, returning the id. Neither set gives 0 > 0, false, and NULL. A
            ' joint id of 0 would also be dropped, since WHERE treats 0 as false.
            consulta_orden = " AND (IF(IF(p.fecha_soldado IS NOT NULL,p.id_union, 0) > IF(p.fecha_armado is not null, p.id_union, 0), IF(p.fecha_soldado is not null, p.id_union, null), IF(p.fecha_armado is not null, p.id_union,null)))"
            columna_orden6 = " p.fecha_armado, "

        ElseIf _columna1 = 4 Then
            columna_orden4 = ", p.fecha_soldado as fecha"
            consulta_orden = " AND p.fecha_soldado is not null"
            columna_orden6 = " p.fecha_soldado, "

        ElseIf _columna1 = 5 Then
            columna_orden4 = ", p.fecha_armado as fecha"
            consulta_orden = " AND p.fecha_armado is null AND p.fecha_soldado is null"
            columna_orden6 = " p.fecha_armado, "

        ElseIf _columna1 = 6 Then
            columna_orden4 = ", p.fecha_soldado as fecha"
            consulta_orden = " AND p.fecha_soldado is null "
            columna_orden6 = " p.fecha_soldado, "

        ElseIf _columna1 = 7 Then
            ' The shown date is the later of the two materials' state dates, and ORDER BY sorts on
            ' this fecha alias.
            columna_orden4 = ", IF(le1.fecha>le2.fecha, le1.fecha, le2.fecha)  as fecha"
            ' le1 and le2 hold the status rows of the joint's two assigned materials. A joint with
            ' no assignment has NULLs there, so it fails this test and the tests for columns 8 and
            ' 9.
            consulta_orden = " AND (le1.id_estado= 4 and le2.id_estado = 4)"
            columna_orden6 = " fecha, "

        ElseIf _columna1 = 8 Then
            columna_orden4 = ", IF(le1.fecha>le2.fecha, le1.fecha, le2.fecha) as fecha "
            ' Matches pairs where both states are 2 or 3, or where one is 2 and the other 4. A
            ' pair of 3 and 4 is not among the listed combinations.
            consulta_orden = " AND ((le1.id_estado = 2 and le2.id_estado = 2) or (le1.id_estado = 3 and le2.id_estado = 3) or (le1.id_estado = 2 and le2.id_estado = 3) or (le1.id_estado = 3 and le2.id_estado = 2) or (le1.id_estado = 2 and le2.id_estado = 4) or (le1.id_estado = 4 and le2.id_estado = 2))"
            columna_orden6 = " fecha, "

        ElseIf _columna1 = 9 Then
            columna_orden4 = ", '' as fecha"
            consulta_orden = " AND (le1.id_estado= 1 or le2.id_estado = 1)"
            columna_orden6 = " fecha, "

        ElseIf _columna1 = 10 Then
            columna_orden4 = ", '' as fecha"
            ' Keeps joints with no fecha_soldado and no row at all in the assignment table.
            consulta_orden = " AND p.fecha_soldado is null AND u.id_union NOT IN (SELECT id_union FROM gstpr_prod_list_asignacionmateriales)"
            columna_orden6 = " fecha, "

        End If

        ' The group box is titled with the clicked column's Name, so the list shows which filter
        ' produced it.
        GroupBox41.Text = DataGridView11.Columns(_columna1).Name.ToString
        Button57.Enabled = False
        Button61.Enabled = False
        Button62.Enabled = False

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' The le1 and le2 joins keep, for each material, the status row whose id_estado equals its
        ' maximum, that is, its highest state. GROUP BY u.id_union folds the duplicate rows these
        ' joins can produce back to one per joint. For a column outside 3 to 10, the two unset
        ' strings concatenate as empty, leaving ORDER BY u.id_union.
        Dim consulta_ As String = "SELECT
u.id_union,
u.cod_union,
i.id_isometrico,
i.cod_isometrico,
le1.id_estado as estado_mat1,
le2.id_estado as estado_mat2 
" + columna_orden4 + " 
FROM
gstpr_iso_union as u
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union
LEFT JOIN gstpr_prod_list_asignacionmateriales AS la ON la.id_union=u.id_union
LEFT JOIN gstpr_prod_list_despiece AS d1 ON d1.id_despiece=la.id_material1
LEFT JOIN gstpr_prod_list_despiece AS d2 ON d2.id_despiece=la.id_material2
LEFT JOIN gstpr_prod_list_estadoselementos as le1 on le1.id_elemento=d1.id_elementos_lista and le1.id_estado=(select max(le1.id_estado) from gstpr_prod_list_estadoselementos as le1 WHERE le1.id_elemento=d1.id_elementos_lista)
LEFT JOIN gstpr_prod_list_estadoselementos as le2 on le2.id_elemento=d2.id_elementos_lista and le2.id_estado=(select max(le2.id_estado) from gstpr_prod_list_estadoselementos as le2 WHERE le2.id_elemento=d2.id_elementos_lista)
WHERE i.id_asunto= " & _asunto & " AND u.fecha_eliminar IS NULL AND i.id_isometrico= " + _id_isometrico.ToString + consulta_orden + " GROUP BY u.id_union ORDER BY " + columna_orden6 + " u.id_union"
        Dim cadena As String = cnx.conectionString
        Dim da33 As New MySqlDataAdapter
        Dim bs33 As New BindingSource
        Dim dt33 As DataTable
        Dim cb33 As MySqlCommandBuilder

        ' The adapter is built from the connection string, so Fill opens and closes its own
        ' connection rather than using cnx.
        da33 = New MySqlDataAdapter(consulta_, cadena)
        cb33 = New MySqlCommandBuilder(da33)
        dt33 = New DataTable
        dt33.Reset()
        dt33.Locale = CultureInfo.InvariantCulture
        da33.Fill(dt33)
        bs33.DataSource = dt33
        DataGridView12.DataSource = bs33

        ' Hidden columns stay in the bound table and remain readable through each row's cells.
        DataGridView12.Columns("id_union").Visible = False
        DataGridView12.Columns("id_isometrico").Visible = False
        DataGridView12.Columns("estado_mat1").Visible = False
        DataGridView12.Columns("estado_mat2").Visible = False

        DataGridView12.Columns("cod_isometrico").ReadOnly = True
        DataGridView12.Columns("cod_union").ReadOnly = True
        DataGridView12.Columns("fecha").ReadOnly = True

        DataGridView12.Columns("cod_isometrico").Width = 120
        DataGridView12.Columns("cod_union").Width = 70
        DataGridView12.Columns("fecha").Width = 80

        ' The dd-MM-yyyy format applies to date values. The '' text used for columns 9, 10 and any
        ' other column shows as blank.
        DataGridView12.Columns("fecha").DefaultCellStyle.Format = "dd-MM-yyyy"

        DataGridView12.AllowUserToAddRows = False

        cnx.cerrarConexion()
    End Sub
    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click

    End Sub
    Private Sub Button64_Click(sender As Object, e As EventArgs) Handles Button64.Click

    End Sub
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Header row clicks give -1 and are ignored.
        Dim f As Integer = e.RowIndex
        If f < 0 Then
            Exit Sub
        End If

        ' Cells 1 to 8 hold display text and cells 9 to 16 the matching ids. Each non-empty text
        ' selects its id in the paired combo; for example, cell 1 selects ComboBox19 from cell 9.
        ' An empty cell leaves its combo on its previous selection, and that value still feeds the
        ' lookup below.
        If DataGridView1.Rows(f).Cells(1).Value.ToString <> "" Then
            ComboBox19.SelectedValue = IIf(DataGridView1.Rows(f).Cells(1).Value.ToString = "", -1, DataGridView1.Rows(f).Cells(9).Value)
        End If

        If DataGridView1.Rows(f).Cells(2).Value.ToString <> "" Then
            ComboBox18.SelectedValue = IIf(DataGridView1.Rows(f).Cells(2).Value.ToString = "", -1, DataGridView1.Rows(f).Cells(10).Value)
        End If

        If DataGridView1.Rows(f).Cells(3).Value.ToString <> "" Then
            ComboBox17.SelectedValue = IIf(DataGridView1.Rows(f).Cells(3).Value.ToString = "", -1, DataGridView1.Rows(f).Cells(11).Value)
        End If

        If DataGridView1.Rows(f).Cells(4).Value.ToString <> "" Then
            ComboBox16.SelectedValue = IIf(DataGridView1.Rows(f).Cells(4).Value.ToString = "", -1, DataGridView1.Rows(f).Cells(12).Value)
        End If

        If DataGridView1.Rows(f).Cells(5).Value.ToString <> "" Then
            ComboBox15.SelectedValue = DataGridView1.Rows(f).Cells(13).Value
        End If

        If DataGridView1.Rows(f).Cells(6).Value.ToString <> "" Then
            ComboBox59.SelectedValue = IIf(DataGridView1.Rows(f).Cells(6).Value.ToString = "", -1, DataGridView1.Rows(f).Cells(14).Value)
        End If

        If DataGridView1.Rows(f).Cells(7).Value.ToString <> "" Then
            ComboBox20.SelectedValue = IIf(DataGridView1.Rows(f).Cells(7).Value.ToString = "", -1, DataGridView1.Rows(f).Cells(15).Value)
        End If

        If DataGridView1.Rows(f).Cells(8).Value.ToString <> "" Then
            ComboBox63.SelectedValue = IIf(DataGridView1.Rows(f).Cells(8).Value.ToString = "", -1, DataGridView1.Rows(f).Cells(16).Value)
        End If

        'elige con tipo de union o rating
        Dim _where As String
        ' An empty cell 4, the source of the id_sch value in ComboBox16, switches the lookup to
        ' diameter and rating. Otherwise diameter, id_tipo_union and id_sch are used.
        If DataGridView1.Rows(f).Cells(4).Value.ToString = "" Then
            _where = "id_diametro= " & ComboBox19.SelectedValue & " AND id_rating= " & ComboBox15.SelectedValue
        Else
            _where = "id_diametro= " & ComboBox19.SelectedValue & " AND id_tipo_union= " & ComboBox18.SelectedValue & " AND id_sch=  " & ComboBox16.SelectedValue
        End If

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        Dim consulta_ As String = "SELECT coeficiente FROM gstpr_calidad_coeficientes_equivalentes WHERE " + _where
        lect = cnx.consulta(consulta_)
        Dim coeficiente As Decimal
        ' If several rows match, the last one read wins. If none match, coeficiente stays 0 and
        ' the result shown is 0.00.
        While lect.Read()
            coeficiente = lect.Item("coeficiente")
        End While
        lect.Close()

        consulta_ = "SELECT diametro_centesimal FROM gstpr_iso_diametros WHERE id_diametro= " & ComboBox19.SelectedValue
        lect = cnx.consulta(consulta_)
        Dim diametro_centesimal As Decimal
        While lect.Read()
            diametro_centesimal = lect.Item("diametro_centesimal")
        End While
        lect.Close()
        cnx.cerrarConexion()

        ' Example: coeficiente 1.5 and diametro_centesimal 4 give 6, shown as 6.00. N2 uses the
        ' current culture's separators.
        TextBox6.Text = Format((coeficiente * diametro_centesimal), "N2")
    End Sub
    Private Sub ComboBox19_ValueMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Recalculates only when joint type and diameter are set and one of schedule or rating is
        ' empty. Unlike the grid click, the rating lookup here leaves out the diameter.
        If ComboBox18.Text <> "" And ComboBox19.Text <> "" And (ComboBox16.Text = "" Xor ComboBox15.Text = "") Then

            Dim _where As String
            ' Because of the Xor above, exactly one of ComboBox16 and ComboBox15 is empty. An
            ' empty ComboBox16 means the rating lookup is used; otherwise the schedule lookup is
            ' used.
            If ComboBox16.Text = "" Then
                _where = "id_tipo_union= " & ComboBox18.SelectedValue & " AND id_rating= " & ComboBox15.SelectedValue
            Else
                _where = "id_diametro= " & ComboBox19.SelectedValue & " AND id_tipo_union= " & ComboBox18.SelectedValue & " AND id_sch=  " & ComboBox16.SelectedValue
            End If

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim consulta_ As String = "SELECT coeficiente FROM gstpr_calidad_coeficientes_equivalentes WHERE " + _where
            lect = cnx.consulta(consulta_)
            Dim coeficiente As Decimal
            ' As in the grid click, no match leaves the factor at 0 and the result at 0.00.
            While lect.Read()
                coeficiente = lect.Item("coeficiente")
            End While
            lect.Close()

            consulta_ = "SELECT diametro_centesimal FROM gstpr_iso_diametros WHERE id_diametro= " & ComboBox19.SelectedValue
            lect = cnx.consulta(consulta_)
            Dim diametro_centesimal As Decimal
            While lect.Read()
                diametro_centesimal = lect.Item("diametro_centesimal")
            End While
            lect.Close()

            cnx.cerrarConexion()
            TextBox6.Text = Format((coeficiente * diametro_centesimal), "N2")

        End If
    End Sub
    Private Sub rellenar_configuracion()
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        ' Clearing each panel and its table before filling lets the method run again without
        ' stacking old controls or rows.
        Panel20.Controls.Clear()
        Dim consulta_ As String = "SELECT * FROM gstpr_departamentos"
        ' These adapters share cnx.conexion, opened just above. Fill leaves an already open
        ' connection open, so all three loads run on it until cerrarConexion.
        Dim da8 As New MySqlDataAdapter(consulta_, cnx.conexion)
        tabla62.Clear()
        da8.Fill(tabla62)
        ' Controls are stacked from y = 11 in 23-pixel steps, so the third one sits at y = 57.
        Dim i As Integer = 11
        For Each fila As Object In tabla62.Rows
            Dim rbut As New RadioButton
            ' The department id is embedded in the control name and read back below by splitting
            ' on underscores.
            rbut.Name = "rbut_" & fila("id_departamento") & "_Panel20"
            rbut.Text = fila("departamento")
            rbut.Height = 20
            rbut.Width = 88
            rbut.Location = New Point(10, i)
            rbut.Visible = True
            AddHandler rbut.Click, AddressOf seleccion_cargos


            ' Department id 1 starts checked, and its positions are the ones loaded below.
            If fila("id_departamento") = 1 Then

                rbut.Checked = True
            End If
            Panel20.Controls.Add(rbut)
            i = i + 23
        Next

        Panel21.Controls.Clear()
        Dim pos3 As RadioButton
        ' FirstOrDefault returns Nothing when no department with id 1 was loaded, and reading its
        ' Name then throws.
        pos3 = Panel20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked = True)
        Dim idd As Integer
        ' For a name such as rbut_5_Panel20, Split gives rbut, 5 and Panel20, and element 1
        ' converts implicitly to 5.
        idd = pos3.Name.Split("_"c)(1)

        consulta_ = "SELECT * FROM gstpr_cargos WHERE id_departamento = " + idd.ToString + " ORDER BY orden"

        Dim da7 As New MySqlDataAdapter(consulta_, cnx.conexion)
        tabla63.Clear()
        da7.Fill(tabla63)
        i = 11
        For Each fila As Object In tabla63.Rows
            Dim rbut As New RadioButton
            rbut.Name = "rbut_" & fila("id_cargos") & "_Panel21"
            rbut.Text = fila("cargo")
            rbut.Height = 20
            rbut.Width = 88
            rbut.Location = New Point(10, i)
            rbut.Visible = True
            ' Position buttons call cargar_combo_de_superiores on click, while the department
            ' buttons above call seleccion_cargos.
            AddHandler rbut.Click, AddressOf cargar_combo_de_superiores
            Panel21.Controls.Add(rbut)
            i = i + 23
        Next

        Panel22.Controls.Clear()
        consulta_ = "SELECT * FROM gstpr_eventos_a_comunicar"
        Dim da20 As New MySqlDataAdapter(consulta_, cnx.conexion)
        tabla61.Clear()
        da20.Fill(tabla61)
        i = 11
        For Each fila As Object In tabla61.Rows
            Dim chkbox As New CheckBox
            ' The event checkboxes reuse the rbut_ prefix. Label209's double click toggles all of
            ' them.
            chkbox.Name = "rbut_" & fila("id_eventos") & "_Panel22"
            chkbox.Text = fila("eventos")
            chkbox.Height = 20
            chkbox.Width = 120
            chkbox.Location = New Point(10, i)
            chkbox.Visible = True
            Panel22.Controls.Add(chkbox)
            i = i + 23
        Next

        cnx.cerrarConexion()

    End Sub
    Private Sub Label209_DoubleClick(sender As Label, e As EventArgs) Handles Label209.DoubleClick
        ' cambio records whether the last double click checked or unchecked the boxes. It is
        ' flipped only inside the loop, so with no checkboxes in Panel22 it stays unchanged and
        ' nothing happens.
        If cambio = 0 Then
            For Each obj As Control In Panel22.Controls
                If TypeOf obj Is CheckBox Then
                    Dim chk As CheckBox = obj
                    chk.Checked = True
                    cambio = 1
                End If
            Next
        ElseIf cambio = 1 Then
            For Each obj As Control In Panel22.Controls
                If TypeOf obj Is CheckBox Then
                    Dim chk As CheckBox = obj
                    chk.Checked = False
                    cambio = 0
                End If
            Next
        End If
    End Sub

End Class
