' Builds Excel hour-sheet workbooks from a fixed template, one series per company and supervisor
' found in the production rows of the selected matter and date. The first query lists the
' company/supervisor groups. For each group, the code reads the group's work orders into tbl4_2
' and its worker list into tbl4_3. It writes the worker list to the "Personal" sheet, then fills
' one "OT1"…"OT20" sheet per work order by matching DNI and GRABAR against the sheet rows. After
' every 20 work-order sheets, and at the end of each group, it calls guardar_parte_norravex_nuevo
' and starts a fresh workbook. The Form_Produccion fields (tipo_parterepsol, fecha_parterepsol,
' supervisor, work order, matter and contract) must be set before the call, and the class-level
' fields empresa, supervisor, xlsWB1 and parte_supervisor are set here before each save.
Imports MySqlConnector
Imports Microsoft.Office.Interop


Partial Public Class Exportar

    Public Sub generar_parte_norravex_NUEVO(ByVal cod_contratista As Integer)

        Dim c As New Conexion
        Dim Wsheet1 As Excel.Worksheet = Nothing
        Dim Wsheet2 As Excel.Worksheet = Nothing
        Dim Wsheet3 As Excel.Worksheet = Nothing
        Dim range As Excel.Range = Nothing
        Dim rango As String

        Dim Len As String


        ' Every workbook in every group is opened from this one template, so the saved parts
        ' depend on its sheet names ("Personal", "OT1" to "OT20") and cell layout.
        Dim fichero_excel As String = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\Plantilla_Carga_Horas.xls"

        ' Alerts are turned off so that opening the template and the later saves do not stop on
        ' Excel prompts.
        xlsApp1 = New Microsoft.Office.Interop.Excel.Application
        xlsApp1.Visible = True
        xlsApp1.DisplayAlerts = False

        xlsWorkBooks1 = xlsApp1.Workbooks

        ' The report type picks the extra filter: "F" uses only the date, "FS" also the selected
        ' supervisor, and "FTS" also the selected work order.
        Dim where_generar_norravex As String

        If Form_Produccion.tipo_parterepsol = "F" Then
            where_generar_norravex = " AND p.fecha= @fecha"
        ElseIf Form_Produccion.tipo_parterepsol = "FS" Then
            where_generar_norravex = " AND p.fecha= @fecha AND ps.id_supervisor=@id_supervisor_sel"

        ElseIf Form_Produccion.tipo_parterepsol = "FTS" Then
            where_generar_norravex = " AND p.fecha= @fecha AND pn.id_not= @id_n_ot"

        End If


        If c.isOpen = False Then
            c.abrirConexion()
        End If
        ' EMPRESA is the subcontractor's cod_norravex for non-staff workers. Otherwise it is the
        ' contract's contractor, or 1002 when no contract row matches. Grouping gives one workbook
        ' series per company and supervisor.
        Dim qry As String = "SELECT
