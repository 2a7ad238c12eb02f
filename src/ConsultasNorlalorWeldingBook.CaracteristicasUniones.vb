' Builds and runs MySQL queries that read status and characteristic data per element (isometrico,
' circuito, union, tramo, orden de fabricacion). Some functions open a Conexion, fill a
' class-level DataTable and return it. The wm_caracteristicas_de_* functions instead return a SQL
' string: each first reads the characteristic list for one element kind, then turns every
' characteristic into a pivot column. In each pivot, an inner query uses window functions to pick
' the newest status row and spread each characteristic value onto its own column, and an outer
' query groups to one row per element. Every function that opens a Conexion calls cerrarConexion
' in a Finally block, so it runs even when Fill throws.
Imports MySqlConnector

Partial Public Class ConsultasNorlalorWeldingBook


    ''' <summary>
    ''' Returns the non-deleted status rows of one element. id_elemento_general picks the status
    ''' table and key column; only 1, 2, 3 (and 18, flanged unions), 7 and 9 are mapped.
    ''' </summary>
    Public Function estados_individuales(id_elemento_general As Integer, id_ As Integer) As DataTable

        Dim tabla_consulta As String
        Dim campo_elemento As String

        If id_elemento_general = 1 Then

            tabla_consulta = "gstpr_wm_datos_estados_isometrico"
            campo_elemento = "id_isometrico"

        ElseIf id_elemento_general = 2 Then

            tabla_consulta = "gstpr_wm_datos_estados_circuito"
            campo_elemento = "id_circuito"

        ElseIf id_elemento_general = 3 Or id_elemento_general = 18 Then

            tabla_consulta = "gstpr_wm_datos_estados_union"
            campo_elemento = "id_union"

        ElseIf id_elemento_general = 7 Then

            tabla_consulta = "gstpr_wm_datos_estados_orden_fabricacion"
            campo_elemento = "id_orden_fabricacion"

        ElseIf id_elemento_general = 9 Then

            tabla_consulta = "gstpr_wm_datos_estados_tramo"
            campo_elemento = "id_tramo"

        End If

        ' The connection is opened only if isOpen reports it closed, and the Finally below always
        ' closes it again.
        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        ' id_ is an Integer, so it is appended as plain digits. For example, id_elemento_general =
        ' 9 and id_ = 42 give "SELECT a.* FROM gstpr_wm_datos_estados_tramo as a WHERE f_eliminar
        ' IS NULL AND id_tramo = 42".
        Dim sql As String = "SELECT a.* FROM " & tabla_consulta & " as a WHERE f_eliminar IS NULL AND " & campo_elemento & " = " & id_

        Dim da As New MySqlDataAdapter(sql, conexion.conexion)
        ' datoestado is a class-level table that is reused across calls. It is emptied before Fill
        ' so that rows from the previous element don't stay mixed in with the new ones.
        datoestado.Clear()

        Try
            da.Fill(datoestado)
        Finally
            conexion.cerrarConexion()
        End Try
        Return datoestado

    End Function

    ''' <summary>
    ''' Returns one row per tramo of the asunto, with its newest status codes and their latest
    ''' dates. Because the WHERE tests i.id_asunto, tramos whose isometric row is missing drop out,
    ''' despite the LEFT JOIN. In the inner query, w2 orders status rows by id_estado_tramo
    ''' descending, so FIRST_VALUE takes the codes of the highest-id status row. w1 spans the whole
    ''' tramo, so each max() is the latest date of that kind, and the three dates may come from
    ''' different status rows.
    ''' </summary>
    Public Function wm_tramo_por_asunto(id_asunto As Integer) As DataTable

        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If


        'Consulta para Filtrar por esta tabla
        Dim sql As String = "SELECT
	a.id_tramo,
	a.cod_tramo,
	a.cod_isometrico,
	a.id_isometrico,
	a.ult_estado_activo,
	a.f_ult_estado_activo,
	a.ult_estado_fabricacion,
	a.f_ult_estado_fabricacion,
	a.ult_estado_ensayo, 
	a.f_ult_estado_ensayo 
