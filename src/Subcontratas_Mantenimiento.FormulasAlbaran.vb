' Recalculates cost totals on the form whenever its hour, measurement or date inputs change, and
' saves, links or closes records through Consultas_Subcontratas_Mantenimiento when buttons are
' clicked. FormulasAlbaran chooses a formula from the value selected in ComboBox14 (5, 7 or any
' other). It takes a unit price net of a percentage, multiplies it by a quantity raised to a
' minimum, and adds the positive amounts typed into Panel6, writing the results to TextBox11,
' TextBox1 and TextBox2. The change handlers of TextBox4, TextBox13, TextBox8, TextBox14, both
' date pickers and NumericUpDown4 call it, followed by calculo_valor_incremento with the same
' selection. Button1 gathers the fields, plus one "id#quantity" entry for each checked CheckBox in
' Panel6, into a single GetAliasDatosAlbaran call, then rebinds ComboBox3 and reselects the
' returned id. Numeric text is parsed after dots are replaced by commas, so parsing relies on a
' culture whose decimal separator is the comma.
Partial Public Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results are written straight into form controls rather than returned; id_posicion picks the
    ''' formula, and every caller shown passes the ComboBox14 selection.
    ''' </summary>
    Private Sub FormulasAlbaran(id_posicion As Integer)
        Dim euros As Decimal
        ' Dots become commas before Decimal.Parse, so "12.5" reads as 12.5 under a comma-decimal
        ' culture; an empty box leaves euros at 0.
        If TextBox38.Text <> "" Then euros = Math.Round(Decimal.Parse(TextBox38.Text.Replace(".", ",")), 2)

        Dim porcentaje_materiales As Decimal = Math.Round(Decimal.Parse(0), 2)
        If TextBox7.Text <> "" Then porcentaje_materiales = Math.Round(Decimal.Parse(TextBox7.Text.Replace(".", ",")), 2)

        Dim porcentaje_seguridad As Decimal = Math.Round(Decimal.Parse(0), 2)
        ' Entered as a whole percentage and divided by 100 before rounding to two places: 10 gives
        ' 0.10, and 7.5 gives 0.075, which Math.Round's default to-even rounding makes 0.08. Every
        ' formula below uses euros minus euros times this value as the net rate.
        If TextBox35.Text <> "" Then porcentaje_seguridad = Math.Round(Decimal.Parse(TextBox35.Text.Replace(".", ",")) / 100, 2)

        Dim numero_contratas_art As Decimal = Math.Round(Decimal.Parse(0), 2)
        ' Acts as a floor below: a positive quantity smaller than this value is raised to it,
        ' while zero stays zero.
        If TextBox36.Text <> "" Then numero_contratas_art = Math.Round(Decimal.Parse(TextBox36.Text.Replace(".", ",")), 2)


        Select Case id_posicion
            Case 5 'Coste de las horas
                ' DateTimePicker5 is subtracted from DateTimePicker4; this case uses only the
                ' whole Days part of the difference.
                Dim dt_m As TimeSpan = DateTimePicker4.Value.Subtract(DateTimePicker5.Value)

                Dim ta As Decimal = Math.Round(Decimal.Parse(0), 2)
                If TextBox13.Text <> "" Then ta = Math.Round(Decimal.Parse(TextBox13.Text.Replace(".", ",")), 2)
                Dim te As Decimal = Math.Round(Decimal.Parse(0), 2)
                If TextBox8.Text <> "" Then te = Math.Round(Decimal.Parse(TextBox8.Text.Replace(".", ",")), 2)
                Dim ri As Decimal = Math.Round(Decimal.Parse(0), 2)
                If TextBox14.Text <> "" Then ri = Math.Round(Decimal.Parse(TextBox14.Text.Replace(".", ",")), 2)

                Dim desarrollo As Decimal
                ' With ta empty or zero, the product drops to te times ri and the unit label reads
                ' m2; otherwise all three are multiplied and it reads m3. Example: te 2, ri 3, ta
                ' 0 gives 6 m2; ta 4 gives 24 m3.
                If ta = 0 Then
                    desarrollo = Math.Round(Decimal.Parse(1 * te * ri), 2)
                    Label42.Text = "m2"
                Else 'ta, te , ri
                    desarrollo = Math.Round(Decimal.Parse(ta * te * ri), 2)
                    Label42.Text = "m3"
                End If

                TextBox25.Text = desarrollo

                Dim dias As Decimal = Math.Round(Decimal.Parse(1), 2)
                ' A difference of less than a whole day counts as one day; otherwise one is added
                ' to the day count, so a 3-day difference gives 4.
                If dt_m.Days <> 0 Then dias = Math.Round(Decimal.Parse(dt_m.Days + 1), 2)

                TextBox26.Text = dias

                ' The minimum is applied after TextBox25 is filled, so the box shows the raw
                ' product while the formula uses the raised value.
                If desarrollo > 0 And desarrollo < numero_contratas_art Then
                    desarrollo = numero_contratas_art
                End If

                Dim Horas As Decimal = Math.Round(Decimal.Parse(0), 2)
                If TextBox4.Text = "" Then
                    ' Assigning "0" changes the text and so raises TextBox4.TextChanged, which
                    ' runs this method again before the current call continues.
                    TextBox4.Text = 0
                End If

                ' The text is compared with 0 through VB's implicit numeric conversion; any
                ' nonzero hour count selects pricing by hours, and zero falls back to the
                ' per-measure formula in the Else branch.
                If TextBox4.Text <> 0 Then
                    Horas = Math.Round(Decimal.Parse(TextBox4.Text.Replace(".", ",")), 2)

                    If Horas > 0 And Horas < numero_contratas_art Then
                        Horas = numero_contratas_art
                    End If

                    ' Example: euros 20 with 10 percent gives a net rate of 18; 5 hours gives 90.
                    Dim resultado_total As Decimal = Math.Round((euros - (euros * porcentaje_seguridad)) * Horas, 2)
                    TextBox11.Text = resultado_total

                    Dim resultado_total_materialess As Decimal = Math.Round(Decimal.Parse(0), 2)
                    ' Adds every positive value in Panel6 text boxes except those whose name
                    ' contains "cantidad", which are the per-tarifa boxes Button1 reads as
                    ' quantities. Empty boxes are skipped, zero or negative values are ignored,
                    ' and the text is parsed without the dot replacement.
                    For Each contenedor As Control In Panel6.Controls
                        If TypeOf contenedor Is TextBox Then
                            Dim txt As TextBox = contenedor
                            If Not txt.Name.Contains("cantidad") Then
                                If txt.Text <> "" Then
                                    If Math.Round(Decimal.Parse(txt.Text), 2) > 0 Then
                                        resultado_total_materialess += Math.Round(Decimal.Parse(txt.Text), 2)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    TextBox1.Text = resultado_total_materialess

                    ' TextBox11 holds the hours figure, TextBox1 the Panel6 sum and TextBox2 their
                    ' total.
                    Dim Total_final As Decimal = Math.Round(resultado_total + resultado_total_materialess, 2)
                    TextBox2.Text = Total_final

                Else

                    ' Example: net rate 18 on desarrollo 5 gives 90; 4 days at
                    ' porcentaje_materiales 1.5 on desarrollo 5 gives 30; importe is 120 and
                    ' Label9 shows "Importe 90+30". porcentaje_materiales is used as entered, not
                    ' divided by 100.
                    Dim importe As Decimal = Math.Round(((euros - (euros * porcentaje_seguridad)) * desarrollo) + ((dias * porcentaje_materiales) * desarrollo), 2)
                    Label9.Text = "Importe " & Math.Round((euros - (euros * porcentaje_seguridad)) * desarrollo, 2) & "+" & Math.Round((dias * porcentaje_materiales) * desarrollo, 2)
                    Label9.Location = New Point(350, 74)

                    TextBox11.Text = importe

                    'suma materiales
                    Dim resultado_total_materiales As Decimal = Math.Round(Decimal.Parse(0), 2)
                    For Each contenedor As Control In Panel6.Controls
                        If TypeOf contenedor Is TextBox Then
                            Dim txt As TextBox = contenedor
                            If Not txt.Name.Contains("cantidad") Then
                                If txt.Text <> "" Then
                                    If Math.Round(Decimal.Parse(txt.Text), 2) > 0 Then
                                        resultado_total_materiales += Math.Round(Decimal.Parse(txt.Text), 2)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    TextBox1.Text = resultado_total_materiales


                    Dim Total_final As Decimal = Math.Round(importe + resultado_total_materiales, 2)
                    TextBox2.Text = Total_final

                End If

            Case 7 'jornal a
                Dim dt_m As TimeSpan = DateTimePicker4.Value.Subtract(DateTimePicker5.Value)

                Dim numeric As Decimal = NumericUpDown4.Value
                ' Only the Hours and Minutes parts are read, so whole days are ignored: 1 day, 2 h
                ' and 30 min gives 2.5.
                Dim coste_jornalA As Decimal = Math.Round(Decimal.Parse(dt_m.Hours) + (Decimal.Parse(dt_m.Minutes) / 60), 2)

                ' A positive NumericUpDown4 value overrides the time difference; the date-picker
                ' handler resets it to 0 so that the difference applies again.
                If numeric > 0 Then
                    coste_jornalA = Math.Round(numeric, 2)
                End If

                If coste_jornalA > 0 And coste_jornalA < numero_contratas_art Then
                    coste_jornalA = numero_contratas_art
                End If
                ' Writing back to TextBox4 raises its TextChanged handler when the text changes,
                ' which runs this method and calculo_valor_incremento again.
                TextBox4.Text = coste_jornalA
                Dim resultado_total As Decimal = Math.Round((euros - (euros * porcentaje_seguridad)) * coste_jornalA, 2)
                TextBox11.Text = resultado_total

                Dim resultado_total_materiales As Decimal = Math.Round(Decimal.Parse(0), 2)
                For Each contenedor As Control In Panel6.Controls
                    If TypeOf contenedor Is TextBox Then
                        Dim txt As TextBox = contenedor
                        If Not txt.Name.Contains("cantidad") Then
                            If txt.Text <> "" Then
                                If Math.Round(Decimal.Parse(txt.Text), 2) > 0 Then
                                    resultado_total_materiales += Math.Round(Decimal.Parse(txt.Text), 2)
                                End If
                            End If
                        End If
                    End If
                Next
                TextBox1.Text = resultado_total_materiales

                Dim Total_final As Decimal = Math.Round(resultado_total + resultado_total_materiales, 2)
                TextBox2.Text = Total_final

            ' Any other selection, including none, which converts to 0: hours come from TextBox4,
            ' and the same net-rate and Panel6 totals apply.
            Case Else
                'Jornal
                Dim coste_jornalA As Decimal = Math.Round(Decimal.Parse(0), 2)
                If TextBox4.Text <> "" Then coste_jornalA = Math.Round(Decimal.Parse(TextBox4.Text.Replace(".", ",")), 2)
                If coste_jornalA > 0 And coste_jornalA < numero_contratas_art Then
                    coste_jornalA = numero_contratas_art
                End If
                Dim resultado_total As Decimal = Math.Round((euros - (euros * porcentaje_seguridad)) * coste_jornalA, 2)
                TextBox11.Text = resultado_total

                Dim resultado_total_materiales As Decimal = Math.Round(Decimal.Parse(0), 2)
                For Each contenedor As Control In Panel6.Controls
                    If TypeOf contenedor Is TextBox Then
                        Dim txt As TextBox = contenedor
                        If Not txt.Name.Contains("cantidad") Then
                            If txt.Text <> "" Then
                                If Math.Round(Decimal.Parse(txt.Text), 2) > 0 Then
                                    resultado_total_materiales += Math.Round(Decimal.Parse(txt.Text), 2)
                                End If
                            End If
                        End If
                    End If
                Next
                TextBox1.Text = resultado_total_materiales

                Dim Total_final As Decimal = Math.Round(resultado_total + resultado_total_materiales, 2)
                TextBox2.Text = Total_final
        End Select
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim c As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)


        Dim id_articulo_albaran As Integer 'Actualizar Datos del Albaran
        ' Always "INSERT"; it is passed together with existeAlbaran from GetexisteAlbaran to the
        ' same GetAliasDatosAlbaran call.
        Dim Actualizar = "INSERT"
        Dim nombre = ComboBox3.Text 'Nombre Albaran
        Dim coditart As String = ComboBox19.SelectedValue 'codigo articulo
        Dim id_contrata As Integer = ComboBox14.SelectedValue 'id contrata
        Dim id_estado As String = ComboBox23.SelectedValue 'id estado
        Dim fecha_ultimto_estado As String = DateTimePicker2.Value.ToString("yyyy-MM-dd") 'ultimo estado
        Dim id_planificador As Integer = ComboBox4.SelectedValue
        ' When CargarOT is 1, the ComboBox4 selection is replaced by -1.
        If CargarOT = 1 Then id_planificador = -1

        Dim existeAlbaran As Integer = c.GetexisteAlbaran(nombre, coditart, id_contrata)

        Dim id_zona As Integer = ComboBox16.SelectedValue
        Dim fecha_fin As String = DateTimePicker5.Value.ToString("yyyy-MM-dd") 'fecha fin
        Dim fecha_inicio As String = DateTimePicker4.Value.ToString("yyyy-MM-dd") 'fecha inicio
        Dim hora_fin As String = DateTimePicker5.Value.ToString("HH:mm:ss") 'hora fin
        Dim hora_inicio As String = DateTimePicker4.Value.ToString("HH:mm:ss") 'hora inicio
        Dim fd As Integer
        If RadioButton1.Checked Then fd = 0 Else fd = 1
        Dim condiciones As String
        ' An empty TextBox3 is sent as "x".
        If TextBox3.Text = "" Then condiciones = "x" Else condiciones = TextBox3.Text

        Dim euros As Decimal = Decimal.Parse(0)
        ' The price here comes from TextBox15, whereas FormulasAlbaran reads TextBox38. Unlike
        ' there, these values are not rounded.
        If TextBox15.Text <> "" Then euros = Decimal.Parse(TextBox15.Text.Replace(".", ","))
        Dim ta As Decimal = Decimal.Parse(0)
        If TextBox13.Text <> "" Then ta = Decimal.Parse(TextBox13.Text.Replace(".", ","))
        Dim te As Decimal = Decimal.Parse(0)
        If TextBox8.Text <> "" Then te = Decimal.Parse(TextBox8.Text.Replace(".", ","))
        Dim ri As Decimal = Decimal.Parse(0)
        If TextBox14.Text <> "" Then ri = Decimal.Parse(TextBox14.Text.Replace(".", ","))

        Dim aux_con As Integer = 1
        ' CheckBox1 decides aux_con only when the contract id is 5; every other contract sends 1.
        If id_contrata = 5 Then
            If CheckBox1.Checked Then
                aux_con = 1
            Else
                aux_con = 0
            End If
        End If

        Dim auxiliar As Integer
        ' With no text in ComboBox2, -1 is sent instead of its selection.
        If ComboBox2.Text = "" Then
            auxiliar = -1
        Else
            auxiliar = ComboBox2.SelectedValue
        End If

        Dim horas As Decimal = Decimal.Parse(0)
        If TextBox4.Text <> "" Then horas = Decimal.Parse(TextBox4.Text.Replace(".", ","))

        Dim arrayList As New ArrayList
        ' For each checked CheckBox named "<id>_…", the text before the first underscore is the
        ' tarifa id. The matching TextBox "<id>_tk_cantidad" supplies the quantity, and the pair
        ' is added as "id#quantity", with the quantity formatted by the current culture. An empty
        ' quantity box for a checked tarifa makes Decimal.Parse throw.
        For Each contenedor As Control In Panel6.Controls
            If TypeOf contenedor Is CheckBox Then
                Dim check As CheckBox = contenedor
                If check.Checked Then
                    Dim id_tarifa As Integer = check.Name.Split("_")(0)
                    For Each contenedor1 As Control In Panel6.Controls
                        If TypeOf contenedor1 Is TextBox Then
                            Dim txt As TextBox = contenedor1
                            If txt.Name = id_tarifa & "_tk_cantidad" Then
                                Dim cantidad As Decimal = Math.Round(Decimal.Parse(txt.Text.Replace(".", ",")), 2)
                                arrayList.Add(id_tarifa & "#" & cantidad)
                            End If
                        End If
                    Next
                End If
            End If
        Next


        id_articulo_albaran = c.GetAliasDatosAlbaran(Actualizar, existeAlbaran, nombre, coditart, fecha_ultimto_estado, id_contrata, id_estado, id_planificador, id_zona, fecha_fin, fecha_inicio, hora_fin, hora_inicio, fd, condiciones, euros, ta, te, ri, aux_con, auxiliar, horas, arrayList)


        todosalbaranes = c.GetAlbaranes(ComboBox19.SelectedValue)
        ' Clearing DataSource first forces ComboBox3 to rebind to the fresh GetAlbaranes list. The
        ' id returned by GetAliasDatosAlbaran is then reselected so the form shows the saved
        ' record.
        ComboBox3.DataSource = Nothing
        ComboBox3.DataSource = todosalbaranes
        ComboBox3.DisplayMember = "nombre"
        ComboBox3.ValueMember = "codigo"

        'dejar pantalla igual que antes 
        ComboBox3.SelectedValue = id_articulo_albaran
        resetar_incrementos()
        resetear_coste_albaran()
        Button27.PerformClick()

    End Sub
    Private Sub TextBoxLineasAlbaran_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged, TextBox13.TextChanged, TextBox8.TextChanged, TextBox14.TextChanged
        ' Each edit to the hours box or the three measurement boxes recomputes the totals for the
        ' ComboBox14 selection before calculo_valor_incremento runs with the same value.
        FormulasAlbaran(ComboBox14.SelectedValue)
        calculo_valor_incremento(ComboBox14.SelectedValue)
    End Sub
    Private Sub DateTimePickerLineasAlbaran_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker5.ValueChanged, DateTimePicker4.ValueChanged
        ' Resetting the override lets the time difference drive the hours in case 7. If the value
        ' actually changes, NumericUpDown4_ValueChanged also recalculates, so the totals are
        ' computed more than once.
        NumericUpDown4.Value = 0
        FormulasAlbaran(ComboBox14.SelectedValue)
        calculo_valor_incremento(ComboBox14.SelectedValue)

    End Sub
    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        FormulasAlbaran(ComboBox14.SelectedValue)
        calculo_valor_incremento(ComboBox14.SelectedValue)
    End Sub
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim c As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        ' Links the ComboBox16 selection with the typed ComboBox2 text; the returned id is
        ' selected once the list is reloaded.
        Dim existeit As Integer = c.GetVincularIdentificador("INSERT", ComboBox16.SelectedValue, ComboBox2.Text)
        todosidentificador = c.GetIdentificador()
        ' The handler is detached while the list is rebound and reselected, so these programmatic
        ' changes don't raise it, then attached again.
        RemoveHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
        ComboBox2.DataSource = Nothing
        ComboBox2.DataSource = todosidentificador
        ComboBox2.DisplayMember = "nombre"
        ComboBox2.ValueMember = "codigo"
        ComboBox2.SelectedValue = existeit
        AddHandler ComboBox2.SelectedIndexChanged, AddressOf ComboBox2_SelectedIndexChanged
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        ' Uses the id held in id_articulo_albaran_seleccionado rather than the ComboBox3
        ' selection, and takes the execution date and time from DateTimePicker4.
        Dim id_articulo_albaran As Integer = id_articulo_albaran_seleccionado
        Dim fecha_ejecucion As String = DateTimePicker4.Value.ToString("yyyy-MM-dd")
        Dim hora_ejecucion As String = DateTimePicker4.Value.ToString("HH:mm:ss")

        ' es_andamio is always 1 here, and the statement passed is "UPDATE".
        Dim es_andamio As Integer = 1
        Dim c As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)

        Dim existeAlbaran As Integer = c.GetCerrarAndamio("UPDATE", es_andamio, id_articulo_albaran, fecha_ejecucion, hora_ejecucion)

    End Sub
End Class
