' Handles the hours-entry part of the daily report form by writing a block of hour values into
' DataGridView10. In single mode the block goes at the preset cell given by fila_parte_horas and
' columna_parte_horas; in multi-employee mode it goes into every selected row, in a column found
' by its header text. Button65 turns on multi-employee mode, asks for total hours and shows
' SplitContainer2, while Button49 applies the values and Button48 cancels; both of them empty the
' panel inputs, turn multi-employee mode off and hide the panel. Most other buttons flip 0/1 flag
' fields and recolour themselves, header clicks set the column that the block remove and clear
' buttons act on, and changing DateTimePicker6 looks up the report stored for that date.
Partial Public Class FormParteDiario
    Inherits Form


    Private Sub Button49_Click(sender As Object, e As EventArgs) Handles Button49.Click


        Dim i As Integer

        ' In single mode the target cell must already be set in fila_parte_horas and
        ' columna_parte_horas. Offsets 1 to 11 are emptied first, so a value left over from an
        ' earlier entry cannot remain at offset 11, which the later writes never fill.
        If multiempleado = 0 Then
            For i = 1 To 11

                DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + i).Value = ""


            Next

            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 1).Value = DataGridView10.Columns(columna_parte_horas + 1).Name
            ' IIf evaluates both branches, then yields -1 when the column name contains "_ot" and
            ' the column name itself otherwise.
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 2).Value = IIf(DataGridView10.Columns(columna_parte_horas + 2).Name.Contains("_ot"), -1, DataGridView10.Columns(columna_parte_horas + 2).Name)

            ' Offsets 3 to 10 receive the eight fields uno to ocho in order. In single mode offset
            ' 0 is left untouched, unlike the multi-employee branch below.
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 3).Value = uno
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 4).Value = dos
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 5).Value = tres
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 6).Value = cuatro
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 7).Value = cinco
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 8).Value = seis
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 9).Value = siete
            DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 10).Value = ocho


        ElseIf multiempleado = 1 Then

            ' The branch goes on only when both fijar_subasunto and fijar_ot equal 1. Any other
            ' value of either one stops it with a message.
            If fijar_subasunto <> 1 Or fijar_ot <> 1 Then
                MsgBox("Debe fijar Subasunto y OT para continuar")
                Exit Sub
            End If

            ' If no header matches, columna_parte_horas stays 0 and nothing is written.
            fila_parte_horas = 0
            columna_parte_horas = 0


            ' The loop does not stop at the first match, so if several headers match, the last one
            ' found wins.
            For Each col As DataGridViewColumn In DataGridView10.Columns


                Dim split_tb_12 As String()
                split_tb_12 = Split(ComboBox8.Text, "_")
                ' The expected header is ComboBox1 text, a dash, the first space-separated word of
                ' the part of ComboBox8 before its first underscore, a space, and ComboBox9 text.
                ' For example, ComboBox1 "A", ComboBox8 "12 x_y" and ComboBox9 "B" give "A-12 B".
                If col.HeaderText = ComboBox1.Text + "-" + split_tb_12(0).Split(" ")(0) + " " + ComboBox9.Text Then
                    ' Parsing the index's own string returns the same integer index.
                    columna_parte_horas = Int32.Parse(col.Index.ToString)


                End If

            Next col

            If columna_parte_horas = 0 Then
                MsgBox("No se encontró la columna para el Subasunto y OT seleccionados")
                Exit Sub
            End If

            Dim fila As String
            Dim kk As Integer
            ' Rows are taken in selection order. An empty employee cell stops the loop, and any
            ' rows already handled keep their new values.
            For Each row In DataGridView10.SelectedRows

                ' In VB an empty cell reads as Nothing, and Nothing compares equal to "", so it is
                ' caught below as well.
                fila = DataGridView10.Rows(row.index).Cells(0).Value

                If fila = "" Then
                    MsgBox("Introduzca un empleado, por favor")
                    Exit Sub

                End If

                For kk = 1 To 11
                    DataGridView10.Rows(row.index).Cells(columna_parte_horas + kk).Value = ""
                Next kk

                ' Offset 0 receives the total hours typed in when Button65 turned on
                ' multi-employee mode.
                DataGridView10.Rows(row.index).Cells(columna_parte_horas).Value = valor_horas
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 1).Value = DataGridView10.Columns(columna_parte_horas + 1).Name
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 2).Value = IIf(DataGridView10.Columns(columna_parte_horas + 2).Name.Contains("_ot"), -1, DataGridView10.Columns(columna_parte_horas + 2).Name)

                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 3).Value = uno
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 4).Value = dos
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 5).Value = tres
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 6).Value = cuatro
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 7).Value = cinco
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 8).Value = seis
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 9).Value = siete
                DataGridView10.Rows(row.index).Cells(columna_parte_horas + 10).Value = ocho

            Next row


        End If


        'vacío los datos de la ventana parte horas

        For Each cc As Control In Me.SplitContainer2.Panel2.Controls
            If TypeOf cc Is Panel Then


                Dim p As Panel = CType(cc, Panel)

                ' Only direct children of each Panel are visited; controls nested deeper keep
                ' their values.
                For Each cp As Control In p.Controls
                    If TypeOf cp Is CheckBox Then

                        Dim chk As CheckBox = CType(cp, CheckBox)
                        chk.Checked = False

                    End If

                    If TypeOf cp Is TextBox Then

                        Dim txt As TextBox = CType(cp, TextBox)
                        txt.BackColor = System.Drawing.SystemColors.Window
                        txt.Clear()


                    End If


                    If TypeOf cp Is ComboBox Then

                        Dim combo As ComboBox = CType(cp, ComboBox)
                        combo.BackColor = System.Drawing.SystemColors.Window
                        combo.Visible = True


                    End If


                Next
            End If
        Next

        ' Multi-employee mode is turned off and its button colour restored, so the next entry
        ' starts in single mode. The totals are then recomputed from the grid just written.
        multiempleado = 0
        Button65.BackColor = Color.SkyBlue
        SplitContainer2.Visible = False
        sumar_hr()


    End Sub

    Private Sub Button86_Click(sender As Button, e As EventArgs) Handles Button86.Click

        ' Clicking toggles fijar_asunto between 0 and 1, and the caption shows the action the next
        ' click will take. Any value other than 0 or 1 leaves both the flag and the button
        ' unchanged.
        If fijar_asunto = 0 Then
            sender.BackColor = Color.BlueViolet
            sender.ForeColor = Color.White
            sender.Text = "Deshacer"
            fijar_asunto = 1

        ElseIf fijar_asunto = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            sender.Text = "Fijar"
            fijar_asunto = 0

        End If

    End Sub
    Private Sub Button89_Click(sender As Button, e As EventArgs) Handles Button89.Click


        ' The same toggle as Button86, applied to fijar_subasunto, which Button49 checks in
        ' multi-employee mode.
        If fijar_subasunto = 0 Then
            sender.BackColor = Color.BlueViolet
            sender.ForeColor = Color.White
            sender.Text = "Deshacer"
            fijar_subasunto = 1

        ElseIf fijar_subasunto = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            sender.Text = "Fijar"
            fijar_subasunto = 0

        End If

    End Sub
    Private Sub Button90_Click(sender As Button, e As EventArgs) Handles Button90.Click

        ' The same toggle, applied to fijar_ot, which is also required by Button49 in
        ' multi-employee mode.
        If fijar_ot = 0 Then
            sender.BackColor = Color.BlueViolet
            sender.ForeColor = Color.White
            sender.Text = "Deshacer"
            fijar_ot = 1

        ElseIf fijar_ot = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            sender.Text = "Fijar"
            fijar_ot = 0

        End If

    End Sub

    Private Sub TextBoxParteHoras_LostFocus(sender As Object, e As EventArgs) Handles TextBox109.LostFocus, TextBox108.LostFocus, TextBox99.LostFocus, TextBox100.LostFocus, TextBox97.LostFocus, TextBox112.LostFocus, TextBox98.LostFocus, TextBox111.LostFocus


        ' The name and text of the box that lost focus are stored in fields before the highlight
        ' is changed.
        tb_select = sender.name
        tb_value = sender.text

        ' Exactly one of the eight boxes, the sender, ends up green; the other seven go back to
        ' the window colour.
        If TextBox97.Name = sender.Name Then
            TextBox97.BackColor = Color.LawnGreen
        Else
            TextBox97.BackColor = System.Drawing.SystemColors.Window
        End If

        If TextBox98.Name = sender.Name Then
            TextBox98.BackColor = Color.LawnGreen
        Else
            TextBox98.BackColor = System.Drawing.SystemColors.Window
        End If

        If TextBox99.Name = sender.Name Then
            TextBox99.BackColor = Color.LawnGreen
        Else
            TextBox99.BackColor = System.Drawing.SystemColors.Window

        End If

        If TextBox100.Name = sender.Name Then
            TextBox100.BackColor = Color.LawnGreen

        Else
            TextBox100.BackColor = System.Drawing.SystemColors.Window

        End If

        If TextBox108.Name = sender.Name Then
            TextBox108.BackColor = Color.LawnGreen
        Else
            TextBox108.BackColor = System.Drawing.SystemColors.Window
        End If

        If TextBox109.Name = sender.Name Then
            TextBox109.BackColor = Color.LawnGreen
        Else
            TextBox109.BackColor = System.Drawing.SystemColors.Window
        End If

        If TextBox111.Name = sender.Name Then
            TextBox111.BackColor = Color.LawnGreen
        Else
            TextBox111.BackColor = System.Drawing.SystemColors.Window
        End If

        If TextBox112.Name = sender.Name Then
            TextBox112.BackColor = Color.LawnGreen
        Else
            TextBox112.BackColor = System.Drawing.SystemColors.Window
        End If

        ' Leaving any of these boxes also clears the checkboxes and the three combo boxes.
        CheckBox16.Checked = False
        CheckBox17.Checked = False
        CheckBox18.Checked = False
        CheckBox19.Checked = False
        CheckBox20.Checked = False
        CheckBox21.Checked = False
        CheckBox22.Checked = False
        CheckBox25.Checked = False
        ComboBox10.ResetText()
        ComboBox11.ResetText()
        ComboBox15.ResetText()


    End Sub

    Private Sub Button65_Click(sender As Object, e As EventArgs) Handles Button65.Click

        ' Turning the mode on needs at least two selected grid rows; with fewer, the flag and
        ' colour go back to the off state at once.
        If multiempleado = 0 Then


            multiempleado = 1
            Button65.BackColor = Color.Blue
            If DataGridView10.SelectedRows.Count < 2 Then
                MsgBox("Ha de seleccionar mas de un trabajador")
                multiempleado = 0
                Button65.BackColor = Color.SkyBlue
                Exit Sub
            End If


            ' InputBox returns an empty string on Cancel, so valor_horas can be empty when the
            ' panel opens.
            valor_horas = InputBox("Introduzca total horas").ToString
            SplitContainer2.Visible = True
            SplitContainer2.BringToFront()

        ElseIf multiempleado = 1 Then

            multiempleado = 0
            Button65.BackColor = Color.SkyBlue

        End If


    End Sub

    ''' <summary>
    ''' TextBox101 is filled with the value returned for TextBox94's number and the chosen date, or
    ''' cleared when that value is -1.
    ''' </summary>
    Private Sub DateTimePicker6_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker6.ValueChanged


        Dim loadedvalor As Integer
        Dim value As Integer
        ' A TextBox94 value that is empty or not numeric loads nothing.
        If Not IsNumeric(TextBox94.Text) Then
            Exit Sub
        End If
        ' The IsNumeric check above guards this implicit conversion from text to Integer.
        value = TextBox94.Text
        ' The date goes to Parte_Diario as text in year-month-day form, for example "2024-03-05".
        Dim date_p As String = DateTimePicker6.Value.ToString("yyyy-MM-dd")



        Dim a = New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        loadedvalor = CInt(a.parte_horas_fecha(value, date_p))

        If loadedvalor <> -1 Then
            TextBox101.Text = loadedvalor

            rellenar_nombresempleados_parte(loadedvalor)
        Else

            TextBox101.ResetText()
        End If


    End Sub

    ''' <summary>
    ''' An empty DataError handler stops DataGridView from showing its default error dialog for cell
    ''' value errors.
    ''' </summary>
    Private Sub DataGridView10_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView10.DataError

        Exit Sub

    End Sub

    ''' <summary>
    ''' Cancels the panel: inputs are emptied as in Button49, but no grid cell is written and
    ''' sumar_hr is not called.
    ''' </summary>
    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click


        For Each cc As Control In Me.SplitContainer2.Panel2.Controls
            If TypeOf cc Is Panel Then


                Dim p As Panel = CType(cc, Panel)

                For Each cp As Control In p.Controls
                    If TypeOf cp Is CheckBox Then

                        Dim chk As CheckBox = CType(cp, CheckBox)
                        chk.Checked = False

                    End If

                    If TypeOf cp Is TextBox Then

                        Dim txt As TextBox = CType(cp, TextBox)
                        txt.BackColor = System.Drawing.SystemColors.Window
                        txt.Clear()


                    End If


                    If TypeOf cp Is ComboBox Then

                        Dim combo As ComboBox = CType(cp, ComboBox)
                        combo.BackColor = System.Drawing.SystemColors.Window
                        combo.Visible = True


                    End If


                Next
            End If
        Next

        ' The list copy lets labels be removed from Panel11 while the loop runs. Each removed
        ' label is disposed, since removal alone does not free it.
        For Each item As Control In Panel11.Controls.Cast(Of Control)().ToList()
            If TypeOf item Is Label Then
                Panel11.Controls.Remove(item)
                item.Dispose()

            End If

        Next

        multiempleado = 0
        Button65.BackColor = Color.SkyBlue
        SplitContainer2.Visible = False


    End Sub
    Private Sub Button76_Click(sender As Object, e As EventArgs) Handles Button76.Click

        ' Without a value in TextBox101 there is nothing to move to a new date.
        If TextBox101.Text = "" Then
            Exit Sub
        End If

        Dim current_Date As String = DateTimePicker6.Value.ToString("yyyy-MM-dd")
        ' The default answer is today's date in short format; any text that IsDate rejects stops
        ' the move.
        Dim current_Date2 As String = InputBox("introduzca nueva fecha", "DUPLICAR PARTE", Now.ToShortDateString)

        If Not IsDate(current_Date2) Then
            MsgBox("la fecha introducida no tiene el formato correcto")
            DateTimePicker6.Value = current_Date
            Exit Sub

        End If


        ' The handler is detached so that setting the new date does not run
        ' DateTimePicker6_ValueChanged and load a report stored for that date. It is attached
        ' again straight after.
        RemoveHandler DateTimePicker6.ValueChanged, AddressOf DateTimePicker6_ValueChanged


        DateTimePicker6.Value = current_Date2
        TextBox101.ResetText()

        AddHandler DateTimePicker6.ValueChanged, AddressOf DateTimePicker6_ValueChanged



    End Sub

    Private Sub Button50_Click_1(sender As Object, e As EventArgs) Handles Button50.Click

        Me.Close()

    End Sub

    Private Sub Button86_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button84_Click(sender As Object, e As EventArgs) Handles Button84.Click

        Dim parte As Parte_Diario
        parte = New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        ' The whole grid is passed to Parte_Diario.GridAExcel.
        parte.GridAExcel(DataGridView10)

    End Sub

    Private Sub insertar_directo_N(sender As Button, e As EventArgs) Handles Button75.Click


        ' Fields fijar_N and fijar_E exclude each other: turning this one on also switches fijar_E
        ' off and restores Button68's colours. Turning it off leaves the other alone.
        If fijar_N = 0 Then

            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            fijar_N = 1
            Button68.BackColor = Color.SkyBlue
            Button68.ForeColor = SystemColors.ControlText
            fijar_E = 0


        ElseIf fijar_N = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            fijar_N = 0


        End If

    End Sub
    Private Sub insertar_directo_E(sender As Button, e As EventArgs) Handles Button68.Click


        ' This mirrors insertar_directo_N: turning fijar_E on switches fijar_N off and resets
        ' Button75.
        If fijar_E = 0 Then

            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            fijar_E = 1
            Button75.BackColor = Color.SkyBlue
            Button75.ForeColor = SystemColors.ControlText
            fijar_N = 0


        ElseIf fijar_E = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText

            fijar_E = 0


        End If

    End Sub

    Private Sub insertar_directo_T(sender As Button, e As EventArgs) Handles Button74.Click

        ' Fields fijar_T, fijar_Nc, fijar_A, fijar_F and fijar_R toggle on their own, with no
        ' effect on the other flags.
        If fijar_T = 0 Then

            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            fijar_T = 1


        ElseIf fijar_T = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            fijar_T = 0


        End If

    End Sub

    Private Sub insertar_directo_Nc(sender As Button, e As EventArgs) Handles Button69.Click

        If fijar_Nc = 0 Then

            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            fijar_Nc = 1


        ElseIf fijar_Nc = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            fijar_Nc = 0


        End If

    End Sub

    Private Sub insertar_directo_A(sender As Button, e As EventArgs) Handles Button70.Click

        If fijar_A = 0 Then

            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            fijar_A = 1


        ElseIf fijar_A = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            fijar_A = 0


        End If

    End Sub

    Private Sub insertar_directo_F(sender As Button, e As EventArgs) Handles Button73.Click

        If fijar_F = 0 Then

            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            fijar_F = 1


        ElseIf fijar_F = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            fijar_F = 0


        End If

    End Sub

    Private Sub insertar_directo_R(sender As Button, e As EventArgs) Handles Button71.Click

        If fijar_R = 0 Then

            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            fijar_R = 1


        ElseIf fijar_R = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            fijar_R = 0


        End If

    End Sub
    Private Sub Button57_Click(sender As Object, e As EventArgs) Handles Button57.Click

        ' When Tipo_Hora_Unico is 1 the caption reads "Tipo Hora Múltiple", and when it is 0 it
        ' reads "Tipo Hora Único". The sender is late-bound as Object here.
        If Tipo_Hora_Unico = 0 Then

            sender.BackColor = Color.GreenYellow
            sender.ForeColor = Color.White
            sender.Text = "Tipo Hora Múltiple"
            Tipo_Hora_Unico = 1


        ElseIf Tipo_Hora_Unico = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            sender.Text = "Tipo Hora Único"
            Tipo_Hora_Unico = 0


        End If

    End Sub


    Private Sub DataGridView10_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView10.ColumnHeaderMouseClick

        ' This index is the start of the 12-column block that Button80 removes and Button81
        ' clears.
        columna_Seleccionada = Int32.Parse(e.ColumnIndex.ToString)

    End Sub

    Private Sub Button80_Click(sender As Object, e As EventArgs) Handles Button80.Click

        Dim i As Integer

        ' Removal runs from the highest index down so that earlier indexes do not shift. For
        ' example, a selected column 5 removes columns 16, 15 and so on down to 5, which is 12
        ' columns in all.
        For i = columna_Seleccionada + 11 To columna_Seleccionada Step -1

            DataGridView10.Columns.RemoveAt(i)

        Next

        sumar_hr()


    End Sub

    Private Sub Button81_Click(sender As Object, e As EventArgs) Handles Button81.Click


        Dim i As Integer

        ' Every cell in the 12 columns starting at the selected one is emptied across all rows,
        ' and the totals are recomputed afterwards.
        For i = columna_Seleccionada To columna_Seleccionada + 11

            For Each row2 As Object In DataGridView10.Rows

                DataGridView10.Rows(row2.index).Cells(i).Value = ""


            Next


        Next

        sumar_hr()


    End Sub

    Private Sub Button67_Click(sender As Object, e As EventArgs) Handles Button67.Click


        ' Clicking toggles fijar_cybenor between 0 and 1, with magenta shown while it is on.
        If fijar_cybenor = 0 Then

            sender.BackColor = Color.Magenta
            sender.ForeColor = Color.White
            fijar_cybenor = 1
            ' Kept in step with Form_Produccion.guardar_Cybenor, so the production form sees the
            ' same state.
            Form_Produccion.guardar_Cybenor = 1


        ElseIf fijar_cybenor = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            fijar_cybenor = 0
            Form_Produccion.guardar_Cybenor = 0


        End If


    End Sub
End Class
