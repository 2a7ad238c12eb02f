' Reads welding-procedure data from a workbook the user picks and tabulates it into that
' workbook's Datos_wps sheet, then saves it as a new file under Documents. Excel is driven over
' COM. Column A of every other sheet is loaded as an array and scanned row by row. Each row whose
' text holds a known label is cut apart with Split, Substring and LastIndexOf to fill one string
' per field. After each sheet the fields go to one row of columns AA to BP and are then cleared,
' so values never carry over between rows. The Finally block quits Excel whether the run ends by
' cancel, error or success.
Imports MySqlConnector
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class HomologacionSoldador
    Inherits System.Windows.Forms.Form

    Private Sub copiar_a_excel()
        ' One string per extracted field. Each one that is written lands in a fixed column from AA
        ' to BP of Datos_wps, and one that is never set leaves its cell empty.
        Dim wps, estado_soldadura, pqr, diametro_material, especificacion_material, espesor_material, alcance, clase_permitida, espesor_ranura, proceso_soldadura, f_numero_gtaw, f_numero_smaw, aws_gtaw, aws_smaw, diametro_electrodo, tamaño_hilo, espesor_metal_depositado, modo_soldadura, precalentamiento As String
        Dim temperatura_entrepasadas, num_pasadas, calentamiento_libre, gradiente_calentamiento, gradiente_calentamiento_inferior, velocidad_gradiente_calentamiento, gradiente_calentamiento_superior, temperatura_mantenimiento, mínimo As String
        Dim maximo, gradiente_enfriamiento_interpases_inferior, gradiente_enfriamiento_inferior, velocidad_gradiente_enfriamiento, tamaño_tapa, gradiente_enfriamiento_inferior_libre, gas_proteccion, composicion_mezcla, caudal_gtaw, caudal_smaw, amperios_gtaw_min, amperios_gtaw_max, amperios_smaw_min, amperios_smaw_max, velocidadavancegtaw, velocidadavancesmaw As String
        Dim conex As New Conexion, aplicacion_excel As Object, libros As Object
        ' Excel is bound late through CreateObject. Calls on these Object values, and on the cell
        ' values below, are resolved at run time, so a misspelled member fails only when it runs.
        aplicacion_excel = CreateObject("Excel.Application")
        Try
        ' This blank workbook stays open and unsaved until Quit in the Finally block.
        libros = aplicacion_excel.Workbooks.Add
        ' Exit Sub inside Try still runs the Finally block, so Excel is shut down on cancel too.
        If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        Dim hojas As Object
        Dim rango_origen As Excel.Range
        Dim ultima_fila As Integer
        Dim ruta As String = OpenFileDialog1.FileName
        Dim fila_destino As Integer
        Dim destinoxlsx As String
        ' After Open, the chosen file is the active workbook. The unqualified Worksheets call on
        ' the next line therefore looks in that file, and Datos_wps must exist there.
        libros = aplicacion_excel.Workbooks.Open(ruta)
        hojas = aplicacion_excel.Worksheets("Datos_wps")
        ' Output starts at row 2, below the header row of Datos_wps.
        fila_destino = 2
        ' Sheets are visited in workbook order, and each sheet other than Datos_wps yields one
        ' output row.
        For Each objetohoja As Microsoft.Office.Interop.Excel.Worksheet In libros.Worksheets
            If objetohoja.Name <> "Datos_wps" Then
                objetohoja.Select()
                ' Jumping up from row 1,000,000 finds the last non-empty cell in column A. If the
                ' column is empty, this gives row 1.
                ultima_fila = objetohoja.Range("A1000000").End(Excel.XlDirection.xlUp).Row
                rango_origen = objetohoja.Range(objetohoja.Cells(1, 1), objetohoja.Cells(ultima_fila, 1))
                ' Value of a multi-cell range is a 1-based two-dimensional array. That is why rows
                ' are read as (contador, 1), and why contador runs from 1.
                Dim array_origen As Array = rango_origen.Value
                For contador = 1 To ultima_fila
                    ' Empty cells come back as Nothing and are skipped before any string call is
                    ' made on them.
                    If array_origen(contador, 1) Is Nothing Then Continue For
                    ' The ElseIf chain stops at the first label found. A row holding two labels is
                    ' parsed only by the earlier branch, so the order of the branches matters.
                    If array_origen(contador, 1).Contains("WPS Nº") Then
                        ' Keeps the last word. For "WPS Nº X1" the last space is at 6, so the
                        ' result is "X1".
                        wps = array_origen(contador, 1).substring(array_origen(contador, 1).lastindexof(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("REVISION") Then
                        estado_soldadura = array_origen(contador, 1).Split("REVISION")(1).split(" ")(0).Trim
                    ElseIf array_origen(contador, 1).Contains("PQR") Then
                        pqr = array_origen(contador, 1).substring(array_origen(contador, 1).lastindexof(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("Diseño") Then
                        diametro_material = array_origen(contador, 1).substring(array_origen(contador, 1).lastindexof(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("METAL BASE") Then
                        ' Here the values sit on the row after the label. Splitting on the letter
                        ' "a" gives the specification before the first "a" and the thickness
                        ' between the first and second "a". For "X a Y" these are "X" and "Y".
                        especificacion_material = array_origen(contador + 1, 1).Split("a")(0).Trim
                        espesor_material = array_origen(contador + 1, 1).Split("a")(1).Trim
                    ElseIf array_origen(contador, 1).Contains("Especificación, tipo y grado") Then
                        ' The next row is split at the en dash: the part before it goes to alcance
                        ' and the part after it to clase_permitida.
                        alcance = array_origen(contador + 1, 1).split("–")(0).trim
                        clase_permitida = array_origen(contador + 1, 1).split("–")(1).trim
                    ElseIf array_origen(contador, 1).Contains("Espesores") Then
                        ' The last word before ÷ goes to espesor_ranura, and the first word after
                        ' it goes to proceso_soldadura. For "Espesores 3÷19 mm" these are "3" and
                        ' "19".
                        espesor_ranura = array_origen(contador, 1).Split("÷")(0).Trim.ToString
                        espesor_ranura = espesor_ranura.Substring(espesor_ranura.LastIndexOf(" ") + 1)
                        proceso_soldadura = array_origen(contador, 1).Split("÷")(1).Trim.split(" ")(0)
                    ElseIf array_origen(contador, 1).Contains("F nº") Then
                        If array_origen(contador, 1).Contains("GTAW") Then
                            ' Takes the third word (index 2) of the text ahead of the marker. For
                            ' "F nº 6 (GTAW)" the words are "F", "nº", "6", so the result is "6".
                            f_numero_gtaw = array_origen(contador, 1).Split("(GTAW)")(0).split(" ")(2).Trim
                        End If
                        If array_origen(contador, 1).Contains("(SMAW)") Then
                            ' When both processes share the row, the SMAW value is the second word
                            ' after the slash. The space after "/" makes the first word empty: for
                            ' "... / 4 (SMAW)" the result is "4".
                            If array_origen(contador, 1).contains("/") Then
                                f_numero_smaw = array_origen(contador, 1).Split("/")(1).Split(" ")(1).Trim
                            Else
                                f_numero_smaw = array_origen(contador, 1).Split("(SMAW)")(0).split(" ")(2).Trim
                            End If
                        End If
                    ElseIf array_origen(contador, 1).Contains("A.W.S.") Then
                        If array_origen(contador, 1).Contains("/") Then
                            ' With both values on one row, GTAW is the text after the first ")"
                            ' and before the slash, and SMAW is everything after the slash.
                            aws_gtaw = array_origen(contador, 1).Split("/")(0).split(")")(1).Trim
                            aws_smaw = array_origen(contador, 1).Split("/")(1).Trim
                        Else
                            ' With a single value, the previous row's text decides which process
                            ' it belongs to.
                            If array_origen(contador - 1, 1).contains("GTAW") Then
                                aws_gtaw = array_origen(contador, 1).Split(")")(1).Trim
                            ElseIf array_origen(contador - 1, 1).contains("SMAW") Then
                                aws_smaw = array_origen(contador, 1).Split(")")(1).Trim
                            End If
                        End If
                    ElseIf array_origen(contador, 1).Contains("Tamaño electrodo") Then
                        ' A dash in the row leaves the value unset, so its output cell stays
                        ' empty.
                        If array_origen(contador, 1).contains("-") Then
                        Else
                            ' Chained single-letter splits. "Tamaño electrodo 3.2 mm" splits at
                            ' "d" into "o 3.2 mm", then at "o" into " 3.2 mm", then at "m" into "
                            ' 3.2 ", which trims to "3.2".
                            diametro_electrodo = array_origen(contador, 1).Split("d")(1).Split("o")(1).Split("m")(0).Trim
                        End If
                    ElseIf array_origen(contador, 1).Contains("Tamaño del hilo") Then
                        If array_origen(contador, 1).contains("-") Then
                        Else
                            tamaño_hilo = array_origen(contador, 1).Split("o ")(2).Split("m")(0).Trim
                        End If
                    ElseIf array_origen(contador, 1).Contains("Espesor metal depositado") Then
                        If array_origen(contador, 1).contains("(GTAW)") Then
                            espesor_metal_depositado = array_origen(contador, 1).Split("(")(0).Split("o")(3).Trim
                            ' modo_soldadura receives the SMAW figure. It comes from the following
                            ' row when this row is the GTAW one (this check), or from this same
                            ' row when it carries "(SMAW)" (next check).
                            If array_origen(contador + 1, 1).contains("(SMAW)") Then
                                modo_soldadura = array_origen(contador + 1, 1).Split("(")(0).Trim
                            End If
                        End If
                        If array_origen(contador, 1).contains("(SMAW)") Then
                            modo_soldadura = array_origen(contador, 1).Split("(")(0).split("o")(3).Trim
                        End If
                    ElseIf array_origen(contador, 1).Contains("Temperatura") And array_origen(contador, 1).Contains("precalentamiento") Then
                        precalentamiento = array_origen(contador, 1).Split("o ")(1).Trim
                    ElseIf array_origen(contador, 1).Contains("Temperatura") And array_origen(contador, 1).Contains("pasadas") Then
                        ' "Temperatura entre pasadas 250" splits at "s" into "Temperatura entre
                        ' pa", "ada", " 250". Index 2 trims to "250".
                        temperatura_entrepasadas = array_origen(contador, 1).Split("s")(2).Trim
                    ElseIf array_origen(contador, 1).Contains("Calentamiento libre") Then
                        ' "Calentamiento libre 150" splits at "e" into four pieces. The fourth
                        ' (index 3) trims to "150".
                        calentamiento_libre = array_origen(contador, 1).Split("e")(3).Trim
                    ElseIf array_origen(contador, 1).Contains("Gradiente de calentamiento") Then
                        ' The first value is on the label row. The lower gradient, the speed and
                        ' the upper value are all cut from the row below it.
                        gradiente_calentamiento = array_origen(contador, 1).Split("o")(1).Trim
                        gradiente_calentamiento_inferior = array_origen(contador + 1, 1).Split("h")(0).Split("e")(2).Trim
                        velocidad_gradiente_calentamiento = array_origen(contador + 1, 1).Split("h")(1).Split("a ")(2).Split("V")(0).Trim
                        ' Starting at LastIndexOf(" ") + 1 keeps only the last word. For "a b xy"
                        ' the last space is at 3, so the
                        ' result is "xy".
                        gradiente_calentamiento_superior = array_origen(contador + 1, 1).Substring(array_origen(contador + 1, 1).LastIndexOf(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("Temperatura de mantenimiento") Then
                        temperatura_mantenimiento = array_origen(contador, 1).Split("o ")(1).Trim
                    ElseIf array_origen(contador, 1).Contains("Mínimo Máximo Tiempo") Then
                        ' Minimum and maximum are each the word that follows their own label
                        ' further along the same row.
                        mínimo = array_origen(contador, 1).Split("Mínimo")(1).Split("o ")(1).Split(" ")(0).Trim
                        If array_origen(contador, 1).Contains("Máximo") Then
                            maximo = array_origen(contador, 1).Split("Máximo")(1).Split("o ")(1).Split(" ")(0).Trim
                        End If
                    ElseIf array_origen(contador, 1).Contains("Gradiente de enfriamiento") Then
                        gradiente_enfriamiento_interpases_inferior = array_origen(contador, 1).Split("o ")(1).Trim
                        gradiente_enfriamiento_inferior = array_origen(contador + 1, 1).Split("h")(0).Split("e ")(1).Trim
                        ' Same offset as above: + 1 keeps only the last word.
                        velocidad_gradiente_enfriamiento = array_origen(contador + 1, 1).Substring(array_origen(contador + 1, 1).LastIndexOf(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("Enfriamiento libre desde") Then
                        ' Like the heating gradient, these three labels keep only the final word,
                        ' so a value of several words is cut to its last one.
                        gradiente_enfriamiento_inferior_libre = array_origen(contador, 1).Substring(array_origen(contador, 1).LastIndexOf(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("Gas de protección") Then
                        gas_proteccion = array_origen(contador, 1).Substring(array_origen(contador, 1).LastIndexOf(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("Composición mezcla") Then
                        composicion_mezcla = array_origen(contador, 1).Substring(array_origen(contador, 1).LastIndexOf(" ") + 1)
                    ElseIf array_origen(contador, 1).Contains("Caudal") And array_origen(contador, 1).Contains("÷") Then
                        ' The GTAW flow is the second word before ÷ and the SMAW flow is the first
                        ' word after it. For "Caudal 10÷12 l/min" these are "10" and "12".
                        caudal_gtaw = array_origen(contador, 1).Split("÷")(0).Split(" ")(1).Trim
                        caudal_smaw = array_origen(contador, 1).Split("÷")(1).Split(" ")(0).Trim
                        'Amperios gtaw
                    ElseIf array_origen(contador, 1).Contains("Amperios (GTAW)") Then
                        If array_origen(contador, 1).Contains("÷") Then
                            ' Each side of ÷ must contain a ")". The number taken is the text
                            ' after the first ")" on that side.
                            amperios_gtaw_min = array_origen(contador, 1).Split("÷")(0).Split(")")(1).Trim
                            amperios_gtaw_max = array_origen(contador, 1).Split("÷")(1).Split(")")(1).Trim
                        End If
                        'Amperios smaw
                    ElseIf array_origen(contador, 1).Contains("Amperios (SMAW)") Then
                        If array_origen(contador, 1).Contains("÷") Then
                            amperios_smaw_min = array_origen(contador, 1).Split("÷")(0).Split(")")(1).Trim
                            amperios_smaw_max = array_origen(contador, 1).Split("÷")(1).Split(")")(1).Trim
                        End If
                    ElseIf array_origen(contador, 1).Contains("Velocidad de avance GTAW") Then
                        ' Takes the text after the first ")" and before the first "c". For "(x) 8
                        ' cm/min" this gives "8".
                        velocidadavancegtaw = array_origen(contador, 1).Split(")")(1).Split("c")(0).Trim
                        'Velocidad de avance
                    ElseIf array_origen(contador, 1).Contains("Velocidad de avance SMAW ") Then
                        velocidadavancesmaw = array_origen(contador, 1).Split(")")(1).Split("c")(0).Trim
                    End If
                Next
            End If
            ' The write runs on every pass, including the Datos_wps pass. The fields are Nothing
            ' there, so that pass writes blanks to the current row.
            hojas.Cells(fila_destino, "AA") = wps
            hojas.Cells(fila_destino, "AB") = diametro_material
            hojas.Cells(fila_destino, "AC") = especificacion_material
            hojas.Cells(fila_destino, "AD") = espesor_material
            hojas.Cells(fila_destino, "AE") = alcance
            hojas.Cells(fila_destino, "AF") = clase_permitida
            hojas.Cells(fila_destino, "AG") = espesor_ranura
            hojas.Cells(fila_destino, "AH") = proceso_soldadura
            hojas.Cells(fila_destino, "AI") = f_numero_gtaw
            hojas.Cells(fila_destino, "AJ") = f_numero_smaw
            hojas.Cells(fila_destino, "AK") = aws_gtaw
            hojas.Cells(fila_destino, "AL") = aws_smaw
            hojas.Cells(fila_destino, "AM") = diametro_electrodo
            hojas.Cells(fila_destino, "AN") = tamaño_hilo
            hojas.Cells(fila_destino, "AO") = espesor_metal_depositado
            hojas.Cells(fila_destino, "AP") = modo_soldadura
            hojas.Cells(fila_destino, "AQ") = precalentamiento
            hojas.Cells(fila_destino, "AR") = temperatura_entrepasadas
            hojas.Cells(fila_destino, "AS") = num_pasadas
            hojas.Cells(fila_destino, "AT") = calentamiento_libre
            hojas.Cells(fila_destino, "AU") = gradiente_calentamiento
            hojas.Cells(fila_destino, "AV") = gradiente_calentamiento_inferior
            hojas.Cells(fila_destino, "AW") = velocidad_gradiente_calentamiento
            hojas.Cells(fila_destino, "AX") = gradiente_calentamiento_superior
            hojas.Cells(fila_destino, "AY") = temperatura_mantenimiento
            hojas.Cells(fila_destino, "AZ") = mínimo
            hojas.Cells(fila_destino, "BA") = maximo
            hojas.Cells(fila_destino, "BB") = gradiente_enfriamiento_interpases_inferior
            hojas.Cells(fila_destino, "BC") = gradiente_enfriamiento_inferior
            hojas.Cells(fila_destino, "BD") = velocidad_gradiente_enfriamiento
            hojas.Cells(fila_destino, "BE") = tamaño_tapa
            hojas.Cells(fila_destino, "BF") = gradiente_enfriamiento_inferior_libre
            hojas.Cells(fila_destino, "BG") = gas_proteccion
            hojas.Cells(fila_destino, "BH") = composicion_mezcla
            hojas.Cells(fila_destino, "BI") = caudal_gtaw
            hojas.Cells(fila_destino, "BJ") = caudal_smaw
            hojas.Cells(fila_destino, "BK") = amperios_gtaw_min
            hojas.Cells(fila_destino, "BL") = amperios_gtaw_max
            hojas.Cells(fila_destino, "BM") = amperios_smaw_min
            hojas.Cells(fila_destino, "BN") = amperios_smaw_max
            hojas.Cells(fila_destino, "BO") = velocidadavancegtaw
            hojas.Cells(fila_destino, "BP") = velocidadavancesmaw
            ' The output sheet's own pass writes an empty row: the next sheet writes over it, so
            ' that row 2 is not left empty when Datos_wps comes first.
            If objetohoja.Name <> "Datos_wps" Then fila_destino += 1
            ' Clearing every field after each sheet means a label missing from a sheet gives an
            ' empty cell, not the previous sheet's value.
            wps = Nothing
            estado_soldadura = Nothing
            pqr = Nothing
            diametro_material = Nothing
            especificacion_material = Nothing
            espesor_material = Nothing
            alcance = Nothing
            clase_permitida = Nothing
            espesor_ranura = Nothing
            proceso_soldadura = Nothing
            f_numero_gtaw = Nothing
            f_numero_smaw = Nothing
            aws_gtaw = Nothing
            aws_smaw = Nothing
            diametro_electrodo = Nothing
            tamaño_hilo = Nothing
            espesor_metal_depositado = Nothing
            modo_soldadura = Nothing
            precalentamiento = Nothing
            temperatura_entrepasadas = Nothing
            num_pasadas = Nothing
            calentamiento_libre = Nothing
            gradiente_calentamiento = Nothing
            gradiente_calentamiento_inferior = Nothing
            velocidad_gradiente_calentamiento = Nothing
            gradiente_calentamiento_superior = Nothing
            temperatura_mantenimiento = Nothing
            mínimo = Nothing
            maximo = Nothing
            gradiente_enfriamiento_interpases_inferior = Nothing
            gradiente_enfriamiento_inferior = Nothing
            velocidad_gradiente_enfriamiento = Nothing
            tamaño_tapa = Nothing
            gradiente_enfriamiento_inferior_libre = Nothing
            gas_proteccion = Nothing
            composicion_mezcla = Nothing
            caudal_gtaw = Nothing
            caudal_smaw = Nothing
            amperios_gtaw_min = Nothing
            amperios_gtaw_max = Nothing
            amperios_smaw_min = Nothing
            amperios_smaw_max = Nothing
            velocidadavancegtaw = Nothing
            velocidadavancesmaw = Nothing
        Next
        ' SaveAs writes the whole opened workbook, with Datos_wps filled, to a fixed name in the
        ' user's Documents folder. The picked file on disk is left as it was.
        destinoxlsx = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\resultados_wps.xlsx"
        libros.SaveAs(destinoxlsx)
        libros.Close()
        Finally
            ' Alerts are turned off before Quit so that Excel does not ask about the unsaved blank
            ' workbook from the start.
            aplicacion_excel.DisplayAlerts = False
            aplicacion_excel.Quit()
        End Try
    End Sub
End Class
