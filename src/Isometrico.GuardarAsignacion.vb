' Loads and saves material assignments for the joints of an isometric drawing, using the check
' boxes and text boxes inside Panel13. consultar_uniones_con_materiales reads each joint's
' assembly and weld dates and its assigned materials, then sets those controls: welded joints
' become checked and disabled, and material boxes of assembled or welded joints are disabled and
' coloured. Button46_Click walks the same controls, reads the enabled material boxes of each
' unchecked joint, and compares each piece's available quantity with how many assignments already
' use it. It then inserts or updates one row per joint in gstpr_prod_list_asignacionmateriales.
' Controls are matched by the names "<id>_union_", "<id>_mat1_" and "<id>_mat2_", so both methods
' depend on that naming.
Imports MySqlConnector
Imports System.Data
Imports System.Runtime.InteropServices


Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form



#Region "botones"

    ''' <summary>
    ''' Saves the material entered for each unchecked joint. For every joint it runs four lookups,
    ''' picks one of four cases from their results, and may ask the user before writing. It
    ''' refreshes the material list and the project drawing after each joint that reaches the Try
    ''' block.
    ''' </summary>
    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        Dim cantidad_material1 As Integer
        Dim cantidad_material2 As Integer
        Dim id_union_aux As Integer
        Dim linea As String
        Dim linea_y As Integer
        Dim cantidad_total_material1 As Decimal
        Dim cantidad_total_material2 As Decimal
        Dim cant_mat1 As Decimal
        Dim cant_mat2 As Decimal

        ' The open check runs for every control, so a connection closed by the Catch handler or by
        ' a write is reopened before the next joint.
        For Each c As Control In Panel13.Controls
            If Not cnx.isOpen Then
                cnx.abrirConexion()
            End If
            If TypeOf c Is CheckBox Then
                Dim checkbox As CheckBox = CType(c, CheckBox)
                linea_y = Integer.Parse(checkbox.Location.Y)
                ' The joint id is the part of the check box name before the first underscore. It
                ' is converted implicitly to Integer, so the name must start with a number.
                id_union_aux = checkbox.Name.Split("_")(0)
                linea = checkbox.Text
                ' Only unchecked joints are processed. consultar_uniones_con_materiales checks and
                ' disables the joints that have a weld date, so those are skipped here.
                If Not checkbox.Checked Then
                    ' -1 means "no piece given". Each later query and write turns it into the SQL
                    ' literal Null.
                    cantidad_material1 = -1
                    cantidad_material2 = -1
                    For Each c2 As Control In Panel13.Controls
                        If TypeOf c2 Is TextBox Then
                            ' Only an enabled box is read. Boxes disabled for assembled or welded
                            ' joints leave the value at -1. The text must be empty or an integer,
                            ' because the assignment to an Integer converts it.
                            If c2.Name = id_union_aux & "_mat1_" And c2.Enabled = True Then
                                cantidad_material1 = IIf(c2.Text = "", -1, c2.Text)
                            End If
                        End If
                    Next

                    For Each c2 As Control In Panel13.Controls
                        If TypeOf c2 Is TextBox Then
                            If c2.Name = id_union_aux & "_mat2_" And c2.Enabled = True Then
                                cantidad_material2 = IIf(c2.Text = "", -1, c2.Text)
                            End If
                        End If
                    Next


                    ' Sums the quantity of the piece that has not passed to despiece and is not a
                    ' remainder. With -1 the clause becomes "id_despiece = Null", which matches no
                    ' row, so SUM is NULL and cant_mat1 ends as 0.
                    Dim cantidad_mat1_halla As String = "Select 
SUM(cantidad) As cantidad
From gstpr_prod_list_despiece
Where pasa_a_despiece IS NULL AND id_resto IS NULL AND id_despiece = " & IIf(cantidad_material1 = -1, "Null", cantidad_material1)
                    lect = cnx.consulta(cantidad_mat1_halla)

                    ' SUM without GROUP BY always returns exactly one row, so this loop runs once.
                    While lect.Read
                        cant_mat1 = IIf(IsDBNull(lect.Item("cantidad")), 0, lect.Item("cantidad"))
                    End While
                    lect.Close()

                    Dim cantidad_mat2_halla As String = "Select
