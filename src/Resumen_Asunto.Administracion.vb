' Loads administration production rows for the current matter into two grids and totals their
' hours. Button22 fills the upper grid (DataGridView15) from a date range and a certification
' filter, and Button26 fills the lower grid (DataGridView16) with the same filters plus the id
' chosen in ComboBox4. Double-clicking an upper row fills the lower grid from the table Button22
' already loaded, with no new query, so Button22 must run first. Every total adds up the value in
' cell 8 and splits it by the code in cell 7, "N" or "E". Changing the selection in the upper grid
' recomputes the totals and rebuilds the two class arrays below from the selected rows.
Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the cell 0 value of each selected row of DataGridView15, in grid order. It is rebuilt
    ''' on every selection change, and index k refers to the same row as index k of
    ''' matriz_produccion_horas.
    ''' </summary>
    Dim matriz_produccion() As String
    ''' <summary>
    ''' Holds the cell 8 hours of the same selected rows, converted to String, kept in step with
    ''' matriz_produccion.
    ''' </summary>
    Dim matriz_produccion_horas() As String

    ''' <summary>
    ''' Runs the query without an id filter, binds the result to the upper grid, lays out its
    ''' columns and shows the totals for all loaded rows.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click

        ' Takes the checked radio button of each panel. The code below reads .Text from both, so
        ' each panel needs one button checked when this runs.
        Dim radio1 As RadioButton = Panel25.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim radio2 As RadioButton = Panel27.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        Dim fecha_menor As String
        Dim fecha_mayor As String

        ' "Contrato Completo" sends "x" for both bounds instead of a date. Otherwise each picker
        ' becomes a zero-padded year-month-day string, so day 5 of month 3 ends in "-03-05".
        ' DateTimePicker16 gives the lower bound and DateTimePicker15 the upper one.
        If radio1.Text = "Contrato Completo" Then
            fecha_menor = "x"
            fecha_mayor = "x"
        Else
            fecha_menor = CStr(DateTimePicker16.Value.Year) & "-" & Format(DateTimePicker16.Value.Month, "00") & "-" & Format(DateTimePicker16.Value.Day, "00")
            fecha_mayor = CStr(DateTimePicker15.Value.Year) & "-" & Format(DateTimePicker15.Value.Month, "00") & "-" & Format(DateTimePicker15.Value.Day, "00")
        End If

        Dim certs As String

        ' Maps the certification choice to 2 for "Todas", 1 for "Certificadas" and 0 for "No
        ' Certificadas". The value is passed on through CInt.
        If radio2.Text = "Todas" Then
            certs = 2
        ElseIf radio2.Text = "Certificadas" Then
            certs = 1
        ElseIf radio2.Text = "No Certificadas" Then
            certs = 0
        End If

        Dim consultas_general As Consultas_Resumen_Asunto = New Consultas_Resumen_Asunto(CStr(id_asunto_), _auth_id, CStr(id_cliente))
        todosAdministracion = consultas_general.GetAdministracion(fecha_menor, fecha_mayor, CInt(certs), -1)
        ' The column settings below must come after the DataSource assignment, because binding
        ' generates the grid's columns from the table. Each name must match a column of the
        ' returned table.
        Dim bs As BindingSource = New BindingSource()
        bs.DataSource = todosAdministracion
        DataGridView15.DataSource = bs

        ' Hides the id and certification-flag columns. The hidden columns still count in cell
        ' indexes, so the positions 0, 1, 7 and 8 used below include them.
        DataGridView15.Columns("id_produccion").Visible = False
        DataGridView15.Columns("id_not").Visible = False
        DataGridView15.Columns("id_asunto").Visible = False
        DataGridView15.Columns("cert_administracion").Visible = False
        DataGridView15.Columns("not_nueva").Visible = True
        DataGridView15.Columns("nombre").Visible = True
        DataGridView15.Columns("fecha").Visible = True
        DataGridView15.Columns("tipo_hora").Visible = True
        DataGridView15.Columns("hcl").Visible = True
        DataGridView15.Columns("grabar").Visible = True
        DataGridView15.Columns("Certificado").Visible = True
        DataGridView15.Columns("observaciones").Visible = True
        DataGridView15.Columns("Jefe_equipo").Visible = True

        DataGridView15.Columns("id_produccion").Width = 90
        DataGridView15.Columns("id_not").Width = 90
        DataGridView15.Columns("id_asunto").Width = 90
        DataGridView15.Columns("not_nueva").Width = 80
        DataGridView15.Columns("nombre").Width = 190
        DataGridView15.Columns("fecha").Width = 80
        DataGridView15.Columns("tipo_hora").Width = 60
        DataGridView15.Columns("hcl").Width = 40
        DataGridView15.Columns("grabar").Width = 40
        DataGridView15.Columns("Certificado").Width = 70
        DataGridView15.Columns("observaciones").Width = 275
        DataGridView15.Columns("Jefe_equipo").Width = 100

        DataGridView15.Columns("not_nueva").ReadOnly = True
        DataGridView15.Columns("nombre").ReadOnly = True
        DataGridView15.Columns("fecha").ReadOnly = True
        DataGridView15.Columns("tipo_hora").ReadOnly = True
        DataGridView15.Columns("hcl").ReadOnly = True
        DataGridView15.Columns("grabar").ReadOnly = True
        DataGridView15.Columns("Certificado").ReadOnly = True
        ' In the upper grid only observaciones is editable. All the other visible columns stay
        ' read-only.
        DataGridView15.Columns("observaciones").ReadOnly = False
        DataGridView15.Columns("Jefe_equipo").ReadOnly = True

        DataGridView15.Columns("not_nueva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("tipo_hora").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("hcl").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("grabar").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("cert_administracion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("observaciones").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView15.Columns("Jefe_equipo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Without the blank new-row, the totals loop sees only data rows, so it never adds an
        ' empty cell.
        DataGridView15.AllowUserToAddRows = False

        Dim hl_jl As Decimal = 0
        Dim hl_jefes As Decimal = 0
        Dim hl_ejecutivos As Decimal = 0

        ' hl_jl adds up cell 8 of every row, hl_jefes only the rows whose cell 7 is "N", and
        ' hl_ejecutivos only those with "E". For rows (N, 2.5), (E, 1) and (X, 0.5) the totals are
        ' 2.50, 1.00 and 4.00; other codes count only toward the overall total.
        For Each row As DataGridViewRow In DataGridView15.Rows

            hl_jl = hl_jl + row.Cells(8).Value

            If row.Cells(7).Value = "N" Then
                hl_jefes = hl_jefes + row.Cells(8).Value
            End If

            If row.Cells(7).Value = "E" Then
                hl_ejecutivos = hl_ejecutivos + row.Cells(8).Value
            End If

        Next
        ' "N2" shows two decimals with the current culture's separators. These same three boxes
        ' are overwritten by the selection-change handler.
        TextBox79.Text = Format(Decimal.Parse(hl_jefes), "N2")
        TextBox80.Text = Format(Decimal.Parse(hl_ejecutivos), "N2")
        TextBox81.Text = Format(Decimal.Parse(hl_jl), "N2")

    End Sub

    ''' <summary>
    ''' Fills the lower grid from rows already in memory, keeping only those whose id_not matches
    ''' the double-clicked row. Nothing is queried again.
    ''' </summary>
    Private Sub DataGridView15_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView15.CellDoubleClick
        Dim filtrar_por_not As DataTable = New DataTable
        ' Cell 1 of the current row becomes a filter expression, so an id of 17 gives "id_not =
        ' 17".
        Dim filtro As String = "id_not = " & DataGridView15.CurrentRow.Cells(1).Value
        ' Puts the same id into ComboBox4, so a later Button26 click queries that id.
        ComboBox4.SelectedValue = DataGridView15.CurrentRow.Cells(1).Value

        filtrar_por_not = seleccionarDentroTabla(filtro, todosAdministracion)

        Dim bs As BindingSource = New BindingSource()
        bs.DataSource = filtrar_por_not
        DataGridView16.DataSource = bs

        DataGridView16.Columns("id_produccion").Visible = False
        DataGridView16.Columns("id_not").Visible = False
        DataGridView16.Columns("id_asunto").Visible = False
        DataGridView16.Columns("cert_administracion").Visible = False
        DataGridView16.Columns("not_nueva").Visible = True
        DataGridView16.Columns("nombre").Visible = True
        DataGridView16.Columns("fecha").Visible = True
        DataGridView16.Columns("tipo_hora").Visible = True
        DataGridView16.Columns("hcl").Visible = True
        DataGridView16.Columns("grabar").Visible = True
        DataGridView16.Columns("Certificado").Visible = True
        DataGridView16.Columns("observaciones").Visible = True
        DataGridView16.Columns("Jefe_equipo").Visible = True

        DataGridView16.Columns("id_produccion").Width = 90
        DataGridView16.Columns("id_not").Width = 90
        DataGridView16.Columns("id_asunto").Width = 90
        DataGridView16.Columns("not_nueva").Width = 80
        DataGridView16.Columns("nombre").Width = 190
        DataGridView16.Columns("fecha").Width = 80
        DataGridView16.Columns("tipo_hora").Width = 60
        DataGridView16.Columns("hcl").Width = 40
        DataGridView16.Columns("grabar").Width = 40
        DataGridView16.Columns("Certificado").Width = 70
        DataGridView16.Columns("observaciones").Width = 275
        DataGridView16.Columns("Jefe_equipo").Width = 100

        DataGridView16.Columns("not_nueva").ReadOnly = True
        DataGridView16.Columns("nombre").ReadOnly = True
        DataGridView16.Columns("fecha").ReadOnly = True
        DataGridView16.Columns("tipo_hora").ReadOnly = True
        DataGridView16.Columns("hcl").ReadOnly = True
        DataGridView16.Columns("grabar").ReadOnly = True
        DataGridView16.Columns("Certificado").ReadOnly = True
        ' Unlike the upper grid, every column here is read-only, observaciones included.
        DataGridView16.Columns("observaciones").ReadOnly = True
        DataGridView16.Columns("Jefe_equipo").ReadOnly = True

        DataGridView16.Columns("not_nueva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("tipo_hora").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("hcl").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("grabar").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("cert_administracion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("observaciones").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("Jefe_equipo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView16.AllowUserToAddRows = False

        Dim hl_jl As Decimal = 0
        Dim hl_jefes As Decimal = 0
        Dim hl_ejecutivos As Decimal = 0

        For Each row As DataGridViewRow In DataGridView16.Rows

            hl_jl = hl_jl + row.Cells(8).Value

            If row.Cells(7).Value = "N" Then
                hl_jefes = hl_jefes + row.Cells(8).Value
            End If

            If row.Cells(7).Value = "E" Then
                hl_ejecutivos = hl_ejecutivos + row.Cells(8).Value
            End If

        Next

        ' The lower grid's totals go to TextBoxes 90, 89 and 88, using the same N/E split as the
        ' upper grid.
        TextBox90.Text = Format(Decimal.Parse(hl_jefes), "N2")
        TextBox89.Text = Format(Decimal.Parse(hl_ejecutivos), "N2")
        TextBox88.Text = Format(Decimal.Parse(hl_jl), "N2")

    End Sub

    ''' <summary>
    ''' Selects or clears every row of the upper grid to match the checkbox. The selection changes
    ''' that follow are handled by DataGridView15_SelectionChanged, which refreshes the totals and
    ''' the two arrays.
    ''' </summary>
    Private Sub CheckBox3_Click(sender As CheckBox, e As EventArgs) Handles CheckBox3.Click
        If sender.Checked = True Then
            For Each row As DataGridViewRow In DataGridView15.Rows
                row.Selected = True
            Next
        Else
            For Each row As DataGridViewRow In DataGridView15.Rows
                row.Selected = False
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sends cell 0 of the double-clicked row of DataGridView12 to ComboBox5 on Form_Produccion.
    ''' </summary>
    Private Sub DataGridView12_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView12.CellDoubleClick
        Form_Produccion.ComboBox5.SelectedValue = DataGridView12.CurrentRow.Cells(0).Value
    End Sub

    ''' <summary>
    ''' Queries again with the same date and certification filters plus ComboBox4's id, and binds
    ''' the result to the lower grid. This replaces whatever the double-click filter had shown
    ''' there.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click

        Dim radio1 As RadioButton = Panel25.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim radio2 As RadioButton = Panel27.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        ' SelectedValue is converted to Integer here. The user may have set it, or the upper-grid
        ' double-click may have.
        Dim id_not As Integer = ComboBox4.SelectedValue

        Dim fecha_menor As String
        Dim fecha_mayor As String

        If radio1.Text = "Contrato Completo" Then
            fecha_menor = "x"
            fecha_mayor = "x"
        Else
            fecha_menor = CStr(DateTimePicker16.Value.Year) & "-" & Format(DateTimePicker16.Value.Month, "00") & "-" & Format(DateTimePicker16.Value.Day, "00")
            fecha_mayor = CStr(DateTimePicker15.Value.Year) & "-" & Format(DateTimePicker15.Value.Month, "00") & "-" & Format(DateTimePicker15.Value.Day, "00")
        End If

        Dim certs As String

        If radio2.Text = "Todas" Then
            certs = 2
        ElseIf radio2.Text = "Certificadas" Then
            certs = 1
        ElseIf radio2.Text = "No Certificadas" Then
            certs = 0
        End If

        Dim consultas_general As Consultas_Resumen_Asunto = New Consultas_Resumen_Asunto(CStr(id_asunto_), _auth_id, CStr(id_cliente))
        todosAdministracion_1 = consultas_general.GetAdministracion(fecha_menor, fecha_mayor, CInt(certs), id_not)
        Dim bs As BindingSource = New BindingSource()
        bs.DataSource = todosAdministracion_1
        DataGridView16.DataSource = bs

        DataGridView16.Columns("id_produccion").Visible = False
        DataGridView16.Columns("id_not").Visible = False
        DataGridView16.Columns("id_asunto").Visible = False
        DataGridView16.Columns("cert_administracion").Visible = False
        DataGridView16.Columns("not_nueva").Visible = True
        DataGridView16.Columns("nombre").Visible = True
        DataGridView16.Columns("fecha").Visible = True
        DataGridView16.Columns("tipo_hora").Visible = True
        DataGridView16.Columns("hcl").Visible = True
        DataGridView16.Columns("grabar").Visible = True
        DataGridView16.Columns("Certificado").Visible = True
        DataGridView16.Columns("observaciones").Visible = True
        DataGridView16.Columns("Jefe_equipo").Visible = True

        DataGridView16.Columns("id_produccion").Width = 90
        DataGridView16.Columns("id_not").Width = 90
        DataGridView16.Columns("id_asunto").Width = 90
        DataGridView16.Columns("not_nueva").Width = 80
        DataGridView16.Columns("nombre").Width = 190
        DataGridView16.Columns("fecha").Width = 80
        DataGridView16.Columns("tipo_hora").Width = 60
        DataGridView16.Columns("hcl").Width = 40
        DataGridView16.Columns("grabar").Width = 40
        DataGridView16.Columns("Certificado").Width = 70
        DataGridView16.Columns("observaciones").Width = 275
        DataGridView16.Columns("Jefe_equipo").Width = 100

        DataGridView16.Columns("not_nueva").ReadOnly = True
        DataGridView16.Columns("nombre").ReadOnly = True
        DataGridView16.Columns("fecha").ReadOnly = True
        DataGridView16.Columns("tipo_hora").ReadOnly = True
        DataGridView16.Columns("hcl").ReadOnly = True
        DataGridView16.Columns("grabar").ReadOnly = True
        DataGridView16.Columns("Certificado").ReadOnly = True
        DataGridView16.Columns("observaciones").ReadOnly = True
        DataGridView16.Columns("Jefe_equipo").ReadOnly = True

        DataGridView16.Columns("not_nueva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("tipo_hora").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("hcl").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("grabar").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("cert_administracion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("observaciones").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView16.Columns("Jefe_equipo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView16.AllowUserToAddRows = False

        Dim hl_jl As Decimal = 0
        Dim hl_jefes As Decimal = 0
        Dim hl_ejecutivos As Decimal = 0

        ' Same N/E split of cell 8 as the other loaders, written to the lower grid's boxes.
        For Each row As DataGridViewRow In DataGridView16.Rows

            hl_jl = hl_jl + row.Cells(8).Value

            If row.Cells(7).Value = "N" Then
                hl_jefes = hl_jefes + row.Cells(8).Value
            End If

            If row.Cells(7).Value = "E" Then
                hl_ejecutivos = hl_ejecutivos + row.Cells(8).Value
            End If

        Next
        TextBox90.Text = Format(Decimal.Parse(hl_jefes), "N2")
        TextBox89.Text = Format(Decimal.Parse(hl_ejecutivos), "N2")
        TextBox88.Text = Format(Decimal.Parse(hl_jl), "N2")

    End Sub

    ''' <summary>
    ''' Keeps two sets of totals. The hl_notas_* values cover every row and go to TextBoxes 79 to
    ''' 81, and the hl_* values cover only the selected rows and go to TextBoxes 82 to 84. Rows (N,
    ''' 2, selected) and (E, 3, not selected) give 2.00 / 3.00 / 5.00 for all rows and 2.00 / 0.00 /
    ''' 2.00 for the selection.
    ''' </summary>
    Private Sub DataGridView15_SelectionChanged(sender As DataGridView, e As EventArgs) Handles DataGridView15.SelectionChanged

        Dim hl_jl As Decimal = 0
        Dim hl_jefes As Decimal = 0
        Dim hl_ejecutivos As Decimal = 0
        Dim hl_notas_jl As Decimal = 0
        Dim hl_notas_jefes As Decimal = 0
        Dim hl_notas_ejecutivos As Decimal = 0

        Dim totalRows As Integer = DataGridView15.SelectedRows.Count

        ' Sizes both arrays to the selected-row count. With nothing selected the upper bound is
        ' -1, which leaves empty arrays.
        ReDim matriz_produccion(totalRows - 1)
        ReDim matriz_produccion_horas(totalRows - 1)

        Dim contador As Integer = 0

        ' Walks all rows rather than SelectedRows, so the arrays follow the grid's display order
        ' and not the order in which rows were selected.
        For Each row As DataGridViewRow In DataGridView15.Rows

            If row.Selected = True Then

                ' contador advances only for selected rows, so it stays within the bounds set by
                ' ReDim and indexes both arrays in step.
                matriz_produccion(contador) = row.Cells(0).Value

                matriz_produccion_horas(contador) = row.Cells(8).Value
                contador = contador + 1

                hl_jl = hl_jl + row.Cells(8).Value

                ' Every row adds to the hl_notas_* totals whether or not it is selected, so those
                ' match the totals Button22 shows for the whole grid.
                hl_notas_jl = hl_notas_jl + row.Cells(8).Value

                If row.Cells(7).Value = "N" Then

                    hl_jefes = hl_jefes + row.Cells(8).Value

                    hl_notas_jefes = hl_notas_jefes + row.Cells(8).Value

                End If

                If row.Cells(7).Value = "E" Then

                    hl_ejecutivos = hl_ejecutivos + row.Cells(8).Value

                    hl_notas_ejecutivos = hl_notas_ejecutivos + row.Cells(8).Value

                End If

            Else

                ' Unselected rows add only to the whole-grid totals.
                hl_notas_jl = hl_notas_jl + row.Cells(8).Value
                If row.Cells(7).Value = "N" Then
                    hl_notas_jefes = hl_notas_jefes + row.Cells(8).Value
                End If

                If row.Cells(7).Value = "E" Then
                    hl_notas_ejecutivos = hl_notas_ejecutivos + row.Cells(8).Value
                End If

            End If

        Next

        ' The whole-grid totals refill the boxes Button22 set, and the selected-rows totals fill
        ' the second set of boxes.
        TextBox79.Text = Format(Decimal.Parse(hl_notas_jefes), "N2")
        TextBox80.Text = Format(Decimal.Parse(hl_notas_ejecutivos), "N2")
        TextBox81.Text = Format(Decimal.Parse(hl_notas_jl), "N2")
        TextBox84.Text = Format(Decimal.Parse(hl_jefes), "N2")
        TextBox83.Text = Format(Decimal.Parse(hl_ejecutivos), "N2")
        TextBox82.Text = Format(Decimal.Parse(hl_jl), "N2")

    End Sub


End Class