If(e.nombre_completo IS NULL, sc.cod_norravex, if(cc.cod_contratista IS NULL, 1002, cc.cod_contratista)) AS EMPRESA,
ps.cod_supervisor AS SUPERVISOR,
ps.id_supervisor,
cc.id_contrato
FROM gstpr_prod_produccion AS p
LEFT JOIN gstpr_prod_not AS pn ON pn.id_not=p.id_not
LEFT JOIN gstpr_prod_supervisores AS ps ON ps.id_supervisor=pn.id_supervisor
LEFT JOIN empleados AS e ON e.cod_empleado=p.id_empleado
LEFT JOIN gstpr_prod_empleados_no_solvirel AS en ON en.id_empleado_no_solvirel=p.id_empleado
LEFT JOIN gstpr_prod_subcontratistas AS sc ON sc.id_empresa_subcontratista=en.id_empresa_subcontratista
LEFT JOIN gstpr_prod_contrato_cliente AS cc ON cc.id_asunto=p.id_asunto
WHERE p.id_asunto= " & Form_Produccion.id_asunto_parterepsol & " AND p.fecha_elimina IS NULL " & where_generar_norravex &
" GROUP BY EMPRESA, id_supervisor"

        ' All three parameters are bound every time, so the same code fits whichever of the three
        ' filter fragments was appended.
        Dim cmd As New MySqlDataAdapter(qry, c.conexion)
        cmd.SelectCommand.Parameters.AddWithValue("@fecha", Form_Produccion.fecha_parterepsol)
        cmd.SelectCommand.Parameters.AddWithValue("@id_supervisor_sel", Form_Produccion.supervisor_parterepsol)
        cmd.SelectCommand.Parameters.AddWithValue("@id_n_ot", Form_Produccion.id_n_ot_parterepsol)
        ' Fill appends to an existing DataTable, so the table is cleared first to drop rows from
        ' an earlier run.
        tbl4_1.Clear()
        cmd.Fill(tbl4_1)
        For Each fila As Object In tbl4_1.Rows

            empresa = fila("EMPRESA")
            supervisor = fila("supervisor")
            id_supervisor = fila("id_supervisor")
            id_contrato = fila("id_contrato")

            ' When the group's company equals the contractor passed in, the following queries keep
            ' only rows with no subcontractor code. Otherwise they keep rows of that subcontractor
            ' code. In both cases they filter by the supervisor code, not its id.
            If empresa = cod_contratista Then
                'AQUI ABRIR Y RECORRER TBL DE "13"
                If Form_Produccion.tipo_parterepsol = "F" Then
                    Len = " AND ps.cod_supervisor=@supervisor AND sc.cod_norravex IS NULL"
                ElseIf Form_Produccion.tipo_parterepsol = "FS" Then
                    Len = " AND ps.cod_supervisor=@supervisor AND sc.cod_norravex IS NULL"
                ElseIf Form_Produccion.tipo_parterepsol = "FTS" Then
                    Len = " AND ps.cod_supervisor=@supervisor AND sc.cod_norravex IS NULL AND pn.id_not= @id_n_ot"
                End If
            Else
                If Form_Produccion.tipo_parterepsol = "F" Then
                    Len = " AND ps.cod_supervisor=@supervisor AND sc.cod_norravex = @empresa"
                ElseIf Form_Produccion.tipo_parterepsol = "FS" Then
                    Len = " AND ps.cod_supervisor=@supervisor AND sc.cod_norravex = @empresa"
                ElseIf Form_Produccion.tipo_parterepsol = "FTS" Then
                    Len = " AND ps.cod_supervisor=@supervisor AND sc.cod_norravex = @empresa AND pn.id_not = @id_n_ot"
                End If
            End If

            ' One row per work order and line number. terminado is 'S' only when the work order's
            ' end date equals the report date.
            Dim qry_13 As String = "SELECT 
pn.n_ot AS ST,
IF(pn.fecha_fin= @fecha, 'S', 'N') AS terminado,
pn.descripcion,
pn.id_not,
p.num_linea
FROM gstpr_prod_produccion AS p
LEFT JOIN empleados AS e ON e.cod_empleado=p.id_empleado
LEFT JOIN gstpr_prod_empleados_no_solvirel AS en ON en.id_empleado_no_solvirel=p.id_empleado
LEFT JOIN gstpr_prod_subcontratistas AS sc ON sc.id_empresa_subcontratista=en.id_empresa_subcontratista
LEFT JOIN gstpr_prod_not AS pn ON pn.id_not=p.id_not
LEFT JOIN gstpr_prod_supervisores AS ps ON ps.id_supervisor=pn.id_supervisor
WHERE p.id_asunto= " & Form_Produccion.id_asunto_parterepsol &
" AND pn.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL
AND p.fecha= @fecha " & Len & " GROUP BY id_not, num_linea"

            Dim cmd_13 As New MySqlDataAdapter(qry_13, c.conexion)
            cmd_13.SelectCommand.Parameters.AddWithValue("@fecha", Form_Produccion.fecha_parterepsol)
            cmd_13.SelectCommand.Parameters.AddWithValue("@supervisor", supervisor)
            cmd_13.SelectCommand.Parameters.AddWithValue("@empresa", empresa)
            cmd_13.SelectCommand.Parameters.AddWithValue("@id_n_ot", Form_Produccion.id_n_ot_parterepsol)
            tbl4_2.Clear()
            cmd_13.Fill(tbl4_2)


            ' The pause gives Excel time to finish opening the workbook before its sheets are
            ' accessed.
            xlsWB1 = xlsWorkBooks1.Open(fichero_excel)

            System.Threading.Thread.Sleep(7000)
            ' array is the index of the next work-order sheet, counting from 1 to 20 within one
            ' workbook.
            Dim array As Integer = 1

            ' Name and DNI come from the staff table, or from the non-staff table when the worker
            ' is not staff. Night rows get 19:00–7:00 and the others 7:00–15:00. There is one row
            ' per name and GRABAR value.
            Dim qry_personal As String = "SELECT 
