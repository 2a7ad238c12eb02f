' Saves the production rows entered in DataGridView17 into gstpr_iso_produccion. For each grid row
' it looks up the record for that union and repetition code and inserts one if none exists.
' Otherwise it updates the armado half, the soldado half or both, and asks before overwriting a
' half the record already holds. A row is rejected with a message when its soldado date is later
' than fecha_ensayo, which is read right after calculo_de_fechas runs for that union. All SQL goes
' through the shared cnx connection, reopened before each statement and closed after it, and the
' grid and entry controls are cleared at the end.
Imports MySqlConnector

Imports System.Drawing.Imaging

Imports DataGridViewAutoFilter


Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        Dim row As Object, idu, id_rep1, id_sold1, id_rep2, id_sold2, repet_fi1 As Integer, fe_mon, fe_ejec As Date, ww, reps1, reps2, dis1, codrep, dt1 As String, excl As Integer, armad, sold As String

        For Each row In DataGridView17.Rows
            idu = 0 'id union'
            ' Cell 7 holds the union id and is tested only for Nothing, while cells 8 to 11 count
            ' as empty when their text is blank; either way an empty value becomes -1.
            idu = IIf(IsNothing(DataGridView17.Rows(row.index).Cells(7).Value), -1, DataGridView17.Rows(row.index).Cells(7).Value)
            id_rep1 = 0
            ' Cells 8 and 9 feed armado1 and armado2, cells 10 and 11 feed soldado1 and soldado2,
            ' cell 3 is fecha_armado and cell 6 is fecha_soldado, as the INSERT and UPDATE
            ' statements below show.
            id_rep1 = IIf(Convert.ToString(DataGridView17.Rows(row.index).Cells(8).Value).Trim = String.Empty, -1, DataGridView17.Rows(row.index).Cells(8).Value)
            id_sold1 = 0
            id_sold1 = IIf(Convert.ToString(DataGridView17.Rows(row.index).Cells(9).Value).Trim = String.Empty, -1, DataGridView17.Rows(row.index).Cells(9).Value)
            id_rep2 = 0
            id_rep2 = IIf(Convert.ToString(DataGridView17.Rows(row.index).Cells(10).Value).Trim = String.Empty, -1, DataGridView17.Rows(row.index).Cells(10).Value)
            id_sold2 = 0
            id_sold2 = IIf(Convert.ToString(DataGridView17.Rows(row.index).Cells(11).Value).Trim = String.Empty, -1, DataGridView17.Rows(row.index).Cells(11).Value)
            repet_fi1 = IIf(IsNothing(DataGridView17.Rows(row.index).Cells(12).Value), -1, DataGridView17.Rows(row.index).Cells(12).Value)
            ' An empty date cell becomes 2000/01/01, and every later IIf compares against that
            ' date to write Null instead of a real date.
            fe_mon = IIf(Convert.ToString(DataGridView17.Rows(row.index).Cells(3).Value).Trim = String.Empty, "2000/01/01", DataGridView17.Rows(row.index).Cells(3).Value)
            fe_ejec = IIf(Convert.ToString(DataGridView17.Rows(row.index).Cells(6).Value).Trim = String.Empty, "2000/01/01", DataGridView17.Rows(row.index).Cells(6).Value)

            ' The repetition filter must use ISNULL when no code was given, because "= -1" would
            ' not match a NULL column; for example repet_fi1 = 4 gives " AND p.id_cod_repeticion =
            ' 4".
            ww = IIf(repet_fi1 = -1, " AND ISNULL(p.id_cod_repeticion)", " AND p.id_cod_repeticion = " & repet_fi1 & "")

            If Not cnx.isOpen Then cnx.abrirConexion()
            dt1 = "SELECT p.id_union, u.cod_union, r.cod_repeticion, p.fecha_armado, p.fecha_soldado FROM gstpr_iso_produccion AS p
