' Builds economic summaries and note counts for a Windows Forms screen. agruparConsultaEconomica
' turns a comma-separated id list into one summary row per id found in an input table, and writes
' weighted hour and price totals into three text boxes. Double-clicking a row of DataGridView1
' rebuilds two detail grids for the chosen id, setting the shared cnslt_porOT fields around the
' two builds. The date pickers store yyyy-MM-dd strings that cuenta_ot splices into its SQL, which
' either keeps the query text or fills the shared ResumenCuentaOT table.
Imports MySqlConnector

Partial Public Class Rendimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a new table with one row per element of elementos that matches rows of tb, and as a
    ''' side effect fills TextBox17, TextBox18 and TextBox19 with totals over all added rows.
    ''' </summary>
    Function agruparConsultaEconomica(ByVal tb As DataTable, ByVal elementos As String, ByVal id_agrupado As Integer) As DataTable
        ' Rows.Add below fills these columns by position, so the column order here must match the
        ' argument order there.
        Dim tb_consulta As New DataTable

        tb_consulta.Columns.Add("id_not")
        tb_consulta.Columns.Add("not_nueva")
        tb_consulta.Columns.Add("inicio")
        tb_consulta.Columns.Add("fin")
        tb_consulta.Columns.Add("H_dir_contrato", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("H_ind_contrato", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("H_dir_ejecutadas", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("H_ind_ejecutadas", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("Desviacion_MOD")
        tb_consulta.Columns.Add("Desviacion_MOI")
        tb_consulta.Columns.Add("Total_Certif_Ejec", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("Precio Hora_Dir_Cert", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("H_dir_ejecutadas_Filtro", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("H_Improd", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("H_Improd_Filtro", Type.GetType("System.Decimal"))
        tb_consulta.Columns.Add("Descripcion_ot")
        tb_consulta.Columns.Add("Supervisor")
        tb_consulta.Columns.Add("Jefe_equipo")

        Dim suma_horas_directas_total As Decimal = 0.0
        Dim precio_hora_mod As Decimal = 0.0

        ' Split always yields at least one item, even for an empty string, so this block always
        ' runs and the text boxes are always rewritten.
        Dim cant_elementos As Integer = elementos.Split(",").Count
        If cant_elementos > 0 Then
            For i = 0 To cant_elementos - 1
                Dim elemento As String = elementos.Split(",")(i).Trim

                Dim id_not As Integer = 0
                Dim not_nueva As String = Nothing
                Dim total As Decimal = 0.0
                Dim h_dir_contr As Decimal = 0.0
                Dim h_ind_contr As Decimal = 0.0
                Dim M_OD As Decimal = 0.0
                Dim M_OI As Decimal = 0.0
                Dim descripcion_ot As String = Nothing
                Dim supervisor As String = Nothing
                Dim jefe_equipo As String = Nothing
                Dim tb_consulta_desviacion As DataTable = seleccionarDentroTabla("id_not IN (" & elemento & ")", tb)

                Dim cant_notas_agrupadas As Integer = tb_consulta_desviacion.Rows.Count
                If cant_notas_agrupadas > 0 Then
                    ' The trimmed text is converted to Integer here, so each element must be
                    ' numeric.
                    id_not = elemento
                    ' Text fields come from the first matching row only; later rows contribute
                    ' only to the sums.
                    not_nueva = tb_consulta_desviacion.Rows(0)("not_nueva")
                    If Not IsDBNull(tb_consulta_desviacion.Rows(0)("descripcion_ot")) Then
                        descripcion_ot = tb_consulta_desviacion.Rows(0)("descripcion_ot")
                    End If
                    If Not IsDBNull(tb_consulta_desviacion.Rows(0)("supervisor")) Then
                        supervisor = tb_consulta_desviacion.Rows(0)("supervisor")
                    End If
                    If Not IsDBNull(tb_consulta_desviacion.Rows(0)("jefe_equipo")) Then
                        jefe_equipo = tb_consulta_desviacion.Rows(0)("jefe_equipo")
                    End If

                    total = CDec(tb_consulta_desviacion.AsEnumerable.Where(Function(x) x("id_not").ToString = elemento).Sum(Function(x) Convert.ToDouble(x("total").ToString.Trim)).ToString)
                    h_dir_contr = CDec(tb_consulta_desviacion.AsEnumerable.Where(Function(x) x("id_not").ToString = elemento).Sum(Function(x) Convert.ToDouble(x("h_dir_contr").ToString.Trim)).ToString)
                    h_ind_contr = CDec(tb_consulta_desviacion.AsEnumerable.Where(Function(x) x("id_not").ToString = elemento).Sum(Function(x) Convert.ToDouble(x("h_ind_contr").ToString.Trim)).ToString)
                    M_OD = CDec(tb_consulta_desviacion.AsEnumerable.Where(Function(x) x("id_not").ToString = elemento).Sum(Function(x) Convert.ToDouble(x("M_OD").ToString.Trim)).ToString)
                    M_OI = CDec(tb_consulta_desviacion.AsEnumerable.Where(Function(x) x("id_not").ToString = elemento).Sum(Function(x) Convert.ToDouble(x("M_OI").ToString.Trim)).ToString)

                    ' total and h_dir_contr are reassigned from every selected row, with
                    ' unparseable text counted as 0. The next three lines likewise replace the
                    ' sums from above.
                    total = tb_consulta_desviacion.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("total").ToString, 0.0), Double.Parse(x("total").ToString), 0.0))
                    h_dir_contr = tb_consulta_desviacion.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("h_dir_contr").ToString, 0.0), Double.Parse(x("h_dir_contr").ToString), 0.0))
                    h_ind_contr = tb_consulta_desviacion.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("h_ind_contr").ToString, 0.0), Double.Parse(x("h_ind_contr").ToString), 0.0))
                    M_OD = tb_consulta_desviacion.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("M_OD").ToString, 0.0), Double.Parse(x("M_OD").ToString), 0.0))
                    M_OI = tb_consulta_desviacion.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("M_OI").ToString, 0.0), Double.Parse(x("M_OI").ToString), 0.0))

                    Dim desviacion_mod As String = Nothing, desviacion_moi As String = Nothing
                    Dim precio_hora_dir_cert As Decimal = 0.0
                    ' The fraction is rounded to two decimals by the "N" format before scaling, so
                    ' the result is a whole percent: 100 contracted hours and 80 executed give
                    ' 0.20, then 20%. With zero contracted hours the value stays Nothing and the
                    ' cell is empty.
                    If h_dir_contr <> 0 Then desviacion_mod = (Format(Decimal.Parse((h_dir_contr - M_OD) / h_dir_contr), "N") * 100) & "%"
                    If h_ind_contr <> 0 Then desviacion_moi = (Format(Decimal.Parse((h_ind_contr - M_OI) / h_ind_contr), "N") * 100) & "%"
                    ' Certified amount per executed direct hour, for example 4000 over 80 hours
                    ' gives 50; left at 0 when no direct hours were executed.
                    If M_OD <> 0 Then precio_hora_dir_cert = Format(Decimal.Parse(total / M_OD), "N")

                    ' The filter uses id_agrupado, not the current element, so every element gets
                    ' the same three hour totals and dates.
                    Dim tb_descripcion_ot As DataTable = datos_ot_intervenidas(1, 1)
                    Dim primera_columna_descripcion_ot As String = tb_descripcion_ot.Columns(0).ColumnName
                    tb_descripcion_ot = seleccionarDentroTabla(primera_columna_descripcion_ot & " IN (" & id_agrupado & ")", tb_descripcion_ot)

                    Dim horas_improductivas As Decimal = tb_descripcion_ot.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("horas").ToString, 0.0), Double.Parse(x("horas").ToString), 0.0))
                    Dim horas_improductivas_filtro As Decimal = tb_descripcion_ot.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("h_improd").ToString, 0.0), Double.Parse(x("h_improd").ToString), 0.0))
                    Dim total_horas_improductivas As Decimal = tb_descripcion_ot.AsEnumerable.Sum(Function(x) If(Double.TryParse(x("h_improd_t").ToString, 0.0), Double.Parse(x("h_improd_t").ToString), 0.0))
                    ' Rows(0) needs at least one row to survive the filter. fecha_fin stays
                    ' Nothing when the column is null, leaving the end cell empty.
                    Dim fecha As String = CDate(tb_descripcion_ot.Rows(0)("fecha")).ToString("dd-MM-yyyy")
                    Dim fecha_fin As String
                    If Not IsDBNull(tb_descripcion_ot.Rows(0)("fecha_fin")) Then fecha_fin = CDate(tb_descripcion_ot.Rows(0)("fecha_fin")).ToString("dd-MM-yyyy")

                    ' Note the positional mapping: horas fills H_dir_ejecutadas_Filtro, h_improd_t
                    ' fills H_Improd and h_improd fills H_Improd_Filtro.
                    tb_consulta.Rows.Add(id_not, not_nueva, fecha, fecha_fin, h_dir_contr, h_ind_contr, M_OD, M_OI, desviacion_mod, desviacion_moi, total, precio_hora_dir_cert, horas_improductivas, total_horas_improductivas, horas_improductivas_filtro, descripcion_ot, supervisor, jefe_equipo)

                    ' The two running totals give an hour-weighted average price: prices 50 and 60
                    ' with 10 hours each add 500 and 600 here.
                    suma_horas_directas_total += horas_improductivas
                    precio_hora_mod += (precio_hora_dir_cert * horas_improductivas)
                End If
            Next
            ' Shows the weighted sum itself, 1100 € in the example above.
            TextBox17.Text = Format(Decimal.Parse(precio_hora_mod), "N") & " €"
            TextBox19.Text = Format(Decimal.Parse(suma_horas_directas_total), "N")
            ' Skips the division on zero, and TextBox18 shows zero.
            If suma_horas_directas_total = 0 Or precio_hora_mod = 0 Then
                TextBox18.Text = Format(0D, "N") & " €/h"
            Else
                ' Weighted average, 1100 / 20 = 55 €/h in the example above.
                TextBox18.Text = Format(Decimal.Parse(precio_hora_mod / suma_horas_directas_total), "N") & " €/h"
            End If
        End If

        Return tb_consulta
    End Function
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Header clicks carry a negative row index and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        GetVaciarDataGridView(DataGridView3)
        GetVaciarDataGridView(DataGridView2)
        ' The id is read from the first cell of the clicked row.
        Dim id_agrupado As Integer = DataGridView1.Rows(e.RowIndex).Cells(0).Value

        ' These shared fragments are set while ot_cert_ejec and tabla_base_por_empleado run and
        ' are reset to empty before tabla_base_por_comparacion runs, so this order must be kept.
        cnslt_porOT = " z.OT, "
        cnslt_porOT1 = " GROUP BY z.id_not "

        ' Columns are cleared so the rebuilt tables can bring their own schema.
        tb_resultadoporot.Columns.Clear()
        tb_resultadocomparado.Columns.Clear()

        Dim consulta As String = ot_cert_ejec()

        tb_resultadoporot = tabla_base_por_empleado(id_agrupado)
        GetLlenarDataGridView(DataGridView3, tb_resultadoporot)

        cnslt_porOT = ""
        cnslt_porOT1 = ""

        tb_resultadocomparado = tabla_base_por_comparacion(id_agrupado)
        GetLlenarDataGridView(DataGridView2, tb_resultadocomparado)
    End Sub
    Private Function datos_individualizados(ByVal id As Integer)
        Exit Function
    End Function

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Stored as yyyy-MM-dd text because cuenta_ot places it directly inside a SQL date
        ' comparison.
        f_inicio = DateTimePicker1.Value.ToString("yyyy-MM-dd")
    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        f_fin = DateTimePicker2.Value.ToString("yyyy-MM-dd")
    End Sub
    Private Function cuenta_ot(ver_sql As Integer, ot_consulta As Integer) As DataTable
        Dim myconexion As New Conexion
        ' The connection is opened only when not already open, and the Finally block closes it on
        ' every path.
        If Not myconexion.isOpen Then
            myconexion.abrirConexion()
        End If

        Dim rdto_tipo_select, rdto_tipo_group_by As String
        ' Picks the grouping column for both the SELECT list and GROUP BY. Any other value leaves
        ' both Nothing, which concatenates as empty text, giving ungrouped totals.
        Select Case rdto_btn_seleccionado
            Case 1
                rdto_tipo_select = " p.id_empleado,"
                rdto_tipo_group_by = " GROUP BY p.id_empleado"
            Case 2
                rdto_tipo_select = " p.id_jefeequipo,"
                rdto_tipo_group_by = " GROUP BY p.id_jefeequipo"
            Case 3
                rdto_tipo_select = " n.id_supervisor,"
                rdto_tipo_group_by = " GROUP BY n.id_supervisor"
            Case 4
                rdto_tipo_select = " p.id_subasunto,"
                rdto_tipo_group_by = " GROUP BY p.id_subasunto"
        End Select

        Dim rdto_tipo_periodo, rdto_error_periodo As String
        ' With ot_consulta = 0 the counts are limited to the note ids listed from
        ' ConsultaEconomica; any other value leaves the fragment empty.
        If ot_consulta = 0 Then
            Dim elementos = listar_registros_unicos(ConsultaEconomica, 0)
            rdto_error_periodo = " AND p.id_not IN (" & elementos & ") "
        End If
        ' Mode 1 keeps p.fecha inside the inclusive range f_inicio to f_fin; other values add no
        ' date filter.
        If rdto_btn_periodo = 0 Then
            rdto_tipo_periodo = ""
        ElseIf rdto_btn_periodo = 1 Then
            rdto_tipo_periodo = " AND p.fecha >= '" & f_inicio & "' AND p.fecha <= '" & f_fin & "'"
        End If

        ' not_uno maps notes that do not start and end on the same date to NULL, which the
        ' distinct count ignores.
        Dim consulta As String = "SELECT " & rdto_tipo_select & " COUNT(DISTINCT p.id_not) as cuenta_not, COUNT(DISTINCT p.id_not, p.fecha) as cuenta_not_fecha, COUNT(DISTINCT if(n.fecha=n.fecha_fin, n.id_not, NULL)) as not_uno " & vbCrLf &
                                    "FROM gstpr_prod_produccion AS p " & vbCrLf &
                                    "LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion is null" & vbCrLf &
                                    "WHERE p.fecha_elimina IS NULL AND p.id_asunto = " & id_asunto_ &
                                    rdto_tipo_periodo & rdto_error_periodo & rdto_tipo_group_by

        Try
            ' Mode 0 only stores the SQL text and returns Nothing; mode 1 runs it. Any other value
            ' does neither.
            If ver_sql = 0 Then
                texto_sql_cuenta_ot = consulta
            ElseIf ver_sql = 1 Then
                Dim da As New MySqlDataAdapter(consulta, myconexion.conexion)

                ' Clear removes the old rows first so Fill does not append to the previous result
                ' in the shared table.
                ResumenCuentaOT.Clear()
                da.Fill(ResumenCuentaOT)

                Return ResumenCuentaOT
            End If
        Finally
            myconexion.cerrarConexion()
        End Try
    End Function
End Class
