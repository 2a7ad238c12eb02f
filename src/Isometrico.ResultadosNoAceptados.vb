' Handles the per-union test checkboxes, whose Name packs the test, union, user, date, release
' flag, batch line and batch label as underscore-separated fields. datos_no_aceptado_rx loads the
' unreleased results for a radiographic union into tabla41. It then rebuilds the sector GroupBoxes
' on TabPage8, either from a typed plate count or from the stored non-accepted rows, and sets
' guardar_rechazos to 1 or 2 to record which layout it built. datos_no_aceptado inserts, replaces
' or deletes the matching row in gstpr_calidad_resultados_ensayos after MsgBox confirmations, and
' appends the row id to the checkbox Name so that a later uncheck can find it. It then redraws
' through dibujar_remesa_resultados_informes; reads go through the shared cnx and writes mostly
' through a separate Conexion.
Imports System.Data
Imports MySqlConnector
Imports DataGridViewAutoFilter
Imports Renci.SshNet
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the sector rows for one radiographic union: one row per plate when nothing unreleased
    ''' is stored, otherwise one row per stored result that is not 1.
    ''' </summary>
    Private Sub datos_no_aceptado_rx(sender As CheckBox, e As EventArgs)
        ' Stays 0 until one of the branches below finishes building its layout.
        guardar_rechazos = 0
        'Todas las lineas RX
        Dim lista() As String = Split(sender.Name, "_")
        Dim id_ensayo As Integer = lista(1)
        Dim id_informe As Integer = ComboBox54.SelectedValue
        Dim id_union As Integer = lista(2)
        ' Stays 0 when Panel4 has no "placas_" box for this union, and Val also gives 0 for
        ' non-numeric text; this value is only the default shown in the plate prompt.
        Dim sectores As Integer
        For Each controles As Control In Panel4.Controls
            If TypeOf controles Is TextBox Then
                If controles.Name = "placas_" & id_union Then
                    sectores = Val(controles.Text)
                End If
            End If
        Next
        Dim id_usuario As Integer = lista(3)
        Dim id_punteador As Integer = lista(4)
        Dim fecha_modif As Date = lista(5)
        Dim id_linea As Integer = lista(7)
        Dim liberado As Integer = lista(6)
        Dim id_remesa_datos As String = lista(8)

        Dim cnx2 As New Conexion
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' Only rows with liberado other than 1 come back, so an empty table means there is no
        ' pending result to edit.
        Dim instruc_com As String = "SELECT r.*, i.informe, e.nombre_ensayo FROM gstpr_calidad_resultados_ensayos AS r
