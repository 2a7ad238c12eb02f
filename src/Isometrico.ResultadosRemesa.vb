' Builds the results screen for a test batch and saves each result the user marks.
' dibujar_remesa_resultados_informes reads the batch's pending test lines into tabla40. It lays
' out in Panel4 one label per test, one checkbox per isometric, and a row per joint with accept
' (A) and not-accepted (N/A) checkboxes, plus a plates box for tests of order 3 or 5. The A
' checkbox carries its data in its Name, which guardar_aceptado splits apart to insert a result
' row and flag the batch line as done. guardar_aceptado ends every click by calling the drawing
' method again, so the panel is rebuilt from the database.
Imports System.Data.SqlClient
Imports MySqlConnector
Imports AcroPDFLib

Imports System.Data.OleDb

Imports MySqlConnector.Authentication

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    Private Sub dibujar_remesa_resultados_informes()

        Panel4.VerticalScroll.Visible = True
        ' Clearing first means a redraw replaces the previous controls instead of stacking
        ' duplicates on top of them.
        Panel4.Controls.Clear()

        ' Names are collected first and removed afterwards because removing from TabPage8.Controls
        ' while the For Each walks it would break the enumeration.
        Dim arrayControles As New ArrayList

        For Each ctl As Control In TabPage8.Controls
            If TypeOf ctl Is GroupBox Then
                arrayControles.Add(ctl.Name)
            End If
        Next
        For Each elemento In arrayControles
            TabPage8.Controls.RemoveByKey(elemento)
        Next

        Dim id_remesa As Integer = ComboBox22.SelectedValue

        If Not cnx.isOpen Then cnx.abrirConexion()
        ' Only lines with realizado and fecha_eliminacion both NULL are fetched, so a line that
        ' guardar_aceptado sets to realizado = 1 drops out on the next redraw. The ORDER BY lets
        ' the loop below find group changes by comparing each row with the previous one.
        Dim sql As String = "SELECT dr.id_tipo_ensayo, m.material, te.orden, te.nombre_ensayo, i.id_isometrico, 
