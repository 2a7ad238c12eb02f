' Gathers data for each ticked checkbox in Panel5 and either stages it in DataGridView17 or writes
' it straight to the database. Both grid handlers follow the same path. They parse the joint id
' from the checkbox name, look up the joint's latest repetition through the shared cnx connection
' and lect reader, then update any grid row whose column 7 holds that id, or append a new row.
' Each grid handler fills its own block of columns, so running both for one joint merges into a
' single row. The third handler resolves the joint by isometric and code, then issues UPDATEs for
' whichever combos are filled.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stages ComboBox61, ComboBox27 and DateTimePicker24 for each ticked joint into columns 1 to
    ''' 3, with their selected ids in columns 8 and 9; columns 4 to 6, 10 and 11 belong to
    ''' Button50_Click.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        Try
            Dim consult As String
            For Each control As Control In Me.Panel5.Controls
                If TypeOf control Is CheckBox Then
                    Dim chek As CheckBox = CType(control, CheckBox)
                    ' Only checked boxes placed at x 30 or more are processed; boxes further left
                    ' in the panel are ignored.
                    If chek.Location.X >= 30 And chek.Checked = True Then
                        ' The joint id is the number after the first underscore of the name, so
                        ' "chk_57" gives 57; a name with no underscore throws, and the Catch
                        ' reports it.
                        Dim id_union As Integer = Val(Split(chek.Name, "_")(1))
                        ' The column 0 label is the text after the first hyphen, then its second
                        ' space-separated word, read as a number: "U-A 12" gives "A 12", then
                        ' "12", then 12.
                        Dim id_enstot As String = Val(Split(Split(chek.Text, "-")(1), " ")(1))
                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        ' Returns only the joint's row with the highest id_repeticion, which the
                        ' max subquery selects.
                        consult = "SELECT re.id_repeticion, cr.cod_repeticion FROM gstpr_iso_repeticion_ensayos AS re
                        LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=re.cod_repeticion 
                        WHERE re.id_union= " & id_union & " AND re.id_repeticion = ( SELECT max( s.id_repeticion ) FROM gstpr_iso_repeticion_ensayos AS s WHERE s.id_union = '" & id_union & "')"
                        lect = cnx.consulta(consult)
                        Dim id_cod As Integer
                        ' -1 stands for a joint with no repetition and also for a NULL
                        ' id_repeticion; column 12 stores it either way.
                        If Not lect.HasRows Then
                            id_cod = -1
                        Else
                            While lect.Read
                                id_cod = IIf(IsDBNull(lect.Item("id_repeticion")), -1, lect.Item("id_repeticion"))
                            End While
                        End If
                        ' The reader and connection are closed before the grid is touched, so each
                        ' ticked joint opens and closes its own connection.
                        lect.Close()
                        cnx.cerrarConexion()
                        Dim boss As Integer = 0
                        ' Every row whose column 7 matches is updated, so duplicate rows for one
                        ' joint all get the values; boss records whether any row matched.
                        For Each dt In Me.DataGridView17.Rows
                            If DataGridView17.Rows(dt.index).Cells(7).Value = id_union Then
                                DataGridView17.Rows(dt.index).Cells(7).Value = id_union
                                DataGridView17.Rows(dt.index).Cells(1).Value = ComboBox61.Text
                                DataGridView17.Rows(dt.index).Cells(2).Value = ComboBox27.Text
                                DataGridView17.Rows(dt.index).Cells(3).Value = DateTimePicker24.Value.ToShortDateString
                                ' An empty combo text stores -1 instead of SelectedValue, so
                                ' nothing chosen reads as -1 in columns 8 and 9.
                                DataGridView17.Rows(dt.index).Cells(8).Value = IIf(ComboBox61.Text = "", -1, ComboBox61.SelectedValue)
                                DataGridView17.Rows(dt.index).Cells(9).Value = IIf(ComboBox27.Text = "", -1, ComboBox27.SelectedValue)
                                DataGridView17.Rows(dt.index).Cells(12).Value = id_cod
                                boss = 1
                            Else

                            End If
                        Next
                        If boss = 0 Then
                            ' A new row takes all 13 columns in order, and the other handler's
                            ' block starts as empty strings until that handler runs for the same
                            ' joint.
                            DataGridView17.Rows.Add(id_enstot, ComboBox61.Text, ComboBox27.Text, DateTimePicker24.Value.ToShortDateString, "", "", "", id_union, IIf(ComboBox61.Text = "", -1, ComboBox61.SelectedValue), IIf(ComboBox27.Text = "", -1, ComboBox27.SelectedValue), "", "", id_cod)
                            ' Stops the grid offering its blank entry row once a staged row
                            ' exists.
                            DataGridView17.AllowUserToAddRows = False
                        End If
                    End If
                End If

            Next
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors Button30_Click for the second block: ComboBox62, ComboBox28 and DateTimePicker25 go
    ''' to columns 4 to 6 and their ids to 10 and 11, while column 12 is refreshed with the same
    ''' latest repetition.
    ''' </summary>
    Private Sub Button50_Click(sender As Object, e As EventArgs) Handles Button50.Click
        Try
            Dim consult As String
            For Each control As Control In Me.Panel5.Controls
                If TypeOf control Is CheckBox Then
                    Dim chek As CheckBox = CType(control, CheckBox)
                    If chek.Location.X >= 30 And chek.Checked = True Then
                        Dim id_union As Integer = Val(Split(chek.Name, "_")(1))
                        Dim id_enstot As String = Val(Split(Split(chek.Text, "-")(1), " ")(1))
                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        consult = "SELECT re.id_repeticion, cr.cod_repeticion FROM gstpr_iso_repeticion_ensayos AS re
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=re.cod_repeticion
WHERE re.id_union= " & id_union & " AND re.id_repeticion = ( SELECT max( s.id_repeticion ) FROM gstpr_iso_repeticion_ensayos AS s WHERE s.id_union = '" & id_union & "')"
                        lect = cnx.consulta(consult)
                        Dim id_cod As Integer
                        If Not lect.HasRows Then
                            id_cod = -1
                        Else
                            While lect.Read
                                id_cod = IIf(IsDBNull(lect.Item("id_repeticion")), -1, lect.Item("id_repeticion"))
                            End While
                        End If
                        lect.Close()
                        cnx.cerrarConexion()
                        Dim boss As Integer = 0
                        For Each dt In Me.DataGridView17.Rows
                            If DataGridView17.Rows(dt.index).Cells(7).Value = id_union Then
                                DataGridView17.Rows(dt.index).Cells(4).Value = ComboBox62.Text
                                DataGridView17.Rows(dt.index).Cells(5).Value = ComboBox28.Text
                                DataGridView17.Rows(dt.index).Cells(6).Value = DateTimePicker25.Value.ToShortDateString
                                DataGridView17.Rows(dt.index).Cells(10).Value = IIf(ComboBox62.Text = "", -1, ComboBox62.SelectedValue)
                                DataGridView17.Rows(dt.index).Cells(11).Value = IIf(ComboBox28.Text = "", -1, ComboBox28.SelectedValue)
                                DataGridView17.Rows(dt.index).Cells(12).Value = id_cod
                                boss = 1
                            Else

                            End If
                        Next
                        If boss = 0 Then
                            ' A new row leaves columns 1 to 3, 8 and 9 empty for Button30_Click to
                            ' fill.
                            DataGridView17.Rows.Add(id_enstot, "", "", "", ComboBox62.Text, ComboBox28.Text, DateTimePicker25.Value.ToShortDateString, id_union, "", "", IIf(ComboBox62.Text = "", -1, ComboBox62.SelectedValue), IIf(ComboBox28.Text = "", -1, ComboBox28.SelectedValue), id_cod)
                            DataGridView17.AllowUserToAddRows = False
                        End If
                    End If
                End If

            Next
        Catch ex As Exception
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' After a Yes on the confirmation, writes the values chosen in ComboBox32, ComboBox31,
    ''' ComboBox33 and ComboBox34 to the database for each ticked joint.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Try
            If MsgBox("Va a añadir o modificar las coladas de las uniones seleccionadas, es correcto", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim id_cod As Integer
                For Each control As Control In Me.Panel5.Controls
                    If TypeOf control Is CheckBox Then
                        Dim chek As CheckBox = CType(control, CheckBox)
                        ' Only boxes at exactly x = 46 are processed here, a narrower test than
                        ' the x >= 30 used by the grid handlers.
                        If chek.Location.X = 30 + 16 And chek.Checked = True Then
                            Dim id_union As Integer = Val(Split(chek.Name, "_")(1))
                            ' Uses the same text parsing as the grid handlers, then keeps only
                            ' what comes before the first underscore and before the first R.
                            Dim cod_union As String = Val(Split(Split(chek.Text, "-")(1), " ")(1))
                            cod_union = cod_union.Split("_")(0)
                            If cod_union Like "*R*" Then
                                cod_union = cod_union.Split("R")(0)
                            End If
                            If Not cnx.isOpen Then
                                cnx.abrirConexion()
                            End If
                            '-------Extraemos el identificador de la union-------------
                            Dim consult As String = "SELECT id_union FROM gstpr_iso_union WHERE id_isometrico= " & ComboBox1.SelectedValue & " AND cod_union= " & cod_union
                            ' The id found by isometric (ComboBox1) and code replaces the one
                            ' parsed from the name; if no row matches, the parsed id stays.
                            ' cod_union goes in unquoted, so it is compared as a number.
                            lect = cnx.consulta(consult)
                            While lect.Read
                                id_union = lect.Item("id_union")
                            End While
                            lect.Close()
                            '-----------Extraemos el identificador del codigo de repeticion mas actual---------------
                            consult = "SELECT re.id_repeticion FROM gstpr_iso_repeticion_ensayos AS re WHERE re.id_union= " & id_union & " ORDER BY re.id_repeticion"
                            lect = cnx.consulta(consult)
                            If Not lect.HasRows Then
                                ' -1 means the joint has no repetition yet, and the production
                                ' UPDATEs below then target the row whose id_cod_repeticion is
                                ' NULL.
                                id_cod = -1

                            Else

                                ' Rows come in id_repeticion order, so id_cod ends as the highest,
                                ' the joint's latest repetition.
                                While lect.Read
                                    id_cod = lect.Item("id_repeticion")

                                End While
                            End If
                            lect.Close()
                            cnx.cerrarConexion()
                            ' The connection used for the lookups is closed, and a new one is
                            ' opened for the UPDATEs.
                            If Not cnx.isOpen Then
                                cnx.abrirConexion()
                            End If
                            Dim sql As String
                            ' Each combo is optional: an empty text skips its UPDATE, so only the
                            ' fields the user chose are changed.
                            If ComboBox32.Text <> "" Then
                                sql = "UPDATE gstpr_iso_union SET colada1 = " & ComboBox32.SelectedValue & " WHERE id_union = " & id_union
                                cnx.manipuladorDatos(sql)
                            End If
                            If ComboBox31.Text <> "" Then
                                sql = "UPDATE gstpr_iso_union SET colada2 = " & ComboBox31.SelectedValue & " WHERE id_union = " & id_union
                                cnx.manipuladorDatos(sql)
                            End If
                            If ComboBox33.Text <> "" Then
                                ' Production rows are limited to the latest repetition: id_cod 3
                                ' gives "id_cod_repeticion = 3", and id_cod -1 gives
                                ' "id_cod_repeticion IS NULL".
                                sql = "UPDATE gstpr_iso_produccion SET material_aporte = " & ComboBox33.SelectedValue & " WHERE id_union = " & id_union & " AND " & IIf(id_cod = -1, "id_cod_repeticion IS NULL", "id_cod_repeticion = " & id_cod)
                                cnx.manipuladorDatos(sql)
                            End If
                            If ComboBox34.Text <> "" Then
                                sql = "UPDATE gstpr_iso_produccion SET id_wps = " & ComboBox34.SelectedValue & " WHERE id_union = " & id_union & " AND " & IIf(id_cod = -1, "id_cod_repeticion IS NULL", "id_cod_repeticion = " & id_cod)
                                cnx.manipuladorDatos(sql)
                            End If
                            cnx.cerrarConexion()


                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Closes the connection before reporting, so it is not left open after a failure;
            ' joints handled before the error keep the updates already sent.
            cnx.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try
    End Sub

End Class
