' Two button handlers on the welding-book form send the record that is currently selected to one
' of five operations on InsertNorlalorWeldingBook and show the returned text in a message box. The
' shared field btn_seleccionado picks the operation: isometrico, union, spool, linea or circuito.
' Each handler builds fresh insert and query objects from the same four form-level identifiers.
' Button19 passes 3 as the first argument and Button18 passes 4, and otherwise they send the same
' arguments. After some operations, a handler redraws summary grids or reloads detail fields so
' that the form shows the new state.
Imports MySql.Data.MySqlClient
Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes operation code 3. If btn_seleccionado is outside 1 to 5, no case runs, resp stays
    ''' Nothing, and the message box shows empty text.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        ' New objects are built on every click, so they pick up the current values of id_asunto_,
        ' _auth_id, id_cliente_ and id_ObraGenerica.
        Dim consultar_ = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta2_ = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim resp As String
        Select Case btn_seleccionado
            Case 1
                ' Empty TextBox8 or TextBox7 is sent as the literal string "Null". CInt on the
                ' other fields throws if TextBox4 or any listed combo holds no numeric value.
                ' ComboBox12's value is sent twice, once as an Integer and once as a String.
                resp = consultar_.isometrico(3, CInt(TextBox4.Text), TextBox5.Text, IIf(TextBox8.Text = "", "Null", TextBox8.Text), IIf(TextBox7.Text = "", "Null", TextBox7.Text),
                                 CInt(ComboBox2.SelectedValue), CInt(ComboBox3.SelectedValue), CInt(ComboBox4.SelectedValue), CInt(ComboBox5.SelectedValue), CInt(ComboBox6.SelectedValue),
                                 CInt(ComboBox7.SelectedValue), CInt(ComboBox8.SelectedValue), CInt(ComboBox12.SelectedValue), CInt(ComboBox10.SelectedValue), CInt(ComboBox11.SelectedValue),
                                 CStr(ComboBox12.SelectedValue), TextBox5.Text, -1, "#")
                ' Redraws the per-matter isometric summary grid in TableLayoutPanel7 so that it
                ' reflects the change.
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)

                ' Reloads the detail fields of this isometric, keyed by the number in TextBox4.
                datos_individuales_isometrico(TextBox4.Text)
            Case 2
                ' Takes the text before the first underscore of the latest revision and converts
                ' it to Integer. For example, "3_A" gives 3.
                Dim ultima_revision_ As Integer = consulta2_.GetUltimaRevision(TextBox4.Text).Split("_")(0)
                ' Empty combos are sent as -1 instead of their SelectedValue. An empty TextBox8
                ' becomes Decimal 0, because Decimal.Parse(0).ToString() yields "0" before CDec.
                resp = consultar_.union(3, TextBox6.Text, TextBox5.Text, TextBox4.Text, IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue), TextBox7.Text,
                                        IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue), IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue), IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue), IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue),
                                        IIf(ComboBox12.Text = "", -1, ComboBox12.SelectedValue), IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue), IIf(ComboBox6.Text = "", -1, ComboBox6.SelectedValue), IIf(ComboBox10.Text = "", -1, ComboBox10.SelectedValue), IIf(ComboBox11.Text = "", -1, ComboBox11.SelectedValue),
                                        TextBox9.Text, CDec(IIf(TextBox8.Text = "", Decimal.Parse(0).ToString().Replace(",", "."), TextBox8.Text)), ultima_revision_, -1, "#", IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue), IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue))
                ' Refreshes the full joints view for the isometric whose number is in TextBox4,
                ' shown in TableLayoutPanel9.
                dtg_resumen_iso_por_uniones_vista_completa(CInt(TextBox4.Text), -1, TableLayoutPanel9, 0, 0, 2, 1)
            Case 3
                resp = consultar_.spool(3, CInt(TextBox6.Text), TextBox5.Text, TextBox7.Text, CInt(TextBox4.Text), CInt(ComboBox5.SelectedValue), DateTimePicker3.Value.ToString("yyyy-MM-dd"), -1, "#")
            Case 4
                resp = consultar_.linea(3, CInt(TextBox6.Text), TextBox5.Text, TextBox7.Text, -1, "#")
            Case 5
                ' Val returns 0 for empty or non-numeric text, so the identifier falls back to -1.
                ' For example, "12" gives 12 and "" gives -1. An empty TextBox9 is sent as "#".
                resp = consultar_.circuito(3, CInt(IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1)), TextBox5.Text, IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue), IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue), TextBox7.Text, IIf(TextBox9.Text = "", "#", TextBox9.Text),
                                            IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue), DateTimePicker3.Value.ToString("yyyy-MM-dd"), resultado_prueba_circuito, -1, "#")
                ' Only Button19 reloads circuit details afterwards. Button18 does not.
                datos_individuales_circuito(TextBox6.Text)

        End Select

        MsgBox(resp)
    End Sub

    ''' <summary>
    ''' Same dispatch as Button19 but with operation code 4, and it skips the individual isometric
    ''' and circuit reloads.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim consultar_ = New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consulta2_ = New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim resp As String
        Select Case btn_seleccionado
            Case 1
                resp = consultar_.isometrico(4, CInt(TextBox4.Text), TextBox5.Text, IIf(TextBox8.Text = "", "Null", TextBox8.Text), IIf(TextBox7.Text = "", "Null", TextBox7.Text),
                                 CInt(ComboBox2.SelectedValue), CInt(ComboBox3.SelectedValue), CInt(ComboBox4.SelectedValue), CInt(ComboBox5.SelectedValue), CInt(ComboBox6.SelectedValue),
                                 CInt(ComboBox7.SelectedValue), CInt(ComboBox8.SelectedValue), CInt(ComboBox12.SelectedValue), CInt(ComboBox10.SelectedValue), CInt(ComboBox11.SelectedValue),
                                 CStr(ComboBox12.SelectedValue), TextBox5.Text, -1, "#")
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)
            Case 2
                ' Same revision extraction as in Button19. GetUltimaRevision must return text
                ' whose first underscore-separated part is an integer.
                Dim ultima_revision_ As Integer = consulta2_.GetUltimaRevision(TextBox4.Text).Split("_")(0)
                resp = consultar_.union(4, TextBox6.Text, TextBox5.Text, TextBox4.Text, IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue), TextBox7.Text,
                                        IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue), IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue), IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue), IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue),
                                        IIf(ComboBox12.Text = "", -1, ComboBox12.SelectedValue), IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue), IIf(ComboBox6.Text = "", -1, ComboBox6.SelectedValue), IIf(ComboBox10.Text = "", -1, ComboBox10.SelectedValue), IIf(ComboBox11.Text = "", -1, ComboBox11.SelectedValue),
                                        TextBox9.Text, CDec(IIf(TextBox8.Text = "", Decimal.Parse(0).ToString().Replace(",", "."), TextBox8.Text)), ultima_revision_, -1, "#", IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue), IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue))
                dtg_resumen_iso_por_uniones_vista_completa(CInt(TextBox4.Text), -1, TableLayoutPanel9, 0, 0, 2, 1)

            Case 3
                resp = consultar_.spool(4, CInt(TextBox6.Text), TextBox5.Text, TextBox7.Text, CInt(TextBox4.Text), CInt(ComboBox5.SelectedValue), DateTimePicker3.Value.ToString("yyyy-MM-dd"), -1, "#")
            Case 4
                resp = consultar_.linea(4, CInt(TextBox6.Text), TextBox5.Text, TextBox7.Text, -1, "#")
            Case 5
                ' resultado_prueba_circuito is read from form state here rather than from a
                ' control.
                resp = consultar_.circuito(4, CInt(IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1)), TextBox5.Text, IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue), IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue), TextBox7.Text, IIf(TextBox9.Text = "", "#", TextBox9.Text),
                                            IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue), DateTimePicker3.Value.ToString("yyyy-MM-dd"), resultado_prueba_circuito, -1, "#")
        End Select

        ' Shows whatever text the chosen insert method returned.
        MsgBox(resp)
    End Sub
End Class
