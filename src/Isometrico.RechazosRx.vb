' Saves the per-union test results entered as group boxes on TabPage8, moves checked unions to
' another batch, and keeps union check boxes in step across the drawing panels. Button28_Click
' asks for confirmation and then, by the value of guardar_rechazos, calls either the first-time
' save or the repeat save. Both saves require hay_grupos_sin_resultado to be False. They then read
' ids packed into control names, write one result row per group box and mark its batch line done.
' When any group holds a result code other than 1, they also record a repetition for the union and
' add a new required batch line, then redraw through dibujar_remesa_resultados_informes. All
' database work goes through the shared cnx connection and lect reader, which are opened when
' closed and closed after use.
Imports MySqlConnector
Imports AxAcroPDFLib
Imports System.Net.Mail
Imports Renci.SshNet
Imports Renci.SshNet.Sftp

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ' Variables de conexión y acceso a datos

#Region "FUNCIONES LIGADAS AL LABEL CHECKING"

#End Region

#Region "FUNCIONES LIGADAS A LA REDACCION DE LOS INFORMES"

#Region "GUARDAR RECHAZOS PARA EDITAR"


    ''' <summary>
    ''' Writes results for a union on its first rejection. Each group box on TabPage8 becomes one
    ''' row in gstpr_calidad_resultados_ensayos, and its batch line in gstpr_calidad_datos_remesa is
    ''' flagged realizado = 1. Afterwards, if any result needs repeating, a repetition record and a
    ''' new required batch line are added.
    ''' </summary>
    Private Sub guardar_rechazos_rx_primeravez()

        ' Stops before anything is written, so no partial save happens when one group box has no
        ' selection.
        If hay_grupos_sin_resultado() Then
            MsgBox("Falta seleccionar el resultado de alguna unión", MsgBoxStyle.Exclamation, "GUARDAR INFORME")
            Exit Sub
        End If

        ' tabla ends up counting the group boxes whose result code is not 1; only a positive count
        ' triggers the repetition block after the loop.
        Dim tabla As Integer = 0

        Dim array_informes As ArrayList = New ArrayList()

        Dim id_ensayo As Integer
        Dim id_union As Integer
        Dim id_iso As Integer

        Dim inicio As Integer = 0
        Dim final As Integer = 0

        ' The user id and the date picker value are applied to every row this save writes.
        Dim responsable As Integer = Me._auth_id
        Dim fecha_modificacion As Date = DateTimePicker6.Value

        Dim modo_uso As String

        ' ComboBox54's selected value is stored as id_informe on every result row and on the
        ' repetition row.
        id_iso = ComboBox54.SelectedValue

        For Each tab As Control In TabPage8.Controls
            If TypeOf tab Is GroupBox Then
                Dim groupbox = DirectCast(tab, GroupBox)
                tabla = tabla + 1
                ' OBTENER QUÉ RADIOBUTTON ESTÁ SELECCIONADO
                Dim rbSeleccionado = groupbox.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

                ' Each group box needs one checked radio button whose name carries the result code
                ' after the first underscore. The save stops before this loop if any box has none
                ' checked.
                Dim cod_resultado As Integer = Split(rbSeleccionado.Name, "_")(1)
                ' Result code 1 gives informar = 1, stored as liberado, and undoes this group's
                ' count in tabla. Example: three groups with codes 1, 2 and 3 move tabla to 0,
                ' then 1, then 2, so the repetition block runs; if every code is 1, tabla stays 0
                ' and the block is skipped.
                Dim informar As Integer = IIf(cod_resultado = 1, 1, 0)
                tabla = IIf(informar = 1, tabla - 1, tabla)

                ' The sector is the group box caption up to its first underscore. The ids come
                ' from fixed positions in the group box name split on underscores: segments 1, 2
                ' and 7 give id_ensayo, id_union and id_linea.
                modo_uso = Split(groupbox.Text, "_")(0)
                id_ensayo = Split(groupbox.Name, "_")(1)
                id_union = Split(groupbox.Name, "_")(2)

                Dim id_linea As Integer = Split(groupbox.Name, "_")(7)

                ' inicio and final come from text boxes whose names contain "inicio" or "fin". Val
                ' turns "12.7" into 12.7, which becomes 13 as an Integer, and empty or non-numeric
                ' text gives 0. Both are declared outside the loop, so a group without such boxes
                ' keeps the previous group's values.
                For Each item In groupbox.Controls
                    If TypeOf item Is TextBox Then
                        Dim textbox = DirectCast(item, TextBox)
                        If textbox.Name.Contains("inicio") Then
                            inicio = Val(textbox.Text.ToString)
                        ElseIf textbox.Name.Contains("fin") Then
                            final = Val(textbox.Text.ToString)
                        End If
                    End If
                Next

                ' The connection is reopened only when closed, because it is closed again at the
                ' end of every pass.
                If cnx.isOpen = False Then
                    cnx.abrirConexion()
                End If

                ' Backslashes and single quotes in the sector are doubled so the text stays inside
                ' the quoted MySQL literal. STR_TO_DATE reads the date as day/month/year, which
                ' matches only when the current culture's short date format is dd/MM/yyyy.
                Dim hql As String = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, Resultado, sector, id_usuario_modif, fecha_modificacion, liberado, id_linea_remesa, placas, inicio, fin) VALUES (" & id_ensayo & ", " & id_iso & ", " & id_union & ", " & cod_resultado & ", '" & modo_uso.Replace("\", "\\").Replace("'", "''") & "', " & responsable & ", STR_TO_DATE('" & fecha_modificacion.ToShortDateString & "', '%d/%m/%Y'), " & informar & ", " & id_linea & ", 1, " & inicio & ", " & final & ")"
                cnx.manipuladorDatos(hql)

                array_informes.Add(cnx.ultimo_id("gstpr_calidad_resultados_ensayos"))

                ' reflejar RESULTADO Y SINCRONIZAR EN DATOS REMESA

                hql = "UPDATE gstpr_calidad_datos_remesa SET realizado = 1 WHERE id_ensayo_union = " & id_linea
                ' Marks the batch line this group box came from as done.
                cnx.manipuladorDatos(hql)

                cnx.cerrarConexion()
            End If
        Next

        ' vamos a evitar que si no hay resultados, no guarde. Si no guardamos nada, no hace nada.
        If tabla > 0 Then

            ' si tiene resultados pase lo que pase hay que guardarlos

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            ' ahora que ya hemos inserttado ya tenemos que gfuardar también que este id_union pase a estar con " nums de veces = 2 "

            Dim sql = "SELECT max( s.id_repeticion ) AS codigo FROM gstpr_iso_repeticion_ensayos AS s WHERE s.id_union = " & id_union
            ' id_union, id_ensayo and modo_uso still hold the values from the last group box the
            ' loop processed, so the repetition and the new batch line refer to that union. The
            ' highest id_repeticion for it is taken, or 1 when none exists.
            lect = cnx.consulta(sql)
            Dim cod_repeticion As Integer
            While lect.Read
                cod_repeticion = IIf(IsDBNull(lect.Item("codigo")), 1, lect.Item("codigo"))
            End While

            lect.Close()

            ' The repetition row stores that code and the next one; for example, a highest value
            ' of 4 is saved as 4 and 5.
            sql = "INSERT INTO gstpr_iso_repeticion_ensayos (fecha, id_union, id_informe, cod_repeticion, cod_repeticion_siguiente) VALUES (STR_TO_DATE('" & fecha_modificacion.ToShortDateString & "', '%d/%m/%Y'), " & id_union & ", " & id_iso & ", " & cod_repeticion & ", " & cod_repeticion + 1 & ")"
            cnx.manipuladorDatos(sql)

            Dim id_iso_union As Integer
            sql = "SELECT id_isometrico FROM gstpr_iso_union WHERE id_union = " & id_union
            lect = cnx.consulta(sql)
            While lect.Read
                id_iso_union = lect.Item("id_isometrico")
            End While

            lect.Close()

            Dim id_remesa As Integer
            ' The target batch is found by name as "requerido " followed by ComboBox23's text;
            ' when no row matches, id_remesa stays 0.
            sql = "SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa = 'requerido " & ComboBox23.Text.Replace("\", "\\").Replace("'", "''") & "'"
            lect = cnx.consulta(sql)
            While lect.Read
                id_remesa = lect.Item("id_remesa")
            End While

            lect.Close()

            ' The new required batch line stores realizado as Null, the sector in causa_no_repetir
            ' and the repetition code.
            sql = "INSERT INTO gstpr_calidad_datos_remesa (remesa, id_isometrico, id_union, id_tipo_ensayo, realizado, id_usuario_modif, fecha_modificacion, causa_no_repetir, requerida, id_cod_repeticion) VALUES (" & id_remesa & ", " & id_iso_union & ", " & id_union & ", " & id_ensayo & ", Null, " & responsable & ", STR_TO_DATE('" & fecha_modificacion.ToShortDateString & "', '%d/%m/%Y'), '" & modo_uso.Replace("\", "\\").Replace("'", "''") & "', '1', " & cod_repeticion & ")"
            cnx.manipuladorDatos(sql)

            cnx.cerrarConexion()
        End If

        cnx.cerrarConexion()

        ' Runs after every save that passed the first check, even when tabla is 0 and no
        ' repetition was written.
        dibujar_remesa_resultados_informes()

    End Sub

    ''' <summary>
    ''' Writes results for a union that has been rejected before. Compared with the first-time save,
    ''' each row gets the next revision number, the earlier rejection row named in the group box is
    ''' flagged liberado = 1, and the new batch line starts with realizado = 0 instead of Null.
    ''' </summary>
    Private Sub guardar_rechazos_rx_nveces()

        If hay_grupos_sin_resultado() Then
            MsgBox("Falta seleccionar el resultado de alguna unión", MsgBoxStyle.Exclamation, "GUARDAR INFORME")
            Exit Sub
        End If

        Dim tabla As Integer = 0

        Dim array_informes As ArrayList = New ArrayList()

        Dim id_ensayo As Integer
        Dim id_union As Integer
        Dim id_iso As Integer

        Dim inicio As Integer = 0
        Dim final As Integer = 0

        Dim responsable As Integer = Me._auth_id
        Dim fecha_modificacion As Date = DateTimePicker6.Value

        Dim modo_uso As String

        id_iso = ComboBox54.SelectedValue

        For Each tab As Control In TabPage8.Controls
            If TypeOf tab Is GroupBox Then
                Dim groupbox = DirectCast(tab, GroupBox)
                tabla = tabla + 1
                ' OBTENER QUÉ RADIOBUTTON ESTÁ SELECCIONADO
                Dim rbSeleccionado = groupbox.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

                Dim cod_resultado As Integer = Split(rbSeleccionado.Name, "_")(1)
                Dim informar As Integer = IIf(cod_resultado = 1, 1, 0)
                tabla = IIf(informar = 1, tabla - 1, tabla)

                modo_uso = Split(groupbox.Text, "_")(0)
                id_ensayo = Split(groupbox.Name, "_")(1)
                id_union = Split(groupbox.Name, "_")(2)

                Dim id_linea As Integer = Split(groupbox.Name, "_")(7)
                ' Segment 10 of the group box name is the id of the earlier result row that gets
                ' liberado = 1 further down.
                Dim id_resultado_igual_rechazo As Integer = Split(groupbox.Name, "_")(10)

                For Each item In groupbox.Controls
                    If TypeOf item Is TextBox Then
                        Dim textbox = DirectCast(item, TextBox)
                        If textbox.Name.Contains("inicio") Then
                            inicio = Val(textbox.Text.ToString)
                        ElseIf textbox.Name.Contains("fin") Then
                            final = Val(textbox.Text.ToString)
                        End If
                    End If
                Next

                If cnx.isOpen = False Then
                    cnx.abrirConexion()
                End If

                ' The revision is one more than the highest stored for this test and union, or 1
                ' when none exists; a stored maximum of 2 gives 3.
                Dim hql As String = "SELECT MAX(id_revision_realizacion) AS revision FROM gstpr_calidad_resultados_ensayos WHERE id_ensayo = " & id_ensayo & " AND id_union = " & id_union
                lect = cnx.consulta(hql)
                Dim id_rev_inform As Integer
                While lect.Read
                    id_rev_inform = IIf(IsDBNull(lect.Item("revision")), 0, lect.Item("revision")) + 1
                End While

                lect.Close()

                hql = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, Resultado, sector, id_usuario_modif, fecha_modificacion, liberado, id_linea_remesa, placas, id_revision_realizacion, inicio, fin) VALUES (" & id_ensayo & ", " & id_iso & ", " & id_union & ", " & cod_resultado & ", '" & modo_uso.Replace("\", "\\").Replace("'", "''") & "', " & responsable & ", STR_TO_DATE('" & fecha_modificacion.ToShortDateString & "', '%d/%m/%Y'), " & informar & ", " & id_linea & ", 1, " & id_rev_inform & ", " & inicio & ", " & final & ")"
                cnx.manipuladorDatos(hql)

                array_informes.Add(cnx.ultimo_id("gstpr_calidad_resultados_ensayos"))
                ' reflejar RESULTADO Y SINCRONIZAR EN DATOS REMESA

                hql = "UPDATE gstpr_calidad_resultados_ensayos SET liberado = 1 WHERE id_resultado_ensayo = " & id_resultado_igual_rechazo
                cnx.manipuladorDatos(hql)

                hql = "UPDATE gstpr_calidad_datos_remesa SET realizado = 1 WHERE id_ensayo_union = " & id_linea
                cnx.manipuladorDatos(hql)

                ' ahora hamos a obtener la repeticion para no repetir mas

                hql = "SELECT max( s.id_repeticion ) AS codigo FROM gstpr_iso_repeticion_ensayos AS s WHERE s.id_union = " & id_union
                lect = cnx.consulta(hql)

                cnx.cerrarConexion()
            End If
        Next

        ' vamos a evitar que si no hay resultados, no guarde. Si no guardamos nada, no hace nada.
        If tabla > 0 Then

            ' si tiene resultados pase lo que pase hay que guardarlos

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            ' ahora que ya hemos inserttado ya tenemos que gfuardar también que este id_union pase a estar con " nums de veces = 2 "

            Dim sql = "SELECT max( s.id_repeticion ) AS codigo FROM gstpr_iso_repeticion_ensayos AS s WHERE s.id_union = " & id_union
            ' As in the first-time save, these steps use the union, test and sector of the last
            ' group box processed.
            lect = cnx.consulta(sql)
            Dim cod_repeticion As Integer
            While lect.Read
                cod_repeticion = IIf(IsDBNull(lect.Item("codigo")), 1, lect.Item("codigo"))
            End While

            lect.Close()

            sql = "INSERT INTO gstpr_iso_repeticion_ensayos (fecha, id_union, id_informe, cod_repeticion, cod_repeticion_siguiente) VALUES (STR_TO_DATE('" & fecha_modificacion.ToShortDateString & "', '%d/%m/%Y'), " & id_union & ", " & id_iso & ", " & cod_repeticion & ", " & cod_repeticion + 1 & ")"
            cnx.manipuladorDatos(sql)

            Dim id_iso_union As Integer
            sql = "SELECT id_isometrico FROM gstpr_iso_union WHERE id_union = " & id_union
            lect = cnx.consulta(sql)
            While lect.Read
                id_iso_union = lect.Item("id_isometrico")
            End While

            lect.Close()

            Dim id_remesa As Integer
            sql = "SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa = 'requerido " & ComboBox23.Text.Replace("\", "\\").Replace("'", "''") & "'"
            lect = cnx.consulta(sql)
            While lect.Read
                id_remesa = lect.Item("id_remesa")
            End While

            lect.Close()

            ' Same required batch line as the first-time save, but realizado starts at 0.
            sql = "INSERT INTO gstpr_calidad_datos_remesa (remesa, id_isometrico, id_union, id_tipo_ensayo, realizado, id_usuario_modif, fecha_modificacion, causa_no_repetir, requerida, id_cod_repeticion) VALUES (" & id_remesa & ", " & id_iso_union & ", " & id_union & ", " & id_ensayo & ", 0, " & responsable & ", STR_TO_DATE('" & fecha_modificacion.ToShortDateString & "', '%d/%m/%Y'), '" & modo_uso.Replace("\", "\\").Replace("'", "''") & "', '1', " & cod_repeticion & ")"
            cnx.manipuladorDatos(sql)

            cnx.cerrarConexion()

        End If

        ' Redraws the batch results after the save, whether or not the repetition block ran.
        dibujar_remesa_resultados_informes()

    End Sub

    ''' <summary>
    ''' True when at least one group box on TabPage8 has no checked radio button. With no group
    ''' boxes at all it returns False, so the save methods run and write nothing.
    ''' </summary>
    Private Function hay_grupos_sin_resultado() As Boolean
        Return TabPage8.Controls.OfType(Of GroupBox)().Any(Function(g) Not g.Controls.OfType(Of RadioButton)().Any(Function(r) r.Checked))
    End Function

    ''' <summary>
    ''' Only Yes proceeds, and guardar_rechazos chooses the first-time save (1) or the repeat save
    ''' (2); any other value does nothing.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click

        Dim msg = MsgBox("Ha comprobado los datos del informe", MsgBoxStyle.YesNoCancel, "GUARDAR INFORME")

        If (msg = MsgBoxResult.Yes) Then 'Hay respuesta que hay que tomar:

            If (guardar_rechazos = 1) Then
                guardar_rechazos_rx_primeravez()
            ElseIf (guardar_rechazos = 2) Then
                guardar_rechazos_rx_nveces()
            End If

        End If

    End Sub
#End Region

#End Region

#Region "FUNCIONES PROPIAS DEL DIBUJO DEL ISOMETRICO"


    ''' <summary>
    ''' Moves every checked union in Panel4 to the batch selected in ComboBox64. Segment 3 of each
    ''' check box name is read as a result row id, its id_linea_remesa is looked up, and that batch
    ''' line's remesa is updated.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        Dim remesa As Integer
        For Each control In Panel4.Controls
            If TypeOf control Is CheckBox Then
                Dim checkbox = DirectCast(control, CheckBox)
                If checkbox.Name.Contains("union") And checkbox.Checked Then
                    ' remesa first holds the result id and is then overwritten with the line id.
                    ' If the lookup returns no row, it keeps the result id and the UPDATE uses
                    ' that value.
                    remesa = Split(checkbox.Name, "_")(3)
                    Dim sql As String = "SELECT id_linea_remesa FROM gstpr_calidad_resultados_ensayos WHERE id_resultado_ensayo= " & remesa
                    lect = cnx.consulta(sql)

                    While lect.Read()
                        remesa = lect.Item("id_linea_remesa")
                    End While

                    lect.Close()

                    sql = "UPDATE gstpr_calidad_datos_remesa SET remesa = " & ComboBox64.SelectedValue & " WHERE id_ensayo_union = " & remesa

                    cnx.manipuladorDatos(sql)
                End If
            End If
        Next

        ' The message is shown even when no box was checked.
        MsgBox("Las uniones indicadas se han cambiado de remesa", MsgBoxStyle.Information, "CAMBIO REMESA REALIZADO")

        cnx.cerrarConexion()

    End Sub

#Region "FUNCIONES PROPIAS DE DIBUJAR EL ISOMETRICO Y SELECCIONAR LAS UNIONES"
    ''' <summary>
    ''' Mirrors the sender's checked state onto every Panel4 union check box with the same union
    ''' number. The number is segment 1 of the sender's name. In Panel4 names it is compared with
    ''' segment 4, while Button26_Click reads segment 3 of the same names.
    ''' </summary>
    Private Sub seleccionar_uniones_del_isometrico_panel4(sender As CheckBox, e As EventArgs)

        Dim union As Integer = Split(sender.Name, "_")(1)

        For Each controles In Panel4.Controls
            If TypeOf controles Is CheckBox Then
                Dim check = DirectCast(controles, CheckBox)

                ' Every check box in the panel needs at least three name segments. The matched
                ' union segment must also be numeric, because it is compared with an Integer.
                If Split(check.Name, "_")(2) = "union" Then
                    If Split(check.Name, "_")(4) = union Then
                        If sender.Checked = True Then
                            check.Checked = True
                        ElseIf sender.Checked = False Then
                            check.Checked = False
                        End If
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Works like the Panel4 version but compares segment 3, and only affects Panel5 boxes left of
    ''' x = 260.
    ''' </summary>
    Private Sub seleccionar_uniones_del_isometrico_panel5(sender As CheckBox, e As EventArgs)

        Dim union As Integer = Split(sender.Name, "_")(1)

        For Each controles In Panel5.Controls
            If TypeOf controles Is CheckBox Then
                Dim check = DirectCast(controles, CheckBox)

                If Split(check.Name, "_")(2) = "union" Then
                    If Split(check.Name, "_")(3) = union And check.Location.X < 260 Then
                        If sender.Checked = True Then
                            check.Checked = True
                        ElseIf sender.Checked = False Then
                            check.Checked = False
                        End If
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Panel3 version, with the same segment 3 match and x &lt; 260 limit as the Panel5 one.
    ''' </summary>
    Private Sub seleccionar_uniones_del_isometrico_panel3(sender As CheckBox, e As EventArgs)

        Dim union As Integer = Split(sender.Name, "_")(1)

        For Each controles In Panel3.Controls
            If TypeOf controles Is CheckBox Then
                Dim check = DirectCast(controles, CheckBox)

                If Split(check.Name, "_")(2) = "union" Then
                    If Split(check.Name, "_")(3) = union And check.Location.X < 260 Then
                        If sender.Checked = True Then
                            check.Checked = True
                        ElseIf sender.Checked = False Then
                            check.Checked = False
                        End If
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Panel2 version: matches on segment 3 with no position limit.
    ''' </summary>
    Private Sub seleccionar_uniones_del_isometrico_panel2(sender As CheckBox, e As EventArgs)

        Dim union As Integer = Split(sender.Name, "_")(1)

        For Each controles In Panel2.Controls
            If TypeOf controles Is CheckBox Then
                Dim check = DirectCast(controles, CheckBox)

                If Split(check.Name, "_")(2) = "union" Then
                    If Split(check.Name, "_")(3) = union Then
                        If sender.Checked = True Then
                            check.Checked = True
                        ElseIf sender.Checked = False Then
                            check.Checked = False
                        End If
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Panel1 version, identical to the Panel2 one apart from the panel it scans.
    ''' </summary>
    Private Sub seleccionar_uniones_del_isometrico_panel1(sender As CheckBox, e As EventArgs)

        Dim union As Integer = Split(sender.Name, "_")(1)

        For Each controles In Panel1.Controls
            If TypeOf controles Is CheckBox Then
                Dim check = DirectCast(controles, CheckBox)

                If Split(check.Name, "_")(2) = "union" Then
                    If Split(check.Name, "_")(3) = union Then
                        If sender.Checked = True Then
                            check.Checked = True
                        ElseIf sender.Checked = False Then
                            check.Checked = False
                        End If
                    End If
                End If
            End If
        Next

    End Sub
#End Region

#End Region

End Class