u.id_union, u.id_tipo_union, cr.cod_repeticion, i.cod_isometrico, u.cod_union, t.tipo_union, d.diametro_pulgadas, 
rr.cod_repeticion AS id_cod_repeticion, r.fecha_ensayo, dr.id_ensayo_union, r.id_remesa, d.placas 
FROM gstpr_calidad_datos_remesa AS dr
LEFT JOIN gstpr_calidad_remesas AS r ON r.id_remesa=dr.remesa
LEFT JOIN gstpr_iso_union AS u ON u.id_union=dr.id_union
LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
LEFT JOIN gstpr_calidad_tipos_ensayos AS te ON te.id_ensayo=dr.id_tipo_ensayo
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union=u.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=rr.cod_repeticion
WHERE dr.remesa= " & id_remesa & " AND ISNULL(dr.realizado) AND ISNULL(dr.fecha_eliminacion) 
ORDER BY te.orden, i.id_isometrico, u.id_union"
        Dim da As New MySqlDataAdapter(sql, cnx.conexion)
        ' Fill appends to existing rows, so the table is emptied first.
        tabla40.Clear()
        da.Fill(tabla40)
        cnx.cerrarConexion()

        ' topPoints is the y position of the next line of controls, and each line adds 30.
        ' Example: the first test label sits at 16, its isometric checkbox at 46 and the first
        ' joint row at 76.
        Dim topPoints As Integer = 16
        ' Starting at -1 makes the first row open new groups, as long as no real id or order is
        ' -1.
        Dim ensayo As Integer = -1
        Dim isometrico As Integer = -1
        Dim union As Integer = -1

        Dim CheckBoxEnsayo As New CheckBox
        For Each path In tabla40.Rows

            Dim ensayo_resultado As String = path.Item("nombre_ensayo")
            ' Grouping and the 3/5 checks below use te.orden, not id_tipo_ensayo.
            Dim ensayo_id As Integer = path.Item("orden")
            If ensayo_id <> ensayo Then
                Dim panelEnsayo As New Label
                panelEnsayo.Name = "ensayo_resultado_" & path.Item("orden")
                panelEnsayo.Text = ensayo_resultado
                panelEnsayo.Height = 20
                panelEnsayo.BackColor = Color.Blue
                panelEnsayo.ForeColor = Color.White
                panelEnsayo.Location = New Point(16, topPoints)
                panelEnsayo.Visible = True
                Panel4.Controls.Add(panelEnsayo)

                topPoints += 30
            End If

            ' The key is the two values joined as text and then converted. Isometric 12 under
            ' order 3 gives "123", so 123. The same isometric under another test therefore gets
            ' its own checkbox.
            Dim isometrico_id As Integer = path.Item("id_isometrico") & path.Item("orden")
            If isometrico_id <> isometrico Then
                Dim CheckBoxIsometrico As New CheckBox
                CheckBoxIsometrico.Name = "circckbox_" & path.Item("id_isometrico") & "_iso_Panel4"
                CheckBoxIsometrico.Text = path.Item("cod_isometrico")
                CheckBoxIsometrico.Height = 20
                CheckBoxIsometrico.Width = 250
                CheckBoxIsometrico.Location = New Point(16, topPoints)
                CheckBoxIsometrico.Visible = True

                AddHandler CheckBoxIsometrico.Click, AddressOf seleccionar_uniones_del_isometrico_panel4


                Panel4.Controls.Add(CheckBoxIsometrico)

                topPoints += 30
            End If

            Dim union_id As Integer = path.Item("id_union")
            ' A joint row is drawn when the joint changes, or when the same joint comes back under
            ' another test. A repeated row with the same joint and test, which the repetition join
            ' can produce, is skipped.
            If union_id <> union Or (union_id = union And Not ensayo_id = ensayo) Then
                Dim CheckBoxUnion As New CheckBox
                CheckBoxUnion.Name = "circckbox_" & path.Item("id_union") & "_union_" & path.Item("id_ensayo_union") & "_" & path.Item("id_isometrico")
                CheckBoxUnion.Text = path.Item("tipo_union") & " - " & path.Item("cod_union") & path.Item("cod_repeticion") & " -Ø " & path.Item("diametro_pulgadas") & " - " & path.Item("material")

                CheckBoxUnion.Height = 20
                CheckBoxUnion.Width = 150
                CheckBoxUnion.Location = New Point(16 + 30, topPoints)
                CheckBoxUnion.Visible = True

                AddHandler CheckBoxUnion.Click, AddressOf datos_union

                Panel4.Controls.Add(CheckBoxUnion)

                Dim CheckBoxHecho As New CheckBox
                ' The date goes into the control name as text in the current culture and is
                ' converted back to Date in guardar_aceptado.
                Dim fecha_ensayo As Date = path.Item("fecha_ensayo")
                ' guardar_aceptado reads this name by position after splitting on "_": 1 test
                ' type, 2 joint, 3 accepted flag, 4 user, 5 date, 6 released (1 A, 0 N/A), 7 batch line, 8 joint
                ' code. The order must match those indexes, and no field may contain "_".
                CheckBoxHecho.Name = "aceptado_" & path.Item("id_tipo_ensayo") & "_" & path.Item("id_union") & "_1_" & _auth_id & "_" & fecha_ensayo & "_1_" & path.Item("id_ensayo_union") & "_" & path.Item("cod_union")
                CheckBoxHecho.Text = "A"
                CheckBoxHecho.Height = 20
                CheckBoxHecho.Width = 50
                CheckBoxHecho.Location = New Point(385, topPoints)
                CheckBoxHecho.Visible = True

                AddHandler CheckBoxHecho.Click, AddressOf guardar_aceptado
                Panel4.Controls.Add(CheckBoxHecho)


                Dim CheckBoxNORealizado As New CheckBox

                ' Uses the same field layout as the A name, with the accepted flag and the
                ' released field both 0.
                CheckBoxNORealizado.Name = "NOaceptado_" & path.Item("id_tipo_ensayo") & "_" & path.Item("id_union") & "_0_" & _auth_id & "_" & fecha_ensayo & "_0_" & path.Item("id_ensayo_union") & "_" & path.Item("cod_union")
                CheckBoxNORealizado.Text = "N/A"
                CheckBoxNORealizado.Height = 20
                CheckBoxNORealizado.Width = 60
                CheckBoxNORealizado.Location = New Point(385 + 60, topPoints)
                CheckBoxNORealizado.Visible = True
                ' Orders 3 and 5 get a separate not-accepted handler and a plates textbox.
                If ensayo_id = 3 Or ensayo_id = 5 Then
                    AddHandler CheckBoxNORealizado.Click, AddressOf datos_no_aceptado_rx
                Else

                    AddHandler CheckBoxNORealizado.Click, AddressOf datos_no_aceptado
                End If
                Panel4.Controls.Add(CheckBoxNORealizado)

                If ensayo_id = 3 Or ensayo_id = 5 Then

                    Dim numero_placas As New TextBox
                    ' guardar_aceptado finds this box by the "placas_" prefix plus the joint id.
                    numero_placas.Name = "placas_" & path.Item("id_union")
                    numero_placas.Height = 20
                    numero_placas.Width = 60
                    ' A NULL plates value is shown as 0.
                    numero_placas.Text = IIf(IsDBNull(path.Item("placas")), 0, path.Item("placas"))
                    numero_placas.Location = New Point(385 + 60 + 60, topPoints)
                    numero_placas.Visible = True

                    Panel4.Controls.Add(numero_placas)

                End If

                topPoints += 30
                ' The previous values are updated only when a joint row is drawn, so the next row
                ' is compared against the last drawn row.
                ensayo = ensayo_id
                isometrico = isometrico_id
                union = union_id
            End If
        Next


    End Sub
    ''' <summary>
    ''' Click handler of the A checkbox. Checking it saves a result, and unchecking it can delete
    ''' one.
    ''' </summary>
    Private Sub guardar_aceptado(ByVal sender As CheckBox, ByVal e As EventArgs)

        If sender.Checked = True Then

            'escribo el codigo
            Dim resp As Integer = MsgBox("Ha comprobado los datos del informe", MsgBoxStyle.YesNoCancel, "GUARDAR INFORME")
            If resp = MsgBoxResult.Yes Then

                Dim ensayo As Integer = Split(sender.Name, "_")(1)

                ' The batch id comes from ComboBox54 and is stored in id_informe.
                Dim remesa As Integer = ComboBox54.SelectedValue

                Dim union As Integer = Split(sender.Name, "_")(2)

                Dim num_placas As Integer
                ' Val gives 0 for empty or non-numeric text. If no plates box exists for this
                ' joint, num_placas stays 0.
                For Each ctl As Control In Panel4.Controls
                    If TypeOf ctl Is TextBox Then
                        If ctl.Name = "placas_" & union Then
                            num_placas = Val(ctl.Text)
                        End If
                    End If
                Next

                Dim aceptado As Integer = Split(sender.Name, "_")(3)

                Dim auth_id As Integer = Split(sender.Name, "_")(4)

                Dim fecha_ensayo As Date = Split(sender.Name, "_")(5)

                Dim id_linea As Integer = Split(sender.Name, "_")(6)

                Dim id_ensayo_union As Integer = Split(sender.Name, "_")(7)

                Dim cod_union As String = Split(sender.Name, "_")(8)

                Dim instruccion As New Conexion

                If Not cnx.isOpen Then cnx.abrirConexion()
                ' Unreleased results for the same joint and test decide between saving a first
                ' result and adding new revisions.
                Dim sql As String = "SELECT r.id_resultado_ensayo, r.liberado, i.informe, e.nombre_ensayo, r.placas, 
