' Builds MySQL query text for report grids and returns it as a string for the caller to run. The
' first six functions read the characteristic definitions for one id_elemento_general from
' gstpr_wm_caracteristicas. They then pivot each entity's characteristic values into one column
' per cod_caracteristica, using a windowed inner select wrapped in a grouped outer select. The
' last four wrap the query returned by wm_caracteristicas_de_uniones in a WITH clause and join
' end_requerido, union, end, remesa or informe and state rows to it. Within this file the only
' database access is that characteristic lookup, and each function opens and closes its own
' Conexion for it.
Imports MySqlConnector

Partial Public Class ConsultasNorlalorWeldingBook


#Region "REPORTES"
    ''' <summary>
    ''' Returns a pivot query with one row per gstpr_wm_end_remesas row whose id_asunto matches, and
    ''' one text column per characteristic of element 16. The pieces are joined in a fixed order:
    ''' outer select list, " FROM(", inner select list with the per-code columns, table, joins,
    ''' WHERE, named windows, derived-table alias z, GROUP BY. The window definitions must stay
    ''' after WHERE inside the parentheses, because MySQL expects the WINDOW clause after WHERE in
    ''' the inner select.
    ''' </summary>
    Public Function wm_caracteristicas_de_end_remesa(id_asunto As Integer) As String
        Dim dtb As New DataTable
        Dim query As String = Nothing
        Dim queryselect As String = "SELECT z.id_end_remesa, z.cod_end_remesa, "
        Dim queryselect2 As String = Nothing
        Dim queryf As String = " FROM("
        Dim queryp As String = "SELECT t.id_end_remesa, t.cod_end_remesa, cr.cod_caracteristica, car.id_valor, "
        Dim queryp3 As String = Nothing
        Dim where As String = " WHERE t.id_asunto = " & id_asunto
        Dim tabla As String = " FROM gstpr_wm_end_remesas AS t "
        ' Deleted car rows are excluded in the ON clause, not in WHERE, so an end_remesa with no
        ' live characteristic data still yields one row with NULL car and cr columns instead of
        ' disappearing.
        Dim join As String = " LEFT JOIN gstpr_wm_datos_caracteristicas_end_remesa AS car ON car.id_end_remesa = t.id_end_remesa AND car.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica "
        ' Window d groups inner rows by characteristic and end_remesa. FIRST_VALUE over it has no
        ' ORDER BY, so when one end_remesa holds several live rows for the same characteristic,
        ' every row of that partition carries a single one of those values, and the query does not
        ' fix which one.
        Dim order As String = " window d AS ( PARTITION BY car.id_caracteristica, t.id_end_remesa ), w2 AS ( PARTITION BY t.id_end_remesa ) "
        Dim queryc As String = " ) as z "
        Dim group As String = " GROUP BY z.id_end_remesa "
        Dim con As New Conexion
        ' The connection is used only for the characteristic lookup and is closed right after
        ' Fill, before the SQL string is assembled.
        If Not con.isOpen Then
            con.abrirConexion()
        End If
        ' Characteristics with id_tipo_caracteristica 2 are left out, and ORDER BY orden fixes the
        ' left-to-right order of the generated columns.
        Dim wm_select_caract As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 16 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim da_wm_caract As New MySqlDataAdapter(wm_select_caract, con.conexion)
        dtb.Clear()
        da_wm_caract.Fill(dtb)
        con.cerrarConexion()
        Dim counter As Integer = 1
        For Each row In dtb.Rows
            ' cod_caracteristica is used both as a bare column reference z.<code> and as a
            ' backquoted alias, so each code must be a valid unquoted identifier and unique within
            ' the set. For code A the outer list gets "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z.A, '')), '')
            ' as `A`, ", and likewise for each further code.
            queryselect2 &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            ' Each inner row belongs to one characteristic partition, so only the column whose
            ' code equals cr.cod_caracteristica gets car.valor, and every other column gets ''.
            ' Example: an end_remesa with A = '10' and B = '20' gives inner rows ('10','') and
            ' ('','20'). The outer GROUP_CONCAT drops the '' through NULLIF and yields A = '10', B
            ' = '20'. An end_remesa with no data has cr NULL, so the IF yields '' in every column,
            ' and IFNULL turns the resulting NULL back into ''.
            queryp3 &= " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "
            counter = counter + 1
        Next
        ' Every appended fragment ends in ", ", so cutting the last two characters leaves a valid
        ' select list. If the lookup returned no rows, queryselect2 and queryp3 are still Nothing
        ' and Substring throws, so the element needs at least one matching characteristic.
        queryselect2 = queryselect2.Substring(0, queryselect2.Length - 2)
        queryp3 = queryp3.Substring(0, queryp3.Length - 2)
        query = queryselect & queryselect2 & queryf & queryp & queryp3 & tabla & join & where & order & queryc & group
        wm_caracteristicas_de_end_remesa = query
    End Function
    ''' <summary>
    ''' Same construction as wm_caracteristicas_de_end_remesa, applied to gstpr_wm_end_informes and
    ''' its characteristic data table. It reads the element 16 definitions too, so both queries get
    ''' the same generated column set.
    ''' </summary>
    Public Function wm_caracteristicas_de_end_informe(id_asunto As Integer) As String
        Dim dtb As New DataTable
        Dim query As String = Nothing
        Dim queryselect As String = "SELECT z.id_end_informe, z.cod_end_informe, "
        Dim queryselect2 As String = Nothing
        Dim queryf As String = " FROM("
        Dim queryp As String = "SELECT t.id_end_informe, t.cod_end_informe, cr.cod_caracteristica, car.id_valor, "
        Dim queryp3 As String = Nothing
        Dim where As String = " WHERE t.id_asunto = " & id_asunto
        Dim tabla As String = " FROM gstpr_wm_end_informes AS t "
        Dim join As String = " LEFT JOIN gstpr_wm_datos_caracteristicas_end_informe AS car ON car.id_end_informe = t.id_end_informe AND car.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica "
        Dim order As String = " window d AS ( PARTITION BY car.id_caracteristica, t.id_end_informe ), w2 AS ( PARTITION BY t.id_end_informe ) "
        Dim queryc As String = " ) as z "
        Dim group As String = " GROUP BY z.id_end_informe "
        Dim con As New Conexion
        If Not con.isOpen Then
            con.abrirConexion()
        End If
        Dim wm_select_caract As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 16 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim da_wm_caract As New MySqlDataAdapter(wm_select_caract, con.conexion)
        dtb.Clear()
        da_wm_caract.Fill(dtb)
        con.cerrarConexion()
        Dim counter As Integer = 1
        For Each row In dtb.Rows
            queryselect2 &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            queryp3 &= " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "
            counter = counter + 1
        Next
        queryselect2 = queryselect2.Substring(0, queryselect2.Length - 2)
        queryp3 = queryp3.Substring(0, queryp3.Length - 2)
        query = queryselect & queryselect2 & queryf & queryp & queryp3 & tabla & join & where & order & queryc & group
        wm_caracteristicas_de_end_informe = query
    End Function
    ''' <summary>
    ''' Pivot query for ddcc rows using the element 13 characteristics. Besides the generated
    ''' columns, it adds cod_circuito and est_ddcc, a single state code per ddcc taken from its live
    ''' state rows.
    ''' </summary>
    Public Function wm_caracteristicas_de_MTO(id_asunto As Integer) As String
        Dim dtb As New DataTable
        Dim query As String = Nothing
        Dim queryselect As String = "SELECT z.id_ddcc,	z.cod_ddcc,	z.est_ddcc, z.cod_circuito, "
        Dim queryselect2 As String = Nothing
        Dim queryf As String = " FROM("
        Dim queryp As String = "SELECT d.id_ddcc, d.cod_ddcc, c.cod_circuito, cr.cod_caracteristica, car.id_valor, 
