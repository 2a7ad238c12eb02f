' Builds a two-level drill-down of monthly hour reports on the Resumen_Asunto form. A double-click
' on a row of DataGridView18 fills DataGridView19, and a content click on DataGridView19 fills
' DataGridView20; Button33 clears and hides both. Each level reads the row's ids from its first
' three cells. Whichever of fijar_empleado, fijar_subasunto or fijar_ot is 1 decides which ids are
' passed to GetParteHorasTodosEmpleadosMes for the month of DateTimePicker18. Both levels store
' their result in the shared field ParteHorasTodosEmpleadosMes1 before binding it, so that field
' always holds the most recently loaded level.
Imports MySql.Data


Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens the first detail level. It queries the selected month filtered by the clicked row's
    ''' ids and binds the result to DataGridView19 with a fixed column layout.
    ''' </summary>
    Private Sub DataGridView18_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView18.CellDoubleClick

        ' Only the first six columns react, and header clicks are ignored (RowIndex -1). A
        ' double-click in column 7, for example, does nothing.
        If e.ColumnIndex < 6 AndAlso e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
            Dim columna As String = DataGridView18.Columns(e.ColumnIndex).Name
            ' Cells 0 to 2 must hold integer ids, because the later query arguments are taken from
            ' them.
            Dim id_empleado As Integer = DataGridView18.Rows(e.RowIndex).Cells(0).Value
            Dim id_subasunto As Integer = DataGridView18.Rows(e.RowIndex).Cells(1).Value
            Dim id_ot As Integer = DataGridView18.Rows(e.RowIndex).Cells(2).Value

            ' The grid is made visible before a branch is chosen. If none of the three flags is 1,
            ' it appears with whatever it held before.
            Me.DataGridView19.Visible = True

            ' The flags are tested in order, so if several are 1, the employee branch wins over
            ' the other two.
            If fijar_empleado = 1 Then
                Me.TextBox107.Text = DataGridView18.Rows(e.RowIndex).Cells(3).Value
                Dim consultas_resumen_asunto As New Consultas_Resumen_Asunto(Me.id_asunto_, _auth_id, Me.id_cliente)

                ' Both month bounds come from the same picker value and are formatted as
                ' yyyy-MM-dd strings before they go to the query.
                Dim PrimerDiaDelMes = consultas_resumen_asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                Dim UltimoDiaDelMes = consultas_resumen_asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                ' The clicked id_empleado is passed as the third argument, with -1 and 0 for the
                ' next two and an empty suffix.
                ParteHorasTodosEmpleadosMes1 = consultas_resumen_asunto.GetParteHorasTodosEmpleadosMes(PrimerDiaDelMes, UltimoDiaDelMes, id_empleado, -1, 0, "")


                ' Clearing first lets the grid regenerate its columns from the new result instead
                ' of keeping the previous layout.
                DataGridView19.Columns.Clear()
                Dim BS1 = New BindingSource

                ' The result is stored in the form field before binding, which replaces any data
                ' loaded earlier by either handler.
                BS1.DataSource = Me.ParteHorasTodosEmpleadosMes1
                Me.DataGridView19.DataSource = BS1


                ' The result must contain columns with these exact names, because each is looked
                ' up by name. At this level only subasunto stays visible among them.
                Me.DataGridView19.Columns.Item("id_empleado").Visible = False
                Me.DataGridView19.Columns.Item("id_subasunto").Visible = False
                Me.DataGridView19.Columns.Item("id_not").Visible = False
                Me.DataGridView19.Columns.Item("nombre_completo").Visible = False
                Me.DataGridView19.Columns.Item("subasunto").Visible = True
                Me.DataGridView19.Columns.Item("N_OT").Visible = False

                ' Widths are set even on hidden columns so the layout stays ready if visibility
                ' changes. Freezing N_OT also freezes every column to its left.
                Me.DataGridView19.Columns.Item("nombre_completo").Width = 190
                Me.DataGridView19.Columns.Item("nombre_completo").Frozen = True
                Me.DataGridView19.Columns.Item("subasunto").Width = 150
                Me.DataGridView19.Columns.Item("subasunto").Frozen = True
                Me.DataGridView19.Columns.Item("N_OT").Width = 75
                Me.DataGridView19.Columns.Item("N_OT").Frozen = True

                ' Every column from index 6 to the end gets width 35. For example, a 37-column
                ' result narrows indexes 6 to 36, which is 31 columns.
                For i = 6 To Me.DataGridView19.ColumnCount - 1

                    Me.DataGridView19.Columns(i).Width = 35

                Next


            ElseIf fijar_subasunto = 1 Then
                ' In this branch, cell 4 of the clicked row is copied into TextBox109.
                Me.TextBox109.Text = DataGridView18.Rows(e.RowIndex).Cells(4).Value
                Dim consultas_resumen_asunto As New Consultas_Resumen_Asunto(Me.id_asunto_, _auth_id, Me.id_cliente)

                Dim PrimerDiaDelMes = consultas_resumen_asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                Dim UltimoDiaDelMes = consultas_resumen_asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                ' Here only id_subasunto is passed, in the fourth argument. The employee and OT
                ' arguments get 0 and -1, the opposite of the employee branch.
                ParteHorasTodosEmpleadosMes1 = consultas_resumen_asunto.GetParteHorasTodosEmpleadosMes(PrimerDiaDelMes, UltimoDiaDelMes, 0, id_subasunto, -1, "")


                DataGridView19.Columns.Clear()
                Dim BS1 = New BindingSource

                BS1.DataSource = Me.ParteHorasTodosEmpleadosMes1
                Me.DataGridView19.DataSource = BS1


                Me.DataGridView19.Columns.Item("id_empleado").Visible = False
                Me.DataGridView19.Columns.Item("id_subasunto").Visible = False
                Me.DataGridView19.Columns.Item("id_not").Visible = False
                Me.DataGridView19.Columns.Item("nombre_completo").Visible = False
                Me.DataGridView19.Columns.Item("subasunto").Visible = False
                ' N_OT is the one identifying column left visible for this branch.
                Me.DataGridView19.Columns.Item("N_OT").Visible = True

                Me.DataGridView19.Columns.Item("nombre_completo").Width = 190
                Me.DataGridView19.Columns.Item("nombre_completo").Frozen = True
                Me.DataGridView19.Columns.Item("subasunto").Width = 150
                Me.DataGridView19.Columns.Item("subasunto").Frozen = True
                Me.DataGridView19.Columns.Item("N_OT").Width = 75
                Me.DataGridView19.Columns.Item("N_OT").Frozen = True

                For i = 6 To Me.DataGridView19.ColumnCount - 1

                    Me.DataGridView19.Columns(i).Width = 35

                Next
            ElseIf fijar_ot = 1 Then
                ' In this branch, cell 5 of the clicked row is copied into TextBox110.
                Me.TextBox110.Text = DataGridView18.Rows(e.RowIndex).Cells(5).Value
                Dim consultas_resumen_asunto As New Consultas_Resumen_Asunto(Me.id_asunto_, _auth_id, Me.id_cliente)

                Dim PrimerDiaDelMes = consultas_resumen_asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                Dim UltimoDiaDelMes = consultas_resumen_asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                ' Only id_ot is passed, in the fifth argument, with 0 and -1 in the employee and
                ' subasunto positions.
                ParteHorasTodosEmpleadosMes1 = consultas_resumen_asunto.GetParteHorasTodosEmpleadosMes(PrimerDiaDelMes, UltimoDiaDelMes, 0, -1, id_ot, "")


                DataGridView19.Columns.Clear()
                Dim BS1 = New BindingSource

                BS1.DataSource = Me.ParteHorasTodosEmpleadosMes1
                Me.DataGridView19.DataSource = BS1


                Me.DataGridView19.Columns.Item("id_empleado").Visible = False
                Me.DataGridView19.Columns.Item("id_subasunto").Visible = False
                Me.DataGridView19.Columns.Item("id_not").Visible = False
                Me.DataGridView19.Columns.Item("nombre_completo").Visible = False
                Me.DataGridView19.Columns.Item("subasunto").Visible = True
                Me.DataGridView19.Columns.Item("N_OT").Visible = False

                Me.DataGridView19.Columns.Item("nombre_completo").Width = 190
                Me.DataGridView19.Columns.Item("nombre_completo").Frozen = True
                Me.DataGridView19.Columns.Item("subasunto").Width = 150
                Me.DataGridView19.Columns.Item("subasunto").Frozen = True
                Me.DataGridView19.Columns.Item("N_OT").Width = 75
                Me.DataGridView19.Columns.Item("N_OT").Frozen = True

                For i = 6 To Me.DataGridView19.ColumnCount - 1

                    Me.DataGridView19.Columns(i).Width = 35

                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the columns of both detail grids and hides them. The next drill-down then starts from
    ''' an empty layout.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        Me.DataGridView19.Columns.Clear()
        Me.DataGridView20.Columns.Clear()
        Me.DataGridView19.Visible = False
        Me.DataGridView20.Visible = False


    End Sub


    ''' <summary>
    ''' Opens the second detail level. It fires only on clicks on cell content, not anywhere in the
    ''' cell. It combines two ids of the clicked DataGridView19 row into the query and binds the
    ''' result to DataGridView20.
    ''' </summary>
    Private Sub DataGridView19_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView19.CellContentClick

        ' This uses the same guard as the first level: only columns 0 to 5 and data rows react.
        If e.ColumnIndex < 6 AndAlso e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
            Dim columna As String = DataGridView19.Columns(e.ColumnIndex).Name
            Dim id_empleado As Integer = DataGridView19.Rows(e.RowIndex).Cells(0).Value
            Dim id_subasunto As Integer = DataGridView19.Rows(e.RowIndex).Cells(1).Value
            Dim id_ot As Integer = DataGridView19.Rows(e.RowIndex).Cells(2).Value

            ' DataGridView20 is shown before the flag check, so it also becomes visible when no
            ' flag is 1.
            Me.DataGridView20.Visible = True

            If fijar_empleado = 1 Then
                ' In this branch, cell 4 of the DataGridView19 row is copied into TextBox109.
                Me.TextBox109.Text = DataGridView19.Rows(e.RowIndex).Cells(4).Value
                Dim consultas_resumen_asunto As New Consultas_Resumen_Asunto(Me.id_asunto_, _auth_id, Me.id_cliente)

                Dim PrimerDiaDelMes = consultas_resumen_asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                Dim UltimoDiaDelMes = consultas_resumen_asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                ' Both id_empleado and id_subasunto are passed, so this level narrows the first
                ' level's employee filter further.
                ParteHorasTodosEmpleadosMes1 = consultas_resumen_asunto.GetParteHorasTodosEmpleadosMes(PrimerDiaDelMes, UltimoDiaDelMes, id_empleado, id_subasunto, 0, "")


                DataGridView20.Columns.Clear()
                Dim BS1 = New BindingSource

                BS1.DataSource = Me.ParteHorasTodosEmpleadosMes1
                Me.DataGridView20.DataSource = BS1


                Me.DataGridView20.Columns.Item("id_empleado").Visible = False
                Me.DataGridView20.Columns.Item("id_subasunto").Visible = False
                Me.DataGridView20.Columns.Item("id_not").Visible = False
                Me.DataGridView20.Columns.Item("nombre_completo").Visible = False
                Me.DataGridView20.Columns.Item("subasunto").Visible = False
                ' Only N_OT remains visible here among the identifying columns.
                Me.DataGridView20.Columns.Item("N_OT").Visible = True

                Me.DataGridView20.Columns.Item("nombre_completo").Width = 190
                Me.DataGridView20.Columns.Item("nombre_completo").Frozen = True
                Me.DataGridView20.Columns.Item("subasunto").Width = 150
                Me.DataGridView20.Columns.Item("subasunto").Frozen = True
                Me.DataGridView20.Columns.Item("N_OT").Width = 75
                Me.DataGridView20.Columns.Item("N_OT").Frozen = True

                For i = 6 To Me.DataGridView20.ColumnCount - 1

                    Me.DataGridView20.Columns(i).Width = 35

                Next


            ElseIf fijar_subasunto = 1 Then
                ' In this branch, cell 5 of the clicked row is copied into TextBox110.
                Me.TextBox110.Text = DataGridView19.Rows(e.RowIndex).Cells(5).Value
                Dim consultas_resumen_asunto As New Consultas_Resumen_Asunto(Me.id_asunto_, _auth_id, Me.id_cliente)

                Dim PrimerDiaDelMes = consultas_resumen_asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                Dim UltimoDiaDelMes = consultas_resumen_asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                ' Both id_subasunto and id_ot are passed, with 0 in the employee position and an
                ' empty suffix.
                ParteHorasTodosEmpleadosMes1 = consultas_resumen_asunto.GetParteHorasTodosEmpleadosMes(PrimerDiaDelMes, UltimoDiaDelMes, 0, id_subasunto, id_ot, "")


                DataGridView20.Columns.Clear()
                Dim BS1 = New BindingSource

                BS1.DataSource = Me.ParteHorasTodosEmpleadosMes1
                Me.DataGridView20.DataSource = BS1


                Me.DataGridView20.Columns.Item("id_empleado").Visible = False
                Me.DataGridView20.Columns.Item("id_subasunto").Visible = False
                Me.DataGridView20.Columns.Item("id_not").Visible = False
                ' nombre_completo is left visible at this level, so the rows are identified by
                ' that column.
                Me.DataGridView20.Columns.Item("nombre_completo").Visible = True
                Me.DataGridView20.Columns.Item("subasunto").Visible = False
                Me.DataGridView20.Columns.Item("N_OT").Visible = False

                Me.DataGridView20.Columns.Item("nombre_completo").Width = 190
                Me.DataGridView20.Columns.Item("nombre_completo").Frozen = True
                Me.DataGridView20.Columns.Item("subasunto").Width = 150
                Me.DataGridView20.Columns.Item("subasunto").Frozen = True
                Me.DataGridView20.Columns.Item("N_OT").Width = 75
                Me.DataGridView20.Columns.Item("N_OT").Frozen = True

                For i = 6 To Me.DataGridView20.ColumnCount - 1

                    Me.DataGridView20.Columns(i).Width = 35

                Next
            ElseIf fijar_ot = 1 Then
                ' In this branch, cell 4 of the clicked row is copied into TextBox109.
                Me.TextBox109.Text = DataGridView19.Rows(e.RowIndex).Cells(4).Value
                Dim consultas_resumen_asunto As New Consultas_Resumen_Asunto(Me.id_asunto_, _auth_id, Me.id_cliente)

                Dim PrimerDiaDelMes = consultas_resumen_asunto.PrimerDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                Dim UltimoDiaDelMes = consultas_resumen_asunto.UltimoDiaDelMes(DateTimePicker18.Value).ToString("yyyy-MM-dd")

                ' These are the same ids as the fijar_subasunto branch. The only difference in the
                ' call is the last argument, "_1" instead of an empty string.
                ParteHorasTodosEmpleadosMes1 = consultas_resumen_asunto.GetParteHorasTodosEmpleadosMes(PrimerDiaDelMes, UltimoDiaDelMes, 0, id_subasunto, id_ot, "_1")


                DataGridView20.Columns.Clear()
                Dim BS1 = New BindingSource

                BS1.DataSource = Me.ParteHorasTodosEmpleadosMes1
                Me.DataGridView20.DataSource = BS1


                Me.DataGridView20.Columns.Item("id_empleado").Visible = False
                Me.DataGridView20.Columns.Item("id_subasunto").Visible = False
                Me.DataGridView20.Columns.Item("id_not").Visible = False
                Me.DataGridView20.Columns.Item("nombre_completo").Visible = True
                Me.DataGridView20.Columns.Item("subasunto").Visible = False
                Me.DataGridView20.Columns.Item("N_OT").Visible = False

                Me.DataGridView20.Columns.Item("nombre_completo").Width = 190
                Me.DataGridView20.Columns.Item("nombre_completo").Frozen = True
                Me.DataGridView20.Columns.Item("subasunto").Width = 150
                Me.DataGridView20.Columns.Item("subasunto").Frozen = True
                Me.DataGridView20.Columns.Item("N_OT").Width = 75
                Me.DataGridView20.Columns.Item("N_OT").Frozen = True

                ' This repeats the first level's rule: every column from index 6 on is narrowed to
                ' 35.
                For i = 6 To Me.DataGridView20.ColumnCount - 1

                    Me.DataGridView20.Columns(i).Width = 35

                Next
            End If
        End If
    End Sub
End Class