If(e.nombre_completo IS NULL, en.nombre_completo, e.nombre_completo) AS NOMBRE,
IF(e.dni_sf IS NULL, en.dni, e.dni_sf) AS DNI,
p.grabar_cliente AS GRABAR,
pc.categoria_cliente AS `CATEG.`,
IF(p.Nocturno=1,'19:00','7:00') AS inicio,
IF(p.Nocturno=1,'7:00','15:00') AS fin
FROM gstpr_prod_produccion AS p
LEFT JOIN empleados AS e ON e.cod_empleado=p.id_empleado
LEFT JOIN gstpr_prod_empleados_no_solvirel AS en ON en.id_empleado_no_solvirel=p.id_empleado
LEFT JOIN gstpr_prod_subcontratistas AS sc ON sc.id_empresa_subcontratista=en.id_empresa_subcontratista
LEFT JOIN gstpr_prod_contrato_cliente AS cc ON cc.id_asunto=p.id_asunto
LEFT JOIN gstpr_prod_empleadosmeisa AS em ON em.obra_generica=cc.obra_generica AND (em.id_empleados=p.id_empleado OR em.id_empleado_no_solvirel=p.id_empleado)
LEFT JOIN gstpr_prod_not AS pn ON pn.id_not=p.id_not
LEFT JOIN gstpr_prod_supervisores AS ps ON ps.id_supervisor=pn.id_supervisor
LEFT JOIN gstpr_prod_categorias_clientes AS pc ON pc.id_categoria_cliente=em.Categoria_zalreto
LEFT JOIN gstpr_prod_codigo_improductivo AS i ON i.id_cod_improductivo =p.id_codigo_improductivo
WHERE p.id_asunto= " & Form_Produccion.id_asunto_parterepsol & " AND pn.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL
AND p.fecha= @fecha " & Len & " GROUP BY NOMBRE, GRABAR"

            Dim cmd_personal As New MySqlDataAdapter(qry_personal, c.conexion)
            cmd_personal.SelectCommand.Parameters.AddWithValue("@fecha", Form_Produccion.fecha_parterepsol)
            cmd_personal.SelectCommand.Parameters.AddWithValue("@supervisor", supervisor)
            cmd_personal.SelectCommand.Parameters.AddWithValue("@empresa", empresa)
            cmd_personal.SelectCommand.Parameters.AddWithValue("@id_n_ot", Form_Produccion.id_n_ot_parterepsol)
            tbl4_3.Clear()
            cmd_personal.Fill(tbl4_3)

            If tbl4_3.Rows.Count > 100 Then
                MsgBox("Al ser mas de 100 trabajadores relacionados, amplie la formulacion en el parte generado")
            End If

            'PASAMOS EL OBJETO A MATRIZ
            Dim PersonalM(tbl4_3.Rows.Count, tbl4_3.Columns.Count - 1)

            Dim recount_cols As Integer = tbl4_3.Columns.Count - 1

            For col = 0 To recount_cols
                For row = 0 To tbl4_3.Rows.Count - 1
                    PersonalM(row, col) = tbl4_3.Rows(row).ItemArray(col)
                Next
            Next
            Dim cols_rows_5 As String = String.Empty
            cols_rows_5 = ExcelColName(tbl4_3.Columns.Count)
            rango = String.Format("A8:{0}{1}", cols_rows_5, tbl4_3.Rows.Count + 7)

            Wsheet2 = xlsWB1.Sheets("Personal")
            Wsheet2.Range(rango).Value2 = PersonalM


            ' Header cells: G3 holds the date, H3 the supervisor code, A3 the contract and B3 the
            ' contractor. D3 is written only for subcontractor groups.
            Wsheet2.Range("G3").Value = Form_Produccion.fecha_parterepsol
            Wsheet2.Range("H3").Value = supervisor
            Wsheet2.Range("A3").Value = Form_Produccion.contrato_parterepsol
            Wsheet2.Range("B3").Value = cod_contratista
            If empresa <> cod_contratista Then
                Wsheet2.Range("D3").Value = empresa
            End If
            'Buscamos ya el supervisor que es
            Dim consultaform As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente_)
            Dim supervi_num As String = consultaform.GetSeparar_supervisor_Tarragona(id_supervisor, Form_Produccion.fecha_parterepsol)

            Dim supervisor_2 As String = "A"

            array = 1
            ' From here on xlsWB1 refers to this newly opened copy, and the Personal fill below
            ' and all OT sheets are written into it.
            xlsWB1 = xlsWorkBooks1.Open(fichero_excel)

            System.Threading.Thread.Sleep(7000)


            If tbl4_3.Rows.Count > 100 Then
                MsgBox("Al ser mas de 100 trabajadores relacionados, amplie la formulacion en el parte generado")
            End If

            'PASAMOS EL OBJETO A MATRIZ

            For col = 0 To tbl4_3.Columns.Count - 1
                For row = 0 To tbl4_3.Rows.Count - 1
                    PersonalM(row, col) = tbl4_3.Rows(row).ItemArray(col)
                Next
            Next
            cols_rows_5 = String.Empty
            cols_rows_5 = ExcelColName(tbl4_3.Columns.Count)
            rango = String.Format("A8:{0}{1}", cols_rows_5, tbl4_3.Rows.Count + 7)

            Wsheet2 = xlsWB1.Sheets("Personal")
            Wsheet2.Range(rango).Value2 = PersonalM


            Wsheet2.Range("G3").Value = Form_Produccion.fecha_parterepsol
            Wsheet2.Range("H3").Value = supervisor
            Wsheet2.Range("A3").Value = Form_Produccion.contrato_parterepsol
            Wsheet2.Range("B3").Value = cod_contratista
            If empresa <> cod_contratista Then
                Wsheet2.Range("D3").Value = empresa
            End If

            ' parte_supervisor numbers the workbooks of the current group. It starts at 1 and goes
            ' up after each 20-sheet save.
            parte_supervisor = 1

            Dim num_ot As Integer = 0

            For Each row_13 As DataRow In tbl4_2.Rows

                Dim id_not As Integer = row_13("id_not")
                Dim terminado As String = row_13("terminado")
                ' By default, hour types 1, 6 and 9 are summed as hcl_N and types 2, 3, 4, 5, 16
                ' and 17 as hcl_E. Tipo_HE is filled only when some hcl_E exists, and HAVING drops
                ' workers with neither.
                Dim select_hcl_n As String = "SUM(IF(p.id_tipohora IN (1, 6, 9), p.hcl, NULL)) AS hcl_N,
SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 16, 17), p.hcl, NULL)) AS hcl_E,
IF(SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 16, 17), p.hcl, NULL)) IS NULL, NULL, tc.tipo_hora_cliente) AS Tipo_HE,"
                Dim where_hcl As String = "HAVING hcl_N>0 OR hcl_E>0"
                Dim separar_nlinea_NN As String = ""

                If IsDBNull(row_13("num_linea")) = False Then
                    separar_nlinea_NN = " AND p.num_linea = " & row_13("num_linea")
                    Dim importe_NN As String = consultaform.GetSeparar_OT_Tarragona(id_supervisor, Form_Produccion.fecha_parterepsol, id_not)
                    If importe_NN = "B" Then
                        If row_13("num_linea") = 1 Then
                            select_hcl_n = "SUM(IF(p.id_tipohora IN (1, 6, 9), p.hcl, NULL)) AS hcl_N,
'0' as hcl_E,
NULL AS Tipo_HE,"

                            where_hcl = "HAVING hcl_N>0"
                        Else
                            select_hcl_n = "'0' as hcl_N, 
SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 16, 17), p.hcl, NULL)) AS hcl_E,
IF(SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 16, 17), p.hcl, NULL)) IS NULL, NULL, tc.tipo_hora_cliente) AS Tipo_HE,"

                            where_hcl = "HAVING hcl_E>0"
                        End If
                    End If
                End If

                Dim descripcion_ot As String = CStr(IIf(IsDBNull(row_13("descripcion")), "", row_13("descripcion")))
                ' The sheet name follows the counter, so the third work order of a workbook goes
                ' to sheet "OT3".
                Dim OT As String = "OT" & CStr(array)

                ' The column order here is relied on by index further down: 0 DNI, 1 GRABAR, 2
                ' hcl_N, 3 hcl_E, 4 Tipo_HE, 5 hcl_fuera, 6 hcl_improd, 7 COD_PERDIDAS. Reordering
                ' the columns would put values in the wrong sheet columns.
                Dim qry_parte As String = "SELECT 
