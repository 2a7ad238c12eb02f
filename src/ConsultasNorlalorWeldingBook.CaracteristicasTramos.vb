' Builds, without running, the text of MySQL pivot queries that turn each element's characteristic
' rows into one row per element, with one column per characteristic. The elements are sections,
' manufacturing orders, quality-control lists, paint records, heat-treatment records and DDCC
' records. Each function first reads the applicable characteristic definitions through a Conexion,
' which is opened only for that fill and closed right after. For every definition it appends a
' FIRST_VALUE column over window d to the inner query and a GROUP_CONCAT column to the outer one.
' It then joins fixed SQL fragments in one order: outer select, aggregates, FROM(, inner select,
' pivot columns, joins, filter, WINDOW, alias, GROUP BY.
Imports System.Data.Common
Imports System.Drawing.Text
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports MySqlConnector
Imports Renci.SshNet
Partial Public Class ConsultasNorlalorWeldingBook

    'tramos*********************************************************
    Public Function wm_caracteristicas_de_tramos(ByVal id_elemento_general As Integer, ByVal id_ As Integer) As String
        ' Picks the WHERE clause from the caller's kind: 1 restricts to one isometric by
        ' t.id_isometrico, and 9 to every isometric of one id_asunto through i.id_asunto. For any
        ' other value filtro stays Nothing, which & concatenates as an empty string, so the query
        ' gets no WHERE at all. Both branches drop joined state rows whose active state is 2. They
        ' also drop sections with no state row, since NULL <> 2 is not true.
        Dim filtro As String
        Select Case id_elemento_general
            Case 1
                filtro = " WHERE e1.id_estado_activo <> 2 AND t.id_isometrico = " & id_
            Case 9
                filtro = " WHERE e1.id_estado_activo <> 2 AND i.id_asunto = " & id_
        End Select
        Dim dt_caract As New DataTable
        Dim sql_caract As String = Nothing
        ' The outer query reads from derived table z; the trailing comma and space let the first
        ' aggregate column follow directly.
        Dim seleccionar As String = "SELECT z.id_tramo, z.cod_tramo, z.cod_isometrico, z.est_activo, z.est_fabricacion, z.est_ensayo, "
        Dim seleccionarX As String = Nothing
        Dim _from As String = " FROM("
        ' The inner query emits one row per joined combination. The three state codes use window
        ' w2, so every row of one section carries the same three codes, whichever row the outer
        ' GROUP BY keeps.
        Dim campos_extra As String = "SELECT t.id_tramo, t.cod_tramo, i.cod_isometrico, cr.cod_caracteristica, car.id_valor, 
