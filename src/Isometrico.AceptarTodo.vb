' Event handlers on the isometric form read and update quality-control data in MySQL. They cover a
' circuit's test result, which circuit and groupings weld joints belong to, which report a test
' result belongs to, and inserting test results for checked joints. Each handler opens the shared
' connection cnx only when isOpen is False and closes it before returning, so no handler relies on
' another leaving it open. Identifiers come from combo box SelectedValue and from
' underscore-separated parts of checkbox names. Several handlers end by redrawing through
' dibujar_circuito, dibujar_informe or dibujar_remesa_resultados_informes.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


#Region "GESTION DEL DIBUJO"
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged, RadioButton5.CheckedChanged
        ' Switching between the two radio buttons raises CheckedChanged on both of them, and the
        ' one being unchecked exits here, so the prompt appears once per change.
        If Not DirectCast(sender, RadioButton).Checked Then Exit Sub
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim resultad As Integer
        ' resultad keeps its default of 0 when no row matches, so an unknown circuit follows the
        ' "already tested" branch. A NULL column becomes -1, meaning not yet tested.
        Dim sentencia As String = "SELECT prueba_realizada FROM gstpr_calidad_circuitos WHERE id_circuito = " & ComboBox35.SelectedValue
        lect = cnx.consulta(sentencia)
        While lect.Read
            resultad = IIf(IsDBNull(lect.Item("prueba_realizada")), -1, lect.Item("prueba_realizada"))
        End While
        lect.Close()
        cnx.cerrarConexion()

        ' Maps the checked option to the stored value: "A" gives 1 and "N/A" gives 0. Any other
        ' text leaves valor at its default of 0.
        Dim check As RadioButton = GroupBox6.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim valor As Integer
        Dim texto As String
        If check.Text = "A" Then
            valor = 1
        ElseIf check.Text = "N/A" Then
            valor = 0
        End If
        ' Only the previous result 1 is shown as "A". A stored 0, or anything else, is shown as
        ' "N/A".
        texto = If(resultad = 1, "A", "N/A")

        ' Both branches run the same UPDATE and differ only in the prompt. For example, a NULL
        ' column asks to save, while a stored 1 asks whether to replace "A" by the new choice.
        If resultad = -1 Then
            If MsgBox("El circuito se ha probado con resultado " & check.Text & ", ¿Quiere guardarlo?", MsgBoxStyle.YesNo, "Guardar Resultado P.H.") = MsgBoxResult.Yes Then
                If cnx.isOpen = False Then
                    cnx.abrirConexion()
                End If

                sentencia = "UPDATE gstpr_calidad_circuitos SET prueba_realizada = " & valor & " WHERE id_circuito = " & ComboBox35.SelectedValue
                cnx.manipuladorDatos(sentencia)
                cnx.cerrarConexion()

            End If
        Else
            If MsgBox("El circuito ya esta probado con resultado " & texto & ", ¿Quiere modificarlo por " & check.Text & "?", MsgBoxStyle.YesNo, "Modificar Resultado P.H.") = MsgBoxResult.Yes Then
                If cnx.isOpen = False Then
                    cnx.abrirConexion()
                End If

                sentencia = "UPDATE gstpr_calidad_circuitos SET prueba_realizada = " & valor & " WHERE id_circuito = " & ComboBox35.SelectedValue
                cnx.manipuladorDatos(sentencia)
                cnx.cerrarConexion()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reassigns every selected grid row's joint to the chosen circuit and groupings. Cell index 5
    ''' holds id_union, and the connection is opened and closed once per row.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Dim sentencia As String
        Dim circuito As Integer = ComboBox35.SelectedValue
        Dim agrup_1 As Integer = ComboBox40.SelectedValue
        Dim agrup_2 As Integer = ComboBox41.SelectedValue

        For Each i In DataGridView3.SelectedRows
            Dim id_union As Integer = DataGridView3.Rows(i.index).Cells(5).Value

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            sentencia = "UPDATE gstpr_iso_union SET id_circuito = " & circuito & ", agrupacion_01 = " & agrup_1 & ", agrupacion_02 = " & agrup_2 & " WHERE id_union = " & id_union
            cnx.manipuladorDatos(sentencia)
            cnx.cerrarConexion()
        Next
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        'Boton que realiza el cambio de una union de un circuito a otro
        'Se selecciona la union en el grafico y el circuito al que se pasa

        'Solo afecta al cambio de circuito

        Dim circuito As Integer = ComboBox38.SelectedValue
        ' Besides the circuit, the UPDATE also overwrites agrupacion_01 and agrupacion_02 with
        ' these two combo values.
        Dim agrupacion_1 As Integer = ComboBox25.SelectedValue
        Dim agrupacion_2 As Integer = ComboBox24.SelectedValue
        Dim sentencia As String

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        For Each a As Control In Panel2.Controls
            If TypeOf a Is CheckBox Then
                Dim b As CheckBox = DirectCast(a, CheckBox)
                If b.Name.Contains("union") And b.Checked Then
                    ' The joint id is the second underscore-separated part of the checkbox name.
                    ' For example, a name starting "union_42" gives 42.
                    Dim id_union As Integer = Split(b.Name, "_")(1)
                    sentencia = "UPDATE gstpr_iso_union SET id_circuito = " & circuito & ", agrupacion_01 = " & agrupacion_1 & ", agrupacion_02 = " & agrupacion_2 & " WHERE id_union = " & id_union
                    cnx.manipuladorDatos(sentencia)
                End If
            End If
        Next
        MsgBox("Las uniones indicadas se han cambiado de circuito", MsgBoxStyle.Information, "CAMBIO CIRCUITO REALIZADO")
        cnx.cerrarConexion()

        ' The drawing is refreshed only after all updates are done and the connection is closed,
        ' so it reflects the new circuit membership.
        dibujar_circuito()
    End Sub

    ''' <summary>
    ''' Moves each checked result in Panel4 to the report chosen in ComboBox65, then redraws the
    ''' report view.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim id_resultad As Integer
        For Each a As Control In Panel4.Controls
            If TypeOf a Is CheckBox Then
                Dim b As CheckBox = DirectCast(a, CheckBox)
                If b.Name.Contains("union") And b.Checked Then
                    ' Here the fourth name part (index 3) is the id_resultado_Ensayo. For example,
                    ' "union_7_3_118" gives 118.
                    id_resultad = Split(b.Name, "_")(3)
                    Dim sentencia As String = "UPDATE gstpr_calidad_resultados_ensayos SET id_informe = " & ComboBox65.SelectedValue & " WHERE id_resultado_Ensayo = " & id_resultad
                    cnx.manipuladorDatos(sentencia)
                End If
            End If
        Next
        MsgBox("Las uniones indicadas se han cambiado de informe", MsgBoxStyle.Information, "CAMBIO INFORME REALIZADO")
        cnx.cerrarConexion()

        dibujar_informe()
    End Sub