FIRST_VALUE( e1.cod_estado_ddcc ) over w2 AS est_ddcc, "
        Dim queryp3 As String = Nothing
        ' The project comes from the sheet's list, as in wm_caracteristicas_de_ddcc.
        Dim where As String = " WHERE ld.id_asunto = " & id_asunto
        Dim tabla As String = " FROM gstpr_wm_ddcc as d "
        ' A ddcc with several live state rows repeats its characteristic rows once per state row.
        ' The outer DISTINCT inside GROUP_CONCAT keeps each value only once regardless.
        Dim join As String = " LEFT JOIN gstpr_wm_datos_estados_ddcc AS est ON est.id_ddcc = d.id_ddcc AND est.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_estados_ddcc AS e1 ON e1.id_estado_ddcc = est.id_estado_ddcc
		LEFT JOIN gstpr_wm_datos_caracteristicas_ddcc AS car ON car.id_ddcc = d.id_ddcc AND car.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_listas_ddcc AS ld ON ld.id_lista_ddcc = d.id_lista_ddcc 
		LEFT JOIN gstpr_wm_circuitos AS c ON c.id_circuito = ld.id_lista_ddcc 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica  "
        ' w2 must keep its ORDER BY and frame, since est_ddcc depends on both.
        Dim order As String = " window d As (PARTITION BY car.id_caracteristica, d.id_ddcc), w2 as (PARTITION BY d.id_ddcc ORDER BY est.id_estado_ddcc DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim queryc As String = " ) as z "
        Dim group As String = " GROUP BY z.id_ddcc "
        Dim con As New Conexion
        If Not con.isOpen Then
            con.abrirConexion()
        End If
        ' Element 13 selects the characteristic set for ddcc, so adding, removing or reordering
        ' rows of that element in gstpr_wm_caracteristicas changes the generated columns.
        Dim wm_select_caract As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 13 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim da_wm_caract As New MySqlDataAdapter(wm_select_caract, con.conexion)
        dtb.Clear()
        da_wm_caract.Fill(dtb)
        con.cerrarConexion()
        Dim counter As Integer = 1
        For Each row In dtb.Rows
            queryselect2 &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            queryp3 &= " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "
            counter = counter + 1
        Next
        queryselect2 = queryselect2.Substring(0, queryselect2.Length - 2)
        queryp3 = queryp3.Substring(0, queryp3.Length - 2)
        query = queryselect & queryselect2 & queryf & queryp & queryp3 & tabla & join & where & order & queryc & group
        wm_caracteristicas_de_MTO = query
    End Function
    ''' <summary>
    ''' Pivot query for gstpr_wm_materiales using the element 4 characteristics. It carries
    ''' cod_material_cliente through to the outer select, and its WHERE keeps only materials whose
    ''' f_eliminar is NULL.
    ''' </summary>
    Public Function wm_caracteristicas_de_materiales(id_asunto As Integer) As String
        Dim dtb As New DataTable
        Dim query As String = Nothing
        Dim queryselect As String = "SELECT z.id_material,	z.cod_material, z.cod_material_cliente, "
        Dim queryselect2 As String = Nothing
        Dim queryf As String = " FROM("
        Dim queryp As String = "SELECT m.id_material, m.cod_material, m.cod_material_cliente, cr.cod_caracteristica, car.id_valor, "
        Dim queryp3 As String = Nothing
        Dim where As String = " WHERE m.f_eliminar IS NULL "
        Dim tabla As String = " FROM gstpr_wm_materiales AS m "
        Dim join As String = " LEFT JOIN gstpr_wm_datos_caracteristicas_material AS car ON car.id_material = m.id_material AND car.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica=car.id_caracteristica "
        Dim order As String = " window d As (PARTITION BY car.id_caracteristica, m.id_material), w2 as (PARTITION BY m.id_material ORDER BY m.cod_material DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim queryc As String = " ) as z "
        Dim group As String = " GROUP BY z.id_material "
        Dim con As New Conexion
        If Not con.isOpen Then
            con.abrirConexion()
        End If
        Dim wm_select_caract As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 4 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim da_wm_caract As New MySqlDataAdapter(wm_select_caract, con.conexion)
        dtb.Clear()
        da_wm_caract.Fill(dtb)
        con.cerrarConexion()
        Dim counter As Integer = 1
        For Each row In dtb.Rows
            queryselect2 &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            queryp3 &= " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "
            counter = counter + 1
        Next
        queryselect2 = queryselect2.Substring(0, queryselect2.Length - 2)
        queryp3 = queryp3.Substring(0, queryp3.Length - 2)
        query = queryselect & queryselect2 & queryf & queryp & queryp3 & tabla & join & where & order & queryc & group
        wm_caracteristicas_de_materiales = query
    End Function
    ''' <summary>
    ''' Pivot query with one row per gstpr_wm_listas_materiales row whose id_asunto matches, using
    ''' the element 5 characteristics.
    ''' </summary>
    Public Function wm_caracteristicas_de_Listas_materiales(id_asunto As Integer) As String
        Dim dtb As New DataTable
        Dim query As String = Nothing
        Dim queryselect As String = "SELECT z.id_lista_material, z.cod_lista_material, "
        Dim queryselect2 As String = Nothing
        Dim queryf As String = " FROM("
        Dim queryp As String = "SELECT t.id_lista_material, t.cod_lista_material, cr.cod_caracteristica, car.id_valor, "
        Dim queryp3 As String = Nothing
        Dim where As String = " WHERE t.id_asunto = " & id_asunto
        Dim tabla As String = " FROM gstpr_wm_listas_materiales AS t "
        Dim join As String = " LEFT JOIN gstpr_wm_datos_caracteristicas_lista_material AS car ON car.id_lista_material = t.id_lista_material AND car.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica "
        Dim order As String = " window d AS ( PARTITION BY car.id_caracteristica, t.id_lista_material ), w2 AS ( PARTITION BY t.id_lista_material ) "
        Dim queryc As String = " ) as z "
        Dim group As String = " GROUP BY z.id_lista_material "
        Dim con As New Conexion
        If Not con.isOpen Then
            con.abrirConexion()
        End If
        Dim wm_select_caract As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 5 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim da_wm_caract As New MySqlDataAdapter(wm_select_caract, con.conexion)
        dtb.Clear()
        da_wm_caract.Fill(dtb)
        con.cerrarConexion()
        Dim counter As Integer = 1
        For Each row In dtb.Rows
            queryselect2 &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            queryp3 &= " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "
            counter = counter + 1
        Next
        queryselect2 = queryselect2.Substring(0, queryselect2.Length - 2)
        queryp3 = queryp3.Substring(0, queryp3.Length - 2)
        query = queryselect & queryselect2 & queryf & queryp & queryp3 & tabla & join & where & order & queryc & group
        wm_caracteristicas_de_Listas_materiales = query
    End Function
    ''' <summary>
    ''' Produces the same SQL text as wm_caracteristicas_de_Listas_materiales: same table, joins,
    ''' filter and element 5. An edit to either function does not carry over to the other.
    ''' </summary>
    Public Function wm_caracteristicas_de_materiales_de_lista(id_asunto As Integer) As String
        Dim dtb As New DataTable
        Dim query As String = Nothing
        Dim queryselect As String = "SELECT z.id_lista_material, z.cod_lista_material, "
        Dim queryselect2 As String = Nothing
        Dim queryf As String = " FROM("
        Dim queryp As String = "SELECT t.id_lista_material, t.cod_lista_material, cr.cod_caracteristica, car.id_valor, "
        Dim queryp3 As String = Nothing
        Dim where As String = " WHERE t.id_asunto = " & id_asunto
        Dim tabla As String = " FROM gstpr_wm_listas_materiales AS t "
        Dim join As String = " LEFT JOIN gstpr_wm_datos_caracteristicas_lista_material AS car ON car.id_lista_material = t.id_lista_material AND car.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica "
        Dim order As String = " window d AS ( PARTITION BY car.id_caracteristica, t.id_lista_material ), w2 AS ( PARTITION BY t.id_lista_material ) "
        Dim queryc As String = " ) as z "
        Dim group As String = " GROUP BY z.id_lista_material "
        Dim con As New Conexion
        If Not con.isOpen Then
            con.abrirConexion()
        End If
        Dim wm_select_caract As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 5 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim da_wm_caract As New MySqlDataAdapter(wm_select_caract, con.conexion)
        dtb.Clear()
        da_wm_caract.Fill(dtb)
        con.cerrarConexion()
        Dim counter As Integer = 1
        For Each row In dtb.Rows
            queryselect2 &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            queryp3 &= " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "
            counter = counter + 1
        Next
        queryselect2 = queryselect2.Substring(0, queryselect2.Length - 2)
        queryp3 = queryp3.Substring(0, queryp3.Length - 2)
        query = queryselect & queryselect2 & queryf & queryp & queryp3 & tabla & join & where & order & queryc & group
        wm_caracteristicas_de_materiales_de_lista = query
    End Function
    ''' <summary>
    ''' Lists every live gstpr_wm_end_requeridos row with its union code, end code, state and the
    ''' union attributes taken from wm_caracteristicas_de_uniones(3, id_asunto), embedded as CTE w.
    ''' That inner query must expose id_union and every w column named here, or the outer SELECT
    ''' fails. id_asunto reaches the SQL only through w.
    ''' </summary>
    Public Function wm_datos_requeridos(id_asunto As Integer) As String
        Dim sq2 As String = wm_caracteristicas_de_uniones(3, id_asunto)
        ' INNER JOIN w drops end_requerido rows whose union is missing, deleted or absent from w,
        ' because u.id_union is then NULL or unmatched. Nothing is aggregated, so an end_requerido
        ' with several live state rows appears once per state row, each with its own est_ensayo.
        sq2 = "WITH w as (" & sq2 & ") SELECT r.id_end_requerido, u.cod_union, e.cod_end, w.cod_isometrico, w.cod_circuito, w.cod_tramo, w.est_activo, w.est_fabricacion, etd.cod_estado_ensayo as est_ensayo, 
w.cod_orden_fabricacion, w.diametro, w.tipo_union, w.zona_trabajo, w.schedule, w.rating, w.material FROM gstpr_wm_end_requeridos as r 
LEFT JOIN gstpr_wm_uniones as u on u.id_union=r.id_union AND u.f_eliminar IS NULL LEFT JOIN gstpr_wm_end as e on e.id_end=r.id_end AND e.f_eliminar IS NULL
INNER JOIN w as w on w.id_union=u.id_union LEFT JOIN gstpr_wm_datos_estados_end_requerido as est on est.id_end_requerido=r.id_end_requerido AND est.f_eliminar IS NULL 
LEFT JOIN gstpr_wm_estados_ensayos as etd on etd.id_estado_ensayo=est.id_estado_end_requerido AND est.f_eliminar IS NULL WHERE r.f_eliminar IS NULL;"
        wm_datos_requeridos = sq2
    End Function
    ''' <summary>
    ''' Same as wm_datos_requeridos plus cod_end_remesa from gstpr_wm_end_remesas, limited to
    ''' end_requerido rows whose id_end_remesa is set.
    ''' </summary>
    Public Function wm_datos_remesas(id_asunto As Integer) As String
        Dim sq2 As String = wm_caracteristicas_de_uniones(3, id_asunto)
        ' If the remesa row is deleted, the LEFT JOIN leaves cod_end_remesa NULL but the row stays
        ' listed, since the WHERE checks r.id_end_remesa rather than er.
        sq2 = "WITH w as (" & sq2 & ") SELECT r.id_end_requerido, er.cod_end_remesa, u.cod_union, e.cod_end, w.cod_isometrico, w.cod_circuito, w.cod_tramo, w.est_activo, w.est_fabricacion, 
etd.cod_estado_ensayo as est_ensayo, w.cod_orden_fabricacion, w.diametro, w.tipo_union, w.zona_trabajo, w.schedule, w.rating, w.material FROM gstpr_wm_end_requeridos as r 
LEFT JOIN gstpr_wm_uniones as u on u.id_union=r.id_union AND u.f_eliminar IS NULL LEFT JOIN gstpr_wm_end as e on e.id_end=r.id_end AND e.f_eliminar IS NULL
LEFT JOIN gstpr_wm_end_remesas as er on er.id_end_remesa=r.id_end_remesa AND er.f_eliminar IS NULL INNER JOIN w as w on w.id_union=u.id_union 
LEFT JOIN gstpr_wm_datos_estados_end_requerido as est on est.id_end_requerido=r.id_end_requerido AND est.f_eliminar IS NULL 
LEFT JOIN gstpr_wm_estados_ensayos as etd on etd.id_estado_ensayo=est.id_estado_end_requerido AND est.f_eliminar IS NULL WHERE r.f_eliminar IS NULL AND r.id_end_remesa IS NOT NULL;"
        wm_datos_remesas = sq2
    End Function
    ''' <summary>
    ''' Same columns as wm_datos_remesas, but the WHERE keeps end_requerido rows with no
    ''' id_end_informe and sets no condition on the remesa. Rows without a remesa are therefore
    ''' included, with a NULL cod_end_remesa.
    ''' </summary>
    Public Function wm_datos_remesas_con_marcados(id_asunto As Integer) As String
        Dim sq2 As String = wm_caracteristicas_de_uniones(3, id_asunto)
        sq2 = "WITH w as (" & sq2 & ") SELECT r.id_end_requerido, er.cod_end_remesa, u.cod_union, e.cod_end, w.cod_isometrico, w.cod_circuito, w.cod_tramo, w.est_activo, w.est_fabricacion, 
