' Builds the performance ("rendimiento") tables shown by the form. Each method runs a MySQL query
' through Conexion or takes tables from other form helpers, and then works on the DataTable in
' memory. It filters the form-level tables ConsultaEconomica and the OT tables by key and sums
' their billing and contract-hour columns into new columns. DataColumn expressions then derive the
' ratio columns. The results live in shared form fields (ConsultaCompleta,
' consultadatosseleccionados, datos_ind_rendimiento, titulo), so each call replaces what the
' previous call left. ConsultaEconomica is only read here and never filled, so it must already
' hold data before formar_sql or formar_sql2 runs.
Imports MySqlConnector
Imports System.Exception
Imports DataGridViewAutoFilter
Imports System.Drawing.Printing
Imports System.Windows.Forms.ToolBar
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.SqlTypes
Imports System.Windows.Forms.DataVisualization.Charting



Partial Public Class Rendimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps three caller-supplied subqueries into one grouped query and fills ConsultaCompleta
    ''' with the result. For each row it then adds billing, contract hours and labour totals taken
    ''' from ConsultaEconomica, and finally appends predicted-hours and yield columns as
    ''' expressions.
    ''' </summary>
    Private Function formar_sql(ByVal sql0 As String, ByVal sql1 As String, ByVal sql2 As String) As DataTable
        Dim total, hr_dir_contr, hr_ind_contr, mod_ot, moi_ot As Decimal
        total = 0
        hr_dir_contr = 0
        hr_ind_contr = 0
        mod_ot = 0
        moi_ot = 0

        Dim cn As New Conexion
        If Not cn.isOpen Then
            cn.abrirConexion()
        End If

        ' The outer query sums y's hours per z1 row. x's columns are taken without aggregation.
        ' sql0 must therefore expose a column named codigo, which is also the GROUP BY key.
        Dim select0 As String = "SELECT z1.*, sum(y.horas) as horas, sum(y.h_improd) as h_improd, sum(y.h_improd_t) as h_improd_t, x.cuenta_not, cuenta_not_fecha, x.not_uno