FIRST_VALUE(e1.cod_estado_activo) over w2 AS est_activo,
FIRST_VALUE(e2.cod_estado_fabricacion) over w2 AS est_fabricacion,
FIRST_VALUE(e3.cod_estado_ensayo) over w2 AS est_ensayo, "
        Dim campos_extraX As String = Nothing
        ' LEFT JOINs multiply rows: a section with 2 live state rows and 3 live characteristic
        ' rows yields 6 inner rows, and more if it has several paint or heat-treatment rows. The
        ' window functions and the outer GROUP BY reduce them again. f_eliminar IS NULL keeps only
        ' undeleted state and characteristic rows.
        Dim _fromX As String =
                                    " FROM gstpr_wm_tramos as t " &
                                    " LEFT JOIN gstpr_wm_datos_estados_tramo as est on est.id_tramo=t.id_tramo AND est.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_estados_activos AS e1 ON e1.id_estado_activo = est.id_estado_activo 
	LEFT JOIN gstpr_wm_estados_fabricacion AS e2 ON e2.id_estado_fabricacion = est.id_estado_fabricacion
	LEFT JOIN gstpr_wm_estados_ensayos AS e3 ON e3.id_estado_ensayo = est.id_estado_ensayo 
	LEFT JOIN gstpr_wm_datos_caracteristicas_tramo as car on car.id_tramo=t.id_tramo AND car.f_eliminar	IS NULL 
	LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica=car.id_caracteristica 
    LEFT JOIN gstpr_wm_isometricos As i on i.id_isometrico=t.id_isometrico 
    LEFT JOIN (SELECT e.id_tramo, es.cod_estado_pintura FROM gstpr_wm_datos_estados_pintura as e 
    LEFT JOIN gstpr_wm_estados_pintura as es on es.id_estado_pintura=e.id_estado_pintura WHERE e.f_eliminar IS NULL ) as w on w.id_tramo=t.id_tramo 
    LEFT JOIN (SELECT e.id_tramo, es.cod_estado_tratamiento_termico FROM gstpr_wm_datos_estados_tratamiento_termico as e 
    LEFT JOIN gstpr_wm_estados_tratamiento_termico as es on es.id_estado_tratamiento_termico=e.id_estado_tratamiento_termico WHERE e.f_eliminar IS NULL) as w1 on w1.id_tramo=t.id_tramo"
        ' w2 orders a section's rows by state row id descending, with a frame from the partition
        ' start to the current row, so FIRST_VALUE returns the newest remaining state. WHERE runs
        ' before windows: with state rows 5 (active state 1) and 8 (active state 2), row 8 is
        ' filtered out and the section shows the codes of row 5. Window d has no ORDER BY, so its
        ' frame is the whole partition of one characteristic of one section.
        Dim windows_ As String =
            " window d As (PARTITION BY car.id_caracteristica, t.id_tramo), w2 as (PARTITION BY t.id_tramo ORDER BY est.id_estado_tramo DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim alias_ As String = " ) as z "
        ' Folds the repeated inner rows back into one row per section.
        Dim group_ As String = " GROUP BY z.id_tramo "

        'agrego las caracteristicas _____________________________
        Dim oConexion As New Conexion
        ' Opens the connection only if it is not already open; it serves just the characteristic
        ' lookup below.
        If oConexion.isOpen = False Then
            oConexion.abrirConexion()
        End If

        ' The column set comes from characteristics with id_elemento_general = 9, whatever kind
        ' the caller passed. Type 2 is left out, and ORDER BY orden fixes the pivot column order,
        ' the same in the inner and outer lists. Each cod_caracteristica becomes a column alias in
        ' both queries, so two rows with one code would give duplicate column names in derived
        ' table z, which MySQL rejects.
        Dim sql As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 9 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim dr_1 As New MySqlDataAdapter(sql, oConexion.conexion)
        dt_caract.Clear()
        dr_1.Fill(dt_caract)
        ' Closed before the loop, because everything after this point only builds text.
        oConexion.cerrarConexion()
        Dim num_camp As Integer = 1
        For Each row As Object In dt_caract.Rows
            Dim campo_consulta As String
            ' Chooses where each characteristic's value comes from: the two named codes read the
            ' paint or heat-treatment joins, and every other code reads car.valor.
            Select Case row.Item("cod_caracteristica")
                ' The paint and heat-treatment values are shown only on rows whose joined
                ' characteristic has this code. A section therefore also needs a row for that
                ' characteristic in gstpr_wm_datos_caracteristicas_tramo, or the column stays NULL.
                Case "Sub_pintura"
                    campo_consulta = "w.cod_estado_pintura"
                Case "Sub_tratamiento_termico"
                    campo_consulta = "w1.cod_estado_tratamiento_termico"
                Case Else
                    campo_consulta = "car.valor"
            End Select
            ' This is the outer aggregate for this characteristic. GROUP_CONCAT skips NULLs and
            ' DISTINCT collapses the copies made by the joins. A section with no value therefore
            ' gets NULL, and one value repeated on six rows comes out once.
            sql_caract &= "GROUP_CONCAT(DISTINCT z.`" & row.Item("cod_caracteristica") & "`) as `" & row.Item("cod_caracteristica") & "`, "
            ' Within window d every row shares one characteristic, so this column holds the value
            ' on that characteristic's rows and NULL on all others. The outer GROUP BY then folds
            ' them into one row per section. For example, a section with Diametro=6 and Material=A
            ' yields '6' on its Diametro rows and NULL on its Material rows.
            seleccionarX &=
                " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row.Item("cod_caracteristica") & "', " & campo_consulta & ", NULL)) over d as `" & row.Item("cod_caracteristica") & "`, "
            num_camp += 1
        Next
        ' Drops the trailing comma and space from both lists. The loop must have found at least
        ' one characteristic; otherwise both strings are still Nothing and reading Length throws
        ' NullReferenceException.
        sql_caract = sql_caract.Substring(0, sql_caract.Length - 2)
        seleccionarX = seleccionarX.Substring(0, seleccionarX.Length - 2)

        ' Example shape with codes A and B: SELECT z.id_tramo, ..., GROUP_CONCAT(DISTINCT z.`A`)
        ' as `A`, GROUP_CONCAT(DISTINCT z.`B`) as `B` FROM(SELECT t.id_tramo, ...,
        ' FIRST_VALUE(...) over d as `A`, FIRST_VALUE(...) over d as `B` FROM gstpr_wm_tramos ...
        ' WHERE ... window d ..., w2 ... ) as z GROUP BY z.id_tramo. The WINDOW clause must sit
        ' after WHERE and before the closing parenthesis.
        Dim sql_ As String = seleccionar & sql_caract & _from & campos_extra & seleccionarX & _fromX & filtro & windows_ & alias_ & group_
        Return sql_
    End Function

    'ordenes de fabricacion******************************************************************************
    Public Function wm_caracteristicas_de_ordenes_fabricacion(ByVal id_asunto As Integer) As String
        Dim dt_caract As New DataTable
        Dim sql_caract As String = Nothing
        ' Builds the same pivot as the sections query, keyed by manufacturing order and without an
        ' isometric column.
        Dim seleccionar As String = "SELECT z.id_orden_fabricacion, z.cod_orden_fabricacion, z.est_activo, z.est_fabricacion, z.est_ensayo, "
        Dim seleccionarX As String = Nothing
        Dim _from As String = " FROM("
        Dim campos_extra As String = "SELECT c.id_orden_fabricacion, c.cod_orden_fabricacion, cr.cod_caracteristica, car.id_valor, 
