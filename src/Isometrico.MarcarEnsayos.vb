' Marks which joints of a chosen line must receive a chosen test type, recording each one as a
' required-test row under a batch. The click handler first finds or creates the batch row, then
' walks the group boxes for each joint type. From each filled text box it reads a required count,
' fetches the matching joints ordered by diameter and inserts a row for each joint not yet
' registered for that test type. It shares the form's cnx connection and lect reader, opening and
' closing cnx around each query, and uses short-lived extra Conexion objects for the inserts.
Imports MySqlConnector
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    Dim fecha_ensayo As Date

    ''' <summary>
    ''' Runs in a fixed order: resolve the batch id, read the combo and radio selections, ask for
    ''' confirmation, then process every joint-type group. The batch lookup or insert happens before
    ''' the test-type check, so a batch row can be created even when no test type is selected.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        ' The joints of each type are read into a table of their own, not the isometric list's.
        Dim tabla30 As New DataTable
        ' The batch is looked up by this exact composed text, so each distinct ComboBox23 text
        ' maps to its own batch, for example "requerido " followed by the shown item text.
        Dim remesa = "requerido " & ComboBox23.Text
        Dim fecha = DateTimePicker26.Value
        ' cnx is shared with the rest of the form, so it is opened only when not already open and
        ' closed again once the batch id is known.
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim id_remesa As Integer
        Dim sql As String = "SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa= @remesa"
        Dim cmdRemesa As New MySqlCommand(sql, cnx.conexion)
        cmdRemesa.Parameters.AddWithValue("@remesa", remesa)
        ' The reader goes into the shared lect field, which later queries in this method reuse
        ' after it is closed.
        lect = cmdRemesa.ExecuteReader()

        ' With no batch of that name, one is inserted, and the picker's date fills the notice,
        ' test and modification dates alike.
        If Not lect.HasRows Then
            lect.Close()
            Dim cnx2 As New Conexion
            If Not cnx2.isOpen Then
                cnx2.abrirConexion()
            End If
            ' STR_TO_DATE parses the text as day/month/four-digit year, so the short date string
            ' must come out in that order for the dates to be stored correctly. The user id is
            ' concatenated into the text, while the batch name, asunto and obra go in as
            ' parameters.
            Dim sql1 As String = "INSERT INTO gstpr_calidad_remesas (remesa, fecha_aviso, fecha_ensayo, id_usuario_modif, fecha_modificacion, id_asunto, id_obra_generica) VALUES " & vbNewLine &
                "(@remesa, STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & _auth_id & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), @asunto, @obra)"
            Dim cmdInsert As New MySqlCommand(sql1, cnx2.conexion)
            cmdInsert.Parameters.AddWithValue("@remesa", remesa)
            cmdInsert.Parameters.AddWithValue("@asunto", ComboBox23.SelectedValue)
            cmdInsert.Parameters.AddWithValue("@obra", ComboBox30.SelectedValue)
            cmdInsert.ExecuteNonQuery()
            ' ultimo_id is asked on cnx2, the same connection that ran the insert, before that
            ' connection is closed.
            id_remesa = cnx2.ultimo_id("gstpr_calidad_remesas")
            cnx2.cerrarConexion()
        Else
            ' If several batches share the name, each read overwrites id_remesa, so the last row
            ' returned is the one used.
            While lect.Read
                id_remesa = lect.Item("id_remesa")
            End While
            lect.Close()
        End If
        cnx.cerrarConexion()
        ' This is the same picker value as fecha and becomes the modification date of every joint
        ' row inserted below.
        Dim fecha_ens = DateTimePicker26.Value
        Dim iso As Integer = ComboBox39.SelectedValue
        Dim planta As Integer = ComboBox23.SelectedValue
        Dim fase As Integer = ComboBox30.SelectedValue
        ' Takes the first checked radio in GroupBox20. When none is checked, only a message is
        ' shown and no joint rows are written.
        Dim chk As RadioButton = GroupBox20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim id_tipo_ensayo As Integer
        If IsNothing(chk) Then
            MsgBox("No ha seleccionado ningún ensayo")
        Else
            ' The radio's name must hold an underscore followed by the test type number, for
            ' example a name ending "_4" gives 4. Text that is not numeric after the underscore
            ' makes Val return 0.
            id_tipo_ensayo = Val(Split(chk.Name, "_")(1))

            Dim msgboxYN = MsgBox("Se va a proceder a marcar las uniones que van a ser ensayadas " & "segun el END tipo " & chk.Text, MsgBoxStyle.YesNo, "AUTOMARCADO DE END")

            ' Only a Yes answer marks joints. No leaves the database as it was after the batch
            ' step.
            If msgboxYN = vbYes Then
                ' Only GroupBox children of GroupBox37 are processed. Each one stands for a single
                ' joint type.
                For Each box As Control In GroupBox37.Controls
                    'Grupo del iso
                    If TypeOf box Is GroupBox Then
                        Dim gb As GroupBox = CType(box, GroupBox)
                        ' The joint type is the numeric value of the group name's last two
                        ' characters, for example a name ending "12" gives 12 and one ending "07"
                        ' gives 7.
                        Dim tipo_union As Integer = Val(Mid(gb.Name, Len(gb.Name) - 1))
                        For Each txtbox As Control In gb.Controls
                            'texto del numero de material requerido
                            If TypeOf txtbox Is TextBox Then
                                Dim texto As TextBox = CType(txtbox, TextBox)
                                ' Empty text boxes are skipped, so a joint type with no figure for
                                ' a material produces no query.
                                If texto.Text = "" Then
                                Else
                                    Dim cantidad_requerida As Integer
                                    ' The box name picks the material class: "AC" selects class 1,
                                    ' "Inox" class 3 and "Aleado" class 2. The checks run in that
                                    ' order, so the first word found wins, and boxes whose names
                                    ' contain none of them are ignored.
                                    If texto.Name.Contains("AC") Then
                                        ' The box text is "required / total", e.g. "3 / 5"
                                        ' marks 3 joints.
                                        cantidad_requerida = Val(Split(txtbox.Text, " / ")(0))
                                        Dim contador = 0

                                        ' A count of 0, or text that does not start with a number,
                                        ' skips the query for this box.
                                        If cantidad_requerida = 0 Then
                                        Else
                                            If Not cnx.isOpen Then
                                                cnx.abrirConexion()
                                            End If
                                            ' Selects joints of the chosen line, plant id and
                                            ' joint type whose material class is 1. Because rows
                                            ' are ordered by diameter, the smallest diameters are
                                            ' the first to be marked.
                                            Dim sqlC As String = "SELECT u.id_union AS `UNION`, u.id_diametro AS diametro, u.id_isometrico AS isometrico FROM gstpr_iso_union AS u
                            LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=u.id_isometrico
                            LEFT JOIN gstpr_iso_linea AS l ON l.id_linea=i.id_linea
                            LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
                            LEFT JOIN gstpr_iso_materiales_end AS me ON me.id_materiales_porcentaje_end=m.id_material_end
                            WHERE l.id_linea = " & iso & " AND i.id_asunto = " & planta & " AND u.id_tipo_union = " & tipo_union & " AND me.id_materiales_porcentaje_end = 1 
                            ORDER BY u.id_diametro"
                                            Dim daUnion As New MySqlDataAdapter(sqlC, cnx.conexion)
                                            ' tabla30 is reused for every box, so clearing it
                                            ' first keeps the previous box's joints from being
                                            ' counted again.
                                            tabla30.Clear()
                                            daUnion.Fill(tabla30)
                                            cnx.cerrarConexion()

                                            For Each row As Object In tabla30.Rows
                                                If contador < cantidad_requerida Then
                                                    ' The column is aliased UNION in the query, and the
                                                    ' DataRow lookup by name finds it regardless of
                                                    ' case.
                                                    Dim id_union As Integer = row("union")
                                                    Dim id_isometrico As Integer = row("isometrico")
                                                    If Not cnx.isOpen Then
                                                        cnx.abrirConexion()
                                                    End If
                                                    ' The existence check looks only at joint and test
                                                    ' type, not at the batch, so a joint already
                                                    ' required in any batch is not inserted again.
                                                    Dim sql2 As String = "SELECT id_union FROM gstpr_calidad_datos_remesa WHERE id_union= " & id_union & " AND id_tipo_ensayo= " & id_tipo_ensayo
                                                    lect = cnx.consulta(sql2)
                                                    If Not lect.HasRows Then
                                                        lect.Close()
                                                        Dim cnx3 As New Conexion
                                                        If Not cnx3.isOpen Then
                                                            cnx3.abrirConexion()
                                                        End If
                                                        ' Each new row is stored with requerida set to 1,
                                                        ' the batch id resolved above and the picker's date
                                                        ' as modification date.
                                                        Dim sql3 As String = "INSERT INTO gstpr_calidad_datos_remesa (remesa, id_isometrico, id_union, id_tipo_ensayo, id_usuario_modif, fecha_modificacion, requerida) VALUES (" & id_remesa & ", " & id_isometrico & ", " & id_union & ", " & id_tipo_ensayo & ", " & _auth_id & ", STR_TO_DATE('" & fecha_ens.ToShortDateString & "', '%d/%m/%Y'), '1')"
                                                        cnx3.manipuladorDatos(sql3)
                                                        cnx3.cerrarConexion()

                                                    End If
                                                    cnx.cerrarConexion()
                                                    ' The counter also rises for joints already
                                                    ' registered. For example, with "3 / 5" and one of
                                                    ' the first three joints already present, only two
                                                    ' new rows are inserted.
                                                    contador = contador + 1
                                                Else
                                                    ' Once the required count is reached, the remaining
                                                    ' joints of the query are left unmarked.
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    ElseIf texto.Name.Contains("Inox") Then
                                        ' Same procedure as the AC branch, but for material class
                                        ' 3.
                                        cantidad_requerida = Val(Split(txtbox.Text, " / ")(0))
                                        Dim contador = 0

                                        If cantidad_requerida = 0 Then
                                        Else
                                            If Not cnx.isOpen Then
                                                cnx.abrirConexion()
                                            End If
                                            ' Same joint query as the AC branch, filtered to
                                            ' material class 3.
                                            Dim sqlC As String = "SELECT u.id_union AS `UNION`, u.id_diametro AS diametro, u.id_isometrico AS isometrico FROM gstpr_iso_union AS u
                            LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=u.id_isometrico
                            LEFT JOIN gstpr_iso_linea AS l ON l.id_linea=i.id_linea
                            LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
                            LEFT JOIN gstpr_iso_materiales_end AS me ON me.id_materiales_porcentaje_end=m.id_material_end
                            WHERE l.id_linea = " & iso & " AND i.id_asunto = " & planta & " AND u.id_tipo_union = " & tipo_union & " AND me.id_materiales_porcentaje_end = 3 
                            ORDER BY u.id_diametro"
                                            Dim daUnion As New MySqlDataAdapter(sqlC, cnx.conexion)
                                            tabla30.Clear()
                                            daUnion.Fill(tabla30)
                                            cnx.cerrarConexion()

                                            For Each row As Object In tabla30.Rows
                                                If contador < cantidad_requerida Then
                                                    Dim id_union As Integer = row("union")
                                                    Dim id_isometrico As Integer = row("isometrico")
                                                    If Not cnx.isOpen Then
                                                        cnx.abrirConexion()
                                                    End If
                                                    Dim sql2 As String = "SELECT id_union FROM gstpr_calidad_datos_remesa WHERE id_union= " & id_union & " AND id_tipo_ensayo= " & id_tipo_ensayo
                                                    lect = cnx.consulta(sql2)
                                                    If Not lect.HasRows Then
                                                        lect.Close()
                                                        ' In this branch cnx is closed before the insert
                                                        ' connection opens, and the Else part closes both
                                                        ' the reader and cnx when the joint already exists.
                                                        cnx.cerrarConexion()
                                                        Dim cnx3 As New Conexion
                                                        If Not cnx3.isOpen Then
                                                            cnx3.abrirConexion()
                                                        End If
                                                        Dim sql3 As String = "INSERT INTO gstpr_calidad_datos_remesa (remesa, id_isometrico, id_union, id_tipo_ensayo, id_usuario_modif, fecha_modificacion, requerida) VALUES (" & id_remesa & ", " & id_isometrico & ", " & id_union & ", " & id_tipo_ensayo & ", " & _auth_id & ", STR_TO_DATE('" & fecha_ens.ToShortDateString & "', '%d/%m/%Y'),'1')"
                                                        cnx3.manipuladorDatos(sql3)
                                                        cnx3.cerrarConexion()
                                                    Else
                                                        lect.Close()
                                                        cnx.cerrarConexion()
                                                    End If

                                                    ' As in the AC branch, joints already present still
                                                    ' count toward the required number.
                                                    contador = contador + 1
                                                Else
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    ElseIf texto.Name.Contains("Aleado") Then
                                        ' Same procedure as the AC branch, but for material class
                                        ' 2.
                                        cantidad_requerida = Val(Split(txtbox.Text, " / ")(0))
                                        Dim contador = 0

                                        If cantidad_requerida = 0 Then
                                        Else
                                            If Not cnx.isOpen Then
                                                cnx.abrirConexion()
                                            End If
                                            ' Same joint query as the AC branch, filtered to
                                            ' material class 2.
                                            Dim sqlC As String = "SELECT u.id_union AS `UNION`, u.id_diametro AS diametro, u.id_isometrico AS isometrico FROM gstpr_iso_union AS u
                            LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=u.id_isometrico
                            LEFT JOIN gstpr_iso_linea AS l ON l.id_linea=i.id_linea
                            LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
                            LEFT JOIN gstpr_iso_materiales_end AS me ON me.id_materiales_porcentaje_end=m.id_material_end
                            WHERE l.id_linea = " & iso & " AND i.id_asunto = " & planta & " AND u.id_tipo_union = " & tipo_union & " AND me.id_materiales_porcentaje_end = 2 
                            ORDER BY u.id_diametro"
                                            Dim daUnion As New MySqlDataAdapter(sqlC, cnx.conexion)
                                            tabla30.Clear()
                                            daUnion.Fill(tabla30)
                                            cnx.cerrarConexion()

                                            For Each row As Object In tabla30.Rows
                                                If contador < cantidad_requerida Then
                                                    Dim id_union As Integer = row("union")
                                                    Dim id_isometrico As Integer = row("isometrico")
                                                    If Not cnx.isOpen Then
                                                        cnx.abrirConexion()
                                                    End If
                                                    Dim sql2 As String = "SELECT id_union FROM gstpr_calidad_datos_remesa WHERE id_union= " & id_union & " AND id_tipo_ensayo= " & id_tipo_ensayo
                                                    lect = cnx.consulta(sql2)
                                                    If Not lect.HasRows Then
                                                        lect.Close()
                                                        Dim cnx3 As New Conexion
                                                        If Not cnx3.isOpen Then
                                                            cnx3.abrirConexion()
                                                        End If
                                                        Dim sql3 As String = "INSERT INTO gstpr_calidad_datos_remesa (remesa, id_isometrico, id_union, id_tipo_ensayo, id_usuario_modif, fecha_modificacion, requerida) VALUES (" & id_remesa & ", " & id_isometrico & ", " & id_union & ", " & id_tipo_ensayo & ", " & _auth_id & ", STR_TO_DATE('" & fecha_ens.ToShortDateString & "', '%d/%m/%Y'), '1')"
                                                        cnx3.manipuladorDatos(sql3)
                                                        cnx3.cerrarConexion()

                                                    End If
                                                    ' cnx is closed on both paths, whether or not a row
                                                    ' was inserted.
                                                    cnx.cerrarConexion()
                                                    contador = contador + 1
                                                Else
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        Next

                    End If
                Next
                ' The message appears after every group is processed, however many rows were
                ' inserted, including none.
                MsgBox("Los ensayos indicados se han insertado")
                ' desglose_linea is called only on a confirmed run with a test type selected.
                desglose_linea()
            End If
        End If

    End Sub
End Class