r.id_revision_realizacion FROM gstpr_calidad_resultados_ensayos AS r
LEFT JOIN gstpr_iso_informe AS i ON i.id_informe=r.id_informe
LEFT JOIN gstpr_calidad_tipos_ensayos AS e ON e.id_ensayo=r.id_ensayo
WHERE r.id_union = " & union & " AND r.id_ensayo = " & ensayo & " AND r.liberado <> 1"

                Dim da As New MySqlDataAdapter(sql, cnx.conexion)
                tabla42.Clear()
                da.Fill(tabla42)
                cnx.cerrarConexion()

                If tabla42.Rows.Count = 0 Then

                    'not exist'
                    If Not instruccion.isOpen Then instruccion.abrirConexion()

                    ' Name fields map by position: index 6 goes to liberado and index 7 to
                    ' id_linea_remesa. STR_TO_DATE with '%d/%m/%Y' needs ToShortDateString to give
                    ' day/month/year; otherwise MySQL returns NULL for the date.
                    sql = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, 
Resultado, id_usuario_modif, fecha_modificacion, liberado, id_linea_remesa, placas) 
VALUES (" & ensayo & ", " & remesa & ", " & union & ", " & aceptado & ", " & auth_id & ", 
STR_TO_DATE('" & fecha_ensayo.ToShortDateString & "', '%d/%m/%Y'), " & id_linea & ", " & id_ensayo_union & ", " & num_placas & ")"


                    instruccion.manipuladorDatos(sql)
                    ' Appending the new id takes the name from 9 to 10 parts, which the unchecked
                    ' branch needs to find the id.
                    sender.Name = sender.Name & "_" & instruccion.ultimo_id("gstpr_calidad_resultados_ensayos")


                    ' Marking the batch line done is what removes it from the next redraw.
                    sql = "UPDATE gstpr_calidad_datos_remesa SET realizado = 1 WHERE id_ensayo_union = " & id_ensayo_union
                    instruccion.manipuladorDatos(sql)
                    instruccion.cerrarConexion()


                Else

                    ' One new row is inserted per existing unreleased result, carrying that
                    ' result's revision plus one.
                    For Each path In tabla42.Rows

                        Dim numero_placas As Integer
                        Dim revision As Integer
                        ' Tests 1 and 15 store 1 plate and read the previous revision. Other tests
                        ' store Null plates and never read the revision, so they store revision 1.
                        If ensayo = 1 Or ensayo = 15 Then
                            numero_placas = 1
                            ' A NULL revision counts as 0, so the new row gets revision 1.
                            revision = IIf(IsDBNull(path.Item("id_revision_realizacion")), 0, path.Item("id_revision_realizacion"))
                        Else
                            numero_placas = 0
                        End If


                        If Not instruccion.isOpen Then instruccion.abrirConexion()


                        sql = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, 