FROM
	(WITH w3 as (SELECT u.id_union, u.id_tramo, cr.cod_caracteristica, car.id_valor, e1.cod_estado_activo as est_activo, e2.cod_estado_fabricacion as est_fabricacion, e3.cod_estado_ensayo as est_ensayo FROM gstpr_wm_uniones as u 
	LEFT JOIN gstpr_wm_datos_estados_union as est on est.id_union=u.id_union
	LEFT JOIN gstpr_wm_estados_activos AS e1 ON e1.id_estado_activo = est.id_estado_activo
	LEFT JOIN gstpr_wm_estados_fabricacion AS e2 ON e2.id_estado_fabricacion = est.id_estado_fabricacion
	LEFT JOIN gstpr_wm_estados_ensayos AS e3 ON e3.id_estado_ensayo = est.id_estado_ensayo 
	LEFT JOIN gstpr_wm_datos_caracteristicas_union as car on car.id_union=u.id_union
	LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica=car.id_caracteristica)
	SELECT
		s.*,
		i.cod_isometrico,
		c.id_datos_caracteristicas_tramo,
		c.id_caracteristica,
		c.id_valor,
		c.valor,
		c.f_eliminar as f_eliminar_caract,
		cr.cod_caracteristica,
		e.id_estado_tramo,
		e.id_estado_activo,
		e.f_estado_activo,
		e1.cod_estado_activo,
		e.id_estado_fabricacion,
		e.f_estado_fabricacion,
		e2.cod_estado_fabricacion,
		e.id_estado_ensayo,
		e.f_estado_ensayo,
		e3.cod_estado_ensayo,
		e.f_eliminar as f_eliminar_estado,
		w3.est_activo,
		w3.est_fabricacion,
		w3.est_ensayo,
		FIRST_VALUE(e1.cod_estado_activo) over w2 AS ult_estado_activo,
		FIRST_VALUE(e2.cod_estado_fabricacion) over w2 AS ult_estado_fabricacion,
		FIRST_VALUE(e3.cod_estado_ensayo) over w2 AS ult_estado_ensayo,
		max( e.f_estado_activo ) over w1 AS f_ult_estado_activo,
		max( e.f_estado_fabricacion ) over w1 AS f_ult_estado_fabricacion,
		max( e.f_estado_ensayo ) over w1 AS f_ult_estado_ensayo 
	FROM
		gstpr_wm_tramos AS s
		LEFT JOIN gstpr_wm_isometricos AS i ON i.id_isometrico = s.id_isometrico
		LEFT JOIN gstpr_wm_datos_caracteristicas_tramo AS c ON c.id_tramo = s.id_tramo
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = c.id_caracteristica
		LEFT JOIN gstpr_wm_datos_estados_tramo AS e ON e.id_tramo = s.id_tramo
		LEFT JOIN gstpr_wm_estados_activos AS e1 ON e1.id_estado_activo = e.id_estado_activo
		LEFT JOIN gstpr_wm_estados_fabricacion AS e2 ON e2.id_estado_fabricacion = e.id_estado_fabricacion
		LEFT JOIN gstpr_wm_estados_ensayos AS e3 ON e3.id_estado_ensayo = e.id_estado_ensayo 
	 	LEFT JOIN w3 as w3 on w3.id_tramo=s.id_tramo
		WHERE
		i.id_asunto = " & id_asunto & " 
	GROUP BY
		s.id_tramo,
		c.id_datos_caracteristicas_tramo,
		e.id_estado_tramo 
		window w1 as (PARTITION BY s.id_tramo),
		w2 as (PARTITION BY s.id_tramo ORDER BY e.id_estado_tramo DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW)
	) AS a 
WHERE
	a.f_eliminar IS NULL 
