' Read-only queries for isometrics, circuits and unions, run against MySQL through the Conexion
' helper. Each method opens its own Conexion, runs one query or a SET-plus-query batch, and either
' fills a class-level DataTable after clearing it or reads a MySqlDataReader. It then closes the
' connection and returns the table or value. consulta_completa_isometrico calls the production,
' remesa and informe methods first, because each of them stores its SQL text in a shared field
' that the combined query then embeds as a CTE. GetColVisibles builds the rsm-prefixed column list
' that the combined query expects, and comma-separated ID lists are turned into numbered command
' parameters by ParametrosLista.
Imports MySqlConnector

Partial Public Class ConsultasNorlalorWeldingBook
    'ATRIBUTOS

    'METODOS
    Public Function asuntosvisiblesporusuario() As DataTable
        'preparamos la conexion
        Dim cn As New Conexion()
        ' The connection is opened only if it is not already open, and it is closed again at the
        ' end of the method.
        If Not cn.isOpen Then cn.abrirConexion()

        'accedemos a la info de la delegacion a la que pertenece el usuario
        Dim dr_delegacion As MySqlDataReader
        Dim var_asuntos As String
        ' Starts at 0, so a user with no permission row falls through to the narrowest query,
        ' which returns only the matters assigned to that user.
        Dim Nivel_visibilidad As Integer = 0
        Dim consultarDelegacion = "SELECT delegacion as nivel FROM gstpr_permisos_asunto WHERE usuario = @usuario"
        Dim cmd_delegacion As New MySqlCommand(consultarDelegacion, cn.conexion)
        cmd_delegacion.Parameters.AddWithValue("@usuario", _auth_id)
        dr_delegacion = cmd_delegacion.ExecuteReader()
        ' With no rows nothing is done, and the level stays 0.
        If Not dr_delegacion.HasRows Then
            'Error
        Else
            ' If the user has several permission rows, the value read last is the one kept.
            While dr_delegacion.Read()
                ' The column value is converted implicitly to Integer, so it has to be numeric.
                Nivel_visibilidad = dr_delegacion("nivel")
            End While
        End If
        ' The reader has to be closed before the adapter below runs on the same connection,
        ' because a MySQL connection serves only one open reader at a time.
        dr_delegacion.Close()

        'segun el nivel de visibilidad asignamos unos asuntos visibles al usuario para poder gestionar
        If Nivel_visibilidad = 0 Then
            'visibilidad solo de sus asuntos asignado
            var_asuntos = "SELECT a.asunto AS nombre, a.id_asunto AS codigo, c.id_cliente, c.obra_generica FROM asuntos as a
LEFT JOIN gstpr_prod_contrato_cliente as c on c.id_asunto=a.id_asunto
WHERE a.id_asunto IN (SELECT asunto FROM gstpr_permisos_asunto WHERE usuario = @usuario)"

        ElseIf Nivel_visibilidad = 1 Then
            'visibilidad de todos sus asuntos de la delegacion
            var_asuntos = "SELECT a.asunto AS nombre, a.id_asunto AS codigo, c.id_cliente, c.obra_generica FROM asuntos as a
LEFT JOIN gstpr_prod_contrato_cliente as c on c.id_asunto=a.id_asunto WHERE id_delegacion_libro_asuntos IN (SELECT id_delegacion FROM relacion_empleado_delegacion WHERE cod_empleado = @usuario)"

        ElseIf Nivel_visibilidad = 2 Then
            'visibilidad de todos los asuntos
            var_asuntos = "SELECT a.asunto AS nombre, a.id_asunto AS codigo, c.id_cliente, c.obra_generica FROM asuntos as a
