' Computes and displays increment amounts for the checked options in Panel6, keeps article aliases
' up to date through a query object, and adapts the visible input fields to the selected position.
' When an option checkbox changes, valor_incremento makes sure the option has a pair of result
' textboxes. The pair is named from the first segment of the checkbox name plus "_tk" and
' "_tk_cantidad", and calculo_valor_incremento then fills it. That calculation reads measurements
' from TextBox4, TextBox8, TextBox11, TextBox13 and TextBox14 and asks
' Consultas_Subcontratas_Mantenimiento.CalculoIncremento for each amount, handling position 5
' differently from every other position. The three button handlers send the same set of form
' fields as INSERT, UPDATE or DELETE through GetAliasArticulos and then rebind ComboBox16 to the
' refreshed alias list.
Partial Public Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every checked checkbox in Panel6 and writes its amount and quantity into that option's
    ''' two result textboxes; id_posicion chooses the rule, with 5 using the dimension fields and
    ''' every other value using the plain quantity. valorIncremento is declared once for the whole
    ''' loop, so each checkbox overwrites the value left by the previous one.
    ''' </summary>
    Private Sub calculo_valor_incremento(id_posicion As Integer)
        Dim valorIncremento As Decimal

        For Each ctrl As Control In Panel6.Controls
            If TypeOf ctrl Is CheckBox Then
                Dim chkSender As CheckBox = CType(ctrl, CheckBox)
                ' Unchecked checkboxes are skipped entirely here, so their result textboxes keep
                ' whatever state valor_incremento left them in.
                If chkSender.Checked Then
                    Select Case id_posicion
                        Case 5 '--MONTAJE

                            Dim longitud As Decimal = 0
                            ' Dots are replaced by commas before parsing, so 2.5 and 2,5 read the
                            ' same when the current culture uses the comma as its decimal
                            ' separator; an empty box stays 0, and other non-numeric text makes
                            ' Decimal.Parse throw.
                            If Not TextBox13.Text = "" Then longitud = Decimal.Round(Decimal.Parse(TextBox13.Text.Replace(".", ",")), 2)

                            Dim largo As Decimal = 0
                            If Not TextBox8.Text = "" Then largo = Decimal.Round(Decimal.Parse(TextBox8.Text.Replace(".", ",")), 2)

                            Dim frentes As Decimal = 0
                            If Not TextBox14.Text = "" Then frentes = Decimal.Round(Decimal.Parse(TextBox14.Text.Replace(".", ",")), 2)

                            Dim tm2 As Decimal

                            ' Without a length the result is an area, largo × frentes in m2, e.g.
                            ' 3 × 2 = 6; with a length it becomes a volume, (longitud / 2) × largo
                            ' × frentes in m3, e.g. (4 / 2) × 3 × 2 = 12. Label42 shows which unit
                            ' applies.
                            If longitud = 0 Then
                                tm2 = Decimal.Round(Decimal.Parse(largo * frentes), 2)
                                Label42.Text = "m2"
                            Else
                                tm2 = Decimal.Round(Decimal.Parse((longitud / 2) * largo * frentes), 2)
                                Label42.Text = "m3"
                            End If


                            Dim consultaSubcontrat As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)

                            Dim nuevaposicion As Integer
                            ' Checkbox names must hold at least three underscore-separated parts:
                            ' the first is the transport id and the third is the position number.
                            ' A name whose first part is 12 and third part is 2 gives id 12 and
                            ' position 2, and a name with fewer parts makes the index throw.
                            nuevaposicion = Integer.Parse(chkSender.Name.Split("_")(2))

                            Dim id_transportes As Integer
                            id_transportes = Integer.Parse(chkSender.Name.Split("_")(0))

                            Dim tm3 As Decimal

                            Dim cantidad As Decimal
                            cantidad = Decimal.Round(Decimal.Parse(0), 2)
                            If Not TextBox4.Text = "" Then cantidad = Decimal.Round(Decimal.Parse(TextBox4.Text.Replace(".", ",")), 2)

                            Dim tm3Manual As Decimal

                            ' TextBox11 is parsed without the dot-to-comma replacement used for
                            ' the other measurement fields.
                            If TextBox11.Text = "" Then
                                tm3Manual = Decimal.Parse(0)
                            Else
                                tm3Manual = Decimal.Parse(TextBox11.Text)
                            End If

                            ' Position 1 takes the manual figure as the quantity and computes its
                            ' own amount from it.
                            If nuevaposicion = 1 Then
                                tm3 = tm3Manual
                                valorIncremento = Decimal.Round(consultaSubcontrat.CalculoIncremento(id_transportes, tm3, tm3Manual), 2)
                            ElseIf nuevaposicion = 2 Then
                                ' Position 2 prefers the quantity typed in TextBox4 and falls back
                                ' to the computed area or volume tm2 when no positive quantity was
                                ' entered. Only positions 1 and 2 assign an amount in this branch.
                                If cantidad > 0 Then
                                    tm3 = cantidad
                                    valorIncremento = Decimal.Round(consultaSubcontrat.CalculoIncremento(id_transportes, cantidad, tm3Manual), 2)
                                Else
                                    tm3 = tm2
                                    valorIncremento = Decimal.Round(consultaSubcontrat.CalculoIncremento(id_transportes, tm2, tm3Manual), 2)
                                End If
                            End If

                            ' Result textboxes are found by name, not by reference, so they must
                            ' already exist, as created by valor_incremento. tm3 goes into the
                            ' quantity box and the rounded amount into the amount box.
                            For Each ctrl2 As Control In Panel6.Controls
                                If TypeOf ctrl2 Is TextBox Then

                                    Dim txtBox2 As TextBox = CType(ctrl2, TextBox)
                                    'Cuando existe el Check en cualquiera de las 8 primeras posiciones de transportes.
                                    If txtBox2.Name = chkSender.Name.Split("_")(0) & "_tk" Then
                                        txtBox2.ResetText()
                                        If chkSender.Checked Then
                                            txtBox2.Text = valorIncremento
                                            txtBox2.Visible = True
                                        Else
                                            txtBox2.Visible = False
                                        End If
                                    End If

                                    If txtBox2.Name = chkSender.Name.Split("_")(0) & "_tk_cantidad" Then
                                        txtBox2.ResetText()
                                        If chkSender.Checked Then
                                            txtBox2.Text = tm3
                                            txtBox2.Visible = True
                                        Else
                                            txtBox2.Visible = False
                                        End If

                                    End If
                                End If
                            Next

                        ' Covers every position other than 5: the dimension fields are ignored and
                        ' only TextBox4 and TextBox11 are read.
                        Case Is <> 5 'TRANSPORTES

                            Dim consultaSubcontrat As New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)

                            Dim id_transportes As Integer
                            id_transportes = Integer.Parse(chkSender.Name.Split("_")(0))

                            Dim cantidad As Decimal
                            cantidad = Decimal.Round(Decimal.Parse(0), 2)
                            If Not TextBox4.Text = "" Then cantidad = Decimal.Round(Decimal.Parse(TextBox4.Text.Replace(".", ",")), 2)

                            Dim tm3 As Decimal
                            Dim tm3Manual As Decimal
                            ' The displayed quantity is the manual figure from TextBox11 when one
                            ' is present, otherwise the TextBox4 quantity; e.g. TextBox4 = 10 and
                            ' TextBox11 = 25 shows 25.
                            If TextBox11.Text = "" Then
                                tm3Manual = Decimal.Parse(0)
                                tm3 = cantidad
                            Else
                                tm3Manual = Decimal.Parse(TextBox11.Text)
                                tm3 = tm3Manual
                            End If

                            ' CalculoIncremento always receives the TextBox4 quantity as its
                            ' measure and the manual figure separately, whichever of the two is
                            ' shown as tm3.
                            valorIncremento = Decimal.Round(consultaSubcontrat.CalculoIncremento(id_transportes, cantidad, tm3Manual), 2)

                            For Each ctrl2 As Control In Panel6.Controls
                                If TypeOf ctrl2 Is TextBox Then
                                    Dim txtBox2 As TextBox = CType(ctrl2, TextBox)
                                    'Cuando existe el Check en cualquiera de las 8 primeras posiciones de transportes.

                                    If txtBox2.Name = chkSender.Name.Split("_")(0) & "_tk" Then
                                        txtBox2.ResetText()
                                        If chkSender.Checked Then
                                            txtBox2.Text = valorIncremento
                                            txtBox2.Visible = True
                                        Else
                                            txtBox2.Visible = False
                                        End If
                                    End If

                                    If txtBox2.Name = chkSender.Name.Split("_")(0) & "_tk_cantidad" Then
                                        txtBox2.ResetText()
                                        If chkSender.Checked Then
                                            txtBox2.Text = tm3
                                            txtBox2.Visible = True
                                        Else
                                            txtBox2.Visible = False
                                        End If
                                    End If
                                End If
                            Next
                    End Select
                End If
            End If
        Next

        ' Runs once, after all checkboxes have been processed, with the same ComboBox14 value that
        ' selected the position.
        FormulasAlbaran(ComboBox14.SelectedValue)
    End Sub

    ''' <summary>
    ''' Event-style handler for an option checkbox: it shows or hides the option's two result
    ''' textboxes, creates them on first use, and then triggers the full recalculation. The pair is
    ''' identified only by the first segment of the checkbox name, so two checkboxes sharing that
    ''' segment share the same pair.
    ''' </summary>
    Private Sub valor_incremento(sender As CheckBox, e As EventArgs)
        Dim mYposicion As Integer = 4
        Dim mXposicion As Integer = 10

        Dim existeControl As Integer = 0
        For Each ctrl2 As Control In Panel6.Controls
            If TypeOf ctrl2 Is TextBox Then
                Dim txtBox2 As TextBox = CType(ctrl2, TextBox)
                'Cuando existe el Check en cualquiera de las 8 primeras posiciones de transportes.

                If ctrl2.Name = sender.Name.Split("_")(0) & "_tk" Or ctrl2.Name = sender.Name.Split("_")(0) & "_tk_cantidad" Then
                    ctrl2.ResetText()
                    If sender.Checked Then
                        ctrl2.Visible = True
                    Else
                        ctrl2.Visible = False
                    End If
                    existeControl = 1
                End If

            End If
        Next

        ' First use of this option: both boxes are created visible on the checkbox's row, whatever
        ' its checked state.
        If existeControl = 0 Then
            Dim textbox_2 As New TextBox
            textbox_2.Name = sender.Name.Split("_")(0) & "_tk"

            mYposicion = sender.Location.Y
            ' Offsets are fixed pixels from the checkbox. For a checkbox at X = 20 the amount box
            ' lands at 245 and the quantity box at 190, so the 50-pixel-wide quantity box ends 5
            ' pixels before the amount box starts.
            mXposicion = sender.Location.X + 35 + 190
            textbox_2.Location = New Point(mXposicion, mYposicion)
            textbox_2.Visible = True
            textbox_2.TextAlign = HorizontalAlignment.Center
            textbox_2.AutoSize = False
            textbox_2.Size = New Size(50, 20)
            Panel6.Controls.Add(textbox_2)

            Dim textbox_3 As New TextBox
            textbox_3.Name = sender.Name.Split("_")(0) & "_tk_cantidad"

            mYposicion = sender.Location.Y
            mXposicion = sender.Location.X + 35 + 135
            textbox_3.Location = New Point(mXposicion, mYposicion)
            textbox_3.Visible = True
            textbox_3.TextAlign = HorizontalAlignment.Center
            textbox_3.AutoSize = False
            textbox_3.Size = New Size(50, 20)
            Panel6.Controls.Add(textbox_3)
        End If

        ' FormulasAlbaran runs here and again at the end of calculo_valor_incremento, so one
        ' checkbox change calls it twice, each time with ComboBox14.SelectedValue as the position.
        FormulasAlbaran(ComboBox14.SelectedValue)
        calculo_valor_incremento(ComboBox14.SelectedValue)

    End Sub

    ''' <summary>
    ''' Clears the measurement and amount inputs and restores RadioButton1 and the Label9 caption
    ''' and position. The per-option textboxes created in Panel6 are left as they are.
    ''' </summary>
    Private Sub resetear_coste_albaran()
        TextBox1.ResetText() 'medición Tm
        TextBox2.ResetText() 'm3
        TextBox3.ResetText() ' albaranes
        TextBox4.ResetText()
        TextBox8.ResetText()
        TextBox11.ResetText() 'Importe
        TextBox13.ResetText()
        TextBox14.ResetText()
        TextBox15.ResetText()
        TextBox25.ResetText()
        TextBox26.ResetText()
        NumericUpDown3.ResetText()
        NumericUpDown4.ResetText()

        RadioButton1.Checked = True
        Label9.Text = "Importe "
        Label9.Location = New Point(435, 74)
    End Sub

    ''' <summary>
    ''' Adds a new article alias built from the current form values; the id of -1 marks the row as
    ''' new for GetAliasArticulos.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim accionSubCon = New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)
        'AÑADIR
        Dim id As Integer = -1 'la expresion -1 declara que es un nuevo alias.
        Dim nombre As String = ComboBox16.Text
        Dim nserie As String = Trim(ComboBox19.SelectedValue)
        Dim id_expediente As Integer = CInt(asunto_)
        Dim id_transportes As Integer = ComboBox14.SelectedValue
        Dim des_transportes As String = ComboBox15.Text
        Dim long_transportes As Decimal = Decimal.Parse(0)
        ' Empty dimension boxes are sent as 0, and dots are turned into commas as in the increment
        ' calculation.
        If Not TextBox38.Text = "" Then long_transportes = Decimal.Parse(TextBox38.Text.Replace(".", ","))
        Dim ancho_montaje As Decimal = Decimal.Parse(0)
        If Not TextBox35.Text = "" Then ancho_montaje = Decimal.Parse(TextBox35.Text.Replace(".", ","))
        Dim frentes_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox7.Text = "" Then frentes_transportes = Decimal.Parse(TextBox7.Text.Replace(".", ","))
        Dim alto_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox36.Text = "" Then alto_transportes = Decimal.Parse(TextBox36.Text.Replace(".", ","))
        ' An empty description, and below an empty amount, is sent as the "#" placeholder instead
        ' of an empty value.
        Dim descripcion As String = "#"
        If Not ComboBox17.Text = "" Then descripcion = Trim(ComboBox17.SelectedValue)
        Dim tipomedir As Integer
        ' tipomedir is 0 when RadioButton3 is checked and 1 otherwise.
        If RadioButton3.Checked = True Then tipomedir = 0 Else tipomedir = 1
        Dim importe As String = "#"
        If Not TextBox5.Text = "" Then importe = TextBox5.Text

        ' The returned value is kept in accionAlias and used below to select the affected alias
        ' once the list is reloaded.
        accionAlias = accionSubCon.GetAliasArticulos("INSERT", id, nombre, nserie, id_expediente, id_transportes, des_transportes, long_transportes, ancho_montaje, frentes_transportes, alto_transportes, descripcion, tipomedir, importe)

        ' The alias list is reloaded for the current ComboBox14 and ComboBox19 selections.
        todosalias = accionSubCon.GetAlias(ComboBox14.SelectedValue, ComboBox19.SelectedValue)

        'Refrescamos el combo con el almacen añadido y lo seleccionamos
        ComboBox16.DataSource = Nothing
        ' Clearing DataSource just before drops the old binding so the combo rebuilds its items
        ' from the new list; nombre is displayed, and codigo becomes the SelectedValue that the
        ' update and delete handlers convert with CInt.
        ComboBox16.DataSource = todosalias
        ComboBox16.DisplayMember = "nombre"
        ComboBox16.ValueMember = "codigo"

        ComboBox16.SelectedValue = accionAlias
        MsgBox("Artículo Añadido")
    End Sub

    ''' <summary>
    ''' Gathers the same fields as the add handler but sends UPDATE, using the code of the alias
    ''' selected in ComboBox16 as the id.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim accionSubCon = New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)

        'MODIFICAR
        Dim id As Integer = CInt(ComboBox16.SelectedValue)
        ' The name comes from the combo's text, which can differ from the selected item's name if
        ' the user typed over it.
        Dim nombre As String = ComboBox16.Text
        Dim nserie As String = Trim(ComboBox19.SelectedValue)
        Dim id_expediente As Integer = CInt(asunto_)
        Dim id_transportes As Integer = ComboBox14.SelectedValue
        Dim des_transportes As String = ComboBox15.Text
        Dim long_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox38.Text = "" Then long_transportes = Decimal.Parse(TextBox38.Text.Replace(".", ","))
        Dim ancho_montaje As Decimal = Decimal.Parse(0)
        If Not TextBox35.Text = "" Then ancho_montaje = Decimal.Parse(TextBox35.Text.Replace(".", ","))
        Dim frentes_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox7.Text = "" Then frentes_transportes = Decimal.Parse(TextBox7.Text.Replace(".", ","))
        Dim alto_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox36.Text = "" Then alto_transportes = Decimal.Parse(TextBox36.Text.Replace(".", ","))
        Dim descripcion As String = "#"
        If Not ComboBox17.Text = "" Then descripcion = Trim(ComboBox17.SelectedValue)
        Dim tipomedir As Integer
        If RadioButton3.Checked = True Then tipomedir = 0 Else tipomedir = 1
        Dim importe As String = "#"
        If Not TextBox5.Text = "" Then importe = TextBox5.Text

        accionAlias = accionSubCon.GetAliasArticulos("UPDATE", id, nombre, nserie, id_expediente, id_transportes, des_transportes, long_transportes, ancho_montaje, frentes_transportes, alto_transportes, descripcion, tipomedir, importe)

        todosalias = accionSubCon.GetAlias(ComboBox14.SelectedValue, ComboBox19.SelectedValue)

        'Refrescamos el combo con el almacen añadido y lo seleccionamos
        ComboBox16.DataSource = Nothing
        ComboBox16.DataSource = todosalias
        ComboBox16.DisplayMember = "nombre"
        ComboBox16.ValueMember = "codigo"

        ComboBox16.SelectedValue = accionAlias

        MsgBox("Artículo Modificado")
    End Sub

    ''' <summary>
    ''' Sends DELETE for the alias selected in ComboBox16; the other fields are gathered and sent
    ''' just as for insert and update.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim accionSubCon = New Consultas_Subcontratas_Mantenimiento(asunto_, N_ot_, _auth_id)

        'ELIMINAR
        Dim id As Integer = CInt(ComboBox16.SelectedValue)
        Dim nombre As String = ComboBox16.Text
        Dim nserie As String = Trim(ComboBox19.SelectedValue)
        Dim id_expediente As Integer = CInt(asunto_)
        Dim id_transportes As Integer = ComboBox14.SelectedValue
        Dim des_transportes As String = ComboBox15.Text
        Dim long_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox38.Text = "" Then long_transportes = Decimal.Parse(TextBox38.Text.Replace(".", ","))
        Dim ancho_montaje As Decimal = Decimal.Parse(0)
        If Not TextBox35.Text = "" Then ancho_montaje = Decimal.Parse(TextBox35.Text.Replace(".", ","))
        Dim frentes_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox7.Text = "" Then frentes_transportes = Decimal.Parse(TextBox7.Text.Replace(".", ","))
        Dim alto_transportes As Decimal = Decimal.Parse(0)
        If Not TextBox36.Text = "" Then alto_transportes = Decimal.Parse(TextBox36.Text.Replace(".", ","))
        Dim descripcion As String = "#"
        If Not ComboBox17.Text = "" Then descripcion = Trim(ComboBox17.SelectedValue)
        Dim tipomedir As Integer
        If RadioButton3.Checked = True Then tipomedir = 0 Else tipomedir = 1
        Dim importe As String = "#"
        If Not TextBox5.Text = "" Then importe = TextBox5.Text

        accionAlias = accionSubCon.GetAliasArticulos("DELETE", id, nombre, nserie, id_expediente, id_transportes, des_transportes, long_transportes, ancho_montaje, frentes_transportes, alto_transportes, descripcion, tipomedir, importe)

        todosalias = accionSubCon.GetAlias(ComboBox14.SelectedValue, ComboBox19.SelectedValue)

        'Refrescamos el combo con el almacen añadido y lo seleccionamos
        ComboBox16.DataSource = Nothing
        ComboBox16.DataSource = todosalias
        ComboBox16.DisplayMember = "nombre"
        ComboBox16.ValueMember = "codigo"

        ' The combo is then pointed at whatever value GetAliasArticulos returned for the delete.
        ComboBox16.SelectedValue = accionAlias

        MsgBox("Artículo Eliminado")
    End Sub

    ''' <summary>
    ''' Shows only the inputs that apply to the chosen position. Every optional control is hidden
    ''' first, and the Select Case then re-shows the set for MONTAJE (5), GRUA (7) or any other
    ''' position, so switching positions never leaves fields from the previous one visible.
    ''' </summary>
    Private Sub FormatoDatosAlbaran(id_posicion As Integer)
        Button15.Visible = False
        CheckBox1.Visible = False

        DateTimePicker4.Visible = False
        DateTimePicker5.Visible = False
        Label6.Visible = False

        Label29.Visible = False
        Label30.Visible = False

        Label33.Visible = False
        Label34.Visible = False
        Label35.Visible = False
        Label37.Visible = False
        Label40.Visible = False

        Label42.Visible = False
        Label44.Visible = False
        Label47.Visible = False


        TextBox8.Visible = False
        TextBox13.Visible = False
        TextBox14.Visible = False
        TextBox15.Visible = False
        TextBox25.Visible = False
        TextBox26.Visible = False

        NumericUpDown3.Visible = False
        NumericUpDown4.Visible = False

        Label9.Text = "Importe"
        Label9.Location = New Point(435, 74)

        Select Case id_posicion
            Case 5 '--MONTAJE
                Button15.Visible = True
                DateTimePicker4.Visible = True
                ' Position 5 uses both pickers as short dates, while position 7 below switches the
                ' same pickers to time format.
                DateTimePicker4.Format = DateTimePickerFormat.Short
                DateTimePicker5.Visible = True
                DateTimePicker5.Format = DateTimePickerFormat.Short
                CheckBox1.Visible = True

                Label29.Visible = True
                Label30.Visible = True

                Label33.Visible = True
                Label33.Text = "F. Montaje"
                Label37.Visible = True
                Label40.Visible = True
                Label40.Text = "Nº Andamio"

                Label42.Visible = True
                Label44.Visible = True
                Label47.Visible = True

                TextBox8.Visible = True
                TextBox13.Visible = True
                TextBox14.Visible = True
                TextBox15.Visible = True
                TextBox25.Visible = True
                TextBox26.Visible = True
            Case 7 'GRUA
                DateTimePicker4.Visible = True
                DateTimePicker4.Format = DateTimePickerFormat.Time
                DateTimePicker5.Visible = True
                DateTimePicker5.Format = DateTimePickerFormat.Time
                Label6.Visible = True

                Label33.Visible = True
                Label33.Text = "Inicio"
                Label35.Visible = True
                Label40.Visible = True
                Label40.Text = " Nº Grúa"
                NumericUpDown4.Visible = True
            ' Select Case takes the first matching case, so 5 and 7 never reach this one. For any
            ' other value, say 3, both conditions hold and Label40 reads Identificador.
            Case Is <> 5, Is <> 7
                Label40.Visible = True
                Label40.Text = "Identificador"

        End Select
    End Sub
End Class