GROUP BY
	a.id_tramo;"

        ' The outer query keeps rows whose f_eliminar is NULL. Only s.* supplies an unaliased
        ' f_eliminar, so deleted tramos are dropped. GROUP BY a.id_tramo then collapses the
        ' characteristic/status combinations to one row per tramo.
        Dim da As New MySqlDataAdapter(sql, conexion.conexion)
        ' wm_tramos is emptied before Fill so that rows from a previous asunto don't remain in the
        ' returned class-level table.
        wm_tramos.Clear()

        Try
            da.Fill(wm_tramos)
        Finally
            conexion.cerrarConexion()
        End Try
        Return wm_tramos


    End Function

    ''' <summary>
    ''' Fills wm_orden_fabricacion with the result of the SQL text that
    ''' wm_caracteristicas_de_ordenes_fabricacion returns for the asunto.
    ''' </summary>
    Public Function wm_orden_fabricacion_por_asunto(id_asunto As Integer) As DataTable
        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        Try
            ' The SQL is built inside the Try, so the connection is still closed if building it
            ' throws.
            Dim sql As String = wm_caracteristicas_de_ordenes_fabricacion(id_asunto)
            Dim da As New MySqlDataAdapter(sql, conexion.conexion)
            wm_orden_fabricacion.Clear()

            da.Fill(wm_orden_fabricacion)
        Finally
            conexion.cerrarConexion()
        End Try
        Return wm_orden_fabricacion

    End Function

    ''' <summary>
    ''' Only builds and returns the SQL text; the caller runs it. Kinds 1, 2 and 9 filter on the
    ''' union's own isometric, circuit or tramo. Kind 3 filters by asunto through the union's
    ''' isometric, so it returns every union of that asunto rather than a single union.
    ''' </summary>
    Public Function wm_caracteristicas_de_uniones(id_elemento_general As Integer, id_ As Integer) As String

        Dim Where As String

        'Preparamos el filtro según el tipo de elemento
        If id_elemento_general = 1 Then
            ' Window functions run after WHERE, so w2 picks the highest-id status among rows whose
            ' active status isn't 2. Unions with no status row drop out, because NULL <> 2 is not
            ' true.
            Where = " WHERE e1.id_estado_activo <> 2 AND u.id_isometrico = " & id_
        ElseIf id_elemento_general = 2 Then
            Where = " WHERE e1.id_estado_activo <> 2 AND u.id_circuito = " & id_
        ElseIf id_elemento_general = 3 Then
            Where = " WHERE e1.id_estado_activo <> 2 AND i.id_asunto = " & id_
        ElseIf id_elemento_general = 9 Then
            Where = " WHERE e1.id_estado_activo <> 2 AND u.id_tramo = " & id_
        End If

        'Defino un datatable
        Dim tabla As New DataTable
        'Defino un string para el comando de consulta
        Dim sql As String = Nothing
        'Defino un string para el comando de consulta por unión
        Dim sql0 As String = "WITH w as (SELECT p.id_union, o.cod_orden_fabricacion FROM gstpr_wm_ordenes_fabricacion as o 
    LEFT JOIN gstpr_wm_datos_produccion_union as p on p.id_orden_fabricacion=o.id_orden_fabricacion and p.f_eliminar IS NULL WHERE o.f_eliminar IS NULL ), w1 as (SELECT
	u.id_union, t.id_tramo, ep.id_dato_estado_pintura, e.cod_estado_pintura, MIN( ep.id_estado_pintura ) over w as id_est_pintura, FIRST_VALUE(e.cod_estado_pintura) over w AS est_pintura 
    FROM gstpr_wm_uniones AS u LEFT JOIN gstpr_wm_tramos AS t ON t.id_tramo = u.id_tramo LEFT JOIN gstpr_wm_datos_estados_pintura AS ep ON ep.id_tramo = t.id_tramo and ep.f_eliminar IS NULL
	LEFT JOIN gstpr_wm_estados_pintura AS e ON e.id_estado_pintura = ep.id_estado_pintura AND ep.f_eliminar IS NULL WHERE u.f_eliminar IS NULL GROUP BY u.id_union window w as 
    (PARTITION BY e.cod_estado_pintura ORDER BY u.id_union ASC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW ))
    SELECT z.id_union, z.cod_union, z.cod_isometrico, z.cod_circuito, z.cod_tramo, z.est_activo, if(z.est_fabricacion='pintad@' AND (z.est_pintura <> 'liberado' AND NOT ISNULL(z.est_pintura)) , z.est_pintura, z.est_fabricacion) as est_fabricacion, z.est_ensayo, z.cod_orden_fabricacion, "
        ' In sql0, the if() condition holds only when est_pintura is set and is not 'liberado'.
        ' So a 'pintad@' union shows its paint status until that status is 'liberado', and one
        ' with 'liberado' or without a paint status keeps 'pintad@'.
        Dim sql1 As String = Nothing
        Dim sql5 As String = " FROM("
        ' w2 orders each union's status rows by id_estado_union descending, so these FIRST_VALUE
        ' columns are the codes of its highest-id status row. Deleted status rows are already kept
        ' out by the join condition in sql9.
        Dim sql6 As String = "SELECT u.id_union, u.cod_union, t.cod_tramo, i.cod_isometrico, c.cod_circuito, cr.cod_caracteristica, car.id_valor, w.cod_orden_fabricacion, 
FIRST_VALUE(e1.cod_estado_activo) over w2 AS est_activo,
FIRST_VALUE(e2.cod_estado_fabricacion) over w2 AS est_fabricacion,
FIRST_VALUE(e3.cod_estado_ensayo) over w2 AS est_ensayo, "
        Dim sql7 As String = Nothing

        Dim sql8 As String = ", w1.est_pintura FROM gstpr_wm_uniones as u "
        Dim sql9 As String = " LEFT JOIN gstpr_wm_datos_estados_union as est on est.id_union=u.id_union AND est.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_estados_activos AS e1 ON e1.id_estado_activo = est.id_estado_activo  
	LEFT JOIN gstpr_wm_estados_fabricacion AS e2 ON e2.id_estado_fabricacion = est.id_estado_fabricacion
	LEFT JOIN gstpr_wm_estados_ensayos AS e3 ON e3.id_estado_ensayo = est.id_estado_ensayo 
	LEFT JOIN gstpr_wm_datos_caracteristicas_union as car on car.id_union=u.id_union AND car.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica=car.id_caracteristica 
    LEFT JOIN gstpr_wm_isometricos As i on i.id_isometrico=u.id_isometrico 
    LEFT JOIN gstpr_wm_circuitos As c on c.id_circuito=u.id_circuito 
    LEFT JOIN gstpr_wm_tramos As t On t.id_tramo=u.id_tramo 
    LEFT JOIN w as w on w.id_union=u.id_union 
    LEFT JOIN w1 AS w1 ON w1.id_union=u.id_union "
        ' Partition d holds the rows of one characteristic of one union. Within it, every row has
        ' the same cod_caracteristica, so the FIRST_VALUE(IF(...)) column carries that
        ' characteristic's value on its own rows and '' on rows of other characteristics.
        Dim sql10 As String = " window d As (PARTITION BY car.id_caracteristica, u.id_union), w2 as (PARTITION BY u.id_union ORDER BY est.id_estado_union DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim sql11 As String = " ) as z "
        ' The pieces are joined in this order: CTEs and outer select, outer aggregates, " FROM(",
        ' inner select, inner characteristic columns, FROM, joins, filter, windows, ") as z", then
        ' the GROUP BY that gives one row per union.
        Dim sql12 As String = " GROUP BY z.id_union "


        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        ' Reads the union characteristics (id_elemento_general = 3), leaving out
        ' id_tipo_caracteristica 2. ORDER BY orden fixes the order of the generated columns in the
        ' result.
        Dim sql13 As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 3 AND id_tipo_caracteristica <> 2 ORDER BY orden;"

        Dim da As New MySqlDataAdapter(sql13, conexion.conexion)
        tabla.Clear()

        Try
            da.Fill(tabla)
        Finally
            conexion.cerrarConexion()
        End Try

        Dim j As Integer = 1

        ' Each characteristic adds one aggregate to the outer select and one window column to the
        ' inner select, both aliased by its code. For codes A and B, sql7 grows to "
        ' FIRST_VALUE(IF(cr.cod_caracteristica ='A', car.valor, '')) over d as `A`,
        ' FIRST_VALUE(...'B'...) over d as `B`, ".
        For Each row As Object In tabla.Rows

            sql1 = sql1 & "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            ' Each code is used both as a quoted literal and as a backtick alias, so a code
            ' containing ' or ` breaks the statement. Rows of other characteristics yield '', which
            ' the outer NULLIF drops before GROUP_CONCAT(DISTINCT ...) merges what each union has.
            sql7 = sql7 & " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "

            j = j + 1

        Next

        'Reemplazamos los sql1 y sql7 para que funcionen en la consulta
        sql1 = sql1.Substring(0, sql1.Length - 2)

        ' After the loop, both fragments end with ", ", and dropping the last two characters
        ' leaves "... as `B`" ready to be followed by sql8 or " FROM(". At least one
        ' characteristic row is required here: with none, sql1 and sql7 are still Nothing when
        ' trimmed.
        sql7 = sql7.Substring(0, sql7.Length - 2)

        'Unimos el resultado de las variables, para crear la consulta SQL a mostrar
        sql = sql0 & sql1 & sql5 & sql6 & sql7 & sql8 & sql9 & Where & sql10 & sql11 & sql12

        'Devolvemos la consulta como resultado de la función
        Return sql

    End Function
    ''' <summary>
    ''' Builds the per-isometric pivot for an asunto and returns it as SQL text. In CTE w, each
    ''' isometric's paint rows are ordered by id_estado_pintura ascending, so est_pintura is the
    ''' code of the lowest-id paint status among its tramos. The outer if() then shows that paint
    ''' code instead of 'pintad@' until it is 'liberado'.
    ''' </summary>
    Public Function wm_caracteristicas_de_isometricos(id_asunto As Integer) As String

        'Defino un datatable
        Dim tabla As New DataTable
        'Defino un string para el comando de consulta
        Dim sql As String = Nothing
        'Defino un string para el comando de consulta por isométrico
        Dim sql0 As String = "WITH w as (SELECT t.id_isometrico, MIN( ep.id_estado_pintura ) over w as id_est_pintura, FIRST_VALUE(e.cod_estado_pintura) over w AS est_pintura 
    FROM gstpr_wm_datos_estados_pintura AS ep LEFT JOIN gstpr_wm_tramos AS t ON t.id_tramo = ep.id_tramo LEFT JOIN gstpr_wm_estados_pintura AS e ON e.id_estado_pintura = ep.id_estado_pintura 
    AND ep.f_eliminar IS NULL WHERE t.f_eliminar IS NULL AND ep.f_eliminar IS NULL window w as (PARTITION BY t.id_isometrico ORDER BY ep.id_estado_pintura ASC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW )) 
    SELECT z.id_isometrico, z.cod_isometrico, z.est_activo, if(z.est_fabricacion='pintad@' AND (z.est_pintura <> 'liberado' AND NOT ISNULL(z.est_pintura)) , z.est_pintura, z.est_fabricacion) as est_fabricacion, 
    z.est_ensayo, "
        Dim sql1 As String = Nothing
        Dim sql5 As String = " FROM("
        Dim sql6 As String = "SELECT i.id_isometrico, i.cod_isometrico, cr.cod_caracteristica, car.id_valor, 
    FIRST_VALUE(e1.cod_estado_activo) over w2 AS est_activo,
    FIRST_VALUE(e2.cod_estado_fabricacion) over w2 AS est_fabricacion,
    FIRST_VALUE(e3.cod_estado_ensayo) over w2 AS est_ensayo, "
        Dim sql7 As String = Nothing
        ' In this method, sql8 is the WHERE clause and sql9/sql10 are the FROM and joins. The
        ' assembly therefore puts sql9 and sql10 before sql8, which differs from the variable
        ' roles in wm_caracteristicas_de_uniones.
        Dim sql8 As String = " WHERE e1.id_estado_activo <> 2 AND i.id_asunto = " & id_asunto

        Dim sql9 As String = " , w.est_pintura FROM gstpr_wm_isometricos as i "
        Dim sql10 As String = " LEFT JOIN gstpr_wm_datos_estados_isometrico as est on est.id_isometrico=i.id_isometrico AND est.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_estados_activos AS e1 ON e1.id_estado_activo = est.id_estado_activo 
	LEFT JOIN gstpr_wm_estados_fabricacion AS e2 ON e2.id_estado_fabricacion = est.id_estado_fabricacion
	LEFT JOIN gstpr_wm_estados_ensayos AS e3 ON e3.id_estado_ensayo = est.id_estado_ensayo 
	LEFT JOIN gstpr_wm_datos_caracteristicas_isometrico as car on car.id_isometrico=i.id_isometrico AND car.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica=car.id_caracteristica 
    LEFT JOIN w AS w ON w.id_isometrico=i.id_isometrico "

        ' The windows work as in the union query: d isolates one characteristic per isometric, and
        ' w2 takes the status row with the highest id_estado_isometrico.
        Dim sql11 As String = " window d As (PARTITION BY car.id_caracteristica, i.id_isometrico), w2 as (PARTITION BY i.id_isometrico ORDER BY est.id_estado_isometrico DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim sql12 As String = " ) as z "
        Dim sql13 As String = " GROUP BY z.id_isometrico "


        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        ' Reads the characteristics of id_elemento_general 1, leaving out type 2, in their orden
        ' sequence. This list sets the pivot columns.
        Dim sql14 As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 1 AND id_tipo_caracteristica <> 2 ORDER BY orden;"

        Dim da As New MySqlDataAdapter(sql14, conexion.conexion)
        tabla.Clear()

        Try
            da.Fill(tabla)
        Finally
            conexion.cerrarConexion()
        End Try

        Dim j As Integer = 1

        For Each row As Object In tabla.Rows

            ' The same two fragments as in the union query, built from isometric characteristics.
            ' GROUP_CONCAT(DISTINCT ...) merges the non-empty values each isometric has.
            sql1 = sql1 & "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            sql7 = sql7 & " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "

            j = j + 1
        Next

        'Reemplazamos los sql1 y sql7 para que funcionen en la consulta
        sql1 = sql1.Substring(0, sql1.Length - 2)

        ' Drops the trailing ", " of sql7, as is done for sql1 above. An empty characteristic list
        ' leaves both strings as Nothing here.
        sql7 = sql7.Substring(0, sql7.Length - 2)

        'Unimos el resultado de las variables, para crear la consulta SQL a mostrar
        sql = sql0 & sql1 & sql5 & sql6 & sql7 & sql9 & sql10 & sql8 & sql11 & sql12 & sql13

        'Devolvemos la consulta como resultado de la función
        Return sql

    End Function

    ''' <summary>
    ''' Builds the per-circuit pivot for an asunto and returns it as SQL text. There is no paint
    ''' CTE, so est_fabricacion is passed through unchanged rather than swapped for a paint status.
    ''' </summary>
    Public Function wm_caracteristicas_de_circuitos(id_asunto As Integer) As String


        'Defino un datatable
        Dim tabla As New DataTable
        'Defino un string para el comando de consulta
        Dim sql As String = Nothing
        'Defino un string para el comando de consulta por circuito
        Dim sql0 As String = "SELECT z.id_circuito, z.cod_circuito, z.est_activo, z.est_fabricacion, z.est_ensayo, "
        Dim sql1 As String = Nothing
        Dim sql5 As String = " FROM("
        Dim sql6 As String = "SELECT c.id_circuito, c.cod_circuito, cr.cod_caracteristica, car.id_valor, 
FIRST_VALUE(e1.cod_estado_activo) over w2 AS est_activo,
FIRST_VALUE(e2.cod_estado_fabricacion) over w2 AS est_fabricacion,
FIRST_VALUE(e3.cod_estado_ensayo) over w2 AS est_ensayo, "
        Dim sql7 As String = Nothing
        ' As in the other pivots, the status filter runs before the windows. Circuits whose only
        ' status rows have id_estado_activo 2, or that have no status row at all, are left out.
        Dim sql8 As String = " WHERE e1.id_estado_activo <> 2 AND c.id_asunto = " & id_asunto
        Dim sql9 As String = " FROM gstpr_wm_circuitos as c "
        Dim sql10 As String = " LEFT JOIN gstpr_wm_datos_estados_circuito as est on est.id_circuito=c.id_circuito AND est.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_estados_activos AS e1 ON e1.id_estado_activo = est.id_estado_activo 
	LEFT JOIN gstpr_wm_estados_fabricacion AS e2 ON e2.id_estado_fabricacion = est.id_estado_fabricacion
	LEFT JOIN gstpr_wm_estados_ensayos AS e3 ON e3.id_estado_ensayo = est.id_estado_ensayo 
	LEFT JOIN gstpr_wm_datos_caracteristicas_circuito as car on car.id_circuito=c.id_circuito AND car.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica=car.id_caracteristica "
        Dim sql11 As String = " window d As (PARTITION BY car.id_caracteristica, c.id_circuito), w2 as (PARTITION BY c.id_circuito ORDER BY est.id_estado_circuito DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim sql12 As String = " ) as z "
        Dim sql13 As String = " GROUP BY z.id_circuito "


        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        ' Reads the characteristics of id_elemento_general 2 without type 2, ordered by orden.
        ' Each row becomes one output column.
        Dim sql14 As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 2 AND id_tipo_caracteristica <> 2 ORDER BY orden;"

        Dim da As New MySqlDataAdapter(sql14, conexion.conexion)
        tabla.Clear()

        Try
            da.Fill(tabla)
        Finally
            conexion.cerrarConexion()
        End Try

        Dim j As Integer = 1

        For Each row As Object In tabla.Rows

            sql1 = sql1 & "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row("cod_caracteristica") & ", '')), '') as `" & row("cod_caracteristica") & "`, "
            sql7 = sql7 & " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row("cod_caracteristica") & "', car.valor, '')) over d as `" & row("cod_caracteristica") & "`, "

            j = j + 1
        Next

        'Reemplazamos los sql1 y sql7 para que funcionen en la consulta
        sql1 = sql1.Substring(0, sql1.Length - 2)

        ' Both fragments are trimmed of their final ", " before being assembled in the order sql9,
        ' sql10, sql8, so that FROM and joins come before the WHERE.
        sql7 = sql7.Substring(0, sql7.Length - 2)

        'Unimos el resultado de las variables, para crear la consulta SQL a mostrar
        sql = sql0 & sql1 & sql5 & sql6 & sql7 & sql9 & sql10 & sql8 & sql11 & sql12 & sql13

        'Devolvemos la consulta como resultado de la función
        Return sql

    End Function

End Class