FROM("
        Dim join1 As String = ") as z1
LEFT JOIN("
        Dim join2, join3 As String
        Dim sqlorder As String = " 
GROUP BY z1.codigo"
        ' rdto_btn_seleccionado picks which id z1.codigo is matched against in both joined
        ' subqueries: employee, team leader, supervisor or sub-subject. sql1 and sql2 must each
        ' return that id column.
        Select Case rdto_btn_seleccionado
            Case 1
                join2 = ") as y on y.id_empleado=z1.codigo LEFT JOIN(
"
                join3 = ") as x on x.id_empleado=z1.codigo 
"
            Case 2
                join2 = ") as y on y.id_jefeequipo=z1.codigo LEFT JOIN(
"
                join3 = ") as x on x.id_jefeequipo=z1.codigo 
"
            Case 3
                join2 = ") as y on y.id_supervisor=z1.codigo LEFT JOIN(
"
                join3 = ") as x on x.id_supervisor=z1.codigo 
"
            Case 4
                join2 = ") as y on y.id_subasunto=z1.codigo LEFT JOIN(
"
                join3 = ") as x on x.id_subasunto=z1.codigo 
"
        End Select

        ' For case 1 the text becomes "SELECT ... FROM(" sql0 ") as z1 LEFT JOIN(" sql1 ") as y on
        ' y.id_empleado=z1.codigo LEFT JOIN(" sql2 ") as x on x.id_empleado=z1.codigo GROUP BY
        ' z1.codigo".
        Dim sql As String = select0 & sql0 & join1 & sql1 & join2 & sql2 & join3 & sqlorder
        Dim da = New MySqlDataAdapter(sql, cn.conexion)
        ' ConsultaCompleta is reused across calls. Both its rows and its columns are cleared so
        ' that Fill rebuilds the schema from this query, and the Columns.Add calls below don't
        ' throw DuplicateNameException on a second run.
        ConsultaCompleta.Clear()
        ConsultaCompleta.Columns.Clear()
        da.Fill(ConsultaCompleta)
        cn.cerrarConexion()

        Dim datos_ot_intervenidas As New DataTable
        ' The local variable shares its name with a form method, so the call needs Me. to reach
        ' the method. The first column of the returned table is the key that each codigo is
        ' matched against.
        datos_ot_intervenidas = Me.datos_ot_intervenidas(1, 0)
        Dim titulo = datos_ot_intervenidas.Columns(0).ColumnName
        ' These five columns are not part of the SQL result. They are added after Fill and written
        ' row by row in the loop below.
        Dim column1 As New DataColumn("total", Type.GetType("System.Decimal"))
        ConsultaCompleta.Columns.Add(column1)
        Dim column2 As New DataColumn("h_dir_contr", System.Type.GetType("System.Decimal"))
        ConsultaCompleta.Columns.Add(column2)
        Dim column21 As New DataColumn("h_ind_contr", System.Type.GetType("System.Decimal"))
        ConsultaCompleta.Columns.Add(column21)
        Dim column3 As New DataColumn("M_OD", System.Type.GetType("System.Decimal"))
        ConsultaCompleta.Columns.Add(column3)
        Dim column4 As New DataColumn("M_OI", System.Type.GetType("System.Decimal"))
        ConsultaCompleta.Columns.Add(column4)

        For Each ConsultaCompletaRow In ConsultaCompleta.Rows
            ' The totals are reset for each row, so every row gets only its own sums.
            total = 0
            hr_dir_contr = 0
            hr_ind_contr = 0
            mod_ot = 0
            moi_ot = 0
            Dim linea As String = ConsultaCompletaRow("codigo")
            Dim horas As Decimal = IIf(IsDBNull(ConsultaCompletaRow("horas")) OrElse ConsultaCompletaRow("horas") = 0, 0.01, ConsultaCompletaRow("horas"))

            ' codigo is placed unquoted into the IN filter text, so it has to be a value the
            ' DataTable filter syntax accepts as it stands.
            Dim resultado_queryxtabla As DataTable = seleccionarDentroTabla(titulo & " IN (" & linea & ")", datos_ot_intervenidas)

            ' The text this returns is placed inside an id_not IN (...) filter. The economic rows
            ' selected are therefore those tied to the OTs found for this codigo.
            Dim listar_registros1 As String = listar_registros_unicos(resultado_queryxtabla, 1)
            Dim resultado_queryxtabla1 As DataTable = seleccionarDentroTabla(" id_not IN (" & listar_registros1 & ")", ConsultaEconomica)

            ' Each sum parses a cell's text, and a cell that doesn't parse counts as 0; DBNull
            ' becomes an empty string and so counts as 0. For example, the cells "12.5", "" and
            ' "3" sum to 15.5. The parse follows the current culture.
            total = resultado_queryxtabla1.AsEnumerable().Sum(Function(x)
                                                                  Dim tot = x("total").ToString
                                                                  Dim num = 0R
                                                                  Return If(Double.TryParse(tot, num), Double.Parse(x("total").ToString), 0)
                                                              End Function)

            hr_dir_contr = resultado_queryxtabla1.AsEnumerable().Sum(Function(x)
                                                                         Dim hrdir = x("h_dir_contr").ToString
                                                                         Dim num = 0R
                                                                         Return If(Double.TryParse(hrdir, num), Double.Parse(x("h_dir_contr").ToString), 0)
                                                                     End Function)

            hr_ind_contr = resultado_queryxtabla1.AsEnumerable().Sum(Function(x)
                                                                         Dim hrind = x("h_ind_contr").ToString
                                                                         Dim num = 0R
                                                                         Return If(Double.TryParse(hrind, num), Double.Parse(x("h_ind_contr").ToString), 0)
                                                                     End Function)
            mod_ot = resultado_queryxtabla1.AsEnumerable().Sum(Function(x)
                                                                   Dim m_od = x("M_OD").ToString
                                                                   Dim num = 0R
                                                                   Return If(Double.TryParse(m_od, num), Double.Parse(x("M_OD").ToString), 0)
                                                               End Function)

            moi_ot = resultado_queryxtabla1.AsEnumerable().Sum(Function(x)
                                                                   Dim m_oi = x("M_OI").ToString
                                                                   Dim num = 0R
                                                                   Return If(Double.TryParse(m_oi, num), Double.Parse(x("M_OI").ToString), 0)
                                                               End Function)

            ' Each sum passes through the "N" format, which rounds to two decimals, before it is
            ' stored in the Decimal column.
            ConsultaCompletaRow("total") = Format(total, "N")
            ConsultaCompletaRow("h_dir_contr") = Format(hr_dir_contr, "N")
            ConsultaCompletaRow("h_ind_contr") = Format(hr_ind_contr, "N")
            ConsultaCompletaRow("M_OD") = Format(mod_ot, "N")
            ConsultaCompletaRow("M_OI") = Format(moi_ot, "N")

        Next

        ' Expression columns are added after the loop and in dependency order, because Rdto refers
        ' to Horas_Prev_Contr and Rdto_Sin_Impr to Horas_Prev_Contr_Sin_Improd. With horas 50,
        ' M_OD 100 and h_dir_contr 80, the predicted hours are 50/100*80 = 40. The IIF yields 0
        ' when M_OD is 0.
        Dim column5 As New DataColumn("Horas_Prev_Contr", Type.GetType("System.Decimal"))
        column5.Expression = "IIF(M_OD = 0, 0, horas / M_OD * h_dir_contr)"
        ConsultaCompleta.Columns.Add(column5)

        Dim column6 As New DataColumn("Rdto", Type.GetType("System.Decimal"))
        ' Adding 0.01 keeps the divisor non-zero when the predicted hours are 0. With 40 predicted
        ' and 50 worked, the result is (40-50)/40.01*100 ≈ -24.99.
        column6.Expression = "(Horas_Prev_Contr - horas) / (Horas_Prev_Contr + 0.01) * 100"
        ConsultaCompleta.Columns.Add(column6)

        Dim column7 As New DataColumn("Horas_Prev_Contr_Sin_Improd", Type.GetType("System.Decimal"))
        ' This is the same prediction with unproductive hours removed from both sides. With horas
        ' 50, h_improd 10, M_OD 100, h_improd_t 20 and h_dir_contr 80, it gives 40/80*80 = 40.
        column7.Expression = "(horas-h_improd) /(M_OD-h_improd_t) * h_dir_contr"
        ConsultaCompleta.Columns.Add(column7)

        Dim column8 As New DataColumn("Rdto_Sin_Impr", Type.GetType("System.Decimal"))
        column8.Expression = "(Horas_Prev_Contr_Sin_Improd - horas) / (Horas_Prev_Contr_Sin_Improd + 0.01) * 100"
        ConsultaCompleta.Columns.Add(column8)

        ' Returns the shared form table itself, so callers see later changes made to
        ' ConsultaCompleta.
        formar_sql = ConsultaCompleta

    End Function

    ''' <summary>
    ''' Rebuilds consultadatosseleccionados from the form's query helpers and adds the summary and
    ''' ratio columns. For each row it writes the billing and direct contract hours taken from
    ''' rendimientos_individuales.
    ''' </summary>
    Private Sub formar_sql2(ByVal sql0 As String, ByVal sql1 As String, ByVal sql2 As String)

        Dim cn As New Conexion
        If Not cn.isOpen Then
            cn.abrirConexion()
        End If

        'Limpiar Tablas
        consultadatosseleccionados.Columns.Clear()
        ' Each table is replaced by a fresh result. titulo, a form field, takes the first column
        ' name of the OT table, and that column is the key used by the loop and by
        ' rendimientos_individuales.
        consultadatosseleccionados = GetConsultaSeleccionada(1, 1)
        consultadatosotintervenidas.Columns.Clear()
        consultadatosotintervenidas = datos_ot_intervenidas(1, 1)
        titulo = consultadatosotintervenidas.Columns(0).ColumnName
        consultacuentaot.Columns.Clear()
        consultacuentaot = cuenta_ot(1, 1)

        crear_columnas(consultadatosseleccionados, "horas_ejecutadas", "System.Decimal")
        crear_columnas(consultadatosseleccionados, "h_improductivas", "System.Decimal")
        crear_columnas(consultadatosseleccionados, "OT_Intervenidas", "System.Decimal")
        crear_columnas(consultadatosseleccionados, "Total_Intervenciones", "System.Decimal")
        crear_columnas(consultadatosseleccionados, "OT_1_Interv", "System.Decimal")
        crear_columnas(consultadatosseleccionados, "Facturacion", "System.Decimal")
        crear_columnas(consultadatosseleccionados, "H_Dir_Contrato", "System.Decimal")
        crear_columnas(consultadatosseleccionados, "Rendimiento_Horas", "System.String")
        ' The column is declared as String, so the computed percentage is stored as text. With 80
        ' hours executed against 100 contract hours, the value is 20.
        consultadatosseleccionados.Columns("Rendimiento_Horas").Expression = "(1 - (horas_ejecutadas / H_Dir_Contrato)) * 100"
        crear_columnas(consultadatosseleccionados, "Precio_Hora", "System.Decimal")
        consultadatosseleccionados.Columns("Precio_Hora").Expression = "Facturacion / horas_ejecutadas"


        Dim total_h_direc, total_h_indir, total_importe, total_m_od, total_m_oi As Decimal
        total_h_direc = 0
        total_h_indir = 0
        total_importe = 0
        total_m_od = 0
        total_m_oi = 0

        For Each consultadatosseleccionadosRow In consultadatosseleccionados.Rows

            ' The key is read as a String, but rendimientos_individuales takes an Integer. VB
            ' converts it implicitly, and a key that isn't numeric throws InvalidCastException.
            Dim ot As String = consultadatosseleccionadosRow(titulo)
            ' total_importe and total_h_direc are replaced for each row. The indirect-hour and
            ' labour totals instead add onto their previous value, so they run across all rows.
            ' Only the first two are written back to the row.
            Dim rendimientos_ind As DataTable = rendimientos_individuales(ot, titulo, consultadatosotintervenidas, consultacuentaot, ConsultaEconomica)

            ' Total_OT
            total_importe = rendimientos_ind.AsEnumerable().Sum(Function(x)
                                                                    Dim importe = x("total").ToString
                                                                    Dim num = 0R
                                                                    Return If(Double.TryParse(importe, num), Double.Parse(x("total").ToString), 0)
                                                                End Function)

            ' Total_H_Dir
            total_h_direc = rendimientos_ind.AsEnumerable().Sum(Function(x)
                                                                    Dim hrdir = x("h_dir_contr").ToString
                                                                    Dim num = 0R
                                                                    Return If(Double.TryParse(hrdir, num), Double.Parse(x("h_dir_contr").ToString), 0)
                                                                End Function)

            ' Total_H_Indir
            total_h_indir = Convert.ToDouble(total_h_indir) + rendimientos_ind.AsEnumerable().Sum(Function(x)
                                                                                                      Dim hrind = x("h_ind_contr").ToString
                                                                                                      Dim num = 0R
                                                                                                      Return If(Double.TryParse(hrind, num), Double.Parse(x("h_ind_contr").ToString), 0)
                                                                                                  End Function)

            ' Total_M_OD
            total_m_od = Convert.ToDouble(total_m_od) + rendimientos_ind.AsEnumerable().Sum(Function(x)
                                                                                                Dim m_od = x("M_OD").ToString
                                                                                                Dim num = 0R
                                                                                                Return If(Double.TryParse(m_od, num), Double.Parse(x("M_OD").ToString), 0)
                                                                                            End Function)

            ' Total_M_OI
            total_m_oi = Convert.ToDouble(total_m_oi) + rendimientos_ind.AsEnumerable().Sum(Function(x)
                                                                                                Dim m_oi = x("M_OI").ToString
                                                                                                Dim num = 0R
                                                                                                Return If(Double.TryParse(m_oi, num), Double.Parse(x("M_OI").ToString), 0)
                                                                                            End Function)
            ' Assigning these two values makes the Rendimiento_Horas and Precio_Hora expressions
            ' recompute for the row.
            consultadatosseleccionadosRow("Facturacion") = total_importe
            consultadatosseleccionadosRow("H_Dir_Contrato") = total_h_direc

        Next
        ' These ratio columns are added after the loop. With OT_1_Interv 3 and OT_Intervenidas 12,
        ' %_1_Interv is 25, and 36 total interventions over 12 OTs gives Interv/OT 3.
        crear_columnas(consultadatosseleccionados, "%_1_Interv", "System.Decimal")
        consultadatosseleccionados.Columns("%_1_Interv").Expression = "OT_1_Interv / OT_Intervenidas * 100"

        crear_columnas(consultadatosseleccionados, "Interv/OT", "System.Decimal")
        consultadatosseleccionados.Columns("Interv/OT").Expression = "Total_Intervenciones / OT_Intervenidas"

        ' Closes the connection that was opened at the start of the method.
        cn.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Resolves the type from its full name, such as "System.Decimal", adds the column and returns
    ''' it. DataColumnCollection.Add throws DuplicateNameException for a name the table already has,
    ''' which is why callers clear the columns before rebuilding them.
    ''' </summary>
    Private Function crear_columnas(ByVal dt As DataTable, ByVal nombre As String, ByVal tipodato As String) As DataColumn
        Dim column As New DataColumn(nombre, Type.GetType(tipodato))
        dt.Columns.Add(column)
        crear_columnas = column
    End Function

    ''' <summary>
    ''' Rebuilds the column set of the form-level datos_ind_rendimiento, matching the one created in
    ''' formar_sql2, and returns that same shared instance. Each call therefore replaces the columns
    ''' of the table handed back by the previous call.
    ''' </summary>
    Private Function rendimientos_individuales(ByVal id As Integer, ByVal titulo As String, consultadatosotintervenidas As DataTable, ByVal consultacuentaot As DataTable, ByVal ConsultaEconomica As DataTable) As DataTable

        'datos_ind_rendimiento
        datos_ind_rendimiento.Columns.Clear()
        ' Columns.Clear above must run first, or these Adds throw on names that already exist.
        crear_columnas(datos_ind_rendimiento, "horas_ejecutadas", "System.Decimal")
        crear_columnas(datos_ind_rendimiento, "h_improductivas", "System.Decimal")
        crear_columnas(datos_ind_rendimiento, "OT_Intervenidas", "System.Decimal")
        crear_columnas(datos_ind_rendimiento, "Total_Intervenciones", "System.Decimal")
        crear_columnas(datos_ind_rendimiento, "OT_1_Interv", "System.Decimal")
        crear_columnas(datos_ind_rendimiento, "Facturacion", "System.Decimal")
        crear_columnas(datos_ind_rendimiento, "H_Dir_Contrato", "System.Decimal")
        crear_columnas(datos_ind_rendimiento, "Rendimiento_Horas", "System.String")
        datos_ind_rendimiento.Columns("Rendimiento_Horas").Expression = "(1 - (horas_ejecutadas / H_Dir_Contrato)) * 100"
        crear_columnas(datos_ind_rendimiento, "Precio_Hora", "System.Decimal")
        datos_ind_rendimiento.Columns("Precio_Hora").Expression = "Facturacion / horas_ejecutadas"

        Dim listar_registros1 As String
        Dim resultado_queryxtablas1 As New DataTable
        resultado_queryxtablas1.Columns.Clear()
        Dim resultado_queryxtablas2 As New DataTable
        resultado_queryxtablas2.Columns.Clear()
        Dim resultado_queryxtablas3 As New DataTable
        resultado_queryxtablas3.Columns.Clear()
        ' The id list is built from the whole OT table, not only from the rows that match id.
        listar_registros1 = listar_registros_unicos(consultadatosotintervenidas, 1)
        ' id is concatenated into the filter, so the cuenta-OT and OT rows selected are those
        ' whose key column equals it.
        resultado_queryxtablas1 = seleccionarDentroTabla(titulo & " IN (" & id & ")", consultacuentaot)
        resultado_queryxtablas2 = seleccionarDentroTabla(titulo & " IN (" & id & ")", consultadatosotintervenidas)
        resultado_queryxtablas3 = seleccionarDentroTabla(" id_not IN (" & listar_registros1 & ")", ConsultaEconomica)

        rendimientos_individuales = datos_ind_rendimiento
    End Function

    ''' <summary>
    ''' Runs one MySQL query that spreads each OT's certified billing and contract hours over the
    ''' employees who worked on it, then groups the result by a selectable column. The query returns
    ''' yield, billing and average hourly prices per group.
    ''' </summary>
    Private Function tabla_base() As DataTable
        Dim cn As New Conexion
        If Not cn.isOpen Then
            cn.abrirConexion()
        End If

        ' The two fragments filter different tables: certification dates on alias c and production
        ' dates on alias p. Any other rdto_btn_periodo leaves both empty, so the query has no date
        ' bound. With dates picked as 1 and 31 March, the fragments compare against the yyyy-MM-dd
        ' texts of those two days.
        If rdto_btn_periodo = 1 Then
            'Periodo
            cnslt_periodo = " And c.fecha >= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and c.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
            cnslt_periodo1 = " and p.fecha>= '" & DateTimePicker1.Value.ToString("yyyy-MM-dd") & "' and p.fecha<= '" & DateTimePicker2.Value.ToString("yyyy-MM-dd") & "'"
        Else
            cnslt_periodo = ""
            cnslt_periodo1 = ""
        End If

        ' z sums, per OT and employee, the MOD hours, clock hours and unproductive hours of a
        ' fixed list of hour types. t1 adds each employee's share of the OT's hours (porc_hr). t2
        ' prices the certified quantities of each OT with the preciario to get billing and
        ' contract MOD hours, but only for OTs of this asunto that have production. w spreads
        ' billing and contract hours by porc_hr and groups the result. For example, an OT billed
        ' 1000 where an employee logged 30 of 100 hours gives that employee an importe of 300.
        Dim sql As String = "SELECT
w." & If(cnslt_filtro.Contains("."), cnslt_filtro.Substring(2, cnslt_filtro.Length - 2), cnslt_filtro) & ", 
w." & cnslt_filtro2 & ", 
SUM(w.hr_empl) As hr_empl,
SUM(w.hr_improd) As hr_improd,
SUM(w.hcl_empl) As hcl_empl,
SUM(w.hr_contrato_mod) As hr_contrato_mod,
If (SUM(w.hr_empl) > sum(w.hr_contrato_mod), (1 - (SUM(w.hr_empl) / sum(w.hr_contrato_mod))) * 100, -1 * ((SUM(w.hr_empl) / sum(w.hr_contrato_mod)) - 1) * 100) As `rdto (%)`,
SUM(w.importe) As importe,
SUM(w.importe)/SUM(w.hr_empl) As prec_medio_hr_mod,
SUM(w.importe)/SUM(w.hcl_empl) As prec_medio_hcl_mod
FROM(
SELECT 
t1.*,
t2.total_ot* t1.porc_hr / 100 As importe,
t2.mod_contrato * t1.porc_hr / 100 As hr_contrato_mod,
t2.total_ot* t1.porc_hr / 100 / t1.hr_empl As prec_medio_hr_mod,
t2.total_ot * t1.porc_hr / 100 / t1.hcl_empl as prec_medio_hcl_mod
FROM
(SELECT
z.id_not_empl,
z.not_nueva,
z." & If(cnslt_filtro.Contains("."), cnslt_filtro.Substring(2, cnslt_filtro.Length - 2), cnslt_filtro) & ",
z." & cnslt_filtro2 & ",
z.hr_empl,
z.hr_improd,
z.hcl_empl,
sum(z.hr_empl) over (partition by z.id_not_empl) as hr_ot,
100*z.hr_empl/sum(z.hr_empl) over (partition by z.id_not_empl) as porc_hr,
sum(z.hcl_empl) over (partition by z.id_not_empl) As hcl_ot,
100*z.hcl_empl/sum(z.hcl_empl) over (partition by z.id_not_empl) as porc_hcl
FROM(
SELECT
p.id_not as id_not_empl,
n.not_nueva,
" & cnslt_filtro & ", 
e." & cnslt_filtro2 & ",
sum(If(t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as hr_empl,
sum(If(t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) as hcl_empl,
sum(If(p.id_codigo_improductivo Is Not NULL And t.mod_moi ='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as hr_improd
From gstpr_prod_produccion As p
LEFT JOIN gstpr_prod_empleadosmeisa as em on em.id_empleados=p.id_empleado And em.obra_generica = " & id_ObraGenerica & "
LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as t on t.id_tipo_mo_solvirel=em.tipo_mo_solvirel
LEFT JOIN gstpr_prod_not as n ON n.id_not=p.id_not
LEFT JOIN " & cnslt_filtro3 & " = " & cnslt_filtro & "
WHERE p.id_asunto = " & id_asunto_ & " And p.fecha_elimina Is NULL " & cnslt_periodo1 & "
GROUP BY p.id_not, p.id_empleado) as z)  t1
JOIN
(SELECT
y.id_not as id_not_empl,
sum(y.importe) As total_ot,
sum(y.mod_contrato) As mod_contrato,
sum(y.moi_contrato) As moi_contrato
FROM
(SELECT 
c.id_not,
pc.id_preciario As linea,
sum(c.cantidad) As cant,
sum(c.cantidad)*pc.tiempo_estimado_dorranix As mod_contrato,
sum(c.cantidad)*pc.cuenta_equipos_dorranix As moi_contrato,
sum(c.cantidad)*pc.precio_unitario As importe
From gstpr_prod_not As n 
LEFT JOIN " & cnslt_cert_ejec & " as c on c.id_not = n.id_not And c.fecha_eliminacion Is NULL And c.asunto = " & id_asunto_ & " 
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario = c.linea
WHERE n.id_asunto = " & id_asunto_ & " And n.fecha_eliminacion Is NULL " & cnslt_periodo & " And n.id_not IN (SELECT DISTINCT p.id_not FROM gstpr_prod_produccion as p WHERE p.fecha_elimina Is NULL And p.id_asunto = " & id_asunto_ & cnslt_periodo1 & ") GROUP BY n.id_not, linea HAVING c.id_not Is Not null) as y GROUP BY y.id_not) t2 on t2.id_not_empl=t1.id_not_empl) as w GROUP BY w." & If(cnslt_filtro.Contains("."), cnslt_filtro.Substring(2, cnslt_filtro.Length - 2), cnslt_filtro) & " HAVING importe > 0" ' solo saca los que han hecho algo

        ' Both branches of the rdto If reduce to (1 - hr_empl/hr_contrato_mod)*100. 80 hours
        ' against 100 contract hours gives 20, and 120 hours gives -20.
        Dim da = New MySqlDataAdapter(sql, cn.conexion)
        Dim dt = New DataTable
        ' Finally closes the connection even when Fill throws, and the exception still reaches the
        ' caller.
        Try
            da.Fill(dt)
        Finally
            cn.cerrarConexion()
        End Try

        ' When cnslt_filtro contains a dot, its first two characters are dropped for the grouping
        ' column's name. For example, "e.id_empleado" becomes id_empleado.
        tabla_base = dt

    End Function

End Class
