' Builds a daily and a cumulative work summary for one date when Button35 is clicked, and can pass
' the result to Exportar.generar_InformeJR. A Consultas_Resumen_Asunto object, made from the
' form's id_asunto_, _auth_id and id_cliente, returns seven DataTables, two executed amounts and a
' title. The handler writes every figure into text boxes. Later figures are worked out by parsing
' those boxes again, so the boxes hold the shared working state and the order in which they are
' filled matters. When CheckBox6 is ticked, the finished box texts are sent to the export call.
Imports MySql.Data.MySqlClient
Imports SpreadsheetLight
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO.Path
Imports Ionic.Zip
Imports System.Net.NetworkInformation


Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' TextBox193 must already hold a decimal quantity that can be parsed, because the amount and
  ''' cost figures below multiply by it. This handler never sets that box.
  ''' </summary>
  Private Sub Button35_Click(sender As Object, e As EventArgs) Handles Button35.Click

    ' The query date is sent as an ISO yyyy-MM-dd string. F_fin and periodo_informeJR are set on
    ' the query object before any Get call, so every query below sees them.
    Dim fecha As String = DateTimePicker19.Value.ToString("yyyy-MM-dd")

    Dim resumen_informJR As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)

    resumen_informJR.F_fin = DateTimePicker20.Value.ToString("yyyy-MM-dd")

    ' periodo_informeJR is 1 when CheckBox7 is ticked and 0 otherwise.
    If CheckBox7.Checked = True Then
      resumen_informJR.periodo_informeJR = 1
    ElseIf CheckBox7.Checked = False Then
      resumen_informJR.periodo_informeJR = 0
    End If

    Dim dt_prod_improduct_JR As New DataTable
    Dim dt_prod_improduct_acum_JR As New DataTable
    Dim dt_resumen_horas_JR As New DataTable
    Dim dt_ots_dia_JR As New DataTable
    Dim dt_ots_acum_JR As New DataTable
    Dim dt_prolongaciones_JR As New DataTable
    Dim dt_prolongaciones_acum_JR As New DataTable

    ' Every query uses the same date. The _acum and Total variants supply the cumulative
    ' counterparts of the daily tables.
    dt_prod_improduct_JR = resumen_informJR.GetResumenImproductivos_JR(fecha)
    dt_prod_improduct_acum_JR = resumen_informJR.GetTotalImproductivos_JR(fecha)
    dt_resumen_horas_JR = resumen_informJR.GetResumenHoras_JR(fecha, id_asunto_)
    dt_ots_dia_JR = resumen_informJR.GetResumenOTs_JR(fecha)
    dt_ots_acum_JR = resumen_informJR.GetResumenTotalOTs_JR(fecha)
    dt_prolongaciones_JR = resumen_informJR.GetProlongaciones_JR(fecha, id_asunto_)
    dt_prolongaciones_acum_JR = resumen_informJR.GetProlongacionesAcumulado_JR(fecha, id_asunto_)
    ' The daily and total executed amounts are the numerators of the hourly values computed
    ' further down.
    Dim Ejecutado_dia_JR As Decimal = resumen_informJR.GetEjecutadoDia_JR(fecha)
    Dim Ejecutado_total_JR As Decimal = resumen_informJR.GetEjecutadoTotal_JR(fecha)
    ' The title is used only by the export call at the end.
    Dim titulo_informeJR As String = resumen_informJR.GettituloInformeJR
    Dim sum1_JR As Decimal
    sum1_JR = 0

    ' Only the first row of the hours table is checked. When its direct plus indirect hours sum to
    ' zero, the handler stops before clearing any box, so the previous figures stay on screen.
    If (Decimal.Parse(dt_resumen_horas_JR.Rows(0)("M_OD")) + Decimal.Parse(dt_resumen_horas_JR.Rows(0)("M_OI"))) = 0 Then
      MsgBox("No hay producción introducida para el día indicado")
      Exit Sub
    End If

    ' The daily non-productive boxes must be cleared here. Codes without a row leave their box
    ' empty, and the shared 13/15 box adds onto its current text.
    TextBox118.ResetText()
    TextBox119.ResetText()
    TextBox120.ResetText()
    TextBox124.ResetText()
    TextBox125.ResetText()
    TextBox126.ResetText()
    TextBox127.ResetText()
    TextBox128.ResetText()
    TextBox129.ResetText()
    TextBox133.ResetText()
    TextBox134.ResetText()
    TextBox135.ResetText()
    TextBox136.ResetText()
    TextBox137.ResetText()
    TextBox185.ResetText()
    TextBox186.ResetText()

    ' Each row's code selects one box. A code outside the listed ones fills no box but is still
    ' counted in the total.
    For Each row As DataRow In dt_prod_improduct_JR.Rows

      If row("id_cod_improductivo") = 1 Then
        TextBox118.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 2 Then
        TextBox119.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 3 Then
        TextBox120.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 4 Then
        TextBox124.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 5 Then
        TextBox125.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 6 Then
        TextBox126.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 7 Then
        TextBox127.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 8 Then
        TextBox128.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 9 Then
        TextBox129.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 10 Then
        TextBox133.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 11 Then
        TextBox134.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 12 Then
        TextBox135.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 13 Or row("id_cod_improductivo") = 15 Then
        TextBox136.Text = Format(Decimal.Parse(IIf(TextBox136.Text = "", 0, TextBox136.Text)) + Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 14 Then
        TextBox137.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 46 Then
        TextBox185.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      End If

      ' The total adds the raw column value, not the rounded box text. It also includes rows whose
      ' code has no box, so TextBox186 can be larger than the sum of the visible boxes.
      sum1_JR = sum1_JR + row("hr_Improd_dia")

    Next

    TextBox186.Text = Format(sum1_JR, "N")

    Dim sum2_JR As Decimal
    sum2_JR = 0
    ' The cumulative boxes get the same reset, including TextBox216, which receives the cumulative
    ' total.
    TextBox232.ResetText()
    TextBox230.ResetText()
    TextBox228.ResetText()
    TextBox231.ResetText()
    TextBox229.ResetText()
    TextBox227.ResetText()
    TextBox226.ResetText()
    TextBox225.ResetText()
    TextBox224.ResetText()
    TextBox223.ResetText()
    TextBox222.ResetText()
    TextBox221.ResetText()
    TextBox220.ResetText()
    TextBox219.ResetText()
    TextBox218.ResetText()
    TextBox216.ResetText()

    ' The cumulative table uses the same code-to-box mapping and also reads its hours from the
    ' hr_Improd_dia column.
    For Each row As DataRow In dt_prod_improduct_acum_JR.Rows

      If row("id_cod_improductivo") = 1 Then
        TextBox232.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 2 Then
        TextBox230.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 3 Then
        TextBox228.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 4 Then
        TextBox231.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 5 Then
        TextBox229.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 6 Then
        TextBox227.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 7 Then
        TextBox226.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 8 Then
        TextBox225.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 9 Then
        TextBox224.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 10 Then
        TextBox223.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 11 Then
        TextBox222.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 12 Then
        TextBox221.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 13 Or row("id_cod_improductivo") = 15 Then
        ' Codes 13 and 15 accumulate into TextBox220 in the same way as the daily 13/15 box.
        TextBox220.Text = Format(Decimal.Parse(IIf(TextBox220.Text = "", 0, TextBox220.Text)) + Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 14 Then
        TextBox219.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      ElseIf row("id_cod_improductivo") = 46 Then
        TextBox218.Text = Format(Decimal.Parse(row("hr_Improd_dia")), "N")
      End If

      ' The cumulative total also adds raw values; sum2_JR is reused unrounded for the cumulative
      ' cost further down.
      sum2_JR = sum2_JR + row("hr_Improd_dia")

    Next

    TextBox216.Text = Format(sum2_JR, "N")

    ' If the table holds several rows, the values of the last row are the ones left in the boxes.
    For Each row In dt_resumen_horas_JR.Rows
      ' Format "N" rounds to two decimals and adds the current culture's group separator.
      ' Decimal.Parse reads the text back under the same culture, so later arithmetic works on
      ' rounded figures. For example, 1234.567 becomes "1,234.57" in an English culture and
      ' 1234.57 once parsed.
      TextBox187.Text = Format(Decimal.Parse(row("M_OD")), "N")
      TextBox188.Text = Format(Decimal.Parse(row("M_OI")), "N")
      TextBox189.Text = Format(Decimal.Parse(row("M_OD_acum")), "N")
      TextBox190.Text = Format(Decimal.Parse(row("M_OI_acum")), "N")
      TextBox265.Text = Format(Decimal.Parse(row("Desc_Comp_dia")), "N")
      TextBox264.Text = Format(Decimal.Parse(row("Desc_Comp_acum")), "N")
    Next

    ' Daily and cumulative direct plus indirect hours are multiplied by the TextBox193 quantity.
    ' For example, 30 direct and 10 indirect hours with a quantity of 20 give 800.00.
    TextBox191.Text = Format(Decimal.Parse((Decimal.Parse(TextBox187.Text) + Decimal.Parse(TextBox188.Text)) * Decimal.Parse(TextBox193.Text)), "N")
    TextBox192.Text = Format(Decimal.Parse((Decimal.Parse(TextBox189.Text) + Decimal.Parse(TextBox190.Text)) * Decimal.Parse(TextBox193.Text)), "N")

    ' As with the hours table, the last row's four status counts are the ones displayed.
    For Each row In dt_ots_dia_JR.Rows
      TextBox194.Text = Format(Decimal.Parse(row("Ejec_Term")), "N")
      TextBox195.Text = Format(Decimal.Parse(row("En_Curso")), "N")
      TextBox196.Text = Format(Decimal.Parse(row("Sin_Com")), "N")
      TextBox197.Text = Format(Decimal.Parse(row("Term")), "N")
    Next

    ' The day's total is the sum of the four status counts just written.
    TextBox198.Text = Format(Decimal.Parse((Decimal.Parse(TextBox194.Text) + Decimal.Parse(TextBox195.Text) + Decimal.Parse(TextBox196.Text) + Decimal.Parse(TextBox197.Text))), "N")

    For Each row In dt_ots_acum_JR.Rows
      TextBox238.Text = Format(Decimal.Parse(row("Ejec_Term")), "N")
      TextBox237.Text = Format(Decimal.Parse(row("En_Curso")), "N")
      TextBox236.Text = Format(Decimal.Parse(row("Sin_Com")), "N")
      TextBox235.Text = Format(Decimal.Parse(row("Term")), "N")
    Next

    ' The cumulative total is built the same way from the four cumulative status boxes.
    TextBox234.Text = Format(Decimal.Parse(Decimal.Parse(TextBox238.Text) + Decimal.Parse(TextBox237.Text) + Decimal.Parse(TextBox236.Text) + Decimal.Parse(TextBox235.Text)), "N")

    Dim hours_JR As Decimal
    hours_JR = 0

    ' A DBNull value counts as 0, and three of the nine boxes are always set to 0. With no rows,
    ' hours_JR stays 0 and these boxes keep whatever text they had before.
    For Each row In dt_prolongaciones_JR.Rows
      TextBox207.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HE")), 0, row("HE"))), "N")
      TextBox210.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HN_nocturnas")), 0, row("HN_nocturnas"))), "N")
      TextBox208.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HERT")), 0, row("HERT"))), "N")
      TextBox211.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HRT_nocturnas")), 0, row("HRT_nocturnas"))), "N")
      TextBox209.Text = Format(Decimal.Parse("0"), "N")
      TextBox212.Text = Format(Decimal.Parse("0"), "N")
      TextBox213.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HE_festivas")), 0, row("HE_festivas"))), "N")
      TextBox214.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HERT_festivas")), 0, row("HERT_festivas"))), "N")
      TextBox215.Text = Format(Decimal.Parse("0"), "N")
      ' The sum of the nine boxes is formatted as text and converted back to Decimal by the
      ' assignment, so hours_JR carries two decimals.
      hours_JR = Format(Decimal.Parse(Decimal.Parse(TextBox207.Text) + Decimal.Parse(TextBox210.Text) + Decimal.Parse(TextBox208.Text) + Decimal.Parse(TextBox211.Text) + Decimal.Parse(TextBox209.Text) + Decimal.Parse(TextBox212.Text) + Decimal.Parse(TextBox213.Text) + Decimal.Parse(TextBox214.Text) + Decimal.Parse(TextBox215.Text)), "N")
    Next

    Dim quantity_JR As Decimal
    quantity_JR = Decimal.Parse(TextBox193.Text)

    Dim unit_price_JR As Decimal
    ' The hourly value is the executed amount divided by the day's direct plus indirect hours,
    ' with both the divisor and the result rounded to two decimals. For example, 1000 over 30 + 10
    ' hours gives 25.00.
    unit_price_JR = Format(Decimal.Parse(Decimal.Parse(Ejecutado_dia_JR) / Format(Decimal.Parse(Decimal.Parse(TextBox187.Text) + Decimal.Parse(TextBox188.Text)), "N")), "N")

    ' The executed amount minus the share attributed to extended hours. Continuing the example
    ' with 4 extended hours, 1000 − 25 × 4 = 900.00. TextBox200 gets 100.00, and TextBox202 adds
    ' the two back to 1000.00.
    TextBox199.Text = Format(Decimal.Parse(Decimal.Parse(Ejecutado_dia_JR) - Decimal.Parse(Decimal.Parse(unit_price_JR) * Decimal.Parse(hours_JR))), "N")
    TextBox200.Text = Format(Decimal.Parse(unit_price_JR * hours_JR), "N")
    ' The cost of the day's non-productive hours is the rounded total in TextBox186 times the
    ' quantity. For example, 6.00 × 20 = 120.00.
    TextBox201.Text = Format(Decimal.Parse(Decimal.Parse(TextBox186.Text) * quantity_JR), "N")
    TextBox202.Text = Format(Decimal.Parse(Decimal.Parse(TextBox199.Text) + Decimal.Parse(TextBox200.Text)), "N")

    Dim hours_acum_JR As Decimal
    hours_acum_JR = 0

    ' The cumulative extended hours are handled like the daily ones: DBNull counts as 0, three
    ' boxes are fixed at 0, and the last row wins.
    For Each row In dt_prolongaciones_acum_JR.Rows
      TextBox250.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HE")), 0, row("HE"))), "N")
      TextBox252.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HN_nocturnas")), 0, row("HN_nocturnas"))), "N")
      TextBox247.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HERT")), 0, row("HERT"))), "N")
      TextBox249.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HRT_nocturnas")), 0, row("HRT_nocturnas"))), "N")
      TextBox243.Text = Format(Decimal.Parse("0"), "N")
      TextBox244.Text = Format(Decimal.Parse("0"), "N")
      TextBox253.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HE_festivas")), 0, row("HE_festivas"))), "N")
      TextBox251.Text = Format(Decimal.Parse(IIf(IsDBNull(row("HERT_festivas")), 0, row("HERT_festivas"))), "N")
      TextBox245.Text = Format(Decimal.Parse("0"), "N")
      hours_acum_JR = Format(Decimal.Parse(Decimal.Parse(TextBox250.Text) + Decimal.Parse(TextBox252.Text) + Decimal.Parse(TextBox247.Text) + Decimal.Parse(TextBox249.Text) + Decimal.Parse(TextBox243.Text) + Decimal.Parse(TextBox244.Text) + Decimal.Parse(TextBox253.Text) + Decimal.Parse(TextBox251.Text) + Decimal.Parse(TextBox245.Text)), "N")
    Next

    Dim unit_price_acum_JR As Decimal
    ' The cumulative hourly value divides the total executed amount by cumulative direct plus
    ' indirect hours, rounded in the same two steps as the daily value.
    unit_price_acum_JR = Format(Decimal.Parse(Decimal.Parse(Ejecutado_total_JR) / Format(Decimal.Parse(Decimal.Parse(TextBox189.Text) + Decimal.Parse(TextBox190.Text)), "N")), "N")

    ' The cumulative split mirrors the daily one: the executed total minus the extended-hour
    ' share, that share itself, and their sum in TextBox206.
    TextBox203.Text = Format(Decimal.Parse(Decimal.Parse(Ejecutado_total_JR) - Decimal.Parse(Decimal.Parse(unit_price_acum_JR) * Decimal.Parse(hours_acum_JR))), "N")
    TextBox204.Text = Format(Decimal.Parse(unit_price_acum_JR * hours_acum_JR), "N")
    ' Unlike the daily cost, this multiplies the unrounded sum2_JR rather than the text of a box.
    TextBox205.Text = Format(Decimal.Parse(Decimal.Parse(sum2_JR) * quantity_JR), "N")
    TextBox206.Text = Format(Decimal.Parse(Decimal.Parse(TextBox203.Text) + Decimal.Parse(TextBox204.Text)), "N")

    ' Non-productive hours are shown as a percentage of direct hours, or 0 when direct hours are
    ' zero. For example, 6 over 30 gives "20.00 %". The next line does the same with the
    ' cumulative figures.
    TextBox257.Text = Format(If(Decimal.Parse(TextBox187.Text) = 0, 0D, Decimal.Parse(Decimal.Parse(TextBox186.Text) * 100 / Decimal.Parse(TextBox187.Text))), "N") & " %"
    TextBox256.Text = Format(If(Decimal.Parse(TextBox189.Text) = 0, 0D, Decimal.Parse(Decimal.Parse(TextBox216.Text) * 100 / Decimal.Parse(TextBox189.Text))), "N") & " %"

    ' The export receives box texts, not numbers. Empty non-productive boxes are sent as "0" so
    ' every slot carries a value.
    If CheckBox6.Checked = True Then
      Dim xlsObj As New Exportar(id_asunto_, _auth_id, id_cliente)

      xlsObj.generar_InformeJR(asunto_, fecha, titulo_informeJR, TextBox187.Text, TextBox189.Text, TextBox188.Text, TextBox190.Text, TextBox191.Text, TextBox192.Text, TextBox207.Text,
                               TextBox210.Text, TextBox213.Text, TextBox208.Text, TextBox211.Text, TextBox214.Text, TextBox209.Text, TextBox212.Text, TextBox215.Text,
                               TextBox250.Text, TextBox252.Text, TextBox253.Text, TextBox247.Text, TextBox249.Text, TextBox251.Text, TextBox243.Text, TextBox244.Text,
                               TextBox245.Text, TextBox194.Text, TextBox195.Text, TextBox196.Text, TextBox197.Text, TextBox198.Text, TextBox238.Text, TextBox237.Text,
                               TextBox236.Text, TextBox235.Text, TextBox234.Text, TextBox199.Text, TextBox200.Text, TextBox201.Text, TextBox202.Text, TextBox203.Text,
                               TextBox204.Text, TextBox205.Text, TextBox206.Text, IIf(TextBox118.Text = "", "0", TextBox118.Text), IIf(TextBox119.Text = "", "0", TextBox119.Text),
                               IIf(TextBox120.Text = "", "0", TextBox120.Text), IIf(TextBox124.Text = "", "0", TextBox124.Text), IIf(TextBox125.Text = "", "0", TextBox125.Text),
                               IIf(TextBox126.Text = "", "0", TextBox126.Text), IIf(TextBox127.Text = "", "0", TextBox127.Text), IIf(TextBox128.Text = "", "0", TextBox128.Text),
                               IIf(TextBox129.Text = "", "0", TextBox129.Text), IIf(TextBox133.Text = "", "0", TextBox133.Text), IIf(TextBox134.Text = "", "0", TextBox134.Text),
                               IIf(TextBox135.Text = "", "0", TextBox135.Text), IIf(TextBox136.Text = "", "0", TextBox136.Text), IIf(TextBox137.Text = "", "0", TextBox137.Text),
                               IIf(TextBox185.Text = "", "0", TextBox185.Text), IIf(TextBox186.Text = "", "0", TextBox186.Text), IIf(TextBox232.Text = "", "0", TextBox232.Text),
                               IIf(TextBox230.Text = "", "0", TextBox230.Text), IIf(TextBox228.Text = "", "0", TextBox228.Text), IIf(TextBox231.Text = "", "0", TextBox231.Text),
                               IIf(TextBox229.Text = "", "0", TextBox229.Text), IIf(TextBox227.Text = "", "0", TextBox227.Text), IIf(TextBox226.Text = "", "0", TextBox226.Text),
                               IIf(TextBox225.Text = "", "0", TextBox225.Text), IIf(TextBox224.Text = "", "0", TextBox224.Text), IIf(TextBox223.Text = "", "0", TextBox223.Text),
                               IIf(TextBox222.Text = "", "0", TextBox222.Text), IIf(TextBox221.Text = "", "0", TextBox221.Text), IIf(TextBox220.Text = "", "0", TextBox220.Text),
                               IIf(TextBox219.Text = "", "0", TextBox219.Text), IIf(TextBox218.Text = "", "0", TextBox218.Text), IIf(TextBox216.Text = "", "0", TextBox216.Text),
                               TextBox193.Text, TextBox257.Text, TextBox256.Text, TextBox265.Text, TextBox264.Text)

      ' Unticking CheckBox6 means the next click only refreshes the screen unless an export is
      ' requested again.
      CheckBox6.Checked = False
    End If

  End Sub

End Class