FIRST_VALUE(e1.cod_estado_activo) over w2 AS est_activo,
FIRST_VALUE(e2.cod_estado_fabricacion) over w2 AS est_fabricacion,
FIRST_VALUE(e3.cod_estado_ensayo) over w2 AS est_ensayo, "
        Dim campos_extraX As String = Nothing
        ' Keeps undeleted orders of one id_asunto whose remaining state rows are not active state
        ' 2. Orders with no state row drop out because e1 is NULL for them.
        Dim filtro As String = " WHERE e1.id_estado_activo <> 2 AND c.f_eliminar IS NULL AND c.id_asunto = " & id_asunto
        Dim _fromX As String =
                                    " FROM gstpr_wm_ordenes_fabricacion as c " &
                                    " LEFT JOIN gstpr_wm_datos_estados_orden_fabricacion as est on est.id_orden_fabricacion=c.id_orden_fabricacion AND est.f_eliminar IS NULL 
	LEFT JOIN gstpr_wm_estados_activos AS e1 ON e1.id_estado_activo = est.id_estado_activo 
	LEFT JOIN gstpr_wm_estados_fabricacion AS e2 ON e2.id_estado_fabricacion = est.id_estado_fabricacion
	LEFT JOIN gstpr_wm_estados_ensayos AS e3 ON e3.id_estado_ensayo = est.id_estado_ensayo 
	LEFT JOIN gstpr_wm_datos_caracteristicas_orden_fabricacion as car on car.id_orden_fabricacion=c.id_orden_fabricacion AND car.f_eliminar	IS NULL 
	LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica=car.id_caracteristica "
        ' As for sections, w2 picks the newest remaining state of an order by descending state row
        ' id.
        Dim windows_ As String =
            " window d As (PARTITION BY car.id_caracteristica, c.id_orden_fabricacion), w2 as (PARTITION BY c.id_orden_fabricacion ORDER BY est.id_estado_orden_fabricacion DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim alias_ As String = " ) as z "
        Dim group_ As String = " GROUP BY z.id_orden_fabricacion "

        'agrego las caracteristicas _____________________________
        Dim oConexion As New Conexion
        If oConexion.isOpen = False Then
            oConexion.abrirConexion()
        End If

        ' Order columns come from characteristics with id_elemento_general = 7, type 2 excluded,
        ' in orden order.
        Dim sql As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 7 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim dr_1 As New MySqlDataAdapter(sql, oConexion.conexion)
        dt_caract.Clear()
        dr_1.Fill(dt_caract)
        oConexion.cerrarConexion()
        Dim num_camp As Integer = 1
        For Each row As Object In dt_caract.Rows
            ' Unlike the sections query, the inner column holds '' rather than NULL on rows of
            ' other characteristics. NULLIF turns '' back into NULL before GROUP_CONCAT, and
            ' IFNULL turns an all-empty group into ''. Example: inner values '', '', 'S235' give
            ' 'S235'; values '', '' give ''.
            sql_caract &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row.Item("cod_caracteristica") & ", '')), '') as `" & row.Item("cod_caracteristica") & "`, "
            seleccionarX &=
                " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row.Item("cod_caracteristica") & "', car.valor, '')) over d as `" & row.Item("cod_caracteristica") & "`, "
            num_camp += 1
        Next
        sql_caract = sql_caract.Substring(0, sql_caract.Length - 2)
        seleccionarX = seleccionarX.Substring(0, seleccionarX.Length - 2)

        ' Assembled in the same fragment order as the sections query, so an empty characteristic
        ' list fails at the Substring calls above in the same way.
        Dim sql_ As String = seleccionar & sql_caract & _from & campos_extra & seleccionarX & _fromX & filtro & windows_ & alias_ & group_
        Return sql_
    End Function

    'listas de control de calidad (plantillas)
    Public Function wm_caracteristicas_de_Listas_ddcc(ByVal id_asunto As Integer) As String
        Dim dt_caract As New DataTable
        Dim sql_caract As String = Nothing
        ' Lists carry no state columns, so the outer select holds only the key, the code and the
        ' pivot columns.
        Dim seleccionar As String = "SELECT z.id_lista_ddcc, z.cod_lista_ddcc, "
        Dim seleccionarX As String = Nothing
        Dim _from As String = " FROM("
        Dim campos_extra As String = "SELECT t.id_lista_ddcc, t.cod_lista_ddcc, cr.cod_caracteristica, car.id_valor, "
        Dim campos_extraX As String = Nothing
        ' There is no state filter, so every list of the id_asunto appears. A list with no
        ' characteristic rows still comes back once, with '' in every pivot column, since its IF
        ' condition compares NULL and takes the '' branch.
        Dim filtro As String = " WHERE t.id_asunto = " & id_asunto
        Dim _fromX As String =
                                    " FROM gstpr_wm_listas_ddcc AS t " &
                                    " LEFT JOIN gstpr_wm_datos_caracteristicas_lista_ddcc AS car ON car.id_lista_ddcc = t.id_lista_ddcc AND car.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica "
        ' Only window d feeds a column here. It groups the rows of one characteristic of one list,
        ' so FIRST_VALUE gives that characteristic's value on all of them.
        Dim windows_ As String =
            " window d AS ( PARTITION BY car.id_caracteristica, t.id_lista_ddcc ), w2 AS ( PARTITION BY t.id_lista_ddcc ) "
        Dim alias_ As String = " ) as z "
        Dim group_ As String = " GROUP BY z.id_lista_ddcc "

        'agrego las caracteristicas _____________________________
        Dim oConexion As New Conexion
        If oConexion.isOpen = False Then
            oConexion.abrirConexion()
        End If

        ' List columns come from characteristics with id_elemento_general = 14, type 2 excluded.
        Dim sql As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 14 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim dr_1 As New MySqlDataAdapter(sql, oConexion.conexion)
        dt_caract.Clear()
        dr_1.Fill(dt_caract)
        oConexion.cerrarConexion()
        Dim num_camp As Integer = 1
        For Each row As Object In dt_caract.Rows
            sql_caract &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row.Item("cod_caracteristica") & ", '')), '') as `" & row.Item("cod_caracteristica") & "`, "
            seleccionarX &=
                " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row.Item("cod_caracteristica") & "', car.valor, '')) over d as `" & row.Item("cod_caracteristica") & "`, "
            num_camp += 1
        Next
        sql_caract = sql_caract.Substring(0, sql_caract.Length - 2)
        seleccionarX = seleccionarX.Substring(0, seleccionarX.Length - 2)

        Dim sql_ As String = seleccionar & sql_caract & _from & campos_extra & seleccionarX & _fromX & filtro & windows_ & alias_ & group_
        Return sql_
    End Function

    'pinturas
    Public Function wm_caracteristicas_de_pintura(ByVal id_asunto As Integer) As String
        Dim dt_caract As New DataTable
        Dim sql_caract As String = Nothing
        Dim seleccionar As String = "SELECT z.id_pintura, z.cod_pintura, "
        Dim seleccionarX As String = Nothing
        Dim _from As String = " FROM("
        Dim campos_extra As String = "SELECT t.id_pintura, t.cod_pintura, cr.cod_caracteristica, car.id_valor, "
        Dim campos_extraX As String = Nothing
        ' Paint records are filtered only by id_asunto, so every record of it is returned; deleted
        ' characteristic rows are dropped in the join instead.
        Dim filtro As String = " WHERE t.id_asunto = " & id_asunto
        Dim _fromX As String =
                                    " FROM gstpr_wm_pintura AS t " &
                                    " LEFT JOIN gstpr_wm_datos_caracteristicas_pintura AS car ON car.id_pintura = t.id_pintura AND car.f_eliminar	IS NULL 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica "
        Dim windows_ As String =
            " window d AS ( PARTITION BY car.id_caracteristica, t.id_pintura ), w2 AS ( PARTITION BY t.id_pintura ) "
        Dim alias_ As String = " ) as z "
        Dim group_ As String = " GROUP BY z.id_pintura "

        'agrego las caracteristicas _____________________________
        Dim oConexion As New Conexion
        If oConexion.isOpen = False Then
            oConexion.abrirConexion()
        End If

        ' Paint columns come from characteristics with id_elemento_general = 11.
        Dim sql As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 11 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim dr_1 As New MySqlDataAdapter(sql, oConexion.conexion)
        dt_caract.Clear()
        dr_1.Fill(dt_caract)
        oConexion.cerrarConexion()
        Dim num_camp As Integer = 1
        For Each row As Object In dt_caract.Rows
            ' Uses the same empty-string handling as the order query, so a record without this
            ' characteristic gets '' rather than NULL.
            sql_caract &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row.Item("cod_caracteristica") & ", '')), '') as `" & row.Item("cod_caracteristica") & "`, "
            seleccionarX &=
                " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row.Item("cod_caracteristica") & "', car.valor, '')) over d as `" & row.Item("cod_caracteristica") & "`, "
            num_camp += 1
        Next
        sql_caract = sql_caract.Substring(0, sql_caract.Length - 2)
        seleccionarX = seleccionarX.Substring(0, seleccionarX.Length - 2)

        Dim sql_ As String = seleccionar & sql_caract & _from & campos_extra & seleccionarX & _fromX & filtro & windows_ & alias_ & group_
        Return sql_
    End Function

    'tratamientos termicos
    Public Function wm_caracteristicas_de_tratamiento_termico(ByVal id_asunto As Integer) As String
        Dim dt_caract As New DataTable
        Dim sql_caract As String = Nothing
        Dim seleccionar As String = "SELECT z.id_tratamiento_termico, z.cod_tratamiento_termico, "
        Dim seleccionarX As String = Nothing
        Dim _from As String = " FROM("
        Dim campos_extra As String = "SELECT t.id_tratamiento_termico, t.cod_tratamiento_termico, cr.cod_caracteristica, car.id_valor, "
        Dim campos_extraX As String = Nothing
        ' Heat-treatment records follow the paint pattern, keyed by id_tratamiento_termico and
        ' filtered only by id_asunto.
        Dim filtro As String = " WHERE t.id_asunto = " & id_asunto
        Dim _fromX As String =
                                    " FROM gstpr_wm_tratamiento_termico AS t " &
                                    " LEFT JOIN gstpr_wm_datos_caracteristicas_tratamiento_termico AS car ON car.id_tratamiento_termico = t.id_tratamiento_termico AND car.f_eliminar	IS NULL 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica "
        Dim windows_ As String =
            " window d AS ( PARTITION BY car.id_caracteristica, t.id_tratamiento_termico ), w2 AS ( PARTITION BY t.id_tratamiento_termico ) "
        Dim alias_ As String = " ) as z "
        Dim group_ As String = " GROUP BY z.id_tratamiento_termico "

        'agrego las caracteristicas _____________________________
        Dim oConexion As New Conexion
        If oConexion.isOpen = False Then
            oConexion.abrirConexion()
        End If

        ' Heat-treatment columns come from characteristics with id_elemento_general = 12.
        Dim sql As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 12 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim dr_1 As New MySqlDataAdapter(sql, oConexion.conexion)
        dt_caract.Clear()
        dr_1.Fill(dt_caract)
        oConexion.cerrarConexion()
        Dim num_camp As Integer = 1
        For Each row As Object In dt_caract.Rows
            sql_caract &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row.Item("cod_caracteristica") & ", '')), '') as `" & row.Item("cod_caracteristica") & "`, "
            seleccionarX &=
                " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row.Item("cod_caracteristica") & "', car.valor, '')) over d as `" & row.Item("cod_caracteristica") & "`, "
            num_camp += 1
        Next
        sql_caract = sql_caract.Substring(0, sql_caract.Length - 2)
        seleccionarX = seleccionarX.Substring(0, seleccionarX.Length - 2)

        Dim sql_ As String = seleccionar & sql_caract & _from & campos_extra & seleccionarX & _fromX & filtro & windows_ & alias_ & group_
        Return sql_
    End Function

    'ddcc
    Public Function wm_caracteristicas_de_ddcc(ByVal id_asunto As Integer) As String
        Dim dt_caract As New DataTable
        Dim sql_caract As String = Nothing
        ' DDCC rows add their latest DDCC state and a circuit code to the key columns.
        Dim seleccionar As String = "SELECT z.id_ddcc,	z.cod_ddcc,	z.est_ddcc, z.cod_circuito, "
        Dim seleccionarX As String = Nothing
        Dim _from As String = " FROM("
        ' est_ddcc is taken over w2, so all rows of one DDCC carry the same state code.
        Dim campos_extra As String = "SELECT d.id_ddcc, d.cod_ddcc, c.cod_circuito, cr.cod_caracteristica, car.id_valor, 