IF(e.dni_sf IS NULL, en.dni, e.dni_sf) AS DNI,
p.grabar_cliente AS GRABAR,
" & select_hcl_n & "
SUM(IF(p.taller=1, p.hcl, NULL)) AS hcl_fuera,
SUM(IF(i.codigo_improd IS NOT NULL, p.hcl, NULL)) AS hcl_improd,
CONCAT(i.codigo_improd, ' ', i.definicion) AS COD_PERDIDAS,
pn.n_ot AS ST,
If(e.nombre_completo IS NULL, sc.cod_norravex, 'SOLVIREL') AS EMPRESA
FROM gstpr_prod_produccion AS p
LEFT JOIN empleados AS e ON e.cod_empleado=p.id_empleado
LEFT JOIN gstpr_prod_empleados_no_solvirel AS en ON en.id_empleado_no_solvirel=p.id_empleado
LEFT JOIN gstpr_prod_subcontratistas AS sc ON sc.id_empresa_subcontratista=en.id_empresa_subcontratista
LEFT JOIN gstpr_prod_not AS pn ON pn.id_not=p.id_not
LEFT JOIN gstpr_prod_supervisores AS ps ON ps.id_supervisor=pn.id_supervisor
LEFT JOIN gstpr_prod_codigo_improductivo AS i ON i.id_cod_improductivo =p.id_codigo_improductivo 
LEFT JOIN gstpr_prod_tipo_hora_cliente AS tc ON tc.id_tipo_hora_cliente =p.id_tipo_hora_cliente 
WHERE p.id_asunto=  " & Form_Produccion.id_asunto_parterepsol &
" AND pn.fecha_eliminacion IS NULL AND p.fecha_elimina IS NULL
AND p.fecha= @fecha AND p.id_not=" & id_not & separar_nlinea_NN & " GROUP BY p.id_not, p.id_empleado, GRABAR " & where_hcl

                Dim cmd_parte As New MySqlDataAdapter(qry_parte, c.conexion)
                cmd_parte.SelectCommand.Parameters.AddWithValue("@fecha", Form_Produccion.fecha_parterepsol)
                tbl4.Clear()
                cmd_parte.Fill(tbl4)
                ' Closing here still lets later adapters run, because a data adapter opens a
                ' closed connection for its Fill and closes it again afterwards.
                c.cerrarConexion()

                Wsheet1 = xlsWB1.Sheets(OT)
                Wsheet1.Range("H2").Value = row_13("ST")
                ' Only for these two matter ids is the line number written to L2, which later
                ' becomes part of the key added to ot_parte_presencia.
                If id_asunto_ = 46447 Or id_asunto_ = 137976 Then
                    Wsheet1.Range("L2").Value = row_13("num_linea")
                End If
                Wsheet1.Range("M2").Value = terminado
                Wsheet1.Range("H3").Value = descripcion_ot

                For row_rec = 0 To tbl4.Rows.Count - 1

                    ' Null sums become 0 and null texts become "". Because zero or empty values
                    ' are never written, the template's own cell contents stay in place for those
                    ' cells.
                    Dim hcl_N_dec As Decimal = IIf(IsDBNull(tbl4.Rows(row_rec).Item(2)) = True, 0, tbl4.Rows(row_rec).Item(2))
                    Dim hcl_E_dec As Decimal = IIf(IsDBNull(tbl4.Rows(row_rec).Item(3)) = True, 0, tbl4.Rows(row_rec).Item(3))

                    Dim emb_str As String = IIf(IsDBNull(tbl4.Rows(row_rec).Item(4)) = True, "", tbl4.Rows(row_rec).Item(4))

                    Dim hcl_fuera_dec As Decimal = IIf(IsDBNull(tbl4.Rows(row_rec).Item(5)) = True, 0, tbl4.Rows(row_rec).Item(5))
                    Dim hcl_improd_dec As Decimal = IIf(IsDBNull(tbl4.Rows(row_rec).Item(6)) = True, 0, tbl4.Rows(row_rec).Item(6))
                    Dim improd_str As String = IIf(IsDBNull(tbl4.Rows(row_rec).Item(7)) = True, "", tbl4.Rows(row_rec).Item(7))

                    ' The last used row in column A, found by jumping up from row 60000, bounds
                    ' the scan that starts at sheet row 8.
                    Dim ult_fila As Integer = Wsheet1.Range("A60000").End(Excel.XlDirection.xlUp).Row

                    For c_rec = 8 To ult_fila
                        Dim dni As String = "B" & c_rec
                        Dim grabar As String = "C" & c_rec
                        Dim dni_tbl_Per As String = tbl4.Rows(row_rec).Item(0).ToString
                        Dim grabar_tbl_Per As String = tbl4.Rows(row_rec).Item(1).ToString

                        ' Rows whose DNI cell shows "0" are skipped. A row is updated only when
                        ' both its DNI (column B) and GRABAR (column C) equal the query row.
                        If Wsheet1.Range(dni).Value.ToString <> "0" Then
                            If Wsheet1.Range(dni).Value = dni_tbl_Per And Wsheet1.Range(grabar).Value = grabar_tbl_Per Then


                                ' Columns G to M receive normal hours, extra hours, extra-hour
                                ' type, hours flagged taller, unproductive hours and the
                                ' unproductive code. For matter 46435 the unproductive hours and
                                ' code are not written.
                                If hcl_N_dec <> 0 Then Wsheet1.Cells(c_rec, "G") = hcl_N_dec

                                If hcl_E_dec <> 0 Then Wsheet1.Cells(c_rec, "H") = hcl_E_dec

                                If emb_str <> "" Then Wsheet1.Cells(c_rec, "I") = emb_str

                                If hcl_fuera_dec <> 0 Then Wsheet1.Cells(c_rec, "J") = hcl_fuera_dec

                                If hcl_improd_dec <> 0 Then
                                    If id_asunto_ <> 46435 Then Wsheet1.Cells(c_rec, "K") = hcl_improd_dec
                                End If

                                If improd_str <> "" Then
                                    If id_asunto_ <> 46435 Then Wsheet1.Cells(c_rec, "M") = improd_str
                                End If
                            End If

                        End If
                    Next c_rec

                Next

                ' "#" stands for no line number when L2 is empty, so the key always has four
                ' parts.
                Dim num_linea As String

                If IsNothing(Wsheet1.Cells(2, "L").value) Then
                    num_linea = "#"
                ElseIf Wsheet1.Cells(2, "L").value.ToString = "" Then
                    num_linea = "#"
                Else
                    num_linea = Wsheet1.Cells(2, "L").value.ToString
                End If

                ' The key is id_not, the line and the text of G5 and H5, joined by underscores.
                ' For example, work order 512 with an empty L2 gives "512_#_" followed by G5, "_"
                ' and H5.
                ot_parte_presencia.Add(id_not & "_" & num_linea & "_" & Wsheet1.Cells(5, "G").value.ToString & "_" & Wsheet1.Cells(5, "H").value.ToString)


                array = array + 1
                ' After the twentieth sheet the workbook is saved, and a new Excel instance opens
                ' a fresh template with the same Personal data, so numbering restarts at OT1. For
                ' example, 45 work orders give saves after 20 and 40, and the final save below
                ' holds the remaining 5.
                If array = 21 Then
                    array = 1


                    guardar_parte_norravex_nuevo()
                    parte_supervisor = parte_supervisor + 1

                    xlsApp1 = New Microsoft.Office.Interop.Excel.Application
                    xlsApp1.Visible = True
                    xlsApp1.DisplayAlerts = False

                    xlsWorkBooks1 = xlsApp1.Workbooks

                    xlsWB1 = xlsWorkBooks1.Open(fichero_excel)

                    System.Threading.Thread.Sleep(7000)

                    Wsheet2 = xlsWB1.Sheets("Personal")
                    Wsheet2.Range(rango).Value2 = PersonalM


                    Wsheet2.Range("G3").Value = Form_Produccion.fecha_parterepsol
                    Wsheet2.Range("H3").Value = supervisor
                    Wsheet2.Range("A3").Value = Form_Produccion.contrato_parterepsol
                    Wsheet2.Range("B3").Value = cod_contratista
                    If empresa <> cod_contratista Then
                        Wsheet2.Range("D3").Value = empresa
                    End If
                End If

            Next

            ' The workbook still open for the group is saved before moving on to the next
            ' company/supervisor group.
            guardar_parte_norravex_nuevo()
        Next
        ' The connection may already be closed by the per-work-order close, so it is closed only
        ' if still open.
        If c.isOpen = True Then
            c.cerrarConexion()
        End If
    End Sub


End Class