Resultado, id_usuario_modif, fecha_modificacion, liberado, id_linea_remesa, placas, id_revision_realizacion) 
VALUES (" & ensayo & ", " & remesa & ", " & union & ", " & aceptado & ", " & auth_id & ", 
STR_TO_DATE('" & fecha_ensayo.ToShortDateString & "', '%d/%m/%Y'), " & id_linea & ", " & id_ensayo_union & ", " & IIf(numero_placas = 0, "Null", numero_placas) & ", " & revision + 1 & ")"

                        instruccion.manipuladorDatos(sql)
                        sender.Name = sender.Name & "_" & instruccion.ultimo_id("gstpr_calidad_resultados_ensayos")

                        sql = "UPDATE gstpr_calidad_datos_remesa SET realizado = 1 WHERE id_ensayo_union = " & id_ensayo_union
                        instruccion.manipuladorDatos(sql)
                        instruccion.cerrarConexion()
                    Next

                End If



            End If
        ElseIf sender.Checked = False Then
            ' A name with 10 or more parts has an appended result id, taken from the last part. A
            ' 9-part name gives -1, and nothing is deleted.
            Dim id_res As Integer = IIf(Split(sender.Name, "_").Length < 10, -1, Split(sender.Name, "_").Last())
            Dim resp As Integer = MsgBox("Va a eliminar un resultado de la base de datos, ¿es correcto?", MsgBoxStyle.YesNoCancel, "ELIMINAR REGISTRO")

            If resp = MsgBoxResult.Yes Then
                If Not id_res = -1 Then
                    If Not cnx.isOpen Then cnx.abrirConexion()
                    Dim sql As String = "DELETE FROM gstpr_calidad_resultados_ensayos WHERE id_resultado_ensayo = " & id_res
                    cnx.manipuladorDatos(sql)
                    cnx.cerrarConexion()
                End If
            End If

        End If

        ' The redraw runs on every outcome, including No and Cancel, so the checkboxes always end
        ' up matching the database again.
        Call dibujar_remesa_resultados_informes()
    End Sub

End Class
