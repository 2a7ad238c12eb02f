' Copies attribute choices from eight combo boxes into every selected row of DataGridView1 when
' Button10 is clicked. The form-level flags cod_01 to cod_08 decide which of the eight attributes
' are copied, and only a flag equal to 1 enables its slot. Each enabled slot writes the combo's
' visible text to one grid column and its SelectedValue to the column eight places to the right,
' so the grid must have at least seventeen columns. An empty combo text puts DBNull in both cells.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only rows in SelectedRows are processed, so cells selected on their own are ignored. With no
    ''' selected rows, nothing changes.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        For Each row In DataGridView1.SelectedRows

            Dim fila As Integer
            Dim fila_ As Integer
            ' The row index is used with the DataGridView1(column, row) indexer, which is how
            ' every cell below is written.
            fila = row.Index

            ' Holds eight 0/1 flags, where slot n-1 mirrors cod_0n. Any flag value other than 1
            ' becomes 0. The flags do not depend on the row, so every selected row gets the same
            ' list.
            Dim myArrayList As New ArrayList

            For day As Integer = 1 To 8
                Select Case day
                    Case 1
                        If cod_01 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                    Case 2
                        If cod_02 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                    Case 3
                        If cod_03 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                    Case 4
                        If cod_04 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                    Case 5
                        If cod_05 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                    Case 6
                        If cod_06 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                    Case 7
                        If cod_07 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                    Case 8
                        If cod_08 = 1 Then
                            fila_ = 1
                        Else
                            fila_ = 0
                        End If
                End Select
                ' fila_ is assigned in every Case before this Add, so no value is left over from
                ' the previous day.
                myArrayList.Add(fila_)
            Next

            ' Slot comb writes its text to column comb+1 and its value to column comb+9. For
            ' example, comb 2 reads ComboBox17 and writes columns 3 and 11. Slots 0 to 7 read
            ' ComboBox19, 18, 17, 16, 15, 59, 20 and 63, in that order.
            For comb As Integer = 0 To 7

                Select Case comb

                    Case 0

                        If myArrayList(comb) = 1 Then
                            ' IIf evaluates both branches before choosing, so SelectedValue is
                            ' read even when the text is empty. In that case it is discarded and
                            ' DBNull is stored.
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox19.Text = "", DBNull.Value, ComboBox19.Text)
                            ' This slot tests SelectedValue with IsDBNull, while the other slots
                            ' use IsNothing. If the text is present but the value is DBNull, the
                            ' value cell gets DBNull while the text cell keeps the text.
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox19.Text = "", DBNull.Value, IIf(IsDBNull(ComboBox19.SelectedValue) = True, DBNull.Value, ComboBox19.SelectedValue))
                        End If

                    Case 1

                        If myArrayList(comb) = 1 Then
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox18.Text = "", DBNull.Value, ComboBox18.Text)
                            ' If no item is selected but text is present, SelectedValue is
                            ' Nothing. The value column then gets DBNull while the text column
                            ' still receives the text.
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox18.Text = "", DBNull.Value, IIf(IsNothing(ComboBox18.SelectedValue) = True, DBNull.Value, ComboBox18.SelectedValue))
                        End If

                    Case 2

                        If myArrayList(comb) = 1 Then
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox17.Text = "", DBNull.Value, ComboBox17.Text)
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox17.Text = "", DBNull.Value, IIf(IsNothing(ComboBox17.SelectedValue) = True, DBNull.Value, ComboBox17.SelectedValue))
                        End If

                    Case 3

                        If myArrayList(comb) = 1 Then
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox16.Text = "", DBNull.Value, ComboBox16.Text)
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox16.Text = "", DBNull.Value, IIf(IsNothing(ComboBox16.SelectedValue) = True, DBNull.Value, ComboBox16.SelectedValue))
                        End If

                    Case 4

                        If myArrayList(comb) = 1 Then
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox15.Text = "", DBNull.Value, ComboBox15.Text)
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox15.Text = "", DBNull.Value, IIf(IsNothing(ComboBox15.SelectedValue) = True, DBNull.Value, ComboBox15.SelectedValue))
                        End If

                    Case 5

                        If myArrayList(comb) = 1 Then
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox59.Text = "", DBNull.Value, ComboBox59.Text)
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox59.Text = "", DBNull.Value, IIf(IsNothing(ComboBox59.SelectedValue) = True, DBNull.Value, ComboBox59.SelectedValue))
                        End If

                    Case 6

                        If myArrayList(comb) = 1 Then
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox20.Text = "", DBNull.Value, ComboBox20.Text)
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox20.Text = "", DBNull.Value, IIf(IsNothing(ComboBox20.SelectedValue) = True, DBNull.Value, ComboBox20.SelectedValue))
                        End If

                    Case 7

                        If myArrayList(comb) = 1 Then
                            ' The last slot writes columns 8 and 16, the highest column indices
                            ' this handler touches.
                            DataGridView1(comb + 1, fila).Value = IIf(ComboBox63.Text = "", DBNull.Value, ComboBox63.Text)
                            DataGridView1(comb + 9, fila).Value = IIf(ComboBox63.Text = "", DBNull.Value, IIf(IsNothing(ComboBox63.SelectedValue) = True, DBNull.Value, ComboBox63.SelectedValue))
                        End If

                End Select

            Next
        Next
    End Sub

End Class
