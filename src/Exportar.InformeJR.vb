' Fills a fixed Excel template with one day's maintenance report figures and saves the result as a
' separate workbook. It uses Excel through COM interop and drives it from a single method. That
' method opens the template, waits, writes every argument into a fixed cell of sheet "Hoja1", and
' then saves under a name built from the subject and the date argument. The Finally block closes
' the workbook and quits Excel whether or not saving was reached. If any parse fails, the
' exception reaches the caller and no output file is written.
Imports System.IO
Imports System.Threading

Partial Public Class Exportar
    Public Sub generar_InformeJR(asunto As String, fecha As String, mantenimiento As String, mod_diario As String, mod_acum As String, moi_diario As String, moi_acum As String, coste_diario As String, coste_acum As String,
                                 prol_extra As String, prol_noct As String, prol_fest As String, reten_extra As String, reten_noct As String, reten_fest As String, oferta_extra As String, oferta_noct As String, oferta_fest As String,
                                 total_prol_extra As String, total_prol_noct As String, total_prol_fest As String, total_reten_extra As String, total_reten_noct As String, total_reten_fest As String, total_oferta_extra As String, total_oferta_noct As String, total_oferta_fest As String,
                                 ot_dia As String, ot_curso As String, ot_sin As String, ot_terminadas As String, ot_total As String, ot_dia_acum As String, ot_curso_acum As String, ot_sin_acum As String, ot_terminadas_acum As String, ot_total_acum As String,
                                 gen_ot_realizadas As String, gen_prolongac As String, gen_improd As String, gen_total As String, acum_ot_realizadas As String, acum_prolongac As String, acum_improd As String, acum_total As String,
                                 impr41 As String, impr42 As String, impr43 As String, impr44 As String, impr45 As String, impr46 As String, impr47 As String, impr48 As String, impr49 As String, impr50 As String,
                                 impr51 As String, impr52 As String, impr53 As String, impr54 As String, imprmeisa As String, imprtotal As String,
                                 T_impr41 As String, T_impr42 As String, T_impr43 As String, T_impr44 As String, T_impr45 As String, T_impr46 As String, T_impr47 As String, T_impr48 As String, T_impr49 As String, T_impr50 As String,
                                 T_impr51 As String, T_impr52 As String, T_impr53 As String, T_impr54 As String, T_imprmeisa As String, T_imprtotal As String,
                                 hora_compl As String, porc_dia As String, porc_total As String, D_C_dia As String, D_C_acum As String)
        Dim cn As New Conexion

        Dim exc As Microsoft.Office.Interop.Excel.Application
        Dim libros_trabajo As Microsoft.Office.Interop.Excel.Workbooks
        Dim libro_trabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim hoja_trabajo As Microsoft.Office.Interop.Excel.Worksheet
        Dim hoja_trabajo1 As Microsoft.Office.Interop.Excel.Worksheet


        Dim rango As Microsoft.Office.Interop.Excel.Range
        Dim rango1 As Microsoft.Office.Interop.Excel.Range

        ' This is the template workbook; it is opened and never saved in place, since the save
        ' goes to the separate path built from rutaArchivo1.
        Dim rutaArchivo As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\CONTROL DIARIO MTO.xlsx"
        ' This is only a filename prefix; the subject, date and extension are appended to it just
        ' before saving.
        Dim rutaArchivo1 As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORME_MTO\CONTROL DIARIO MTO_"

        ' Excel is started before the Try, so a failure here leaves nothing to close; from here on
        ' the Finally guarantees Quit.
        exc = New Microsoft.Office.Interop.Excel.Application()
        Try

        exc.Visible = True
        ' With alerts off, Excel shows no confirmation dialogs, so SaveAs replaces an existing
        ' report of the same name without asking.
        exc.DisplayAlerts = False
        libros_trabajo = exc.Workbooks
        ' Opens the template in the new Excel instance; if this throws, libro_trabajo stays
        ' Nothing, which the Finally checks for.
        libro_trabajo = libros_trabajo.Open(rutaArchivo)
        ' Blocks the calling thread for seven seconds after opening and before any cell is
        ' written.
        Thread.Sleep(7000)

        hoja_trabajo = libro_trabajo.Sheets("Hoja1")

        '' TITULO
        hoja_trabajo.Range("E1").Value = asunto & " - " & mantenimiento
        ' The cell receives a Date value rather than the raw text, so Excel applies the cell's own
        ' date format.
        hoja_trabajo.Range("J1").Value = Date.Parse(fecha)

        '' FECHA GENERAR
        hoja_trabajo.Range("B28").Value = "GENERADO A FECHA " & Date.Parse(fecha)

        ' In rows 4 to 6, column C holds the daily value and column D the accumulated one;
        ' hora_compl in C7 has no accumulated counterpart.
        hoja_trabajo.Range("C4").Value = Decimal.Parse(mod_diario)
        hoja_trabajo.Range("C5").Value = Decimal.Parse(moi_diario)
        hoja_trabajo.Range("C6").Value = Decimal.Parse(coste_diario)
        hoja_trabajo.Range("C7").Value = Decimal.Parse(hora_compl)
        hoja_trabajo.Range("D4").Value = Decimal.Parse(mod_acum)
        hoja_trabajo.Range("D5").Value = Decimal.Parse(moi_acum)
        hoja_trabajo.Range("D6").Value = Decimal.Parse(coste_acum)

        ' Rows 11 to 13 hold the prolongation, retention and offer figures, with columns C, D and
        ' E carrying the extra, night and holiday variants.
        hoja_trabajo.Range("C11").Value = Decimal.Parse(prol_extra)
        hoja_trabajo.Range("C12").Value = Decimal.Parse(reten_extra)
        hoja_trabajo.Range("C13").Value = Decimal.Parse(oferta_extra)
        hoja_trabajo.Range("D11").Value = Decimal.Parse(prol_noct)
        hoja_trabajo.Range("D12").Value = Decimal.Parse(reten_noct)
        hoja_trabajo.Range("D13").Value = Decimal.Parse(oferta_noct)
        hoja_trabajo.Range("E11").Value = Decimal.Parse(prol_fest)
        hoja_trabajo.Range("E12").Value = Decimal.Parse(reten_fest)
        hoja_trabajo.Range("E13").Value = Decimal.Parse(oferta_fest)

        ' Rows 16 to 18 repeat the layout of rows 11 to 13 for the total_ parameters.
        hoja_trabajo.Range("C16").Value = Decimal.Parse(total_prol_extra)
        hoja_trabajo.Range("C17").Value = Decimal.Parse(total_reten_extra)
        hoja_trabajo.Range("C18").Value = Decimal.Parse(total_oferta_extra)
        hoja_trabajo.Range("D16").Value = Decimal.Parse(total_prol_noct)
        hoja_trabajo.Range("D17").Value = Decimal.Parse(total_reten_noct)
        hoja_trabajo.Range("D18").Value = Decimal.Parse(total_oferta_noct)
        hoja_trabajo.Range("E16").Value = Decimal.Parse(total_prol_fest)
        hoja_trabajo.Range("E17").Value = Decimal.Parse(total_reten_fest)
        hoja_trabajo.Range("E18").Value = Decimal.Parse(total_oferta_fest)

        ' Rows 21 to 25 hold the work-order counts, with column C for the day and column D for the
        ' accumulated values.
        hoja_trabajo.Range("C21").Value = Decimal.Parse(ot_dia)
        hoja_trabajo.Range("C22").Value = Decimal.Parse(ot_curso)
        hoja_trabajo.Range("C23").Value = Decimal.Parse(ot_sin)
        hoja_trabajo.Range("C24").Value = Decimal.Parse(ot_terminadas)
        hoja_trabajo.Range("C25").Value = Decimal.Parse(ot_total)

        hoja_trabajo.Range("D21").Value = Decimal.Parse(ot_dia_acum)
        hoja_trabajo.Range("D22").Value = Decimal.Parse(ot_curso_acum)
        hoja_trabajo.Range("D23").Value = Decimal.Parse(ot_sin_acum)
        hoja_trabajo.Range("D24").Value = Decimal.Parse(ot_terminadas_acum)
        hoja_trabajo.Range("D25").Value = Decimal.Parse(ot_total_acum)

        ' Row 28 takes the gen_ values and row 29 the acum_ values across columns C to F; B28 on
        ' the same row already holds the generation text.
        hoja_trabajo.Range("C28").Value = Decimal.Parse(gen_ot_realizadas)
        hoja_trabajo.Range("C29").Value = Decimal.Parse(acum_ot_realizadas)
        hoja_trabajo.Range("D28").Value = Decimal.Parse(gen_prolongac)
        hoja_trabajo.Range("D29").Value = Decimal.Parse(acum_prolongac)
        hoja_trabajo.Range("E28").Value = Decimal.Parse(gen_improd)
        hoja_trabajo.Range("E29").Value = Decimal.Parse(acum_improd)
        hoja_trabajo.Range("F28").Value = Decimal.Parse(gen_total)
        hoja_trabajo.Range("F29").Value = Decimal.Parse(acum_total)

        hoja_trabajo.Range("I5").Value = Decimal.Parse(impr41)
        hoja_trabajo.Range("I6").Value = Decimal.Parse(impr42)
        hoja_trabajo.Range("I7").Value = Decimal.Parse(impr43)
        hoja_trabajo.Range("I8").Value = Decimal.Parse(impr44)
        hoja_trabajo.Range("I9").Value = Decimal.Parse(impr45)
        hoja_trabajo.Range("I10").Value = Decimal.Parse(impr46)
        hoja_trabajo.Range("I11").Value = Decimal.Parse(impr47)
        hoja_trabajo.Range("I12").Value = Decimal.Parse(impr48)
        hoja_trabajo.Range("I13").Value = Decimal.Parse(impr49)
        hoja_trabajo.Range("I14").Value = Decimal.Parse(impr50)
        hoja_trabajo.Range("I15").Value = Decimal.Parse(impr51)
        hoja_trabajo.Range("I16").Value = Decimal.Parse(impr52)
        hoja_trabajo.Range("I17").Value = Decimal.Parse(impr53)
        hoja_trabajo.Range("I18").Value = Decimal.Parse(impr54)
        hoja_trabajo.Range("I19").Value = Decimal.Parse(imprmeisa)
        hoja_trabajo.Range("I20").Value = Decimal.Parse(imprtotal)


        hoja_trabajo.Range("J5").Value = Decimal.Parse(T_impr41)
        hoja_trabajo.Range("J6").Value = Decimal.Parse(T_impr42)
        hoja_trabajo.Range("J7").Value = Decimal.Parse(T_impr43)
        hoja_trabajo.Range("J8").Value = Decimal.Parse(T_impr44)
        hoja_trabajo.Range("J9").Value = Decimal.Parse(T_impr45)
        hoja_trabajo.Range("J10").Value = Decimal.Parse(T_impr46)
        hoja_trabajo.Range("J11").Value = Decimal.Parse(T_impr47)
        hoja_trabajo.Range("J12").Value = Decimal.Parse(T_impr48)
        hoja_trabajo.Range("J13").Value = Decimal.Parse(T_impr49)
        hoja_trabajo.Range("J14").Value = Decimal.Parse(T_impr50)
        hoja_trabajo.Range("J15").Value = Decimal.Parse(T_impr51)
        hoja_trabajo.Range("J16").Value = Decimal.Parse(T_impr52)
        hoja_trabajo.Range("J17").Value = Decimal.Parse(T_impr53)
        hoja_trabajo.Range("J18").Value = Decimal.Parse(T_impr54)
        hoja_trabajo.Range("J19").Value = Decimal.Parse(T_imprmeisa)
        hoja_trabajo.Range("J20").Value = Decimal.Parse(T_imprtotal)

        ' The two percentages are written as text, not parsed, so they land in the cell exactly as
        ' passed; a Nothing argument would throw here.
        hoja_trabajo.Range("I21").Value = porc_dia.ToString
        hoja_trabajo.Range("J21").Value = porc_total.ToString
        hoja_trabajo.Range("I22").Value = Decimal.Parse(D_C_dia)
        hoja_trabajo.Range("J22").Value = Decimal.Parse(D_C_acum)

        ' The output folder is created on first use; CreateDirectory would also succeed if it
        ' already existed.
        If Not Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORME_MTO") Then
            Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\INFORME_MTO")
        End If

        ' "/" in the subject is replaced because it cannot appear in a file name; for example,
        ' subject "LINEA 1/2" gives "CONTROL DIARIO MTO_LINEA 1_2_" followed by fecha and ".xlsx".
        ' The fecha string is appended unchanged.
        rutaArchivo1 = rutaArchivo1 & asunto.Replace("/", "_") & "_" & fecha & ".xlsx"

        libro_trabajo.SaveAs(rutaArchivo1)
        Finally
        ' The check covers the case where Open failed and no workbook was assigned.
        If libro_trabajo IsNot Nothing Then libro_trabajo.Close()
        ' Quits the Excel instance started at the top, so no Excel process is left behind after a
        ' failed parse or save.
        exc.Quit()
        End Try

    End Sub

End Class