LEFT JOIN gstpr_iso_informe AS i ON i.id_informe=r.id_informe
LEFT JOIN gstpr_calidad_tipos_ensayos AS e ON e.id_ensayo=r.id_ensayo
WHERE r.id_union = " & id_union & " AND r.id_ensayo = " & id_ensayo & " AND r.liberado <> 1"
        Dim insert_comand As New MySqlDataAdapter(instruc_com, cnx.conexion)
        ' Clearing first keeps Fill from appending to the rows left in the form-level tabla41 by
        ' an earlier call.
        tabla41.Clear()
        insert_comand.Fill(tabla41)
        cnx.cerrarConexion()
        If tabla41.Rows.Count = 0 Then
            If sender.Checked = True Then
                ' Cancel or non-numeric input gives 0, so the loop below adds nothing, but the
                ' existing groups are still removed.
                Dim numero_placas As Integer = Val(InputBox("Introduzca el numero de placas realizadas", "PLACAS", sectores, 100, 100))
                ' Caps the layout at five rows; for example, 8 typed becomes 5.
                If numero_placas > 5 Then
                    numero_placas = 5
                End If
                ' Each group is placed 40 pixels below the previous one in a fixed column at x
                ' 1240, starting at y 30.
                Dim posi_sector As Integer = 30

                ' Names are collected first and removed afterwards, because removing controls
                ' while enumerating TabPage8.Controls would change the collection mid-loop.
                Dim LISTA_S As New ArrayList
                For Each Ctrl As Control In TabPage8.Controls
                    If TypeOf Ctrl Is GroupBox Then
                        LISTA_S.Add(Ctrl.Name)
                    End If
                Next Ctrl
                For Each Slist As Object In LISTA_S
                    TabPage8.Controls.RemoveByKey(Slist)
                Next Slist


                ' Labels run from 0 and the last one wraps back to 0; for example, 3 plates give
                ' "Sector 0 - 1", "Sector 1 - 2", "Sector 2 - 0".
                For pl = 1 To numero_placas
                    Dim grupo = New GroupBox
                    ' The group name starts with the checkbox Name, so it carries the same packed
                    ' fields plus the plate number.
                    grupo.Name = sender.Name + "_sector_" + pl.ToString
                    If pl = numero_placas Then
                        grupo.Text = "Sector " & pl - 1 & " - 0"
                    Else
                        grupo.Text = "Sector " & pl - 1 & " - " & pl
                    End If
                    grupo.Height = 40
                    grupo.Width = 300
                    grupo.Location = New Point(1240, posi_sector)
                    grupo.Visible = True
                    TabPage8.Controls.Add(grupo)
                    posi_sector = posi_sector + 40

                    ' The middle part of each radio name (1 A, 0 N/A, 2 RF) matches the Resultado
                    ' codes tested in the modify branch; sharing a GroupBox makes the three
                    ' buttons mutually exclusive.
                    Dim aceptado As New RadioButton
                    aceptado.Name = "aceptado_1_" & pl
                    aceptado.Text = "A"
                    aceptado.Height = 17
                    aceptado.Width = 45
                    aceptado.Location = New Point(10, 15)
                    aceptado.Visible = True
                    grupo.Controls.Add(aceptado)

                    Dim no_aceptado As New RadioButton()
                    no_aceptado.Name = "noaceptado_0_" & pl
                    no_aceptado.Text = "N/A"
                    no_aceptado.Height = 17
                    no_aceptado.Width = 45
                    no_aceptado.Location = New Point(60, 15)
                    no_aceptado.Visible = True
                    grupo.Controls.Add(no_aceptado)

                    Dim RF As New RadioButton()
                    RF.Name = "RF_2_" & pl
                    RF.Text = "RF"
                    RF.Height = 17
                    RF.Width = 45
                    RF.Location = New Point(110, 15)
                    RF.Visible = True
                    grupo.Controls.Add(RF)

                    ' The inicio_ and fin_ boxes take the start and end of the rejected zone for
                    ' this sector.
                    Dim group3 As New TextBox
                    group3.Name = "inicio_" & pl
                    group3.Height = 18
                    group3.Width = 50
                    group3.Location = New Point(180, 12)
                    group3.Visible = True
                    grupo.Controls.Add(group3)

                    Dim group4 As New TextBox
                    group4.Name = "fin_" & pl
                    group4.Height = 18
                    group4.Width = 50
                    group4.Location = New Point(240, 12)
                    group4.Visible = True
                    grupo.Controls.Add(group4)
                Next
            ElseIf sender.Checked = False Then
                Dim LISTA_S As New ArrayList
                For Each Ctrl As Control In TabPage8.Controls
                    If TypeOf Ctrl Is GroupBox Then
                        LISTA_S.Add(Ctrl.Name)
                    End If
                Next Ctrl
                For Each Slist As Object In LISTA_S
                    TabPage8.Controls.RemoveByKey(Slist)
                Next Slist
            End If

            guardar_rechazos = 1
        Else
            'ESTA MODIFICANDO
            Dim LISTA_S As New ArrayList
            For Each Ctrl As Control In TabPage8.Controls
                If TypeOf Ctrl Is GroupBox Then
                    LISTA_S.Add(Ctrl.Name)
                End If
            Next Ctrl
            For Each Slist As Object In LISTA_S
                TabPage8.Controls.RemoveByKey(Slist)
            Next Slist

            Dim posi_sector As Integer = 30


            For Each row In tabla41.Rows
                ' Rows with Resultado 1 get no group, so only N/A and RF results are offered for
                ' change.
                If Not row.Item("Resultado") = 1 Then
                    Dim info As String
                    If row.Item("Resultado") = 2 Then
                        info = "_ (RF)"
                    ElseIf row.Item("Resultado") = 0 Then
                        info = "_ (N/A)"
                    End If

                    Dim grupo = New GroupBox
                    ' The name carries the stored id_resultado_ensayo and the row's position in
                    ' tabla41, tying each group back to its database row.
                    grupo.Name = sender.Name + "_sector_" & row.Item("id_resultado_ensayo") & "_" & tabla41.Rows.IndexOf(row)
                    grupo.Text = row.Item("sector") & info
                    grupo.Height = 40
                    grupo.Width = 300
                    grupo.Location = New Point(1240, posi_sector)
                    grupo.Visible = True
                    TabPage8.Controls.Add(grupo)
                    posi_sector = posi_sector + 40

                    Dim aceptado As New RadioButton
                    ' The index comes from the full tabla41, so skipped Resultado 1 rows leave
                    ' gaps in the numbering.
                    aceptado.Name = "aceptado_1_" & tabla41.Rows.IndexOf(row)
                    aceptado.Text = "A"
                    aceptado.Height = 17
                    aceptado.Width = 45
                    aceptado.Location = New Point(10, 15)
                    aceptado.Visible = True
                    grupo.Controls.Add(aceptado)


                    Dim no_aceptado As New RadioButton()
                    no_aceptado.Name = "noaceptado_0_" & tabla41.Rows.IndexOf(row)
                    no_aceptado.Text = "N/A"
                    no_aceptado.Height = 17
                    no_aceptado.Width = 45
                    no_aceptado.Location = New Point(60, 15)
                    no_aceptado.Visible = True
                    grupo.Controls.Add(no_aceptado)

                    Dim RF As New RadioButton()
                    RF.Name = "RF_2_" & tabla41.Rows.IndexOf(row)
                    RF.Text = "RF"
                    RF.Height = 17
                    RF.Width = 45
                    RF.Location = New Point(110, 15)
                    RF.Visible = True
                    grupo.Controls.Add(RF)


                    Dim group3 As New TextBox
                    group3.Name = "inicio_" & tabla41.Rows.IndexOf(row)
                    group3.Height = 18
                    group3.Width = 50
                    group3.Location = New Point(180, 12)
                    group3.Visible = True
                    grupo.Controls.Add(group3)


                    Dim group4 As New TextBox
                    group4.Name = "fin_" & tabla41.Rows.IndexOf(row)
                    group4.Height = 18
                    group4.Width = 50
                    group4.Location = New Point(240, 12)
                    group4.Visible = True
                    grupo.Controls.Add(group4)
                End If
            Next
            ' A value of 2 marks that the groups mirror stored rows rather than new plates.
            guardar_rechazos = 2
        End If

    End Sub

    ''' <summary>
    ''' Records or removes the test result behind a checkbox, then redraws the results view, even
    ''' when the first prompt is refused.
    ''' </summary>
    Private Sub datos_no_aceptado(sender As CheckBox, e As EventArgs)
        'Todas las lineas rt
        If sender.Checked = True Then
            ' Any answer other than Yes skips all database work.
            If MsgBox("Ha comprobado los datos del informe", MsgBoxStyle.YesNoCancel, "GUARDAR INFORME") = MsgBoxResult.Yes Then
                ' Here field 3 is read as punteador and field 4 as user, the opposite of the
                ' radiographic handler.
                Dim lista() As String = Split(sender.Name, "_")
                Dim id_ensayo As Integer = lista(1)
                Dim id_informe As Integer = ComboBox54.SelectedValue
                Dim id_union As Integer = lista(2)
                Dim id_punteador As Integer = lista(3)
                Dim id_usuario As Integer = lista(4)
                Dim fecha_modif As Date = lista(5)
                Dim liberado As Integer = lista(6)
                Dim id_linea As Integer = lista(7)
                Dim id_remesa_datos As String = lista(8)

                Dim cnx2 As New Conexion
                If cnx.isOpen = False Then
                    cnx.abrirConexion()
                End If

                Dim instruc_com As String = "SELECT r.id_resultado_ensayo, r.liberado, i.informe, e.nombre_ensayo 
