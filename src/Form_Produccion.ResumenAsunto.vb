' Fills a summary panel from three one-row tables: counts per status from Resumen_not, hours from
' Resumen_horas and amounts from Resumen_importe. Each value is read from row 0, with DBNull
' treated as zero. The last step derives four totals whose inputs depend on which radio button in
' GroupBox12 is checked. Some of those totals are read back from text boxes filled earlier, so the
' display steps must run before the Select Case. Each table must hold at least one row before the
' method is called.
Imports System.Data.OleDb
Imports System.DirectoryServices.ActiveDirectory
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DataGridViewAutoFilter
Imports MySqlConnector

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All results go into the Text of the form's text boxes, and the totals near the end are
    ''' computed partly from that text rather than from the tables.
    ''' </summary>
    Private Sub calcular_resumen_asunto()



        ' Each line follows one pattern: IIf swaps a DBNull cell for "0", Integer.Parse makes a
        ' whole number, and FormatNumber with zero digits adds group separators. A null cell shows
        ' as 0, and 1234 shows as 1,234 where the culture groups with commas.
        TextBox26.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Total_OT")), "0", Resumen_not.Rows.Item(0).Item("Total_OT"))), 0)
        TextBox27.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("TC")), "0", Resumen_not.Rows.Item(0).Item("TC"))), 0)
        TextBox29.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("TT")), "0", Resumen_not.Rows.Item(0).Item("TT"))), 0)
        TextBox38.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("No_Certificadas")), "0", Resumen_not.Rows.Item(0).Item("No_Certificadas"))), "0")
        TextBox33.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Certificadas")), "0", Resumen_not.Rows.Item(0).Item("Certificadas"))), "0")
        TextBox47.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("acta")), "0", Resumen_not.Rows.Item(0).Item("acta"))), "0")
        TextBox43.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Sin_acta")), "0", Resumen_not.Rows.Item(0).Item("Sin_acta"))), "0")
        ' The Certificadas count also feeds TextBox33, so both boxes carry the same number.
        TextBox68.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Certificadas")), "0", Resumen_not.Rows.Item(0).Item("Certificadas"))), "0")
        TextBox66.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("En_preparacion")), "0", Resumen_not.Rows.Item(0).Item("En_preparacion"))), "0")
        TextBox64.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Rechazado")), "0", Resumen_not.Rows.Item(0).Item("Rechazado"))), "0")
        TextBox62.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Pendiente_Aceptacion")), "0", Resumen_not.Rows.Item(0).Item("Pendiente_Aceptacion"))), "0")
        TextBox60.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Aceptado")), "0", Resumen_not.Rows.Item(0).Item("Aceptado"))), "0")
        TextBox53.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Terminado")), "0", Resumen_not.Rows.Item(0).Item("Terminado"))), "0")
        ' Shows the Terminado count minus the acta count, each null-safe, so Terminado 12 and acta
        ' 5 give 7, and a null acta leaves the whole Terminado count.
        TextBox51.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Terminado")), "0", Resumen_not.Rows.Item(0).Item("Terminado"))) - Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("acta")), "0", Resumen_not.Rows.Item(0).Item("acta"))), "0")
        TextBox71.Text = FormatNumber(Integer.Parse(IIf(IsDBNull(Resumen_not.Rows.Item(0).Item("Cancelado")), "0", Resumen_not.Rows.Item(0).Item("Cancelado"))), "0")


        ' Hours use Decimal.Parse and the "N" format, which applies the culture's default decimal
        ' places, so 7.5 shows as 7.50 where that default is two.
        TextBox40.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Total_OT")), "0", Resumen_horas.Rows.Item(0).Item("h_Total_OT"))), "N")
        TextBox41.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_TC")), "0", Resumen_horas.Rows.Item(0).Item("h_TC"))), "N")
        TextBox42.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_TT")), "0", Resumen_horas.Rows.Item(0).Item("h_TT"))), "N")
        TextBox45.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_No_Certificadas")), "0", Resumen_horas.Rows.Item(0).Item("h_No_Certificadas"))), "N")
        TextBox44.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Certificadas")), "0", Resumen_horas.Rows.Item(0).Item("h_Certificadas"))), "N")
        TextBox31.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_acta")), "0", Resumen_horas.Rows.Item(0).Item("h_acta"))), "N")
        TextBox32.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Sin_acta")), "0", Resumen_horas.Rows.Item(0).Item("h_Sin_acta"))), "N")
        ' h_Certificadas is also shown in TextBox44.
        TextBox59.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Certificadas")), "0", Resumen_horas.Rows.Item(0).Item("h_Certificadas"))), "N")
        TextBox58.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_En_preparacion")), "0", Resumen_horas.Rows.Item(0).Item("h_En_preparacion"))), "N")
        TextBox57.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Rechazado")), "0", Resumen_horas.Rows.Item(0).Item("h_Rechazado"))), "N")
        TextBox55.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Pendiente_Aceptacion")), "0", Resumen_horas.Rows.Item(0).Item("h_Pendiente_Aceptacion"))), "N")
        TextBox56.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Aceptado")), "0", Resumen_horas.Rows.Item(0).Item("h_Aceptado"))), "N")
        TextBox49.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Terminado")), "0", Resumen_horas.Rows.Item(0).Item("h_Terminado"))), "N")
        ' The same difference as the count box, but in hours: h_Terminado 40.25 minus h_acta 10
        ' shows 30.25.
        TextBox50.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Terminado")), "0", Resumen_horas.Rows.Item(0).Item("h_Terminado"))) - Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_acta")), "0", Resumen_horas.Rows.Item(0).Item("h_acta"))), "N")
        TextBox70.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_horas.Rows.Item(0).Item("h_Cancelado")), "0", Resumen_horas.Rows.Item(0).Item("h_Cancelado"))), "N")


        ' These amounts are kept for the Ejecutado branch. Each one is formatted with "N" and then
        ' converted back, so it is rounded to the format's decimal places, and 12.347 becomes
        ' 12.35. The first one reads the i_Continua column, not i_Certificadas.
        Dim certificadas As Decimal = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Continua")), "0", Resumen_importe.Rows.Item(0).Item("i_Continua"))), "N")
        Dim noCertificadas As Decimal = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_no_certificadas")), "0", Resumen_importe.Rows.Item(0).Item("i_no_certificadas"))), "N")
        ' ===== IMPORTES ===== 
        TextBox37.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Certificadas")), "0", Resumen_importe.Rows.Item(0).Item("i_Certificadas"))), "N")
        TextBox48.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_acta")), "0", Resumen_importe.Rows.Item(0).Item("i_acta"))), "N")
        TextBox46.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Sin_acta")), "0", Resumen_importe.Rows.Item(0).Item("i_Sin_acta"))), "N")
        TextBox69.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Certificadas")), "0", Resumen_importe.Rows.Item(0).Item("i_Certificadas"))), "N")
        TextBox67.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_En_preparacion")), "0", Resumen_importe.Rows.Item(0).Item("i_En_preparacion"))), "N")
        TextBox65.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Rechazado")), "0", Resumen_importe.Rows.Item(0).Item("i_Rechazado"))), "N")
        TextBox63.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Pendiente_Aceptacion")), "0", Resumen_importe.Rows.Item(0).Item("i_Pendiente_Aceptacion"))), "N")
        TextBox61.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Aceptado")), "0", Resumen_importe.Rows.Item(0).Item("i_Aceptado"))), "N")
        TextBox54.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Terminado")), "0", Resumen_importe.Rows.Item(0).Item("i_Terminado"))), "N")
        ' The amount difference uses the same pair of columns as the count and hour boxes:
        ' i_Terminado minus i_acta.
        TextBox52.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Terminado")), "0", Resumen_importe.Rows.Item(0).Item("i_Terminado"))) - Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_acta")), "0", Resumen_importe.Rows.Item(0).Item("i_acta"))), "N")
        TextBox72.Text = Format(Decimal.Parse(IIf(IsDBNull(Resumen_importe.Rows.Item(0).Item("i_Cancelado")), "0", Resumen_importe.Rows.Item(0).Item("i_Cancelado"))), "N")


        '=== seleccion si es certificado o no ===
        Dim us = GroupBox12.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        ' The branch is picked by the Text of the first checked RadioButton inside GroupBox12. A
        ' Text that matches none of the three cases leaves the four total boxes unchanged.
        Select Case us.Text
            Case "Ejecutado"
                ' Ejecutado takes its amounts straight from the table. With i_Continua 100,
                ' i_no_certificadas 40 and i_Certificadas 60, TextBox28 shows 100, TextBox39 shows
                ' 40, TextBox30 shows 60+40=100 and TextBox25 shows 100+100=200.
                TextBox28.Text = Format(certificadas, "N")
                TextBox39.Text = Format(noCertificadas, "N")
                ' The sums parse formatted text back, which works because Decimal.Parse's default
                ' style accepts the group separators that "N" inserted in the same culture.
                TextBox30.Text = Format(decimal.Parse(TextBox37.Text) + decimal.Parse(TextBox39.Text), "N")
                TextBox25.Text = Format(decimal.Parse(TextBox28.Text) + decimal.Parse(TextBox30.Text), "N")
            Case "Definir"
                ' With no numeric rate entered, the method clears the totals and returns.
                If Not IsNumeric(TextBox8.Text) Then
                    TextBox28.Text = ""
                    TextBox39.Text = ""
                    TextBox30.Text = ""
                    TextBox25.Text = ""
                    Exit Sub
                End If
                ' Definir prices hours at the rate in TextBox8. TextBox28 is the h_TC hours from
                ' TextBox41 times the rate, and TextBox39 is the h_No_Certificadas hours from
                ' TextBox45 times the rate, so 10 hours at 25 gives 250.00. These boxes are filled
                ' earlier in the method, which is why the hours block must run first.
                TextBox28.Text = Format(Decimal.Parse(TextBox41.Text) * Decimal.Parse(TextBox8.Text), "N")
                TextBox39.Text = Format(Decimal.Parse(TextBox45.Text) * Decimal.Parse(TextBox8.Text), "N")
                ' The totals then combine as in Ejecutado: with TextBox37 at 60 and TextBox39 at
                ' 250, TextBox30 shows 310, and with TextBox28 at 250, TextBox25 shows 560.
                TextBox30.Text = Format(decimal.Parse(TextBox37.Text) + decimal.Parse(TextBox39.Text), "N")
                TextBox25.Text = Format(decimal.Parse(TextBox28.Text) + decimal.Parse(TextBox30.Text), "N")

            Case "Media Mensual"

        End Select


    End Sub


End Class