LEFT JOIN gstpr_prod_contrato_cliente as c on c.id_asunto=a.id_asunto"
        End If

        'ejecutamos la consulta
        Dim da As New MySqlDataAdapter(var_asuntos, cn.conexion)
        ' The same @usuario value feeds both subqueries at levels 0 and 1; the level 2 text has no
        ' placeholder. Only levels 0, 1 and 2 assign a query text to var_asuntos.
        da.SelectCommand.Parameters.AddWithValue("@usuario", _auth_id)

        'limpiamos las tablas
        asuntosvisibles.Clear()

        ' asuntosvisibles is a class field that was cleared just above, so repeated calls replace
        ' its rows instead of appending, and every caller gets the same table instance.
        da.Fill(asuntosvisibles)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cn.cerrarConexion()

        Return asuntosvisibles
    End Function
    ''' <summary>
    ''' elemento 0 filters unions by isometric and 1 by spool. tipo_pulgadas 0 sums the catalogue
    ''' diameters rounded to two decimals, and 1 sums the stored equivalent inches. For example,
    ''' live unions with diameters 2.004, 3.5 and 1.0 give 2.00 + 3.50 + 1.00 = 6.50.
    ''' </summary>
    Public Function CalculoPulgEquivalentes(ByVal elemento As Integer, ByVal id_isometrico As Integer, ByVal id_spool As Integer, ByVal tipo_pulgadas As Integer) As String
        Dim wherevariable As String
        If elemento = 0 Then
            ' The ID is concatenated into the WHERE text rather than bound as a parameter; only
            ' one of the two IDs is used, depending on elemento.
            wherevariable = "u.id_isometrico = " & id_isometrico
        ElseIf elemento = 1 Then
            wherevariable = "u.spool = " & id_spool
        End If


        Dim texto_pulgadas As String
        Dim texto_join_diametros As String
        If tipo_pulgadas = 0 Then
            texto_pulgadas = "ROUND(d.diametro_centesimal, 2)"
            ' The diameter table is joined only when summing catalogue diameters; the
            ' stored-inches option reads its column directly from the union row.
            texto_join_diametros = " LEFT JOIN gstpr_iso_diametros as d on d.id_diametro=u.id_diametro "
        ElseIf tipo_pulgadas = 1 Then
            texto_pulgadas = "u.pulgadas_equivalentes"
            texto_join_diametros = ""
        End If


        Dim total_pulgadas As String

        'preparamos la conexion
        Dim conex As New Conexion()
        If Not conex.isOpen Then conex.abrirConexion()

        Dim dr As MySqlDataReader
        ' The text comes out like "SELECT SUM(u.pulgadas_equivalentes) as total FROM
        ' gstpr_iso_union as u WHERE u.fecha_eliminar IS NULL AND u.spool = 7", so unions with a
        ' delete date are excluded.
        Dim cons_total_pulgadas = "SELECT SUM(" & texto_pulgadas & ") as total FROM gstpr_iso_union as u 
" & texto_join_diametros & "
WHERE u.fecha_eliminar IS NULL AND " & wherevariable
        dr = conex.consulta(cons_total_pulgadas)
        ' A SUM without GROUP BY returns one row even when nothing matches, with total NULL. The
        ' zero for "no unions" therefore normally comes from the IsDBNull branch below.
        If Not dr.HasRows Then
            total_pulgadas = 0
            dr.Close()
        Else
            While dr.Read()
                If IsDBNull(dr("total")) Then
                    total_pulgadas = 0
                Else
                    ' The numeric total is converted to String implicitly, so its decimal
                    ' separator follows the current culture.
                    total_pulgadas = dr("total")
                End If
            End While
            dr.Close()
        End If
        conex.cerrarConexion()

        Return total_pulgadas
    End Function
    Public Function uniones_anuladas(ByVal uniones As String) As ArrayList
        Dim dt_uniones = New DataTable()
        Dim list_uniones_anuladas = New ArrayList()
        'preparamos la conexion
        Dim conex As New Conexion()
        If Not conex.isOpen Then conex.abrirConexion()
        Dim cmd_uniones As New MySqlCommand()
        cmd_uniones.Connection = conex.conexion
        ' ParametrosLista must receive the same command that will run the query, because it adds
        ' the @union parameters to that command's Parameters collection.
        Dim cons_uniones = "SELECT u.id_union FROM gstpr_iso_union as u WHERE u.fecha_anular IS NOT NULL AND u.fecha_eliminar IS NULL AND u.id_union IN (" & ParametrosLista(cmd_uniones, "union", uniones) & ")"
        cmd_uniones.CommandText = cons_uniones
        Dim da_uniones As New MySqlDataAdapter(cmd_uniones)
        dt_uniones.Clear()
        da_uniones.Fill(dt_uniones)
        ' Closing before the loop is fine because the DataTable already holds the rows
        ' disconnected from the reader.
        conex.cerrarConexion()
        For Each dr As DataRow In dt_uniones.Rows
            ' The IDs are added as the boxed values read from the column, not converted to
            ' Integer.
            list_uniones_anuladas.Add(dr("id_union"))
        Next

        Return list_uniones_anuladas
    End Function
    ''' <summary>
    ''' Looks up the delegation of the matter held in the class field asunto. It returns 0 when the
    ''' matter has no row or its delegation is NULL.
    ''' </summary>
    Public Function GetDelegacionAsunto() As Integer
        Dim id_delegacion As Integer

        'preparamos la conexion
        Dim cn As New Conexion()
        If Not cn.isOpen Then cn.abrirConexion()

        Dim dr As MySqlDataReader
        ' asunto is concatenated directly into the SQL text.
        Dim getdelegacion = "SELECT a.id_delegacion_libro_asuntos FROM asuntos as a WHERE a.id_asunto = " & asunto
        dr = cn.consulta(getdelegacion)

        If Not dr.HasRows Then
            id_delegacion = 0
            dr.Close()
        Else
            While dr.Read()
                If IsDBNull(dr("id_delegacion_libro_asuntos")) Then
                    id_delegacion = 0
                Else
                    id_delegacion = dr("id_delegacion_libro_asuntos")
                End If
            End While
            dr.Close()
        End If
        cn.cerrarConexion()
        Return id_delegacion
    End Function

    'Consultas completa
    Public Function consulta_completa_isometrico(ByVal id_isometrico As Integer, ByVal id_circuito As Integer, ByVal col_visibles As String) As DataTable
        Dim texto_where As String
        Dim valor_where As Integer
        ' The isometric ID wins whenever it is not -1; otherwise the circuit ID is used. For
        ' example, (5, 9) filters by isometric 5 and (-1, 9) by circuit 9. When both are -1 the
        ' filter is u.id_isometrico = -1. The three sub-query methods repeat this same rule.
        If id_isometrico <> -1 Then
            texto_where = "u.id_isometrico"
            valor_where = id_isometrico
        ElseIf id_circuito <> -1 Then
            texto_where = "u.id_circuito"
            valor_where = id_circuito
        Else
            texto_where = "u.id_isometrico"
            valor_where = -1
        End If

        'DECLARAMOS LA CONSULTA MAS GLOBAL DE TODAS PARA SACAR LOS DATOS DE UNAS UNION DETERMINADO
        Dim cons_total As String = " SELECT
u.id_union,
CONCAT(u.cod_union, if(crp.cod_repeticion IS NULL, '', crp.cod_repeticion)) as cod_union,
iso.cod_isometrico,
rv.revision,
s.`schedule`,
rt.rating,
sp.spool,
sy.system,
c.numero_circuito,
mt.material,
d.diametro_pulgadas,
d.diametro_centesimal,
tu.tipo_union,
z.zona_trabajo,
u.id_isometrico,
u.id_diametro,
u.id_tipo_union,
u.id_zona_trabajo,
u.id_schedule,
u.id_rating,
u.id_material,
u.spool as id_spool,
u.id_circuito,
u.Pieza1,
u.Pieza2,
u.tie_in,
u.pulgadas_equivalentes,
u.observaciones,
u.id_cod_repeticion,
u.id_union_critica,
u.id_tipo_conexion,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1),if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED),IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1,
r.*,
i.*,
p.*
FROM
gstpr_iso_union AS u
LEFT JOIN gstpr_iso_isometricos AS iso ON iso.id_isometrico = u.id_isometrico AND iso.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_revision AS rv ON rv.id_isometrico = iso.id_isometrico
LEFT JOIN gstpr_iso_schedule AS s ON s.id_schedule = u.id_schedule
LEFT JOIN gstpr_iso_rating AS rt ON rt.id_rating = u.id_rating
LEFT JOIN gstpr_iso_spool AS sp ON sp.id_spool = u.spool
LEFT JOIN gstpr_iso_system AS sy ON sy.id_system = iso.id_system
LEFT JOIN gstpr_calidad_circuitos AS c ON c.id_circuito = u.id_circuito
LEFT JOIN gstpr_iso_material AS mt ON mt.id_material = u.id_material
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro = u.id_diametro
LEFT JOIN gstpr_iso_tipo_union AS tu ON tu.id_tipo_union = u.id_tipo_union
LEFT JOIN gstpr_iso_zonas_trabajo AS z ON z.id_zona_trabajo = u.id_zona_trabajo
LEFT JOIN gstpr_iso_codigo_repeticion AS crp ON crp.id_cod_repeticion = u.id_cod_repeticion 
LEFT JOIN (SELECT i.* FROM informes AS i) AS i ON i.id_union_nfr=u.id_union 
LEFT JOIN (SELECT r.* FROM remesa as r) AS r ON r.id_union_rms=u.id_union 
LEFT JOIN (SELECT p.* FROM produccion as p) AS p ON p.id_union_prd=u.id_union 
WHERE " & texto_where & " = @variable AND u.fecha_eliminar IS NULL
GROUP BY u.id_union
ORDER BY CAST(orden1 as INT)ASC, u.id_union DESC"

        'preparamos la conexion
        Dim cn As New Conexion()
        If Not cn.isOpen Then cn.abrirConexion()

        textoconsultaproduccion = ""
        textoconsultaremesa = ""
        textoconsultainforme = ""
        consulta_produccion_isometrico(id_isometrico, id_circuito)
        consulta_remesa_isometrico(id_isometrico, id_circuito)
        consulta_informe_isometrico(id_isometrico, id_circuito)

        ' Builds "SET @variable := 5; SELECT rsm.x, ... FROM ( WITH informes as (...), remesa AS
        ' (...), produccion as (...) SELECT ... ) as rsm;". Setting @variable in the same batch
        ' gives every CTE and the main WHERE the same value, and col_visibles must name columns of
        ' rsm. GROUP BY u.id_union keeps one row per union even when several report, remesa or
        ' production rows match. orden1 keeps the part before the first dot ('12.3' gives '12')
        ' and converts plain numeric codes; a code starting with a letter becomes '1000_' plus the
        ' code ('A5' gives '1000_A5'), so its leading number is 1000. Ties fall back to the newest
        ' union first.
        Dim consulta_completa = "SET @variable := " & valor_where & "; SELECT " & col_visibles & " FROM ( WITH informes as (" & textoconsultainforme & "), remesa AS (" & textoconsultaremesa & "), produccion as (" & textoconsultaproduccion & ") " & cons_total & ") as rsm;"
        Dim da As New MySqlDataAdapter(consulta_completa, cn.conexion)

        todosconsultadatosunion.Clear()

        da.Fill(todosconsultadatosunion)

        cn.cerrarConexion()

        Return todosconsultadatosunion
    End Function
    ''' <summary>
    ''' Returns production rows for the selected isometric or circuit and also leaves its SQL in
    ''' textoconsultaproduccion. The window w, partitioned by union, counts non-null armado1 and
    ''' soldado1 across that union's rows. For example, two rows, both with armado1 and only one
    ''' with soldado1, show total_armados 2 and total_soldados 1 on both rows.
    ''' </summary>
    Public Function consulta_produccion_isometrico(ByVal id_isometrico As Integer, ByVal id_circuito As Integer) As DataTable
        Dim texto_where As String
        Dim valor_where As Integer
        If id_isometrico <> -1 Then
            texto_where = "u.id_isometrico"
            valor_where = id_isometrico
        ElseIf id_circuito <> -1 Then
            texto_where = "u.id_circuito"
            valor_where = id_circuito
        Else
            texto_where = "u.id_isometrico"
            valor_where = -1
        End If

        'preparamos la conexion
        Dim cn As New Conexion()

        'PREPARAR CONSULTA
        Dim consulta_produccion = "SELECT
p.id_union as id_union_prd,
p.armado1,
p.armado2,
p.fecha_armado,
p.soldado1,
p.soldado2,
p.fecha_soldado,
p.material_aporte,
p.id_wps,
p.id_colada1,
p.id_colada2,
p.orden_fabricacion,
p.fabricado,
p.fecha_fabricado,
e_a1.nombre_completo as tubero1,
e_a2.nombre_completo as tubero2,
e_s1.cod_soldador as cod_soldador1,
e_s2.cod_soldador as cod_soldador2,
e_s1.cod_soldador_BP as cod_soldador_BP1,
e_s2.cod_soldador_BP as cod_soldador_BP2,
e_s1.cod_soldador_Portugal as cod_soldador_PT1,
e_s2.cod_soldador_Portugal as cod_soldador_PT2,
wps.procedimiento,
c1.colada as colada_mat1,
c2.colada as colada_mat2,
ca.colada as colada_mat_aporte,
COUNT(p.armado1) OVER w as total_armados,
COUNT(p.soldado1) OVER w as total_soldados
FROM gstpr_iso_produccion as p
LEFT JOIN gstpr_iso_union as u on u.id_union=p.id_union
LEFT JOIN empleados as e_a1 on e_a1.cod_empleado=p.armado1
LEFT JOIN empleados as e_a2 on e_a2.cod_empleado=p.armado2
LEFT JOIN empleados as e_s1 on e_s1.cod_empleado=p.soldado1
LEFT JOIN empleados as e_s2 on e_s2.cod_empleado=p.soldado2
LEFT JOIN gstpr_calidad_wps as wps on wps.id_wps=p.id_wps
LEFT JOIN gstpr_calidad_coladas as c1 on c1.id_colada=p.id_colada1
LEFT JOIN gstpr_calidad_coladas as c2 on c2.id_colada=p.id_colada2
LEFT JOIN gstpr_calidad_coladas as ca on ca.id_colada=p.material_aporte
LEFT JOIN gstpr_prod_list_ordenfabricacion as of on of.id_orden_fabricacion=p.orden_fabricacion
WHERE p.fecha_eliminar IS NULL AND " & texto_where & " = @variable AND u.fecha_eliminar IS NULL
window w as (PARTITION BY p.id_union) ORDER BY u.id_isometrico"

        ' The text is saved before it runs so that consulta_completa_isometrico can embed it as
        ' the produccion CTE. The text relies on @variable, which the SET in the surrounding batch
        ' supplies in both uses.
        textoconsultaproduccion = consulta_produccion

        'ejecutamos la consulta
        Dim consulta_completa = "SET @variable := " & valor_where & "; " & consulta_produccion & ";"
        ' Unlike the earlier methods, the connection is opened only after the SQL text has been
        ' built.
        If Not cn.isOpen Then cn.abrirConexion()

        Dim da As New MySqlDataAdapter(consulta_completa, cn.conexion)

        'limpiamos las tablas
        todosconsultaproduccion.Clear()

        da.Fill(todosconsultaproduccion)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cn.cerrarConexion()

        Return todosconsultaproduccion
    End Function
    ''' <summary>
    ''' Returns remesa test rows and saves the SQL in textoconsultaremesa. Grouping by union and
    ''' test type gives one row per pair. end_marcados counts the test types per union, and
    ''' end_realizados counts those with a non-null realizado. For example, a union with two test
    ''' types, only one of which has realizado set, shows 2 and 1.
    ''' </summary>
    Public Function consulta_remesa_isometrico(ByVal id_isometrico As Integer, ByVal id_circuito As Integer) As DataTable
        Dim texto_where As String
        Dim valor_where As Integer
        If id_isometrico <> -1 Then
            texto_where = "u.id_isometrico"
            valor_where = id_isometrico
        ElseIf id_circuito <> -1 Then
            texto_where = "u.id_circuito"
            valor_where = id_circuito
        Else
            texto_where = "u.id_isometrico"
            valor_where = -1
        End If

        'preparamos la conexion
        Dim cn As New Conexion()

        'PREPARAR CONSULTA
        Dim consulta_remesa = "SELECT d.id_ensayo_union , d.id_union as id_union_rms, d.id_tipo_ensayo, d.empleado_crear, d.fecha_crear, d.realizado, 
d.causa_no_repetir, d.requerida, d.fecha_eliminacion, d.id_usuario_eliminacion, d.empleado_modificar, d.fecha_modificar,
r.remesa as nombre,
l.laboratorio,
r.fecha_aviso,
r.fecha_ensayo,
COUNT(d.id_tipo_ensayo) OVER w as end_marcados,
COUNT(d.realizado) OVER w as end_realizados
FROM gstpr_calidad_datos_remesa as d
LEFT JOIN gstpr_calidad_remesas as r ON r.id_remesa=d.remesa
LEFT JOIN gstpr_calidad_laboratorios as l ON l.id_laboratorio=r.id_laboratorio
LEFT JOIN gstpr_iso_union as u on u.id_union=d.id_union
WHERE " & texto_where & " = @variable AND d.fecha_eliminacion IS NULL AND u.fecha_eliminar IS NULL
GROUP BY d.id_union, d.id_tipo_ensayo
window w as (PARTITION BY d.id_union) ORDER BY u.id_isometrico"

        ' Stored for reuse as the remesa CTE in the combined query.
        textoconsultaremesa = consulta_remesa

        'ejecutamos la consulta
        Dim consulta_completa = "SET @variable := " & valor_where & "; " & consulta_remesa & ";"
        If Not cn.isOpen Then cn.abrirConexion()

        Dim da As New MySqlDataAdapter(consulta_completa, cn.conexion)

        'limpiamos las tablas
        todosconsultaremesa.Clear()

        da.Fill(todosconsultaremesa)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cn.cerrarConexion()

        Return todosconsultaremesa
    End Function
    ''' <summary>
    ''' Returns test results grouped by union, test and report, and saves the SQL in
    ''' textoconsultainforme. lib_end and estado are 1/'OK' when the liberado sum over the union and
    ''' test equals the largest per-report result count. For example, reports A and B with two
    ''' results each and one liberado each give a sum of 2 against a maximum of 2, which is OK.
    ''' Plate totals are computed only for id_ensayo 1 and 15. end_liberados counts how many tests
    ''' of the same union reached 'OK'. This query filters deleted rows on the results table only.
    ''' </summary>
    Public Function consulta_informe_isometrico(ByVal id_isometrico As Integer, ByVal id_circuito As Integer) As DataTable
        Dim texto_where As String
        Dim valor_where As Integer
        If id_isometrico <> -1 Then
            texto_where = "u.id_isometrico"
            valor_where = id_isometrico
        ElseIf id_circuito <> -1 Then
            texto_where = "u.id_circuito"
            valor_where = id_circuito
        Else
            texto_where = "u.id_isometrico"
            valor_where = -1
        End If

        'preparamos la conexion
        Dim cn As New Conexion()

        'PREPARAR CONSULTA
        Dim consulta_informe = "WITH informes as (SELECT i.id_union as id_union_nfr, i.id_resultado_ensayo, i.id_ensayo, i.id_informe, COUNT(i.Resultado) as resultado, i.Sector, SUM(i.liberado) as liberados, i.id_linea_remesa, sum(i.placas) as placas, i.id_revision_realizacion, i.inicio, i.fin, u.id_isometrico as id_isometrico_nfr, f.fecha, f.informe,
if(SUM(SUM(i.liberado)) OVER w2=MAX(COUNT(i.Resultado)) OVER w2,1,0) as lib_end,
if(SUM(SUM(i.liberado)) OVER w2=MAX(COUNT(i.Resultado)) OVER w2,'OK','Rechazado') as estado,
if(i.id_ensayo IN (1,15),sum(sum(i.placas)) OVER w,0) as total_placas,
if(i.id_ensayo IN (1,15),sum(sum(i.placas)) OVER w4,0) as total_placas_inf,
LAST_VALUE(f.informe) OVER w2 as inf_liberacion,
LAST_VALUE(f.fecha) OVER w2 as fecha_liberacion,
COUNT(i.id_informe) OVER w1 as orden_informes,
COUNT(i.id_informe) OVER w2 as total_informes_end
FROM gstpr_calidad_resultados_ensayos as i
LEFT JOIN gstpr_iso_union as u on u.id_union=i.id_union
LEFT JOIN gstpr_iso_informe as f on f.id_informe=i.id_informe
WHERE " & texto_where & " = @variable AND i.fecha_eliminar IS NULL 
GROUP BY id_union_nfr, i.id_ensayo, i.id_informe
window w as (PARTITION BY id_union_nfr),
w1 as (PARTITION BY id_union_nfr, i.id_ensayo ORDER BY i.id_resultado_ensayo ASC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW),
w2 as (PARTITION BY id_union_nfr, i.id_ensayo),
w3 as (PARTITION BY id_union_nfr, i.id_ensayo, i.id_informe ORDER BY i.id_resultado_ensayo ASC ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW),
w4 as (PARTITION BY id_union_nfr, i.id_ensayo, i.id_informe)
ORDER BY id_union_nfr ASC, i.id_ensayo ASC),
end_liberados as (SELECT DISTINCT id_ensayo, id_union_nfr FROM informes WHERE estado = 'OK' GROUP BY id_union_nfr, id_ensayo, estado)
SELECT 
i.*,
count(l.id_ensayo) as end_liberados
FROM informes as i
LEFT JOIN end_liberados as l on l.id_union_nfr=i.id_union_nfr
GROUP BY i.id_union_nfr, i.id_ensayo, i.id_informe
ORDER BY id_isometrico_nfr"

        ' The whole text, including its own WITH clause, is nested later inside the informes CTE
        ' of the combined query.
        textoconsultainforme = consulta_informe

        'ejecutamos la consulta
        Dim consulta_completa = "SET @variable := " & valor_where & "; " & consulta_informe & ";"
        If Not cn.isOpen Then cn.abrirConexion()

        Dim da As New MySqlDataAdapter(consulta_completa, cn.conexion)

        'limpiamos las tablas
        todosconsultainformes.Clear()

        da.Fill(todosconsultainformes)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cn.cerrarConexion()

        Return todosconsultainformes
    End Function

    'CONSULTAS CARACTERISTICAS WELDING BOOK
    Public Function GetMenus() As DataTable
        'preparamos la conexion
        Dim cz As New Conexion()
        If Not cz.isOpen Then cz.abrirConexion()

        'accedemos a la tabla
        Dim cons_agr = "SELECT * FROM gstpr_wm_menu_principal_form"

        Dim da As New MySqlDataAdapter(cons_agr, cz.conexion)

        'limpiamos las tablas
        todosmenu.Clear()

        da.Fill(todosmenu)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cz.cerrarConexion()

        Return todosmenu
    End Function
    ''' <summary>
    ''' Loads the submenu rows for one menu; id_menu is concatenated into the SQL as an integer.
    ''' </summary>
    Public Function GetSubMenus(ByVal id_menu As Integer) As DataTable
        'preparamos la conexion
        Dim cz As New Conexion()
        If Not cz.isOpen Then cz.abrirConexion()

        'accedemos a la tabla
        Dim cons_agr = "SELECT * FROM gstpr_wm_menu_submenu_form WHERE id_menu = " & id_menu

        Dim da As New MySqlDataAdapter(cons_agr, cz.conexion)

        'limpiamos las tablas
        todossubmenu.Clear()

        da.Fill(todossubmenu)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cz.cerrarConexion()

        Return todossubmenu
    End Function
    Public Function GetCaracteristicas(ByVal id_elemento As Integer, ByVal tipo_caracteristica As String) As DataTable
        'preparamos la conexion
        Dim cz As New Conexion()
        If Not cz.isOpen Then cz.abrirConexion()

        'accedemos a la tabla
        Dim cmd_agr As New MySqlCommand()
        cmd_agr.Connection = cz.conexion
        Dim cons_agr = "SELECT * FROM gstpr_wm_caracteristicas WHERE id_elemento_general = " & id_elemento & " AND id_tipo_caracteristica IN (" & ParametrosLista(cmd_agr, "tipo", tipo_caracteristica) & ") ORDER BY orden;"
        cmd_agr.CommandText = cons_agr

        Dim da As New MySqlDataAdapter(cmd_agr)

        'limpiamos las tablas
        todoscaracteristicas.Clear()

        da.Fill(todoscaracteristicas)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cz.cerrarConexion()

        Return todoscaracteristicas
    End Function
    ''' <summary>
    ''' id_elemento chooses the data table: 1 is isometric, 2 is circuit and 3 is union; only these
    ''' three assign Consulta. The IN subquery then keeps only characteristics defined for that same
    ''' element type. For example, (2, 40) reads circuit 40's undeleted values together with each
    ''' value's cod_characteristica code.
    ''' </summary>
    Public Function Getdatos_Caracteristicas(ByVal id_elemento As Integer, ByVal id_ As Integer) As DataTable
        'preparamos la consulta
        Dim Consulta As String
        If id_elemento = 1 Then
            Consulta = "gstpr_wm_datos_caracteristicas_isometrico as c LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica = c.id_caracteristica WHERE c.id_isometrico = " & id_
        ElseIf id_elemento = 2 Then
            Consulta = "gstpr_wm_datos_caracteristicas_circuito as c LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica = c.id_caracteristica WHERE c.id_circuito = " & id_
        ElseIf id_elemento = 3 Then
            Consulta = "gstpr_wm_datos_caracteristicas_union as c LEFT JOIN gstpr_wm_caracteristicas as cr on cr.id_caracteristica = c.id_caracteristica WHERE c.id_union = " & id_
        End If

        'preparamos la conexion
        Dim cz As New Conexion()
        If Not cz.isOpen Then cz.abrirConexion()

        'accedemos a la tabla
        Dim cons_datos_carac = "SELECT c.*, cr.cod_caracteristica FROM " & Consulta & " AND c. f_eliminar IS NULL AND c.id_caracteristica IN (SELECT id_caracteristica FROM gstpr_wm_caracteristicas WHERE id_elemento_general = " & id_elemento & ");"
        Dim da As New MySqlDataAdapter(cons_datos_carac, cz.conexion)

        'limpiamos las tablas
        todosdatoscaracteristicas.Clear()

        da.Fill(todosdatoscaracteristicas)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cz.cerrarConexion()

        Return todosdatoscaracteristicas
    End Function
    ''' <summary>
    ''' Returns the tag_texto of one element type, taking the last row read. If no row matches,
    ''' tag_texto stays Nothing.
    ''' </summary>
    Public Function Gettag_texto(ByVal id_elemento As Integer) As String
        Dim tag_texto As String
        'preparamos la conexion
        Dim cn As New Conexion()
        If Not cn.isOpen Then cn.abrirConexion()

        'accedemos a la tabla
        Dim cons_gettag = "SELECT tag_texto FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento
        Dim da As New MySqlDataAdapter(cons_gettag, cn.conexion)

        Dim dr As MySqlDataReader
        dr = cn.consulta(cons_gettag)

        While dr.Read
            tag_texto = dr.Item("tag_texto")
        End While
        dr.Close()

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cn.cerrarConexion()
        Return tag_texto
    End Function
    ''' <summary>
    ''' Fills encaj_union with the isometric, circuit and tramo placement of one union.
    ''' </summary>
    Public Function encaje_union(ByVal id_union As Integer) As DataTable
        'preparamos la conexion
        Dim cn As New Conexion()
        If Not cn.isOpen Then cn.abrirConexion()

        'accedemos a la tabla
        Dim cons_agr = "SELECT id_union, id_isometrico, id_circuito, id_tramo FROM gstpr_wm_encaje_uniones WHERE id_union = " & id_union

        Dim da As New MySqlDataAdapter(cons_agr, cn.conexion)

        'limpiamos las tablas
        encaj_union.Clear()

        da.Fill(encaj_union)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        cn.cerrarConexion()

        Return encaj_union
    End Function
    ''' <summary>
    ''' tag 1, 2 or 3 picks the flag column for isometric, circuit or union views, and each flagged
    ''' code is appended as ", rsm.code". For example, codes cod_union and spool build ",
    ''' rsm.cod_union, rsm.spool".
    ''' </summary>
    Public Function GetColVisibles(ByVal tag As Integer) As String
        Dim list_col As String = Nothing
        Dim dt_col = New DataTable()

        'preparamos la conexion
        Dim conex As New Conexion()
        If Not conex.isOpen Then conex.abrirConexion()

        Dim visible As String
        If tag = 1 Then
            visible = "opcion_visible_isometrico"
        ElseIf tag = 2 Then
            visible = "opcion_visible_circuito"
        ElseIf tag = 3 Then
            visible = "opcion_visible_union"
        End If

        Dim cons_cod_col = "SELECT cod_col_visible FROM gstpr_wm_col_visibles WHERE " & visible & " = '1'"
        Dim da_cod_col As New MySqlDataAdapter(cons_cod_col, conex.conexion)
        da_cod_col.Fill(dt_col)
        For Each dr As DataRow In dt_col.Rows
            list_col = list_col & ", rsm." & dr("cod_col_visible")
        Next

        ' Strips the leading ", ". This needs at least one flagged row: with none, list_col stays
        ' Nothing and Substring throws.
        list_col = list_col.Substring(2, list_col.Length - 2)

        conex.cerrarConexion()

        Return list_col
    End Function

    ''' <summary>
    ''' True only when the isometric row exists and its stored code equals cod_isometrico; no row
    ''' gives False.
    ''' </summary>
    Public Function Getexiste_isometrico(ByVal id_isometrico As Integer, ByVal cod_isometrico As String) As Boolean
        Dim existe_iso As Boolean
        'preparamos la conexion
        Dim conex As New Conexion()
        If Not conex.isOpen Then conex.abrirConexion()

        Dim dr As MySqlDataReader

        Dim cons_iso = "SELECT cod_isometrico FROM gstpr_wm_isometricos WHERE id_isometrico = " & id_isometrico
        Dim da_iso As New MySqlDataAdapter(cons_iso, conex.conexion)
        dr = conex.consulta(cons_iso)

        If Not dr.HasRows Then
            existe_iso = False
            dr.Close()
            conex.cerrarConexion()
        Else

            While dr.Read()
                ' The Object returned by the reader is compared as a string with VB =, and Exit
                ' While means only the first row is checked.
                If cod_isometrico = dr("cod_isometrico") Then
                    existe_iso = True
                Else
                    existe_iso = False
                End If
                Exit While
            End While

            dr.Close()
            conex.cerrarConexion()
        End If

        Return existe_iso

    End Function
    ''' <summary>
    ''' Same check as Getexiste_isometrico, applied to circuits: True only when the row exists and
    ''' its code matches cod_circuito.
    ''' </summary>
    Public Function Getexiste_circuito(ByVal id_circuito As Integer, ByVal cod_circuito As String) As Boolean
        Dim existe_cir As Boolean
        'preparamos la conexion
        Dim conex As New Conexion()
        If Not conex.isOpen Then conex.abrirConexion()

        Dim dr As MySqlDataReader

        Dim cons_cir = "SELECT cod_circuito FROM gstpr_wm_circuitos WHERE id_circuito = " & id_circuito
        Dim da_iso As New MySqlDataAdapter(cons_cir, conex.conexion)
        dr = conex.consulta(cons_cir)

        If Not dr.HasRows Then
            existe_cir = False
            dr.Close()
            conex.cerrarConexion()
        Else

            While dr.Read()
                If cod_circuito = dr("cod_circuito") Then
                    existe_cir = True
                Else
                    existe_cir = False
                End If
                Exit While
            End While

            dr.Close()
            conex.cerrarConexion()
        End If

        Return existe_cir
    End Function
    ''' <summary>
    ''' Reads the characteristics table name and ID column from the element's metadata row, then
    ''' queries that table for the item id_. For example, a row holding
    ''' gstpr_wm_datos_caracteristicas_union and id_union, with id_ 55, yields "... FROM
    ''' gstpr_wm_datos_caracteristicas_union as a ... AND a.id_union = 55".
    ''' </summary>
    Public Function caracteristicas_individuales(id_elemento_general As Integer, id_ As Integer) As DataTable
        Dim tabla As String
        Dim campo_id As String

        Dim dt = New DataTable()

        'primero sacamos los datos del elemento
        dt = consulta_datatable("SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento_general)
        ' If several metadata rows match, the last one read sets tabla and campo_id.
        For Each dr As DataRow In dt.Rows
            tabla = dr("tabla_caracteristicas")
            campo_id = dr("campo_id")
        Next

        'preparamos la conexion
        Dim conex As New Conexion()
        If Not conex.isOpen Then conex.abrirConexion()

        'accedemos a la tabla
        Dim cons_agr = "SELECT a.*, c.cod_caracteristica FROM " & tabla & " as a LEFT JOIN gstpr_wm_caracteristicas as c on c.id_caracteristica=a.id_caracteristica WHERE f_eliminar IS NULL AND a." & campo_id & " = " & id_

        Dim da As New MySqlDataAdapter(cons_agr, conex.conexion)

        'limpiamos las tablas
        datocaracteristica.Clear()

        da.Fill(datocaracteristica)

        'cerramos la conexion (esto tiene que ser lo ultimo)
        conex.cerrarConexion()

        Return datocaracteristica
    End Function

    Private Shared Function ParametrosLista(ByVal cmd As MySqlCommand, ByVal prefijo As String, ByVal lista As String) As String
        Dim nombres As New List(Of String)()
        If lista Is Nothing Then Return ""
        For Each valor As String In lista.Split(","c)
            If valor.Trim() = "" Then Continue For
            ' Numbering uses nombres.Count, so skipped blanks do not leave gaps in the parameter
            ' names.
            Dim nombre As String = "@" & prefijo & nombres.Count
            cmd.Parameters.AddWithValue(nombre, valor.Trim())
            nombres.Add(nombre)
        Next
        Return String.Join(", ", nombres)
    End Function

End Class