#End Region

#Region "Soldadura Resultados"
    ''' <summary>
    ''' Selecting a matter looks up its generic work through the client contract and selects it in
    ''' ComboBox30. If several rows match, the last one read wins. Batches, reports and lines are
    ''' then reloaded for the new matter.
    ''' </summary>
    Private Sub ComboBox23_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox23.SelectedIndexChanged
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        Dim sentencia As String = "SELECT o.obra_generica AS nombre, o.id_obra_generica AS codigo FROM gstpr_prod_obra_generica AS o
LEFT JOIN gstpr_prod_contrato_cliente AS c ON c.obra_generica=o.id_obra_generica
WHERE c.id_asunto = " & ComboBox23.SelectedValue
        lect = cnx.consulta(sentencia)
        If lect.HasRows() = False Then
            lect.Close()
        Else
            While lect.Read()
                ComboBox30.SelectedValue = lect.Item("codigo")
            End While
            lect.Close()
        End If
        cnx.cerrarConexion()

        cargar_remesas(ComboBox22, tabla)
        cargar_informe(ComboBox54, tabla15)
        ' The handler is detached while ComboBox39 is refilled, so rebuilding its items does not
        ' fire its own SelectedIndexChanged logic, and it is reattached afterwards.
        RemoveHandler ComboBox39.SelectedIndexChanged, AddressOf ComboBox39_SelectedIndexChanged
        cargar_linea(ComboBox39, tabla4_2)
        AddHandler ComboBox39.SelectedIndexChanged, AddressOf ComboBox39_SelectedIndexChanged
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'Boton para desmarcar todas las literas 
        'CAMBIO PANEL1
        For Each o As Control In Panel1.Controls
            If TypeOf o Is CheckBox Then
                Dim c As CheckBox = DirectCast(o, CheckBox)
                c.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts test results for every joint checked in Panel4 against the report in ComboBox54.
    ''' Only a Yes answer proceeds; No and Cancel do nothing.
    ''' </summary>
    Private Sub Label159_Click(sender As Object, e As EventArgs) Handles Label159.Click
        Dim placas As Integer
        Dim rev_rel As Integer
        If MsgBox("Ha comprobado los datos del informe", MsgBoxStyle.YesNoCancel, "GUARDAR INFORME") = MsgBoxResult.Yes Then
            Dim contador As Integer = 0
            For Each o As Control In Panel4.Controls    'Barremos los checkbox de la union marcada
                If TypeOf o Is CheckBox Then
                    Dim a As CheckBox = DirectCast(o, CheckBox)
                    ' Rows are matched by position. The selection checkbox sits at X = 46, and the
                    ' result toggle on the same Y at X = 385 carries the identifiers in its name.
                    If a.Checked = True And a.Location.X = 46 Then
                        For Each i As Control In Panel4.Controls   'Barremos los toggles de los resultados
                            If TypeOf i Is CheckBox Then
                                Dim b As CheckBox = DirectCast(i, CheckBox)
                                If b.Location.X = 385 And b.Location.Y = a.Location.Y Then
                                    Dim ensayo As Integer = Split(b.Name, "_")(1)         'Identificador del ensayo
                                    Dim informe As Integer = ComboBox54.SelectedValue     'Identificador del informe
                                    Dim union As Integer = Split(b.Name, "_")(2)          'Identificador de la union
                                    ' Plates come from the TextBox named "placas_<union>", and Val
                                    ' turns non-numeric text into 0. Because placas is declared
                                    ' outside the loops, a joint without such a box keeps the
                                    ' previous joint's value.
                                    For Each s As Control In Panel4.Controls
                                        If TypeOf s Is TextBox Then
                                            If s.Name = "placas_" & union Then
                                                placas = CInt(Val(s.Text))
                                            End If
                                        End If
                                    Next
                                    Dim remesa As Integer = Split(b.Name, "_")(3)         'Identificador de la remesa
                                    Dim linea As Integer = Split(b.Name, "_")(4)          'Identificador de la linea
                                    ' The sixth name part is converted to Date using the current
                                    ' culture's date format.
                                    Dim fecha As Date = Split(b.Name, "_")(5)             'Fecha de realización
                                    Dim aprovado As Integer = Split(b.Name, "_")(6)       'Aprovado
                                    Dim lin_rem_union As Integer = Split(b.Name, "_")(7)  'Linea remesa union
                                    Dim liberado As String = Split(b.Name, "_")(8)        'liberado

                                    ' A second connection performs the inserts and updates, while
                                    ' cnx stays in use for the reads and the data adapter.
                                    Dim cnx_2 As New Conexion

                                    If cnx.isOpen = False Then
                                        cnx.abrirConexion()
                                    End If

                                    'Comprobacion resultados en informe de fechas posteriores
                                    Dim sentencia As String = "SELECT r.fecha_ensayo FROM gstpr_calidad_remesas AS r 
LEFT JOIN gstpr_iso_informe AS i ON i.id_remesa=r.id_remesa 
WHERE i.id_informe= " & informe
                                    ' The report's batch test date is kept from the last row read.
                                    ' With no row, radio_informe keeps the Date default (1 January
                                    ' of year 1), so any later fecha_soldado blocks the insert.
                                    lect = cnx.consulta(sentencia)
                                    Dim radio_informe As Date
                                    While lect.Read
                                        radio_informe = lect.Item("fecha_ensayo")
                                    End While
                                    lect.Close()

                                    ' Loads this joint's existing results for the same test that
                                    ' are not liberado = 1. An empty table means the joint has no
                                    ' earlier attempt to build a revision on.
                                    sentencia = "SELECT r.id_resultado_ensayo, r.liberado, i.informe, e.nombre_ensayo, r.placas, r.id_revision_realizacion FROM gstpr_calidad_resultados_ensayos AS r
LEFT JOIN gstpr_iso_informe AS i ON i.id_informe=r.id_informe
LEFT JOIN gstpr_calidad_tipos_ensayos AS e ON e.id_ensayo=r.id_ensayo
WHERE r.id_union = " & union & " AND r.id_ensayo = " & ensayo & " AND r.liberado <> 1"
                                    Dim tabla_resulta As New MySqlDataAdapter(sentencia, cnx.conexion)
                                    tabla42.Clear()
                                    tabla_resulta.Fill(tabla42)
                                    If tabla42.Rows.Count = 0 Then
                                        ' Revision -1 marks the no-previous-result case. The check
                                        ' that follows compares fecha_soldado, as left after this
                                        ' call, with the report's test date.
                                        calculo_de_fechas(union, -1, ensayo)
                                        If fecha_soldado > radio_informe Then
                                            MsgBox("El ensayo está realizando con anterioridad a la fecha de produccion, no se puede grabar este informe para esta union")
                                        Else
                                            If cnx_2.isOpen = False Then
                                                cnx_2.abrirConexion()
                                            End If
                                            sentencia = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, Resultado, id_usuario_modif, fecha_modificacion, liberado, id_linea_remesa, placas) VALUES (" & ensayo &
                                            ", " & informe &
                                            ", " & union &
                                            ", " & remesa &
                                            ", " & linea &
                                            ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y')" &
                                            ", " & aprovado &
                                            ", " & lin_rem_union &
                                            ", " & placas & ")"
                                            cnx_2.manipuladorDatos(sentencia)
                                            ' The new row's id is appended to the sender's name,
                                            ' which is the clicked label, so its name grows by one
                                            ' part per insert.
                                            sender.Name = sender.Name & "_" & cnx_2.ultimo_id("gstpr_calidad_resultados_ensayos")

                                            ' Marks the batch line for this joint and test as
                                            ' done, so it counts as performed once a result
                                            ' exists.
                                            sentencia = "UPDATE gstpr_calidad_datos_remesa SET realizado = 1 WHERE id_ensayo_union = " & lin_rem_union
                                            cnx_2.manipuladorDatos(sentencia)
                                            cnx_2.cerrarConexion()

                                            contador = contador + 1
                                        End If
                                    Else
                                        ' One new result is inserted per unreleased earlier
                                        ' result, each as the next revision of it.
                                        For Each ls In tabla42.Rows
                                            If cnx_2.isOpen = False Then
                                                cnx_2.abrirConexion()
                                            End If

                                            ' Only tests 1 and 15 force plates to 1 and read the
                                            ' revision. Other tests use revision 0.
                                            If ensayo = 1 Or ensayo = 15 Then   'Calculo aneados para realizar el ensayo de liquidos penetrantes 
                                                placas = 1
                                                rev_rel = IIf(IsDBNull(ls("id_revision_realizacion")), 0, ls("id_revision_realizacion"))
                                            Else
                                                placas = 0
                                                rev_rel = 0
                                            End If

                                            ' Revision 0 is passed as -1, the same as the
                                            ' no-result case. For example, a stored revision 2 is
                                            ' checked with 2 and inserted as 3, while NULL becomes
                                            ' 0, is checked with -1, and is inserted as 1.
                                            calculo_de_fechas(union, IIf(rev_rel = 0, -1, rev_rel), ensayo)
                                            If fecha_soldado > radio_informe Then
                                                MsgBox("El ensayo está realizando con anterioridad a la fecha de produccion, no se puede grabar este informe para esta union")
                                                cnx_2.cerrarConexion()
                                            Else
                                                sentencia = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, Resultado, id_usuario_modif, fecha_modificacion, liberado, id_linea_remesa, placas, id_revision_realizacion) VALUES (" & ensayo &
                                                ", " & informe &
                                                ", " & union &
                                                ", " & remesa &
                                                ", " & linea &
                                                ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y')" &
                                                ", " & aprovado &
                                                ", " & lin_rem_union &
                                                ", " & IIf(placas = 0, "Null", placas) & ", " & rev_rel + 1 & ")"
                                                cnx_2.manipuladorDatos(sentencia)

                                                sender.Name = sender.Name & "_" & cnx_2.ultimo_id("gstpr_calidad_resultados_ensayos")

                                                sentencia = "UPDATE gstpr_calidad_datos_remesa SET realizado = 1 WHERE id_ensayo_union = " & lin_rem_union
                                                cnx_2.manipuladorDatos(sentencia)
                                                cnx_2.cerrarConexion()

                                                contador = contador + 1
                                            End If
                                        Next
                                    End If

                                    lect.Close()
                                    cnx.cerrarConexion()
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            ' contador counts only successful inserts. Joints refused by the date check are not
            ' included.
            MsgBox("Ha introducido " & contador & " resultados con valor A")

            ' The results view is redrawn once after all joints are processed, so it shows the
            ' rows just inserted.
            dibujar_remesa_resultados_informes()
        End If

    End Sub

#End Region

End Class
