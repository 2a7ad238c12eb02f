' Fills the form's hours summaries from queries on Consultas_Resumen_Asunto. Button24 loads
' per-employee hours for one date into DataGridView17, writes three rows of totals (groups 1 to 3)
' into text boxes, and then adds up the grid's columns into more text boxes. Buttons 30, 48, 31
' and 32 are toggles that share the form fields fijar_empleado, fijar_subasunto and fijar_ot.
' Every click first empties DataGridView18 to 20 and three text boxes. When the button's mode is
' off, the click switches the other modes off, queries the month of DateTimePicker18 and binds the
' result to DataGridView18 with a single label column showing.
Imports MySqlConnector
Imports DataGridViewAutoFilter
Imports System.Data.SqlClient
Imports System.Drawing.Design
Imports System.Data.Common
Imports Renci.SshNet
Imports System.Security.Policy
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form


    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click

        ' The date is built by hand, and Format(..., "00") pads the month and day, so month 3
        ' becomes "03" and the string is always yyyy-MM-dd. This is the same form the month
        ' buttons get from ToString("yyyy-MM-dd").
        Dim fecha = DateTimePicker17.Value.Year & "-" & Format(DateTimePicker17.Value.Month, "00") & "-" & Format(DateTimePicker17.Value.Day, "00")

        Dim C_Resumen_Asunto As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
        todosHorasNorlalorCybenor = C_Resumen_Asunto.GetHorasNorlalorCybenor(fecha)


        ' BOTON is the clicked button. Only TextBoxes that are direct children of its parent
        ' container are cleared. TextBoxes inside nested panels keep their text.
        Dim BOTON As New Button
        BOTON = sender

        For Each c As Control In BOTON.Parent.Controls
            If TypeOf c Is TextBox Then
                With DirectCast(c, TextBox)
                    c.ResetText()
                End With
            End If
        Next


        Dim ds7 As New DataTable
        ' Group 1 of the totals fills TextBox293 to TextBox290. Each row overwrites the same four
        ' boxes, so with several rows the last one wins. With no rows, the boxes are not written
        ' at all.
        ds7 = C_Resumen_Asunto.GetHorasNorlalorCybenor_totales(1, fecha)
        For Each RowDb In ds7.Rows
            TextBox293.Text = RowDb("horas_Cybenor")
            TextBox292.Text = RowDb("hr_Norlalor")
            TextBox291.Text = RowDb("hcl_Norlalor_graban")
            TextBox290.Text = RowDb("hcl_Norlalor_total")
        Next

        Dim ds6 As New DataTable
        ' Group 2 goes to TextBox285 to TextBox282.
        ds6 = C_Resumen_Asunto.GetHorasNorlalorCybenor_totales(2, fecha)
        For Each RowDb In ds6.Rows
            TextBox285.Text = RowDb("horas_Cybenor")
            TextBox284.Text = RowDb("hr_Norlalor")
            TextBox283.Text = RowDb("hcl_Norlalor_graban")
            TextBox282.Text = RowDb("hcl_Norlalor_total")
        Next

        Dim ds5 As New DataTable
        ' Group 3 goes to TextBox289 to TextBox286, a range that sits between the boxes for groups
        ' 1 and 2.
        ds5 = C_Resumen_Asunto.GetHorasNorlalorCybenor_totales(3, fecha)
        For Each RowDb In ds5.Rows
            TextBox289.Text = RowDb("horas_Cybenor")
            TextBox288.Text = RowDb("hr_Norlalor")
            TextBox287.Text = RowDb("hcl_Norlalor_graban")
            TextBox286.Text = RowDb("hcl_Norlalor_total")
        Next

        ' The grid generates its columns from the bound data. Every name looked up below must
        ' therefore exist in the query's result, or the Columns(...) lookup returns Nothing and
        ' the property set fails.
        Dim bs As New BindingSource
        bs.DataSource = todosHorasNorlalorCybenor

        DataGridView17.DataSource = bs
        DataGridView17.Columns("cod_empleado").Visible = False
        DataGridView17.Columns("nombre_completo").Visible = True

        DataGridView17.Columns("horas_Cybenor").Visible = True
        DataGridView17.Columns("hr_Norlalor").Visible = True
        DataGridView17.Columns("hcl_Norlalor_graban").Visible = True
        DataGridView17.Columns("hcl_Norlalor_total").Visible = True

        DataGridView17.Columns("cod_empleado").Width = 90
        DataGridView17.Columns("nombre_completo").Width = 190
        DataGridView17.Columns("horas_Cybenor").Width = 90
        DataGridView17.Columns("hr_Norlalor").Width = 90
        DataGridView17.Columns("hcl_Norlalor_graban").Width = 90
        DataGridView17.Columns("hcl_Norlalor_total").Width = 90

        DataGridView17.Columns("cod_empleado").ReadOnly = True
        DataGridView17.Columns("nombre_completo").ReadOnly = True
        DataGridView17.Columns("horas_Cybenor").ReadOnly = True
        DataGridView17.Columns("hr_Norlalor").ReadOnly = True
        DataGridView17.Columns("hcl_Norlalor_graban").ReadOnly = True
        DataGridView17.Columns("hcl_Norlalor_total").ReadOnly = True


        DataGridView17.Columns("cod_empleado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView17.Columns("nombre_completo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView17.Columns("horas_Cybenor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView17.Columns("hr_Norlalor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView17.Columns("hcl_Norlalor_graban").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView17.Columns("hcl_Norlalor_total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' This is turned off before rows are counted and summed. Otherwise Rows.Count would
        ' include the empty new-row placeholder, and the loop would read its blank cells.
        DataGridView17.AllowUserToAddRows = False


        Dim total_filas As Decimal
        ' total_filas is the number of employee rows in the grid, used as a count.
        total_filas = DataGridView17.Rows.Count
        Dim sum_horas_Cybenor As Decimal = 0
        Dim sum_fijas As Decimal = 0
        Dim sum_hr_fijas As Decimal = 0
        Dim sum_cl_fijas As Decimal = 0
        Dim sum_norlalor_inc As Decimal = 0
        Dim sum_cl_inc As Decimal = 0
        Dim sum_hr_tr_totales As Decimal = 0
        ' Cells are read by position, not by name. Index 2 is horas_Cybenor, 3 is hr_Norlalor, 4
        ' is hcl_Norlalor_graban and 5 is hcl_Norlalor_total. A change to the query's column order
        ' changes every total here.
        For Each row As DataGridViewRow In DataGridView17.Rows
            ' Cell values are Object, and they are added through VB's late-bound conversion to
            ' Decimal. A cell holding DBNull would make this addition fail.
            sum_horas_Cybenor = sum_horas_Cybenor + row.Cells(2).Value
            ' sum_fijas is a count of rows, not hours. It counts employees with a nonzero
            ' horas_Cybenor value.
            If row.Cells(2).Value <> 0 Then sum_fijas = sum_fijas + 1
            sum_hr_fijas = sum_hr_fijas + row.Cells(3).Value
            sum_cl_fijas = sum_cl_fijas + row.Cells(4).Value
            sum_norlalor_inc = sum_norlalor_inc + row.Cells(5).Value
            ' sum_cl_inc counts rows where any of the three Norlalor columns is nonzero. For rows
            ' (2,0,0,0), (0,1.5,0,0) and (0,0,0,0), sum_fijas is 1, sum_cl_inc is 1 and
            ' total_filas is 3.
            If (row.Cells(3).Value <> 0 Or row.Cells(4).Value <> 0 Or row.Cells(5).Value <> 0) Then sum_cl_inc = sum_cl_inc + 1
        Next

        ' Decimal.Parse turns each Decimal into a string and back before formatting. "N2" gives
        ' two decimals with group separators, so counts show as well, for example 3 as "3.00".
        TextBox98.Text = Format(Decimal.Parse(sum_horas_Cybenor), "N2")
        TextBox99.Text = Format(Decimal.Parse(sum_hr_fijas), "N2")
        TextBox100.Text = Format(Decimal.Parse(sum_cl_fijas), "N2")
        TextBox102.Text = Format(Decimal.Parse(sum_fijas), "N2")
        TextBox101.Text = Format(Decimal.Parse(sum_cl_inc), "N2")
        TextBox103.Text = Format(Decimal.Parse(total_filas), "N2")
        TextBox104.Text = Format(Decimal.Parse(sum_norlalor_inc), "N2")

    End Sub

    Private Sub Button30_Click(sender As Button, e As EventArgs) Handles Button30.Click
        'boton que muestra las horas por mes fusionadas
        DataGridView18.Columns.Clear()
        ' The grids and text boxes are cleared before the toggle check. A click that switches a
        ' mode off therefore leaves DataGridView18 empty and the other two grids hidden.
        DataGridView19.Columns.Clear()
        DataGridView19.Visible = False
        DataGridView20.Columns.Clear()
        DataGridView20.Visible = False
        TextBox107.ResetText()
        TextBox109.ResetText()
        TextBox110.ResetText()
        ' The employee mode turns on only when fijar_empleado is 0. Turning it on switches off the
        ' subasunto and OT modes and their button colours.
        If fijar_empleado = 0 Then
            sender.BackColor = Color.BlueViolet
            sender.ForeColor = Color.White
            fijar_empleado = 1
            fijar_subasunto = 0
            Button31.BackColor = Color.Transparent
            Button31.ForeColor = SystemColors.ControlText
            fijar_ot = 0
            Button32.BackColor = Color.Transparent
            Button32.ForeColor = SystemColors.ControlText
            Dim C_Resumen_Asunto As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
            ' The range spans the whole month of DateTimePicker18, from PrimerDiaDelMes to
            ' UltimoDiaDelMes, both as yyyy-MM-dd strings.
            Dim mes_inicio = C_Resumen_Asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")
            Dim mes_fin = C_Resumen_Asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")


            ' Button30, Button31 and Button32 call this with the same arguments except which of
            ' the third, fourth and fifth is -1. Here it is the third. All three buttons store the
            ' result in the shared field ParteHorasTodosEmpleadosMes.
            ParteHorasTodosEmpleadosMes = C_Resumen_Asunto.GetParteHorasTodosEmpleadosMes(mes_inicio, mes_fin, -1, 0, 0, "")

            Dim bs As New BindingSource
            bs.DataSource = ParteHorasTodosEmpleadosMes

            DataGridView18.DataSource = bs
            ' Of the six identifying columns, only nombre_completo stays visible in this mode.
            DataGridView18.Columns("id_empleado").Visible = False
            DataGridView18.Columns("id_subasunto").Visible = False
            DataGridView18.Columns("id_not").Visible = False
            DataGridView18.Columns("nombre_completo").Visible = True
            DataGridView18.Columns("subasunto").Visible = False
            DataGridView18.Columns("N_OT").Visible = False

            DataGridView18.Columns("nombre_completo").Width = 190
            ' Setting Frozen on a column also freezes every column to its left. Freezing N_OT
            ' therefore pins all the leading columns while the rest scroll.
            DataGridView18.Columns("nombre_completo").Frozen = True
            DataGridView18.Columns("subasunto").Width = 150
            DataGridView18.Columns("subasunto").Frozen = True
            DataGridView18.Columns("N_OT").Width = 75
            DataGridView18.Columns("N_OT").Frozen = True
            ' Every column after the first six is narrowed to 35 pixels. This assumes the query
            ' returns the six named columns first.
            For a = 6 To DataGridView18.ColumnCount - 1
                DataGridView18.Columns(a).Width = 35
            Next
        Else
            ' This branch only switches the mode off. No query runs, so the grid stays as cleared
            ' above.
            If fijar_empleado = 1 Then
                sender.BackColor = Color.Transparent
                sender.ForeColor = SystemColors.ControlText
                fijar_empleado = 0
            End If

        End If
    End Sub

    Private Sub Button48_Click(sender As Button, e As EventArgs) Handles Button48.Click
        'boton que muestra las incidencias al mes

        Dim selectedButtonRadio As RadioButton = Panel213.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        ' selectedButtonRadio is read before anything is cleared. It is the first checked
        ' RadioButton directly inside Panel213, or Nothing if none is checked.
        DataGridView18.Columns.Clear()
        DataGridView19.Columns.Clear()
        DataGridView19.Visible = False
        DataGridView20.Columns.Clear()
        DataGridView20.Visible = False
        TextBox107.ResetText()
        TextBox109.ResetText()
        TextBox110.ResetText()
        ' This uses the same fijar_empleado flag as Button30. If the incidents view is already on,
        ' this click only turns the flag off and clears this button's colour.
        If fijar_empleado = 0 OrElse sender.BackColor <> Color.BlueViolet Then
            sender.BackColor = Color.BlueViolet
            sender.ForeColor = Color.White
            fijar_empleado = 1
            Button30.BackColor = Color.Transparent
            Button30.ForeColor = SystemColors.ControlText
            fijar_subasunto = 0
            Button31.BackColor = Color.Transparent
            Button31.ForeColor = SystemColors.ControlText
            fijar_ot = 0
            Button32.BackColor = Color.Transparent
            Button32.ForeColor = SystemColors.ControlText

            Dim C_Resumen_Asunto As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
            Dim mes_inicio = C_Resumen_Asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")
            Dim mes_fin = C_Resumen_Asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

            Dim id_asunto_global = id_asunto_

            If selectedButtonRadio.Text = "Todos" Then
                id_asunto_global = -1
            End If

            ' The result has its own field, separate from ParteHorasTodosEmpleadosMes. The column
            ' setup below expects the same column names and order as the employee view.
            ParteHorasTodosEmpleadosMesINCIDENCIAS = C_Resumen_Asunto.GetParteHorasTodosEmpleadosMesINCIDENCIAS(mes_inicio, mes_fin, id_asunto_global)

            Dim bs As New BindingSource
            bs.DataSource = ParteHorasTodosEmpleadosMesINCIDENCIAS

            DataGridView18.DataSource = bs
            ' The layout matches Button30's, with only nombre_completo visible.
            DataGridView18.Columns("id_empleado").Visible = False
            DataGridView18.Columns("id_subasunto").Visible = False
            DataGridView18.Columns("id_not").Visible = False
            DataGridView18.Columns("nombre_completo").Visible = True
            DataGridView18.Columns("subasunto").Visible = False
            DataGridView18.Columns("N_OT").Visible = False

            DataGridView18.Columns("nombre_completo").Width = 190
            DataGridView18.Columns("nombre_completo").Frozen = True
            DataGridView18.Columns("subasunto").Width = 150
            DataGridView18.Columns("subasunto").Frozen = True
            DataGridView18.Columns("N_OT").Width = 75
            DataGridView18.Columns("N_OT").Frozen = True
            For a = 6 To DataGridView18.ColumnCount - 1
                DataGridView18.Columns(a).Width = 35
            Next
        Else
            ' This branch only clears the flag and colour. The grid stays empty from the clearing
            ' above.
            If fijar_empleado = 1 Then
                sender.BackColor = Color.Transparent
                sender.ForeColor = SystemColors.ControlText
                fijar_empleado = 0
            End If

        End If
    End Sub

    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        'Boton que muestra los subasuntos

        DataGridView18.Columns.Clear()
        DataGridView19.Columns.Clear()
        DataGridView19.Visible = False
        DataGridView20.Columns.Clear()
        DataGridView20.Visible = False
        TextBox107.ResetText()
        TextBox109.ResetText()
        TextBox110.ResetText()
        ' Because sender is Object, its BackColor and ForeColor are set through late binding.
        ' Turning this mode on also clears both buttons that use fijar_empleado, Button30 and
        ' Button48.
        If fijar_subasunto = 0 Then
            sender.BackColor = Color.BlueViolet
            sender.ForeColor = Color.White
            fijar_subasunto = 1
            fijar_empleado = 0
            Button30.BackColor = Color.Transparent
            Button30.ForeColor = SystemColors.ControlText
            Button48.BackColor = Color.Transparent
            Button48.ForeColor = SystemColors.ControlText
            fijar_ot = 0
            Button32.BackColor = Color.Transparent
            Button32.ForeColor = SystemColors.ControlText

            Dim C_Resumen_Asunto As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
            Dim mes_inicio = C_Resumen_Asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")
            Dim mes_fin = C_Resumen_Asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")


            ' The -1 is in the fourth argument, which is what sets this query apart from the
            ' employee and OT versions.
            ParteHorasTodosEmpleadosMes = C_Resumen_Asunto.GetParteHorasTodosEmpleadosMes(mes_inicio, mes_fin, 0, -1, 0, "")

            Dim bs As New BindingSource
            bs.DataSource = ParteHorasTodosEmpleadosMes

            DataGridView18.DataSource = bs
            DataGridView18.Columns("id_empleado").Visible = False
            DataGridView18.Columns("id_subasunto").Visible = False
            DataGridView18.Columns("id_not").Visible = False
            ' Only subasunto is visible here, so the grid is labelled by that column instead of by
            ' employee name.
            DataGridView18.Columns("nombre_completo").Visible = False
            DataGridView18.Columns("subasunto").Visible = True
            DataGridView18.Columns("N_OT").Visible = False

            ' Widths and freezing are set the same way in every mode, including on hidden columns.
            ' The visible label column keeps its fixed width whichever mode is active.
            DataGridView18.Columns("nombre_completo").Width = 190
            DataGridView18.Columns("nombre_completo").Frozen = True
            DataGridView18.Columns("subasunto").Width = 150
            DataGridView18.Columns("subasunto").Frozen = True
            DataGridView18.Columns("N_OT").Width = 75
            DataGridView18.Columns("N_OT").Frozen = True


            For a = 6 To DataGridView18.ColumnCount - 1
                DataGridView18.Columns(a).Width = 35
            Next
        Else
            ' This branch switches off only the subasunto mode. Nothing is reloaded.
            If fijar_subasunto = 1 Then
                sender.BackColor = Color.Transparent
                sender.ForeColor = SystemColors.ControlText
                fijar_subasunto = 0
            End If
        End If

    End Sub

    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        'Boton que muestra las OT

        DataGridView18.Columns.Clear()
        DataGridView19.Columns.Clear()
        DataGridView19.Visible = False
        DataGridView20.Columns.Clear()
        DataGridView20.Visible = False
        TextBox107.ResetText()
        TextBox109.ResetText()
        TextBox110.ResetText()
        ' Turning the OT mode on switches off the employee mode (both Button30 and Button48) and
        ' the subasunto mode.
        If fijar_ot = 0 Then
            sender.BackColor = Color.BlueViolet
            sender.ForeColor = Color.White
            fijar_ot = 1
            fijar_subasunto = 0
            Button31.BackColor = Color.Transparent
            Button31.ForeColor = SystemColors.ControlText
            fijar_empleado = 0
            Button30.BackColor = Color.Transparent
            Button30.ForeColor = SystemColors.ControlText
            Button48.BackColor = Color.Transparent
            Button48.ForeColor = SystemColors.ControlText

            Dim C_Resumen_Asunto As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
            Dim mes_inicio = C_Resumen_Asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")
            Dim mes_fin = C_Resumen_Asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")


            ' The -1 is in the fifth argument. This is the only difference from the employee and
            ' subasunto calls.
            ParteHorasTodosEmpleadosMes = C_Resumen_Asunto.GetParteHorasTodosEmpleadosMes(mes_inicio, mes_fin, 0, 0, -1, "")

            Dim bs As New BindingSource
            bs.DataSource = ParteHorasTodosEmpleadosMes

            DataGridView18.DataSource = bs
            DataGridView18.Columns("id_empleado").Visible = False
            DataGridView18.Columns("id_subasunto").Visible = False
            DataGridView18.Columns("id_not").Visible = False
            DataGridView18.Columns("nombre_completo").Visible = False
            DataGridView18.Columns("subasunto").Visible = False
            ' Only N_OT is visible, so each row is labelled by that column.
            DataGridView18.Columns("N_OT").Visible = True

            DataGridView18.Columns("nombre_completo").Width = 190
            DataGridView18.Columns("nombre_completo").Frozen = True
            DataGridView18.Columns("subasunto").Width = 150
            DataGridView18.Columns("subasunto").Frozen = True
            DataGridView18.Columns("N_OT").Width = 75
            DataGridView18.Columns("N_OT").Frozen = True
            ' The same rule of narrowing every column past the first six applies here.
            For a = 6 To DataGridView18.ColumnCount - 1
                DataGridView18.Columns(a).Width = 35
            Next
        Else
            ' This branch switches off only the OT mode and its colour. DataGridView18 stays empty
            ' until another mode is chosen.
            If fijar_ot = 1 Then
                sender.BackColor = Color.Transparent
                sender.ForeColor = SystemColors.ControlText
                fijar_ot = 0
            End If
        End If

    End Sub

End Class