FROM gstpr_calidad_resultados_ensayos AS r
LEFT JOIN gstpr_iso_informe AS i ON i.id_informe=r.id_informe
LEFT JOIN gstpr_calidad_tipos_ensayos AS e ON e.id_ensayo=r.id_ensayo
WHERE r.id_union = " & id_union & " AND r.id_ensayo = " & id_ensayo & " AND r.liberado <> 1"

                ' The reader stays open on cnx until one of the Close calls below, which must
                ' happen before cnx is reused.
                lect = cnx.consulta(instruc_com)

                If lect.HasRows = False Then
                    lect.Close()
                    If cnx2.isOpen = False Then
                        cnx2.abrirConexion()
                    End If

                    ' Resultado takes the punteador field; STR_TO_DATE with '%d/%m/%Y' expects
                    ' ToShortDateString to produce day/month/year in the current culture.
                    instruc_com = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, 
Resultado, id_usuario_modif, fecha_modificacion, liberado, id_linea_remesa) 
VALUES (" & id_ensayo & ", " & id_informe & ", " & id_union & ", " & id_punteador & ", " & id_usuario & ", 
STR_TO_DATE('" & fecha_modif.ToShortDateString & "', '%d/%m/%Y'), " & liberado & ", " & id_linea & ")"
                    cnx2.manipuladorDatos(instruc_com)
                    ' Appending the new id gives the Name a tenth part, which the uncheck branch
                    ' reads as the row to delete.
                    sender.Name = sender.Name & "_" & cnx2.ultimo_id("gstpr_calidad_resultados_ensayos")

                    ' Marks the batch line as done, matched by id_ensayo_union.
                    instruc_com = "UPDATE gstpr_calidad_datos_remesa SET realizado = 1 WHERE id_ensayo_union = " & id_linea
                    cnx2.manipuladorDatos(instruc_com)

                    cnx2.cerrarConexion()
                Else
                    Dim ya_liberado As String
                    Dim informe As String
                    Dim ensayo_id As String
                    Dim id_resultado_en As Integer
                    'Exite en la bd
                    While lect.Read
                        informe = lect.Item("informe")
                        ya_liberado = IIf(lect.Item("liberado") = 1, "el ensayo esta liberado", "el ensayo es no apto, pendiente de reparar")
                        ensayo_id = lect.Item("nombre_ensayo")
                        id_resultado_en = lect.Item("id_resultado_ensayo")
                        sender.Name = sender.Name & "_" & id_resultado_en
                    End While

                    lect.Close()
                    ' Yellow flags a checkbox that matched an existing unreleased result.
                    sender.BackColor = Color.Yellow

                    If MsgBox("La union " & id_remesa_datos & " tiene realizado el ensayo " & ensayo_id & " segun informe " & informe & " y " & ya_liberado & ". Si continúa reemplazará el ensayo registrado por el nuevo indicado. ¿Quiere reemplazarlo?", MsgBoxStyle.YesNoCancel,
                     "REEMPLAZAR INFORME DE ENSAYO") = MsgBoxResult.Yes Then

                        If cnx2.isOpen = False Then
                            cnx2.abrirConexion()
                        End If

                        ' Replacing moves the stored row to the new report and resets Resultado to
                        ' 0 for the last id read.
                        instruc_com = "UPDATE gstpr_calidad_resultados_ensayos SET id_informe = " & id_informe &
                        ", Resultado = 0, id_usuario_modif = " & id_usuario & ", fecha_modificacion = STR_TO_DATE('" & fecha_modif.ToShortDateString & "', '%d/%m/%Y') WHERE id_resultado_ensayo = " & id_resultado_en
                        cnx2.manipuladorDatos(instruc_com)

                        cnx2.cerrarConexion()
                    Else
                        ' Declining disables the checkbox, so it cannot be toggled again to repeat
                        ' the prompt.
                        sender.Enabled = False
                    End If
                End If
                cnx.cerrarConexion()
            End If
        ElseIf sender.Checked = False Then
            ' Names with fewer than ten parts were never given a database id, so -1 means there is
            ' nothing to delete; for example, a nine-part name plus "_120" yields 120.
            Dim id_resultado_en As Integer = IIf(Split(sender.Name, "_").Length < 10, -1, Split(sender.Name, "_").Last())
            If Not id_resultado_en = -1 Then 'Ha quitado el visto de resultado existente en bd
                ' The id stays on the Name after deletion; only Yes runs the DELETE.
                If MsgBox("Va a eliminar un resultado de la base de datos, ¿es correcto?", MsgBoxStyle.YesNoCancel, "ELIMINAR REGISTRO") = MsgBoxResult.Yes Then
                    If cnx.isOpen = False Then
                        cnx.abrirConexion()
                    End If
                    Dim instruc_com As String = "DELETE FROM gstpr_calidad_resultados_ensayos WHERE id_resultado_ensayo = " & id_resultado_en
                    cnx.manipuladorDatos(instruc_com)
                    cnx.cerrarConexion()
                End If
            End If
            cnx.cerrarConexion()
        End If
        ' Runs after every path, so the view reflects any insert, update or delete made above.
        dibujar_remesa_resultados_informes()
    End Sub
End Class
