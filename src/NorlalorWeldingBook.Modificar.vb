' Saves the form's edits for the record kind held in btn_seleccionado: 1 isometrico, 2 union, 3
' spool, 4 linea, 5 circuito. For each kind it reads the form's text boxes and combo boxes and
' passes them to an InsertNorlalorWeldingBook method. ConsultasNorlalorWeldingBook supplies the
' lookups needed before saving: cancellation data, the latest revision and equivalent inches.
' After some saves the handler rebuilds the summary grids in the table layout panels, and it
' always ends by showing the returned text. Form-level state (btn_seleccionado, the cofigurar_
' flags, datosIsometrico, resultado_prueba_circuito) must be set before the click.
Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every branch calls an ICG method with 2 as its first argument and keeps the returned text in
    ''' res_string for the final message box.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click

        Dim res_string As String
        ' Stays -1, and fecha_anula stays "#", unless TextBox2 reads "ANULADO"; both are passed
        ' unchanged to every save call below.
        Dim id_usuario_anula As Integer = -1
        Dim fecha_anula As String = "#"

        ' An empty TextBox4 becomes -1; otherwise the returned text is converted implicitly to
        ' Integer, so it must hold a whole number.
        Dim num_isometrico As Integer = IIf(TextBox4.Text = "", -1, TextBox4.Text)
        Dim ICG As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim CDW As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        ' For a cancelled record the cancelling employee and date are read back from the stored
        ' isometric, so the save calls receive those instead of the defaults.
        If TextBox2.Text = "ANULADO" Then
            ' Empties the shared datosIsometrico table before the query result replaces it.
            datosIsometrico.Clear()

            datosIsometrico = CDW.GetDatosIsometrico(TextBox4.Text)

            ' If several rows come back, the last row's employee and date are the ones kept.
            For Each fila In datosIsometrico.Rows

                id_usuario_anula = fila("empleado_anular")
                ' The stored date is parsed and rewritten in the current culture's default
                ' date-time format before it is sent as text.
                fecha_anula = Date.Parse(fila("fecha_anular")).ToString

            Next
        End If

        ' No branch matches a value outside 1 to 5, so nothing is saved in that case.
        Select Case btn_seleccionado
            Case 1

                ' An empty combo box is sent as -1 and an empty TextBox8 as the string "Null";
                ' otherwise the combo's SelectedValue and the box's text go through unchanged.
                res_string = ICG.isometrico(2,
                                TextBox4.Text,
                                TextBox5.Text,
                                IIf(TextBox8.Text = "", "Null", TextBox8.Text),
                                TextBox7.Text,
                                IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue),
                                IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue),
                                IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue),
                                IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue),
                                IIf(ComboBox6.Text = "", -1, ComboBox6.SelectedValue),
                                IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue),
                                IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue),
                                IIf(ComboBox12.Text = "", -1, ComboBox12.SelectedValue),
                                IIf(ComboBox10.Text = "", -1, ComboBox10.SelectedValue),
                                IIf(ComboBox11.Text = "", -1, ComboBox11.SelectedValue),
                                TextBox9.Text,
                                TextBox12.Text,
                                id_usuario_anula,
                                fecha_anula)

                ' Redraws the isometric summary in TableLayoutPanel7 after the save.
                quitar_objetos_de_uniones(0, 0, 0, 0, 1, 0, 0)
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)

            Case 2

                ' Found by scanning TableLayoutPanel9; if it holds more than one grid, the last
                ' one found is used.
                Dim dtg_resumen_uniones As DataGridView

                For Each ctrl As Control In TableLayoutPanel9.Controls
                    If TypeOf ctrl Is DataGridView Then
                        dtg_resumen_uniones = ctrl
                    End If
                Next

                ' With no selected row the union named in TextBox6 is saved from the form fields
                ' alone; with a selection, each selected union is saved in turn.
                If dtg_resumen_uniones.SelectedRows.Count = 0 Then
                    ' The revision text is split on underscores and only the part before the first
                    ' one is kept as an Integer, so "3_B" gives 3.
                    Dim ultima_revision As Integer = CDW.GetUltimaRevision(TextBox4.Text).Split("_"c)(0)
                    ' Equivalent inches depend on the union in TextBox6 plus the combos used below
                    ' as union type, diameter, schedule and rating (ComboBox4, 2, 7, 8), each -1
                    ' when empty.
                    Dim pulgadas_eq As Decimal = CDW.GetPulgadasEquivalentes(TextBox6.Text,
                                                                IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue),
                                                                IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue),
                                                                IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue),
                                                                IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue))

                    ' When TextBox8 is empty the inches go as the text "0" (the Replace matters
                    ' only where a culture writes a comma), otherwise as pulgadas_eq; IIf
                    ' evaluates both branches either way.
                    res_string = ICG.union(2,
                                    TextBox6.Text,
                                    TextBox5.Text,
                                    TextBox4.Text,
                                    IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue),
                                    TextBox7.Text,
                                    IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue),
                                    IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue),
                                    IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue),
                                    IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue),
                                    IIf(ComboBox12.Text = "", -1, ComboBox12.SelectedValue),
                                    IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue),
                                    IIf(ComboBox6.Text = "", -1, ComboBox6.SelectedValue),
                                    IIf(ComboBox10.Text = "", -1, ComboBox10.SelectedValue),
                                    IIf(ComboBox11.Text = "", -1, ComboBox11.SelectedValue),
                                    TextBox9.Text,
                                    IIf(TextBox8.Text = "", Decimal.Parse(0).ToString.Replace(",", "."), pulgadas_eq),
                                    ultima_revision,
                                    id_usuario_anula,
                                    fecha_anula,
                                    IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue),
                                    IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue))

                Else
                    ' Declared once and overwritten on each selected row.
                    Dim id_union As Integer
                    Dim num_union As String
                    Dim valor_diam As Decimal
                    Dim ultima_revision As Integer

                    ' Each selected grid row yields one save call with the same form values, so
                    ' three selected rows mean three union saves.
                    For Each row As DataGridViewRow In dtg_resumen_uniones.SelectedRows
                        ' Grid column 0 holds the union id and column 1 its number.
                        id_union = row.Cells(0).Value
                        num_union = row.Cells(1).Value

                        ' Depends only on TextBox4, so every selected union gets the same
                        ' revision.
                        ultima_revision = CDW.GetUltimaRevision(TextBox4.Text).Split("_"c)(0)

                        ' Here the equivalent inches are computed from the selected row's id
                        ' instead of TextBox6.
                        valor_diam = CDW.GetPulgadasEquivalentes(id_union,
                                                                IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue),
                                                                IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue),
                                                                IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue),
                                                                IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue))

                        Dim datos_union_original As DataTable = CDW.GetDatosUniones(id_union)

                        ' Each field starts at -1, or Nothing for the two text fields, and takes
                        ' the form's value only when its cofigurar_ flag is 1.
                        Dim u_diam As Integer = -1
                        Dim u_tipo_union As Integer = -1
                        Dim u_ubicaion As Integer = -1
                        Dim u_schedule As Integer = -1
                        Dim u_rating As Integer = -1
                        Dim u_material As Integer = -1
                        Dim u_spool As Integer = -1
                        Dim u_circuito As Integer = -1
                        Dim u_pieza_1 As Integer = -1
                        Dim u_pieza_2 As Integer = -1
                        Dim u_union_critica As Integer = -1
                        Dim u_tipo_conex_union As Integer = -1
                        Dim u_tie_in As String = Nothing
                        Dim u_observaciones As String = Nothing

                        ' The assignments read only flags and form controls, so every row gives
                        ' the same values; with no rows every field keeps its default.
                        For Each satatus_objeto In datos_union_original.Rows
                            If cofigurar_diametro = 1 Then
                                u_diam = ComboBox2.SelectedValue
                            End If
                            If cofigurar_tipounion = 1 Then
                                u_tipo_union = ComboBox4.SelectedValue
                            End If
                            If cofigurar_observaciones = 1 Then
                                u_observaciones = TextBox7.Text
                            End If
                            If cofigurar_ubicacion = 1 Then
                                u_ubicaion = ComboBox3.SelectedValue
                            End If
                            If cofigurar_schedule = 1 Then
                                u_schedule = ComboBox7.SelectedValue
                            End If
                            If cofigurar_rating = 1 Then
                                u_rating = ComboBox8.SelectedValue
                            End If
                            If cofigurar_material = 1 Then
                                u_material = ComboBox12.SelectedValue
                            End If
                            If cofigurar_spool = 1 Then
                                u_spool = ComboBox6.SelectedValue
                            End If
                            If cofigurar_circuito = 1 Then
                                u_circuito = ComboBox5.SelectedValue
                            End If
                            If cofigurar_Tie_in = 1 Then
                                u_tie_in = TextBox9.Text
                            End If
                            If cofigurar_Pieza1 = 1 Then
                                u_pieza_1 = ComboBox10.SelectedValue
                            End If
                            If cofigurar_Pieza2 = 1 Then
                                u_pieza_2 = ComboBox11.SelectedValue
                            End If
                            If cofigurar_UnionCritica = 1 Then
                                u_union_critica = ComboBox9.SelectedValue
                            End If
                            If cofigurar_TipoConexionUnion = 1 Then
                                u_tipo_conex_union = ComboBox1.SelectedValue
                            End If
                        Next

                        ' Unlike the unselected path, the row's id and number and the converted
                        ' num_isometrico are passed instead of the raw text boxes.
                        res_string = ICG.union(2,
                                        id_union,
                                        num_union,
                                        num_isometrico,
                                        u_diam,
                                        u_observaciones,
                                        u_tipo_union,
                                        u_ubicaion,
                                        u_schedule,
                                        u_rating,
                                        u_material,
                                        u_circuito,
                                        u_spool,
                                        u_pieza_1,
                                        u_pieza_2,
                                        u_tie_in,
                                        IIf(TextBox8.Text = "", Decimal.Parse(0).ToString.Replace(",", "."), valor_diam),
                                        ultima_revision,
                                        id_usuario_anula,
                                        fecha_anula,
                                        u_union_critica,
                                        u_tipo_conex_union)
                    Next
                End If


                ' Redraws the full union view in TableLayoutPanel9 and the per-union summary in
                ' TableLayoutPanel5 for num_isometrico.
                quitar_objetos_de_uniones(0, 1, 0, 0, 0, 0, 1)
                dtg_resumen_iso_por_uniones_vista_completa(num_isometrico, -1, TableLayoutPanel9, 0, 0, 2, 1)
                dtg_resumen_iso_por_uniones(num_isometrico, -1, TableLayoutPanel5, 0, 0, 1, 1)

                ' Recomputes the isometric's equivalent-inch total after the union saves and shows
                ' it in TextBox13.
                TextBox13.Text = Decimal.Parse(CDW.CalculoPulgEquivalentes(0, num_isometrico, -1, 1))
            Case 3

                ' The date from DateTimePicker3 is formatted as yyyy-MM-dd, so it does not depend
                ' on culture.
                res_string = ICG.spool(2,
                            TextBox6.Text,
                            TextBox5.Text,
                            TextBox7.Text,
                            num_isometrico,
                            IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue),
                            DateTimePicker3.Value.ToString("yyyy-MM-dd"),
                            id_usuario_anula,
                            fecha_anula)

            Case 4

                ' A line takes only the three text boxes and the cancellation values.
                res_string = ICG.linea(2,
                           TextBox6.Text,
                           TextBox5.Text,
                           TextBox7.Text,
                           id_usuario_anula,
                           fecha_anula)

            Case 5

                ' Val reads TextBox6's leading number, so "12" is sent as is while "", "0" or
                ' "abc" become -1; empty text fields become "#", and resultado_prueba_circuito
                ' comes from form-level state.
                res_string = ICG.circuito(2,
                                IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1),
                                TextBox5.Text,
                                IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue),
                                IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue),
                                IIf(TextBox7.Text = "", "#", TextBox7.Text),
                                IIf(TextBox9.Text = "", "#", TextBox9.Text),
                                IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue),
                                DateTimePicker3.Value.ToString("yyyy-MM-dd"),
                                resultado_prueba_circuito,
                                id_usuario_anula,
                                fecha_anula)

                ' Same refresh as the isometric branch.
                quitar_objetos_de_uniones(0, 0, 0, 0, 1, 0, 0)
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)

        End Select

        ' Shows whatever text the chosen save call returned.
        MsgBox(res_string)

    End Sub

End Class