FIRST_VALUE( e1.cod_estado_ddcc ) over w2 AS est_ddcc, "
        Dim campos_extraX As String = Nothing
        ' The project is the one of the DDCC's list.
        Dim filtro As String = " WHERE ld.id_asunto = " & id_asunto
        ' Because the filter tests ld, a DDCC whose list row is missing has NULL ld.id_asunto and
        ' is left out even though the join is LEFT. No active-state condition applies here, so
        ' DDCCs without any state row remain, with NULL est_ddcc.
        Dim _fromX As String =
                                    " FROM gstpr_wm_ddcc as d " &
                                    " LEFT JOIN gstpr_wm_datos_estados_ddcc AS est ON est.id_ddcc = d.id_ddcc AND est.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_estados_ddcc AS e1 ON e1.id_estado_ddcc = est.id_estado_ddcc
		LEFT JOIN gstpr_wm_datos_caracteristicas_ddcc AS car ON car.id_ddcc = d.id_ddcc AND car.f_eliminar IS NULL 
		LEFT JOIN gstpr_wm_listas_ddcc AS ld ON ld.id_lista_ddcc = d.id_lista_ddcc 
		LEFT JOIN gstpr_wm_circuitos AS c ON c.id_circuito = ld.id_lista_ddcc 
		LEFT JOIN gstpr_wm_caracteristicas AS cr ON cr.id_caracteristica = car.id_caracteristica  "
        ' w2 sorts by state row id descending, so with state rows 3 and 7 the DDCC shows the code
        ' of row 7.
        Dim windows_ As String =
            " window d As (PARTITION BY car.id_caracteristica, d.id_ddcc), w2 as (PARTITION BY d.id_ddcc ORDER BY est.id_estado_ddcc DESC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW) "
        Dim alias_ As String = " ) as z "
        Dim group_ As String = " GROUP BY z.id_ddcc "

        'agrego las caracteristicas _____________________________
        Dim oConexion As New Conexion
        If oConexion.isOpen = False Then
            oConexion.abrirConexion()
        End If

        ' DDCC columns come from characteristics with id_elemento_general = 13, type 2 excluded.
        Dim sql As String = "SELECT id_caracteristica, cod_caracteristica, tabla_caracteristica, campoid FROM gstpr_wm_caracteristicas WHERE id_elemento_general = 13 AND id_tipo_caracteristica <> 2 ORDER BY orden;"
        Dim dr_1 As New MySqlDataAdapter(sql, oConexion.conexion)
        dt_caract.Clear()
        dr_1.Fill(dt_caract)
        oConexion.cerrarConexion()
        Dim num_camp As Integer = 1
        For Each row As Object In dt_caract.Rows
            sql_caract &= "IFNULL(GROUP_CONCAT(DISTINCT NULLIF(z." & row.Item("cod_caracteristica") & ", '')), '') as `" & row.Item("cod_caracteristica") & "`, "
            seleccionarX &=
                " FIRST_VALUE(IF(cr.cod_caracteristica ='" & row.Item("cod_caracteristica") & "', car.valor, '')) over d as `" & row.Item("cod_caracteristica") & "`, "
            num_camp += 1
        Next
        sql_caract = sql_caract.Substring(0, sql_caract.Length - 2)
        seleccionarX = seleccionarX.Substring(0, seleccionarX.Length - 2)

        ' Returns only the text, leaving the caller to run it. The trimming above needs at least
        ' one characteristic row, as in the other functions.
        Dim sql_ As String = seleccionar & sql_caract & _from & campos_extra & seleccionarX & _fromX & filtro & windows_ & alias_ & group_
        Return sql_
    End Function

End Class