SUM(cantidad) As cantidad
FROM gstpr_prod_list_despiece
WHERE pasa_a_despiece IS NULL AND id_resto IS NULL AND id_despiece= " & IIf(cantidad_material2 = -1, "Null", cantidad_material2)
                    lect = cnx.consulta(cantidad_mat2_halla)
                    While lect.Read
                        cant_mat2 = IIf(IsDBNull(lect.Item("cantidad")), 0, lect.Item("cantidad"))
                    End While
                    lect.Close()

                    ' Counts the assignment rows that already use this piece as material1. Rows
                    ' that use it in the id_material2 column are not counted here.
                    Dim cantidad_material1_usado As String = "SELECT 
COUNT(id_material1) as cuenta
FROM gstpr_prod_list_asignacionmateriales
WHERE id_material1= " & IIf(cantidad_material1 = -1, "Null", cantidad_material1)
                    lect = cnx.consulta(cantidad_material1_usado)
                    While lect.Read
                        cantidad_total_material1 = IIf(IsDBNull(lect.Item("cuenta")), 0, lect.Item("cuenta"))
                    End While
                    lect.Close()

                    Dim cantidad_material2_usado As String = "SELECT 
COUNT(id_material2) as cuenta
FROM gstpr_prod_list_asignacionmateriales
WHERE id_material2= " & IIf(cantidad_material2 = -1, "Null", cantidad_material2)
                    lect = cnx.consulta(cantidad_material2_usado)
                    While lect.Read
                        cantidad_total_material2 = IIf(IsDBNull(lect.Item("cuenta")), 0, lect.Item("cuenta"))
                    End While
                    lect.Close()
                    ' The joint is skipped only when both boxes gave -1. This check comes after
                    ' the four lookups, so they still run for such a joint.
                    If cantidad_material1 = -1 And cantidad_material2 = -1 Then
                        Continue For
                    End If
                    Try
                        ' An empty box gives 0 available and 0 used, and 0 >= 0 counts as fully
                        ' assigned. Example: mat1 is empty and mat2 = 57, with 3 available and 1
                        ' use. The first test fails because 1 < 3 and the second passes, so the
                        ' user is asked to assign only material2.
                        If cantidad_total_material1 >= cant_mat1 And cantidad_total_material2 >= cant_mat2 Then
                            MsgBox("En la union " & linea & " el material ya está asignado en su totalidad tanto como material1 como material2")
                        ElseIf cantidad_total_material1 >= cant_mat1 And cantidad_total_material2 < cant_mat2 Then
                            ' Forcing -1 makes the insert below write NULL for id_material1.
                            cantidad_material1 = -1
                            If MsgBox("En la union " & linea & " el material1 ya está asignado en su totalidad, solo se va a asignar el material2, desea continuar", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                ' Whether the joint already has an assignment row decides between
                                ' insert and update. The id read back equals id_union_aux, because
                                ' the query filters on it.
                                Dim consulta7 As String = "SELECT id_union FROM gstpr_prod_list_asignacionmateriales WHERE id_union= " & id_union_aux
                                lect = cnx.consulta(consulta7)
                                If Not lect.HasRows Then
                                    lect.Close()

                                    ' The connection is closed and reopened after the reader is
                                    ' closed and before the write.
                                    cnx.cerrarConexion()
                                    If Not cnx.isOpen Then
                                        cnx.abrirConexion()
                                    End If


                                    ' Values are concatenated into the SQL text, and -1 becomes
                                    ' NULL. Inserts stamp CURDATE(), while updates stamp NOW().
                                    Dim consulta_de_insert2 As String = "INSERT INTO gstpr_prod_list_asignacionmateriales (id_union, id_material1, id_material2, id_usuario, fecha)
            VALUES (" & id_union_aux & ", " & IIf(cantidad_material1 = -1, "Null", cantidad_material1) & ", " & IIf(cantidad_material2 = -1, "Null", cantidad_material2) & ", " & _auth_id & ", CURDATE())"
                                    cnx.manipuladorDatos(consulta_de_insert2)
                                Else
                                    While lect.Read
                                        id_union_aux = lect.Item("id_union")

                                    End While
                                    lect.Close()
                                    ' Declining leaves the existing row unchanged and only makes
                                    ' sure the connection is open.
                                    If MsgBox("la union " & linea & " ya tiene asignados materiales, quiere reemplazarlos", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                        cnx.cerrarConexion()
                                        If Not cnx.isOpen Then
                                            cnx.abrirConexion()
                                        End If
                                        ' This branch updates only id_material2, so the stored
                                        ' id_material1 is kept.
                                        Dim consulta_de_actualizacion As String = "UPDATE gstpr_prod_list_asignacionmateriales SET id_material2= " & IIf(cantidad_material2 = -1, "Null", cantidad_material2) & ", id_usuario= " & _auth_id & ", fecha= nOW() WHERE id_union= " & id_union_aux
                                        cnx.manipuladorDatos(consulta_de_actualizacion)
                                    Else
                                        If Not cnx.isOpen Then
                                            cnx.abrirConexion()
                                        End If
                                    End If
                                End If


                                lect.Close()
                            End If
                        ElseIf cantidad_total_material1 < cant_mat1 And cantidad_total_material2 >= cant_mat2 Then
                            ' Forcing -1 makes the insert below write NULL for id_material2.
                            cantidad_material2 = -1
                            If MsgBox("En la union " & linea & " el material2 ya está asignado en su totalidad, solo se va a asignar el material1, desea continuar", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                Dim consulta7 As String = "SELECT id_union FROM gstpr_prod_list_asignacionmateriales WHERE id_union= " & id_union_aux
                                lect = cnx.consulta(consulta7)
                                If Not lect.HasRows Then
                                    lect.Close()

                                    cnx.cerrarConexion()
                                    If Not cnx.isOpen Then
                                        cnx.abrirConexion()
                                    End If


                                    Dim consulta_de_insert2 As String = "INSERT INTO gstpr_prod_list_asignacionmateriales (id_union, id_material1, id_material2, id_usuario, fecha)
            VALUES (" & id_union_aux & ", " & IIf(cantidad_material1 = -1, "Null", cantidad_material1) & ", " & IIf(cantidad_material2 = -1, "Null", cantidad_material2) & ", " & _auth_id & ", CURDATE())"
                                    cnx.manipuladorDatos(consulta_de_insert2)
                                Else
                                    While lect.Read
                                        id_union_aux = lect.Item("id_union")

                                    End While
                                    lect.Close()
                                    If MsgBox("la union " & linea & " ya tiene asignados materiales, quiere reemplazarlos", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                        cnx.cerrarConexion()
                                        If Not cnx.isOpen Then
                                            cnx.abrirConexion()
                                        End If
                                        ' This branch updates only id_material1, so the stored
                                        ' id_material2 is kept.
                                        Dim consulta_de_actualizacion As String = "UPDATE gstpr_prod_list_asignacionmateriales SET id_material1= " & IIf(cantidad_material1 = -1, "Null", cantidad_material1) & ", id_usuario= " & _auth_id & ", fecha= nOW() WHERE id_union= " & id_union_aux
                                        cnx.manipuladorDatos(consulta_de_actualizacion)
                                    Else
                                        If Not cnx.isOpen Then
                                            cnx.abrirConexion()
                                        End If
                                    End If
                                End If

                                lect.Close()

                            End If


                        Else
                            ' Both materials still have quantity left, or neither test matched, so
                            ' both columns are written. An empty box is stored as NULL.
                            Dim consulta7 As String = "SELECT id_union FROM gstpr_prod_list_asignacionmateriales WHERE id_union= " & id_union_aux
                            lect = cnx.consulta(consulta7)
                            If Not lect.HasRows Then
                                lect.Close()

                                cnx.cerrarConexion()
                                If Not cnx.isOpen Then
                                    cnx.abrirConexion()
                                End If


                                Dim consulta_de_insert2 As String = "INSERT INTO gstpr_prod_list_asignacionmateriales (id_union, id_material1, id_material2, id_usuario, fecha)
            VALUES (" & id_union_aux & ", " & IIf(cantidad_material1 = -1, "Null", cantidad_material1) & ", " & IIf(cantidad_material2 = -1, "Null", cantidad_material2) & ", " & _auth_id & ", CURDATE())"
                                cnx.manipuladorDatos(consulta_de_insert2)
                            Else
                                While lect.Read
                                    id_union_aux = lect.Item("id_union")

                                End While
                                lect.Close()
                                If MsgBox("la union " & linea & " ya union ya tiene asignados materiales, quiere reemplazarlos", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                    cnx.cerrarConexion()
                                    If Not cnx.isOpen Then
                                        cnx.abrirConexion()
                                    End If
                                    Dim consulta_de_actualizacion As String = "UPDATE gstpr_prod_list_asignacionmateriales SET id_material1= " & IIf(cantidad_material1 = -1, "Null", cantidad_material1) & ", id_material2= " & IIf(cantidad_material2 = -1, "Null", cantidad_material2) & ", id_usuario= " & _auth_id & ", fecha= nOW() WHERE id_union= " & id_union_aux
                                    cnx.manipuladorDatos(consulta_de_actualizacion)
                                Else
                                    If Not cnx.isOpen Then
                                        cnx.abrirConexion()
                                    End If
                                End If
                            End If
                        End If
                        ' This runs for every joint that reaches this point, including the
                        ' "already fully assigned" message and a declined prompt.
                        rellenar_tabla_lista_materiales_por_desglose()
                        dibujar_estado_proyecto()
                    Catch ex As Exception

                        ' Any exception in this joint is shown with its own message. The connection is
                        ' closed, and the check at the top of the loop reopens it for the next
                        ' control.
                        MsgBox("Error en la union " & linea & ": " & ex.Message)
                        ' The reader may still be open here. Closing the connection lets the open
                        ' check at the top of the loop start the next control cleanly.
                        cnx.cerrarConexion()
                    End Try

                End If
            End If

        Next
        ' The connection is left closed once every control has been processed.
        cnx.cerrarConexion()
    End Sub

#End Region

#Region "funcion consultar uniones con materiales"
    ''' <summary>
    ''' Loads every joint of the isometric selected in ComboBox1, with its production dates and
    ''' assigned materials, into tabla55. It then sets the matching check box and two material boxes
    ''' in Panel13 for each row. These control states decide which joints and boxes Button46_Click
    ''' later reads.
    ''' </summary>
    Private Sub consultar_uniones_con_materiales()
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim id_mat1 As Integer
        Dim id_mat2 As Integer
        Dim id_union As Integer
        Dim fecha_armado As String
        Dim fecha_soldado As String
        Dim consulta As String = "SELECT u.id_union, p.fecha_armado, p.fecha_soldado, l.id_material1, l.id_material2 FROM gstpr_iso_union as u
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union
LEFT JOIN gstpr_prod_list_asignacionmateriales as l on l.id_union=u.id_union
WHERE u.id_isometrico= @id_isometrico"
        ' The query is parameterised through the adapter's select command, with the isometric id
        ' taken from ComboBox1.
        Dim dataadapter4 As New MySqlDataAdapter(consulta, cnx.conexion)
        dataadapter4.SelectCommand.Parameters.AddWithValue("@id_isometrico", ComboBox1.SelectedValue)
        ' DataAdapter.Fill opens a closed connection itself and closes it again afterwards, so the
        ' connection is still closed when this method ends.
        cnx.cerrarConexion()
        ' Clearing first stops a reload from appending duplicate rows.
        tabla55.Clear()
        dataadapter4.Fill(tabla55)

        For Each item In tabla55.Rows
            id_union = item("id_union")
            ' Both joins are LEFT JOINs, so missing data comes back as DBNull. It is mapped to the
            ' sentinels -1 for materials and "x" for dates.
            id_mat1 = IIf(IsDBNull(item("id_material1")), -1, item("id_material1"))
            id_mat2 = IIf(IsDBNull(item("id_material2")), -1, item("id_material2"))
            fecha_armado = IIf(IsDBNull(item("fecha_armado")), "x", item("fecha_armado").ToString)
            fecha_soldado = IIf(IsDBNull(item("fecha_soldado")), "x", item("fecha_soldado").ToString)


            ' A weld date means checked and disabled. An assembly date alone means unchecked and
            ' enabled. With neither date the check box is left as it is.
            For Each d As Control In Panel13.Controls
                If TypeOf d Is CheckBox Then
                    Dim union As CheckBox = CType(d, CheckBox)
                    If union.Name = id_union & "_union_" Then
                        If fecha_soldado <> "x" Then
                            union.Checked = True
                            union.Enabled = False
                        ElseIf fecha_armado <> "x" Then
                            union.Checked = False
                            union.Enabled = True
                        End If
                    End If


                End If
            Next

            For Each d As Control In Panel13.Controls
                If TypeOf d Is TextBox Then
                    Dim desp As TextBox = CType(d, TextBox)
                    ' A weld date gives "id-date" text, a disabled box and Aquamarine. An assembly
                    ' date alone gives the same text on YellowGreen. With no date material1 is
                    ' empty, and the text is just "-" plus the date.
                    If desp.Name = id_union & "_mat1_" Then
                        If fecha_soldado <> "x" Then
                            desp.Text = IIf(id_mat1 = -1, "", id_mat1 & "-" & fecha_soldado)
                            desp.Enabled = False
                            desp.BackColor = Color.Aquamarine
                        ElseIf fecha_armado <> "x" And fecha_soldado = "x" Then
                            desp.Text = IIf(id_mat1 = -1, "", id_mat1 & "-" & fecha_armado)
                            desp.Enabled = False
                            desp.BackColor = Color.YellowGreen
                        Else

                            ' With no dates the box shows the id or stays empty and becomes read
                            ' only, but it stays enabled, so Button46_Click still reads its value.
                            desp.Text = IIf(id_mat1 = -1, "", id_mat1)
                            desp.ReadOnly = True

                        End If


                    End If


                End If
            Next

            For Each desp As Control In Panel13.Controls
                If TypeOf desp Is TextBox Then
                    Dim desp2 As TextBox = CType(desp, TextBox)
                    ' Same rules as for material1, applied to the material2 box and id_mat2.
                    If desp2.Name = id_union & "_mat2_" Then
                        If fecha_soldado <> "x" Then
                            desp2.Text = IIf(id_mat2 = -1, "", id_mat2 & "-" & fecha_soldado)
                            desp2.Enabled = False
                            desp2.BackColor = Color.Aquamarine
                        ElseIf fecha_armado <> "x" And fecha_soldado = "x" Then
                            desp2.Text = IIf(id_mat2 = -1, "", id_mat2 & "-" & fecha_armado)
                            desp2.Enabled = False
                            desp2.BackColor = Color.YellowGreen
                        Else

                            desp2.Text = IIf(id_mat2 = -1, "", id_mat2)
                            desp2.ReadOnly = True

                        End If

                    End If


                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Changing ComboBox49 redraws the materials through dibujar_materiales.
    ''' </summary>
    Private Sub ComboBox49_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox49.SelectedIndexChanged
        dibujar_materiales()
    End Sub

#End Region

End Class