LEFT JOIN gstpr_iso_union AS u ON u.id_union=p.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS r ON r.id_cod_repeticion=p.id_cod_repeticion
WHERE p.id_union= " & idu & ww
            lect = cnx.consulta(dt1)
            excl = 0

            ' excl = 1 sends the row down the INSERT path. Here the connection is closed with the
            ' reader, but on the other path only the reader is closed and the connection stays
            ' open.
            If lect.HasRows = False Then
                excl = 1
                lect.Close()
                cnx.cerrarConexion()
            Else
                ' If several records match, the values from the last one read are the ones kept.
                While lect.Read
                    ' dis1 and codrep are joined to name the union in the prompts, and a NULL
                    ' cod_union shows as -1. sold and armad hold "" when the stored date is NULL,
                    ' and the branches below use that to tell which halves are already recorded.
                    dis1 = IIf(IsDBNull(lect.Item("cod_union")), -1, lect.Item("cod_union"))
                    codrep = IIf(IsDBNull(lect.Item("cod_repeticion")), "", lect.Item("cod_repeticion"))
                    sold = IIf(IsDBNull(lect.Item("fecha_soldado")), "", lect.Item("fecha_soldado"))
                    armad = IIf(IsDBNull(lect.Item("fecha_armado")), "", lect.Item("fecha_armado"))
                End While
                lect.Close()
            End If
            ' fecha_ensayo is compared right after this call, and a blank soldado date
            ' (2000/01/01) passes unless fecha_ensayo is earlier still.
            calculo_de_fechas(idu, repet_fi1, 0)
            If fe_ejec > fecha_ensayo Then
                MsgBox("La fecha de produccion es posterior a los informes realizados a esta union, no se puede grabar esta fecha de produccion para esta union")
            Else
                If Not cnx.isOpen Then cnx.abrirConexion()

                If excl = 1 Then
                    ' Each date IIf supplies its own surrounding commas, so a blank fe_mon
                    ' produces ", Null, " between armado2 and soldado1. STR_TO_DATE parses
                    ' day/month/year, so the current culture's short date format must produce that
                    ' order.
                    dt1 = "INSERT INTO gstpr_iso_produccion (id_union, armado1, armado2, fecha_armado, soldado1, soldado2, fecha_soldado, id_cod_repeticion) " & _
                        "VALUES (" & idu & ", " & IIf(id_rep1 = -1, "Null", id_rep1) & ", " & IIf(id_sold1 = -1, "Null", id_sold1) & IIf(fe_mon = CDate("2000/01/01"), ", Null, ", ", STR_TO_DATE('" & fe_mon.ToShortDateString & "', '%d/%m/%Y'), ") & IIf(id_rep2 = -1, "Null", id_rep2) & ", " & IIf(id_sold2 = -1, "Null", id_sold2) & IIf(fe_ejec = CDate("2000/01/01"), ", Null, ", ", STR_TO_DATE('" & fe_ejec.ToShortDateString & "', '%d/%m/%Y'), ") & IIf(repet_fi1 = -1, "Null", repet_fi1) & ")"
                    cnx.manipuladorDatos(dt1)
                    cnx.cerrarConexion()
                Else
                    ' reps1 = 1 when cells 10, 11 and 6 are all blank, meaning the row carries
                    ' only armado data. reps2 below is the same test on cells 8, 9 and 3, for rows
                    ' that carry only soldado data.
                    If id_rep2 = -1 And id_sold2 = -1 And fe_ejec = CDate("2000/01/01") Then
                        reps1 = 1

                    Else
                        reps1 = 0
                    End If

                    If id_rep1 = -1 And id_sold1 = -1 And fe_mon = CDate("2000/01/01") Then
                        reps2 = 1
                    Else
                        reps2 = 0
                    End If

                    ' The record already has an armado date but no soldado date. Armado data is
                    ' overwritten only after a Yes, while soldado data is written without asking.
                    ' When both reps flags are 1 nothing is written, and when the record has
                    ' neither date no branch runs at all.
                    If sold = "" And armad <> "" Then

                        If reps1 = 1 And reps2 = 0 Then
                            If MsgBox("La union " & dis1 & codrep & " ya está armada, antes de continuar comprueba que estan rellenos los campos de armado. ¿desea modificarlo?", MsgBoxStyle.YesNoCancel, "MODIFICAR PRODUCCION") = vbYes Then
                                If Not cnx.isOpen Then cnx.abrirConexion()
                                ' The UPDATE has no table alias, so "p." is stripped from the
                                ' repetition filter before it is appended.
                                dt1 = "UPDATE gstpr_iso_produccion SET armado1 = " & IIf(id_rep1 = -1, "Null", id_rep1) & ", armado2 = " & IIf(id_sold1 = -1, "Null", id_sold1) & ", fecha_armado = " & IIf(fe_mon = CDate("2000/01/01"), "Null", "STR_TO_DATE('" & fe_mon.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                                cnx.manipuladorDatos(dt1)
                                cnx.cerrarConexion()
                            End If
                        ElseIf reps1 = 0 And reps2 = 1 Then
                            ' The record's soldado half is empty, so it is filled without a
                            ' prompt.
                            If Not cnx.isOpen Then cnx.abrirConexion()
                            dt1 = "UPDATE gstpr_iso_produccion SET soldado1 = " & IIf(id_rep2 = -1, "Null", id_rep2) & ", soldado2 = " & IIf(id_sold2 = -1, "Null", id_sold2) & ", fecha_soldado = " & IIf(fe_ejec = CDate("2000/01/01"), "Null ", "STR_TO_DATE('" & fe_ejec.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                            cnx.manipuladorDatos(dt1)
                            cnx.cerrarConexion()
                        ElseIf reps1 = 0 And reps2 = 0 Then
                            If Not cnx.isOpen Then cnx.abrirConexion()
                            ' The row carries both halves, so soldado is written straight away and
                            ' armado is written only after a separate confirmation.
                            dt1 = "UPDATE gstpr_iso_produccion SET soldado1 = " & IIf(id_rep2 = -1, "Null", id_rep2) & ", soldado2 = " & IIf(id_sold2 = -1, "Null", id_sold2) & ", fecha_soldado = " & IIf(fe_ejec = CDate("2000/01/01"), "Null ", "STR_TO_DATE('" & fe_ejec.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                            cnx.manipuladorDatos(dt1)
                            cnx.cerrarConexion()

                            If MsgBox("La union " & dis1 & codrep & " ya está armada, antes de continuar comprueba que estan rellenos los campos de armado. ¿desea modificarlo?", MsgBoxStyle.YesNoCancel, "MODIFICAR PRODUCCION") = vbYes Then
                                If Not cnx.isOpen Then cnx.abrirConexion()
                                dt1 = "UPDATE gstpr_iso_produccion SET armado1 = " & IIf(id_rep1 = -1, "Null", id_rep1) & ", armado2 = " & IIf(id_sold1 = -1, "Null", id_sold1) & ", fecha_armado = " & IIf(fe_mon = CDate("2000/01/01"), "Null", "STR_TO_DATE('" & fe_mon.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                                cnx.manipuladorDatos(dt1)
                                cnx.cerrarConexion()

                            End If
                        End If

                    ElseIf armad = "" And sold <> "" Then

                        ' This is the mirror of the branch above: the record has a soldado date
                        ' but no armado date, so soldado data needs a Yes and armado data is
                        ' written without asking.
                        If reps2 = 1 And reps1 = 0 Then
                            If MsgBox("La union " & dis1 & codrep & " ya está soldada, antes de continuar comprueba que estan rellenos los campos de soldado. ¿desea modificarlo?", MsgBoxStyle.YesNoCancel, "MODIFICAR PRODUCCION") = vbYes Then
                                If Not cnx.isOpen Then cnx.abrirConexion()
                                dt1 = "UPDATE gstpr_iso_produccion SET soldado1 = " & IIf(id_rep2 = -1, "Null", id_rep2) & ", soldado2 = " & IIf(id_sold2 = -1, "Null", id_sold2) & ", fecha_soldado = " & IIf(fe_ejec = CDate("2000/01/01"), "Null ", "STR_TO_DATE('" & fe_ejec.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                                cnx.manipuladorDatos(dt1)
                                cnx.cerrarConexion()
                            End If
                        ElseIf reps2 = 0 And reps1 = 1 Then
                            If Not cnx.isOpen Then cnx.abrirConexion()
                            dt1 = "UPDATE gstpr_iso_produccion SET armado1 = " & IIf(id_rep1 = -1, "Null", id_rep1) & ", armado2 = " & IIf(id_sold1 = -1, "Null", id_sold1) & ", fecha_armado = " & IIf(fe_mon = CDate("2000/01/01"), "Null", "STR_TO_DATE('" & fe_mon.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                            cnx.manipuladorDatos(dt1)
                            cnx.cerrarConexion()
                        ElseIf reps2 = 0 And reps1 = 0 Then
                            ' When both halves are given, armado is filled at once and soldado
                            ' waits for the prompt below.
                            If Not cnx.isOpen Then cnx.abrirConexion()
                            dt1 = "UPDATE gstpr_iso_produccion SET armado1 = " & IIf(id_rep1 = -1, "Null", id_rep1) & ", armado2 = " & IIf(id_sold1 = -1, "Null", id_sold1) & ", fecha_armado = " & IIf(fe_mon = CDate("2000/01/01"), "Null", "STR_TO_DATE('" & fe_mon.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                            cnx.manipuladorDatos(dt1)
                            cnx.cerrarConexion()

                            If MsgBox("La union " & dis1 & codrep & " ya está soldada, antes de continuar comprueba que estan rellenos los campos de soldado. ¿desea modificarlo?", MsgBoxStyle.YesNoCancel, "MODIFICAR PRODUCCION") = vbYes Then
                                If Not cnx.isOpen Then cnx.abrirConexion()
                                dt1 = "UPDATE gstpr_iso_produccion SET soldado1 = " & IIf(id_rep2 = -1, "Null", id_rep2) & ", soldado2 = " & IIf(id_sold2 = -1, "Null", id_sold2) & ", fecha_soldado = " & IIf(fe_ejec = CDate("2000/01/01"), "Null ", "STR_TO_DATE('" & fe_ejec.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                                cnx.manipuladorDatos(dt1)
                                cnx.cerrarConexion()
                            End If
                        End If

                    ElseIf sold <> "" And armad <> "" Then
                        ' With both halves recorded, the user is asked twice, once for each half.
                        ' Only Yes writes anything, and Cancel behaves like No. These updates run
                        ' even when the row's half is blank, in which case they store Nulls.
                        If MsgBox("La union " & dis1 & codrep & " ya está soldada, antes de continuar comprueba que estan rellenos los campos de soldado. ¿desea modificarlo?", MsgBoxStyle.YesNoCancel, "MODIFICAR PRODUCCION") = vbYes Then
                            If Not cnx.isOpen Then cnx.abrirConexion()
                            dt1 = "UPDATE gstpr_iso_produccion SET soldado1 = " & IIf(id_rep2 = -1, "Null", id_rep2) & ", soldado2 = " & IIf(id_sold2 = -1, "Null", id_sold2) & ", fecha_soldado = " & IIf(fe_ejec = CDate("2000/01/01"), "Null ", "STR_TO_DATE('" & fe_ejec.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                            cnx.manipuladorDatos(dt1)
                            cnx.cerrarConexion()
                        End If
                        If MsgBox("La union " & dis1 & codrep & " ya está armada, antes de continuar comprueba que estan rellenos los campos de armado. ¿desea modificarlo?", MsgBoxStyle.YesNoCancel, "MODIFICAR PRODUCCION") = vbYes Then
                            If Not cnx.isOpen Then cnx.abrirConexion()
                            dt1 = "UPDATE gstpr_iso_produccion SET armado1 = " & IIf(id_rep1 = -1, "Null", id_rep1) & ", armado2 = " & IIf(id_sold1 = -1, "Null", id_sold1) & ", fecha_armado = " & IIf(fe_mon = CDate("2000/01/01"), "Null", "STR_TO_DATE('" & fe_mon.ToShortDateString() & "', '%d/%m/%Y')") & " WHERE id_union= " & idu & ww.Replace("p.", "")
                            cnx.manipuladorDatos(dt1)
                            cnx.cerrarConexion()
                        End If
                    End If

                    cnx.cerrarConexion()

                    ' These values are assigned again at the top of the next iteration, before any
                    ' of them is read.
                    idu = 0 'id union'
                    id_rep1 = 0
                    id_sold1 = 0
                    id_rep2 = 0
                    id_sold2 = 0
                    repet_fi1 = 0
                    fe_mon = Nothing
                    fe_ejec = Nothing
                End If
                cnx.cerrarConexion()

            End If
            ' This runs on every path, including a rejected row, so each grid row starts its
            ' lookup by reopening the connection at the top of the loop.
            cnx.cerrarConexion()

        Next

        ' All rows are cleared once the loop ends, including any row rejected by the fecha_ensayo
        ' check, so those must be entered again.
        DataGridView17.Rows.Clear()

        ComboBox61.ResetText()
        ComboBox62.ResetText()

        ComboBox27.ResetText()
        ComboBox28.ResetText()

        ' Only controls placed directly in Panel5 are checked; checkboxes inside nested containers
        ' stay as they are.
        For Each control As Control In Me.Panel5.Controls
            If TypeOf control Is CheckBox Then
                Dim checkbox As CheckBox = DirectCast(control, CheckBox)
                checkbox.Checked = False
            End If
        Next
    End Sub
End Class
