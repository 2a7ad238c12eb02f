' Shows, for each joint type and material class, the test percentage and how many joints must be
' tested, for the chosen project, test type and isometric or line. The test type comes from the
' checked radio button in GroupBox20, whose id is the number after the underscore in its name.
' Switching the test type zeroes the percentage inputs in GroupBox23, reloads the stored
' percentages into them, and then recomputes the "required / total" counts in GroupBox37. Changing
' the line only recomputes the counts. Both loaders share the cnx connection and keep their query
' results in the form fields tabla31 and tabla32, and after them calculo_marcadas_ensayadas and
' desglose_linea run in that order.
Imports MySqlConnector
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the count recalculation for the newly chosen line, but only once a test type is
    ''' checked; the stored percentages in GroupBox23 are left as they are.
    ''' </summary>
    Private Sub ComboBox39_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox39.SelectedIndexChanged
        Dim selectedRadioButton = GroupBox20.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If IsNothing(selectedRadioButton) Then
            MsgBox("No ha seleccionado ningún ensayo")
        Else
            calcular_uniones_tipo_material()
            calculo_marcadas_ensayadas()
            desglose_linea()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves every test-type radio button. CheckedChanged fires for the button being
    ''' unchecked as well as the one being checked, so the radio.Checked guard makes the reload run
    ''' once per switch.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton42_8.CheckedChanged, RadioButton40_3.CheckedChanged, RadioButton41_7.CheckedChanged, RadioButton31_16.CheckedChanged, RadioButton32_17.CheckedChanged, RadioButton33_1.CheckedChanged, RadioButton34_5.CheckedChanged, RadioButton35_15.CheckedChanged, RadioButton36_2.CheckedChanged, RadioButton37_6.CheckedChanged, RadioButton38_4.CheckedChanged
        Dim radio = CType(sender, RadioButton)
        If radio.Checked Then
            ' Zeroing every percentage input first means a joint type and material with no stored
            ' percentage for the new test shows 0, not the previous test's value.
            For Each ctrl As Control In GroupBox23.Controls
                If TypeOf ctrl Is GroupBox Then
                    Dim grupo = CType(ctrl, GroupBox)
                    For Each child As Control In grupo.Controls
                        If TypeOf child Is NumericUpDown Then
                            Dim numerico = CType(child, NumericUpDown)
                            numerico.Value = 0
                        End If
                    Next

                End If
            Next

            recuperar_porcentajes_end()
            calcular_uniones_tipo_material()
            calculo_marcadas_ensayadas()
            desglose_linea()

        End If

    End Sub

    ''' <summary>
    ''' Counts joints per joint type, material class and line, and writes "required / total" into
    ''' GroupBox37. Required is the count times the stored percentage, divided by 100 and rounded
    ''' up. For example, 7 joints at 10% give Ceiling(0.7) = 1, shown as "1 / 7".
    ''' </summary>
    Private Sub calcular_uniones_tipo_material()

        Dim selectedRadioButton = GroupBox20.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim selectedRadioTipo = GroupBox44.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        Dim id_linea As Integer
        Dim id_isometrico As Integer
        Dim filtro As String

        ' The scope radio in GroupBox44 decides whether joints are filtered by the isometric id
        ' from ComboBox1 or by the line id from ComboBox39.
        If selectedRadioTipo.Text = "Isométrico" Then
            If ComboBox1.Text = "" Then
                MsgBox("Seleccione un isométrico")
                Exit Sub
            End If
            id_isometrico = ComboBox1.SelectedValue
            filtro = "i.id_isometrico = " & id_isometrico
        ElseIf selectedRadioTipo.Text = "Línea" Then
            If ComboBox39.Text = "" Then
                MsgBox("Seleccione una linea")
                Exit Sub
            End If
            id_linea = ComboBox39.SelectedValue
            filtro = "l.id_linea = " & id_linea
        End If

        If IsNothing(selectedRadioButton) Then
            MsgBox("No ha seleccionado ningún ensayo")
        Else
            ' The test type id is the name's suffix, so "RadioButton33_1" gives 1. Val turns a
            ' non-numeric suffix into 0 instead of throwing.
            Dim ensayo() As String = Split(selectedRadioButton.Name, "_")
            Dim id_tipo_ensayo As Integer = CInt(Val(ensayo(1)))
            Dim id_asunto As Integer = ComboBox23.SelectedValue
            Dim id_calidad As Integer = ComboBox30.SelectedValue

            ' Every result box is emptied first, so a combination that returns no row stays blank
            ' instead of keeping an earlier result.
            For Each ctrl As Control In GroupBox37.Controls
                If TypeOf ctrl Is GroupBox Then
                    Dim grupo = CType(ctrl, GroupBox)
                    For Each child As Control In grupo.Controls
                        If TypeOf child Is TextBox Then
                            Dim caja = CType(child, TextBox)
                            caja.Text = ""
                        End If
                    Next

                End If
            Next

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            ' The WHERE clause tests p.id_tipoensayo, which discards the rows the LEFT JOIN leaves
            ' without a percentage. Joints whose type and material have no percentage for this
            ' project and test are therefore not counted at all.
            Dim sql = "SELECT COUNT( u.id_union ) AS cuenta,
	t.tipo_union AS nombre_union,
	u.id_tipo_union,
	u.id_material,
    me.id_materiales_porcentaje_end AS material,
	p.porcentaje,
	l.id_linea 
FROM
	gstpr_iso_union AS u
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico
	LEFT JOIN gstpr_iso_linea AS l ON l.id_linea = i.id_linea
	LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union = u.id_tipo_union
	LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
	LEFT JOIN gstpr_iso_materiales_end AS me ON me.id_materiales_porcentaje_end=m.id_material_end
	LEFT JOIN gstpr_calidad_porcentajes_end AS p ON p.id_asunto = i.id_asunto AND p.id_material_porcentaje_end=m.id_material_end AND p.id_tipo_union=u.id_tipo_union
WHERE " & filtro & " AND i.id_asunto = " & id_asunto & " AND p.id_tipoensayo = " & id_tipo_ensayo & " GROUP BY
	u.id_tipo_union,
	me.id_materiales_porcentaje_end,
	l.id_linea"
            ' The connection is closed before Fill runs. The data adapter opens a closed
            ' connection for the query and closes it again afterwards.
            Dim adaptador As New MySqlDataAdapter(sql, cnx.conexion)
            cnx.cerrarConexion()
            tabla32.Clear()
            adaptador.Fill(tabla32)

            ' A row is matched to the group box whose caption equals the joint type name. Inside
            ' that group, the text box is picked by a name fragment: "AC" for material 1, "Aleado"
            ' for 2 and "Inox" for 3.
            For Each dr In tabla32.Rows
                Dim nombre_union As String = dr("nombre_union")

                For Each ctrl As Control In GroupBox37.Controls
                    If TypeOf ctrl Is GroupBox Then
                        Dim grupo = CType(ctrl, GroupBox)

                        If grupo.Text = dr("nombre_union") Then

                            For Each child As Control In grupo.Controls
                                If TypeOf child Is TextBox Then
                                    Dim caja = CType(child, TextBox)

                                    If child.Name.Contains("AC") And dr("material") = 1 Then
                                        child.Text = ""
                                        ' The example row cuenta = 25 and porcentaje = 5 gives
                                        ' Ceiling(1.25) = 2, so the box shows "2 / 25". When one
                                        ' group box holds several rows of the same material (one
                                        ' per line), the last row written wins.
                                        child.Text = Math.Ceiling(dr("cuenta") * dr("porcentaje") / 100) & " / " & dr("cuenta")
                                    End If
                                    If child.Name.Contains("Inox") And dr("material") = 3 Then
                                        child.Text = ""
                                        child.Text = Math.Ceiling(dr("cuenta") * dr("porcentaje") / 100) & " / " & dr("cuenta")
                                    End If
                                    If child.Name.Contains("Aleado") And dr("material") = 2 Then
                                        child.Text = ""
                                        child.Text = Math.Ceiling(dr("cuenta") * dr("porcentaje") / 100) & " / " & dr("cuenta")
                                    End If
                                End If
                            Next

                        End If
                    End If
                Next
            Next

        End If
    End Sub

    ''' <summary>
    ''' Loads the project's stored percentages for the checked test type into the NumericUpDown
    ''' controls of GroupBox23. It uses the same group-caption and name-fragment matching as the
    ''' count calculation.
    ''' </summary>
    Private Sub recuperar_porcentajes_end()
        Dim id_asunto As Integer = ComboBox23.SelectedValue
        Dim id_calidad As Integer = ComboBox30.SelectedValue
        Dim selectedRadioButton = GroupBox20.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        If IsNothing(selectedRadioButton) Then
            MsgBox("No ha seleccionado ningún ensayo")
        Else
            Dim ensayo() As String = Split(selectedRadioButton.Name, "_")
            Dim id_tipo_ensayo As Integer = CInt(Val(ensayo(1)))

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            ' Only the test type and the project filter this query, so the percentages are the
            ' same whatever isometric or line is selected.
            Dim sql = "SELECT p.id_tipo_union , p.id_material_porcentaje_end AS material, p.porcentaje, t.tipo_union AS nombre_union FROM gstpr_calidad_porcentajes_end AS p
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=p.id_tipo_union
WHERE id_tipoensayo = " & id_tipo_ensayo & " AND id_asunto = " & id_asunto
            Dim adaptador As New MySqlDataAdapter(sql, cnx.conexion)
            tabla31.Clear()
            adaptador.Fill(tabla31)
            cnx.cerrarConexion()

            For Each dr In tabla31.Rows

                For Each ctrl As Control In GroupBox23.Controls
                    If TypeOf ctrl Is GroupBox Then
                        Dim grupo = CType(ctrl, GroupBox)

                        If grupo.Text = dr("nombre_union") Then

                            For Each child As Control In grupo.Controls
                                If TypeOf child Is NumericUpDown Then
                                    Dim numerico = CType(child, NumericUpDown)

                                    If child.Name.Contains("AC") And dr("material") = 1 Then
                                        ' The raw percentage value goes into the control's Text. A
                                        ' joint type and material with no row here keeps the 0 set
                                        ' by the radio handler.
                                        child.Text = dr("porcentaje")

                                    End If
                                    If child.Name.Contains("Inox") And dr("material") = 3 Then
                                        child.Text = dr("porcentaje")

                                    End If
                                    If child.Name.Contains("Aleado") And dr("material") = 2 Then
                                        child.Text = dr("porcentaje")

                                    End If
                                End If
                            Next

                        End If
                    End If
                Next
            Next
        End If
    End Sub

End Class