etd.cod_estado_ensayo as est_ensayo, w.cod_orden_fabricacion, w.diametro, w.tipo_union, w.zona_trabajo, w.schedule, w.rating, w.material FROM gstpr_wm_end_requeridos as r 
LEFT JOIN gstpr_wm_uniones as u on u.id_union=r.id_union AND u.f_eliminar IS NULL LEFT JOIN gstpr_wm_end as e on e.id_end=r.id_end AND e.f_eliminar IS NULL
LEFT JOIN gstpr_wm_end_remesas as er on er.id_end_remesa=r.id_end_remesa AND er.f_eliminar IS NULL INNER JOIN w as w on w.id_union=u.id_union 
LEFT JOIN gstpr_wm_datos_estados_end_requerido as est on est.id_end_requerido=r.id_end_requerido AND est.f_eliminar IS NULL 
LEFT JOIN gstpr_wm_estados_ensayos as etd on etd.id_estado_ensayo=est.id_estado_end_requerido AND est.f_eliminar IS NULL WHERE r.f_eliminar IS NULL AND r.id_end_informe IS NULL;"
        wm_datos_remesas_con_marcados = sq2
    End Function
    ''' <summary>
    ''' End_requerido rows whose id_end_informe is set, with cod_end_informe from
    ''' gstpr_wm_end_informes. Here the alias er refers to the informes table.
    ''' </summary>
    Public Function wm_datos_informes(id_asunto As Integer) As String
        Dim sq2 As String = wm_caracteristicas_de_uniones(3, id_asunto)
        sq2 = "WITH w as (" & sq2 & ") SELECT r.id_end_requerido, er.cod_end_informe, u.cod_union, e.cod_end, w.cod_isometrico, w.cod_circuito, w.cod_tramo, w.est_activo, w.est_fabricacion, 
etd.cod_estado_ensayo as est_ensayo, w.cod_orden_fabricacion, w.diametro, w.tipo_union, w.zona_trabajo, w.schedule, w.rating, w.material FROM gstpr_wm_end_requeridos as r 
LEFT JOIN gstpr_wm_uniones as u on u.id_union=r.id_union AND u.f_eliminar IS NULL LEFT JOIN gstpr_wm_end as e on e.id_end=r.id_end AND e.f_eliminar IS NULL
LEFT JOIN gstpr_wm_end_informes as er on er.id_end_informe=r.id_end_informe AND er.f_eliminar IS NULL INNER JOIN w as w on w.id_union=u.id_union 
LEFT JOIN gstpr_wm_datos_estados_end_requerido as est on est.id_end_requerido=r.id_end_requerido AND est.f_eliminar IS NULL 
LEFT JOIN gstpr_wm_estados_ensayos as etd on etd.id_estado_ensayo=est.id_estado_end_requerido AND est.f_eliminar IS NULL WHERE r.f_eliminar IS NULL AND r.id_end_informe IS NOT NULL;"
        wm_datos_informes = sq2
    End Function
#End Region

End Class
