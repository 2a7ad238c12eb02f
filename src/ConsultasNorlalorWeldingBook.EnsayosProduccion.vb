' Runs MySQL queries that feed grids of welding joints (uniones), their tests (ensayos) and their
' production data, and returns each result as a DataTable. Every method creates its own Conexion
' and builds the SQL text by appending fixed filter fragments chosen from its arguments. It then
' binds the values as parameters, clears a class-level table, fills it through a MySqlDataAdapter,
' closes the connection and returns that same table. The two grid queries also read filter flags
' and selected values from the My.Forms default instance of NorlalorWeldingBook, so their results
' depend on that form's current state. Several queries share the same derived columns: a joint
' code with its repetition suffix appended, a sortable orden1, and a test state of Requerido,
' Realizado or No Req.
Imports MySqlConnector


Partial Public Class ConsultasNorlalorWeldingBook



    ''' <summary>
    ''' Returns the non-deleted joints of isometrics whose id_asunto equals the class member asunto,
    ''' narrowed by filtro. 0 keeps one isometric, 1 keeps joints named in a non-deleted row of
    ''' remesa id_remesa, and 2 keeps joints with a result in informe id_informe. Any other filtro
    ''' leaves both fragments Nothing, which concatenate as empty text, so no filter is added. In
    ''' that case an isometric without joints still yields one row with NULL joint columns, because
    ''' u.fecha_eliminar IS NULL is true for the missing joint.
    ''' </summary>
    Public Function consulta_uniones_TLP(filtro As Integer, id_isometrico As Integer, id_remesa As Integer, id_informe As Integer)

        Dim PrimaryQuery As String
        Dim filtro_isometrico As String = Nothing
        Dim filtro_union As String = Nothing

        ' Determina el filtro a utilizar en la consulta
        Select Case filtro
            Case 0
                filtro_isometrico = " AND u.id_isometrico = @id_isometrico"
            Case 1
                filtro_union = " AND u.id_union IN (SELECT dr.id_union FROM gstpr_calidad_datos_remesa AS dr WHERE dr.fecha_eliminacion IS NULL AND dr.remesa = @id_remesa) "
            Case 2
                filtro_union = " AND u.id_union IN (SELECT re.id_union FROM gstpr_calidad_resultados_ensayos AS re WHERE re.id_informe = @id_informe) "
        End Select

        ' Inicia la conexion con la base de datos
        Dim conn As New Conexion
        ' Each call makes its own Conexion and closes it after the fill, so no connection is kept
        ' between calls.
        If conn.isOpen = False Then : conn.abrirConexion() : End If

        ' Define y ejecuta la primera consulta
        PrimaryQuery = "SELECT i.id_isometrico, u.id_union, u.id_tipo_union, i.cod_isometrico, CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)) as cod_union, " &
        "t.tipo_union, d.diametro_pulgadas, u.id_zona_trabajo, m.id_material_end, 
        IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1),if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED),IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1
        FROM gstpr_iso_isometricos AS i
        LEFT JOIN gstpr_iso_union AS u ON u.id_isometrico=i.id_isometrico
        LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
        LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
        LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
        LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=u.id_cod_repeticion
        WHERE u.fecha_eliminar IS NULL AND i.id_asunto = @asunto" & filtro_isometrico & filtro_union & " ORDER BY i.id_isometrico, CAST(orden1 as INT)ASC, u.id_union"

        ' Rows are sorted by orden1 cast to an integer. orden1 is the text before the first dot
        ' when cod_union has one ('12.3' gives 12). Otherwise it is the code's numeric value when
        ' that is not zero ('5A' gives 5). Otherwise, when the code starts with a non-digit, it is
        ' '1000_' plus the code ('A5' gives '1000_A5', which casts to 1000 and sorts after plain
        ' numbers below 1000). Otherwise it is the code itself. Ties fall back to id_union. All
        ' four parameters are bound whichever filter was chosen; only the one matching filtro
        ' appears in the text.
        Dim SDA As New MySqlDataAdapter(PrimaryQuery, conn.conexion)
        SDA.SelectCommand.Parameters.AddWithValue("@asunto", asunto)
        SDA.SelectCommand.Parameters.AddWithValue("@id_isometrico", id_isometrico)
        SDA.SelectCommand.Parameters.AddWithValue("@id_remesa", id_remesa)
        SDA.SelectCommand.Parameters.AddWithValue("@id_informe", id_informe)

        TodosConsultaUnionesTLP.Clear()
        SDA.Fill(TodosConsultaUnionesTLP)
        conn.cerrarConexion()

        Return TodosConsultaUnionesTLP

    End Function

    ''' <summary>
    ''' Lists test types as nombre and codigo. mostrar 0 keeps types whose mostrar_siempre is 0 or
    ''' 1; mostrar 1 keeps only those with 1.
    ''' </summary>
    Public Function consulta_ensayos_TLP(mostrar As Integer)

        Dim PrimaryQuery As String
        Dim nivel_mostrar_siempre As String = Nothing

        ' Define el nivel de ensayos necesarios para mostrar las uniones en el TLP
        Select Case mostrar
            Case 0
                nivel_mostrar_siempre = "0, 1"
            Case 1
                nivel_mostrar_siempre = "1"
        End Select

        ' Inicia la conexion con la base de datos
        Dim conn As New Conexion
        If conn.isOpen = False Then : conn.abrirConexion() : End If

        ' nivel_mostrar_siempre is placed into the IN list as text rather than bound; with mostrar
        ' 0 the clause reads IN (0, 1).
        PrimaryQuery = "SELECT t.nombre_ensayo as nombre, t.id_ensayo as codigo FROM gstpr_calidad_tipos_ensayos AS t 
WHERE t.mostrar_siempre IN (" & nivel_mostrar_siempre & ")"

        Dim SDA As New MySqlDataAdapter(PrimaryQuery, conn.conexion)

        ' Same clear-and-refill of a shared class-level table as the other methods.
        TodosConsultaEnsayosTLP.Clear()
        SDA.Fill(TodosConsultaEnsayosTLP)
        conn.cerrarConexion()

        Return TodosConsultaEnsayosTLP

    End Function

    ''' <summary>
    ''' Gives the test state of one joint, one row per test type whose orden is below 13, ordered by
    ''' id_ensayo, with the remesa id, its name and the id_ensayo_union of the entry.
    ''' </summary>
    Public Function estado_ensayos_por_union(id_union As Integer)

        ' Inicia la conexion con la base de datos
        Dim conn As New Conexion
        If conn.isOpen = False Then : conn.abrirConexion() : End If

        ' The derived table keeps, for each test type of the joint, only the non-deleted row with
        ' the highest id_ensayo_union, so a type entered twice still yields one row. estado is
        ' Requerido when requerida is '1' and realizado is NULL or 0, and Realizado when both are
        ' '1'. Otherwise it is No Req, including when the type has no row for this joint, because
        ' the comparisons against NULL are never true.
        Dim PrimaryQuery As String = "SELECT t.id_ensayo,
		if(s.requerida = '1' and (s.realizado IS NULL or s.realizado=0), 'Requerido', if(s.requerida = '1' and s.realizado ='1', 'Realizado', 'No Req')) as estado,
        s.remesa,
        s.nombre,
        s.id_ensayo_union
		FROM gstpr_calidad_tipos_ensayos AS t
	LEFT JOIN (SELECT d.id_ensayo_union, d.id_tipo_ensayo, d.remesa, r.remesa as nombre, d.requerida, d.realizado
	FROM gstpr_calidad_datos_remesa AS d 
    LEFT JOIN gstpr_calidad_remesas as r on r.id_remesa=d.remesa
	WHERE d.fecha_eliminacion IS NULL AND d.id_union = @id_union AND d.id_ensayo_union = (SELECT MAX(d2.id_ensayo_union) FROM gstpr_calidad_datos_remesa AS d2 WHERE d2.fecha_eliminacion IS NULL AND d2.id_union = d.id_union AND d2.id_tipo_ensayo = d.id_tipo_ensayo)) AS s ON s.id_tipo_ensayo = t.id_ensayo
    WHERE t.orden < 13 ORDER BY t.id_ensayo ASC"


        Dim SDA As New MySqlDataAdapter(PrimaryQuery, conn.conexion)
        SDA.SelectCommand.Parameters.AddWithValue("@id_union", id_union)

        Todosensayosporunion.Clear()
        SDA.Fill(Todosensayosporunion)
        conn.cerrarConexion()

        Return Todosensayosporunion
    End Function

    ''' <summary>
    ''' Returns the production details of one joint: tubero, soldador1 and soldador2 as code and
    ''' name, both dates, three colada values and the WPS procedure. Only production rows that are
    ''' not deleted and have no id_cod_repeticion are joined. Because the query starts from
    ''' gstpr_iso_union, an existing joint with no such row still yields one row with NULL details.
    ''' A joint with several such rows yields one row per production row.
    ''' </summary>
    Public Function estado_produccion_por_union(id_union As Integer) As DataTable

        ' Inicia la conexion con la base de datos
        Dim conn As New Conexion
        If conn.isOpen = False Then : conn.abrirConexion() : End If

        Dim PrimaryQuery As String = "SELECT 
    u.id_union,
    e.nombre_completo AS tubero,
    p.fecha_armado as f_fabricado,
    CONCAT(e2.cod_soldador,  ' - ', e2.nombre_completo) AS soldador1,
    CONCAT(e3.cod_soldador,  ' - ', e3.nombre_completo) AS soldador2,
    p.fecha_soldado as f_soldado,
    c1.colada as colada1,
    c2.colada as colada2,
    c3.colada as coladamaporte,
    w.procedimiento as WPS
    FROM gstpr_iso_union AS u
    LEFT JOIN gstpr_iso_produccion AS p ON p.id_union=u.id_union AND p.id_cod_repeticion IS NULL AND p.fecha_eliminar IS NULL
    LEFT JOIN empleados AS e ON e.cod_empleado=p.armado1
    LEFT JOIN empleados AS e2 ON e2.cod_empleado=p.soldado1
    LEFT JOIN empleados AS e3 ON e3.cod_empleado=p.soldado2
    LEFT JOIN gstpr_calidad_wps AS w ON w.id_wps=p.id_wps
    LEFT JOIN gstpr_calidad_coladas AS c1 ON c1.id_colada=p.id_colada1
    LEFT JOIN gstpr_calidad_coladas AS c2 ON c2.id_colada=p.id_colada2
    LEFT JOIN gstpr_calidad_coladas AS c3 ON c3.id_colada=p.material_aporte
    WHERE u.id_union = @id_union"

        Dim SDA As New MySqlDataAdapter(PrimaryQuery, conn.conexion)
        SDA.SelectCommand.Parameters.AddWithValue("@id_union", id_union)

        Todosproduccionporunion.Clear()
        SDA.Fill(Todosproduccionporunion)
        conn.cerrarConexion()

        Return Todosproduccionporunion

    End Function

    ''' <summary>
    ''' Builds the test grid: one row per joint, with one column per test type id 1 to 18 showing
    ''' its state, plus a matching datos column for each. With remesa = -1 the joints of one
    ''' isometric are listed. Any other remesa keeps only rows whose latest test entry belongs to
    ''' that remesa. For id_material, id_tipo_union and id_zona_trabajo, -1 means no filter.
    ''' </summary>
    Public Function consulta_dgv_end(ByVal id_isometrico As Integer, ByVal id_material As Integer, ByVal id_tipo_union As Integer,
                                     ByVal id_zona_trabajo As Integer, ByVal remesa As Integer) As System.Data.DataTable
        ' ' > 0 ' is the no-filter default, so rows whose id is NULL or 0 are still dropped even
        ' when no filter is asked for.
        Dim filtro_id_material As String = " > 0 "
        Dim filtro_id_tipo_union As String = " > 0 "
        Dim filtro_id_zona_trabajo As String = " > 0 "
        Dim filtro_where As String


        Dim filtro_diametro As String = Nothing
        Dim filtro_schedule As String = Nothing
        Dim filtro_rating As String = Nothing
        Dim filtro_spool As String = Nothing
        Dim filtro_Tie_in As String = Nothing
        Dim filtro_Pieza1 As String = Nothing
        Dim filtro_Pieza2 As String = Nothing


        Dim conn As New Conexion
        If conn.isOpen = False Then : conn.abrirConexion() : End If

        ' Both @id_isometrico and @remesa are bound later, whichever of the two conditions is
        ' used.
        If remesa = -1 Then
            filtro_where = " u.id_isometrico = @id_isometrico"

        Else
            ' This WHERE runs inside the derived table before grouping, so a joint keeps only its
            ' test rows of that remesa. The pivot columns of its other test types then find no row
            ' and come out NULL rather than 'No Req'. Joints with no test in the remesa disappear
            ' entirely.
            filtro_where = " s.remesa = @remesa"

        End If


        ' For example, id_material = -1 leaves 'y.id_material > 0', while id_material = 4 gives
        ' 'y.id_material = @id_material' bound to 4. These three conditions apply to the outer
        ' query on y, after the inner WHERE.
        If id_material <> -1 Then : filtro_id_material = " = @id_material" : End If
        If id_tipo_union <> -1 Then : filtro_id_tipo_union = " = @id_tipo_union" : End If
        If id_zona_trabajo <> -1 Then : filtro_id_zona_trabajo = " = @id_zona_trabajo" : End If


        ' Each filter taken from the form is added only when its flag is 1, but all their
        ' parameters are bound below either way. They are read from the controls of the My.Forms
        ' default instance of NorlalorWeldingBook.
        If My.Forms.NorlalorWeldingBook.cofigurar_diametro = 1 Then : filtro_diametro = " and u.id_diametro = @id_diametro" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_schedule = 1 Then : filtro_schedule = " and u.id_schedule = @id_schedule" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_rating = 1 Then : filtro_rating = " and u.id_rating = @id_rating" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_spool = 1 Then : filtro_spool = " and u.spool = @spool" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_Tie_in = 1 Then : filtro_Tie_in = " and u.tie_in = @tie_in" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_Pieza1 = 1 Then : filtro_Pieza1 = " and u.Pieza1 = @Pieza1" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_Pieza2 = 1 Then : filtro_Pieza2 = " and u.Pieza2 = @Pieza2" : End If


        ' The inner query pairs every joint with every test type (ON 1=1) and left joins the
        ' latest non-deleted remesa row of each pair. The outer query groups by id_union and
        ' pivots with MAX(CASE ...). A cell shows the remesa name when the state is not Realizado
        ' and the name does not start with 'req', and shows the state otherwise. For example,
        ' requerida '1', realizado 0 and nombre 'R-07' show 'R-07'; realizado '1' shows
        ' 'Realizado'; a pair with no remesa row shows 'No Req'.
        Dim PrimaryQuery = "SELECT
y.cod_isometrico,
y.cod_union,
max(CASE WHEN y.id_ensayo=1 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `RxATT`,
max(CASE WHEN y.id_ensayo=2 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `L.P. Final`,
max(CASE WHEN y.id_ensayo=3 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `US`,
max(CASE WHEN y.id_ensayo=4 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `P.M.`,
max(CASE WHEN y.id_ensayo=5 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Trat. Term.`,
max(CASE WHEN y.id_ensayo=6 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Durezas`,
max(CASE WHEN y.id_ensayo=7 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `I.P.M.`,
max(CASE WHEN y.id_ensayo=8 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Ferrita`,
max(CASE WHEN y.id_ensayo=9 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Ens. de Fugas`,
max(CASE WHEN y.id_ensayo=10 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Prueba Hidraulica`,
max(CASE WHEN y.id_ensayo=11 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Par de apriete`,
max(CASE WHEN y.id_ensayo=12 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Prueba Neumatica`,
max(CASE WHEN y.id_ensayo=13 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Espesores`,
max(CASE WHEN y.id_ensayo=14 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Rech.`,
max(CASE WHEN y.id_ensayo=15 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `RxDTT`,
max(CASE WHEN y.id_ensayo=16 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `Visual`,
max(CASE WHEN y.id_ensayo=17 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `L.P. Bisel`,
max(CASE WHEN y.id_ensayo=18 THEN IFNULL(if(y.estado <> 'Realizado' and y.nombre not like 'req%', y.nombre, y.estado), 'No Req_') END) as `L.P. Raiz`,
max(CASE WHEN y.id_ensayo=1 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosRxATT`,
max(CASE WHEN y.id_ensayo=2 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosL.P. Final`,
max(CASE WHEN y.id_ensayo=3 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosUS`,
max(CASE WHEN y.id_ensayo=4 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosP.M.`,
max(CASE WHEN y.id_ensayo=5 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosTrat. Term.`,
max(CASE WHEN y.id_ensayo=6 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosDurezas`,
max(CASE WHEN y.id_ensayo=7 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosI.P.M.`,
max(CASE WHEN y.id_ensayo=8 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosFerrita`,
max(CASE WHEN y.id_ensayo=9 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosEns. de Fugas`,
max(CASE WHEN y.id_ensayo=10 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosPrueba Hidraulica`,
max(CASE WHEN y.id_ensayo=11 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosPar de apriete`,
max(CASE WHEN y.id_ensayo=12 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosPrueba Neumatica`,
max(CASE WHEN y.id_ensayo=13 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosEspesores`,
max(CASE WHEN y.id_ensayo=14 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosRech.`,
max(CASE WHEN y.id_ensayo=15 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosRxDTT`,
max(CASE WHEN y.id_ensayo=16 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosVisual`,
max(CASE WHEN y.id_ensayo=17 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosL.P. Bisel`,
max(CASE WHEN y.id_ensayo=18 THEN IFNULL(concat(y.remesa, '#', y.nombre, '#', y.id_ensayo_union), 'No Req_') END) as `datosL.P. Raiz`,
y.id_union,
y.remesa,
y.nombre,
y.id_ensayo,
y.id_ensayo_union,
y.id_tipo_union,
y.id_material,
y.id_zona_trabajo,
y.orden1,
y.anulada
FROM
(SELECT
i.cod_isometrico,
u.id_union, 
CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)) as cod_union,
e.id_ensayo,
if(s.requerida = '1' and (s.realizado IS NULL or s.realizado=0), 'Requerido', if(s.requerida = '1' and s.realizado ='1', 'Realizado', 'No Req')) as estado,
s.remesa,
s.nombre,
s.id_ensayo_union,
u.id_tipo_union,
m.id_material_end as id_material,
u.id_zona_trabajo,
cr.cod_repeticion,
IF(INSTR(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), '.')>0, SUBSTRING_INDEX(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), '.', 1), 
if(CONVERT(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), SIGNED)<> 0,CONVERT(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), SIGNED), 
IF(not LEFT(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), 1) REGEXP('[0-9]'),CONCAT('1000_', CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion))), u.cod_union)))  as orden1,
IF(u.fecha_anular  IS NOT NULL,'Anulada','') as anulada
FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico and i.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_material as m on m.id_material=u.id_material
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=u.id_cod_repeticion
LEFT JOIN gstpr_calidad_tipos_ensayos AS e ON 1=1
LEFT JOIN (SELECT d.id_ensayo_union, d.id_union, d.id_tipo_ensayo, d.remesa, r.remesa as nombre, d.requerida, d.realizado
FROM gstpr_calidad_datos_remesa AS d 
LEFT JOIN gstpr_calidad_remesas as r on r.id_remesa=d.remesa
WHERE d.fecha_eliminacion IS NULL AND d.id_ensayo_union = (SELECT MAX(d2.id_ensayo_union) FROM gstpr_calidad_datos_remesa AS d2 WHERE d2.fecha_eliminacion IS NULL AND d2.id_union = d.id_union AND d2.id_tipo_ensayo = d.id_tipo_ensayo)) AS s ON s.id_tipo_ensayo = e.id_ensayo and s.id_union=u.id_union
where " & filtro_where & " and u.fecha_eliminar IS NULL " & filtro_diametro & filtro_schedule & filtro_rating & filtro_spool & filtro_Tie_in & filtro_Pieza1 & filtro_Pieza2 & "
ORDER BY e.id_ensayo) as y WHERE y.id_material " & filtro_id_material & " AND y.id_tipo_union " & filtro_id_tipo_union & " AND y.id_zona_trabajo " & filtro_id_zona_trabajo & " GROUP BY y.id_union ORDER BY y.cod_isometrico, 
CAST(y.orden1 as INT) ASC"

        ' Each datos column joins remesa, nombre and id_ensayo_union with '#'. CONCAT returns NULL
        ' when any part is NULL, so a pair with no remesa row shows 'No Req_' there. The plain
        ' columns after the pivot (remesa, nombre, id_ensayo, id_ensayo_union and others) are not
        ' aggregated, so each holds the value of one row of the group and does not describe a
        ' particular test.
        Dim sdaSQL As New MySqlDataAdapter(PrimaryQuery, conn.conexion)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_isometrico", id_isometrico)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@remesa", remesa)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_material", id_material)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_tipo_union", id_tipo_union)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_zona_trabajo", id_zona_trabajo)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_diametro", My.Forms.NorlalorWeldingBook.ComboBox2.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_schedule", My.Forms.NorlalorWeldingBook.ComboBox7.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_rating", My.Forms.NorlalorWeldingBook.ComboBox8.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@spool", My.Forms.NorlalorWeldingBook.ComboBox6.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@tie_in", My.Forms.NorlalorWeldingBook.TextBox9.Text)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@Pieza1", My.Forms.NorlalorWeldingBook.ComboBox10.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@Pieza2", My.Forms.NorlalorWeldingBook.ComboBox11.SelectedValue)

        TodosUnionesEND.Clear()
        sdaSQL.Fill(TodosUnionesEND)
        conn.cerrarConexion()
        Return TodosUnionesEND
    End Function
    ''' <summary>
    ''' Builds the production grid for one isometric: one row per non-deleted joint, grouped by
    ''' id_union, with tubero, welders, dates, coladas and WPS taken from its production rows. It
    ''' uses the same -1 defaults and form flags as consulta_dgv_end but applies them directly in
    ''' its single WHERE. Rows are sorted only by orden1, since all of them share one isometric.
    ''' </summary>
    Public Function consulta_dgv_produccion(ByVal id_isometrico As Integer, ByVal id_material As Integer, ByVal id_tipo_union As Integer, ByVal id_zona_trabajo As Integer) As System.Data.DataTable
        Dim filtro_id_material As String = " > 0 "
        Dim filtro_id_tipo_union As String = " > 0 "
        Dim filtro_id_zona_trabajo As String = " > 0 "

        Dim filtro_diametro As String = Nothing
        Dim filtro_schedule As String = Nothing
        Dim filtro_rating As String = Nothing
        Dim filtro_spool As String = Nothing
        Dim filtro_Tie_in As String = Nothing
        Dim filtro_Pieza1 As String = Nothing
        Dim filtro_Pieza2 As String = Nothing

        Dim conn As New Conexion
        If conn.isOpen = False Then : conn.abrirConexion() : End If


        ' Same -1 convention: each line swaps ' > 0 ' for an equality on its bound parameter.
        If id_material <> -1 Then : filtro_id_material = " = @id_material" : End If
        If id_tipo_union <> -1 Then : filtro_id_tipo_union = " = @id_tipo_union" : End If
        If id_zona_trabajo <> -1 Then : filtro_id_zona_trabajo = " = @id_zona_trabajo" : End If

        ' Same form flags and controls as consulta_dgv_end; the values they compare against are
        ' bound after the query text.
        If My.Forms.NorlalorWeldingBook.cofigurar_diametro = 1 Then : filtro_diametro = " and u.id_diametro = @id_diametro" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_schedule = 1 Then : filtro_schedule = " and u.id_schedule = @id_schedule" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_rating = 1 Then : filtro_rating = " and u.id_rating = @id_rating" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_spool = 1 Then : filtro_spool = " and u.spool = @spool" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_Tie_in = 1 Then : filtro_Tie_in = " and u.tie_in = @tie_in" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_Pieza1 = 1 Then : filtro_Pieza1 = " and u.Pieza1 = @Pieza1" : End If
        If My.Forms.NorlalorWeldingBook.cofigurar_Pieza2 = 1 Then : filtro_Pieza2 = " and u.Pieza2 = @Pieza2" : End If

        ' Each production column is MAX(CASE WHEN u.id_union > 0 THEN IFNULL(...)), which
        ' collapses several production rows of a joint and supplies defaults. A missing tubero
        ' gives 'No Fabricado', a missing first welder gives 'No Soldado', and other gaps give ''.
        ' MAX works on each column by itself, so with two production rows the shown values may
        ' come from different rows, and any non-empty value wins over ''.
        Dim PrimaryQuery = "SELECT 
i.cod_isometrico,
CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)) as cod_union,
max(CASE WHEN u.id_union > 0 THEN IFNULL(e.nombre_completo, 'No Fabricado') END) AS tubero,
max(CASE WHEN u.id_union > 0 THEN IFNULL(p.fecha_armado, '') END) AS f_fabricado,
max(CASE WHEN u.id_union > 0 THEN IFNULL(CONCAT(e2.cod_soldador,  ' - ', e2.nombre_completo), 'No Soldado') END) AS soldador1,
max(CASE WHEN u.id_union > 0 THEN IFNULL(CONCAT(e3.cod_soldador,  ' - ', e3.nombre_completo), '') END) AS soldador2,
max(CASE WHEN u.id_union > 0 THEN IFNULL(p.fecha_soldado, '') END) AS f_soldado,
max(CASE WHEN u.id_union > 0 THEN IFNULL(c1.colada, '') END) AS colada1,
max(CASE WHEN u.id_union > 0 THEN IFNULL(c2.colada, '') END) AS colada2,
max(CASE WHEN u.id_union > 0 THEN IFNULL(c3.colada, '') END) AS coladamaporte,
max(CASE WHEN u.id_union > 0 THEN IFNULL(w.procedimiento, '') END) AS WPS,
u.id_union,
u.id_tipo_union,
m.id_material_end as id_material,
u.id_zona_trabajo,
cr.cod_repeticion,
IF(INSTR(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), '.')>0, SUBSTRING_INDEX(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), '.', 1), 
if(CONVERT(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), SIGNED)<> 0,CONVERT(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), SIGNED), 
IF(not LEFT(CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)), 1) REGEXP('[0-9]'),CONCAT('1000_', CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion))), u.cod_union)))  as orden1,
IF(u.fecha_anular  IS NOT NULL,'Anulada','') as anulada
FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_produccion AS p ON p.id_union=u.id_union AND p.id_cod_repeticion IS NULL AND p.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico and i.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_material as m on m.id_material=u.id_material
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=u.id_cod_repeticion
LEFT JOIN empleados AS e ON e.cod_empleado=p.armado1
LEFT JOIN empleados AS e2 ON e2.cod_empleado=p.soldado1
LEFT JOIN empleados AS e3 ON e3.cod_empleado=p.soldado2
LEFT JOIN gstpr_calidad_wps AS w ON w.id_wps=p.id_wps
LEFT JOIN gstpr_calidad_coladas AS c1 ON c1.id_colada=p.id_colada1
LEFT JOIN gstpr_calidad_coladas AS c2 ON c2.id_colada=p.id_colada2
LEFT JOIN gstpr_calidad_coladas AS c3 ON c3.id_colada=p.material_aporte
WHERE u.id_isometrico= @id_isometrico and u.fecha_eliminar IS NULL AND m.id_material_end " & filtro_id_material & " AND u.id_tipo_union " & filtro_id_tipo_union & " AND u.id_zona_trabajo 
" & filtro_id_zona_trabajo & filtro_diametro & filtro_schedule & filtro_rating & filtro_spool & filtro_Tie_in & filtro_Pieza1 & filtro_Pieza2 & " GROUP BY u.id_union ORDER BY CAST(orden1 as INT) ASC"


        Dim sdaSQL As New MySqlDataAdapter(PrimaryQuery, conn.conexion)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_isometrico", id_isometrico)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_material", id_material)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_tipo_union", id_tipo_union)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_zona_trabajo", id_zona_trabajo)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_diametro", My.Forms.NorlalorWeldingBook.ComboBox2.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_schedule", My.Forms.NorlalorWeldingBook.ComboBox7.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@id_rating", My.Forms.NorlalorWeldingBook.ComboBox8.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@spool", My.Forms.NorlalorWeldingBook.ComboBox6.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@tie_in", My.Forms.NorlalorWeldingBook.TextBox9.Text)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@Pieza1", My.Forms.NorlalorWeldingBook.ComboBox10.SelectedValue)
        sdaSQL.SelectCommand.Parameters.AddWithValue("@Pieza2", My.Forms.NorlalorWeldingBook.ComboBox11.SelectedValue)

        TodosUnionesProduccion.Clear()
        sdaSQL.Fill(TodosUnionesProduccion)
        conn.cerrarConexion()
        Return TodosUnionesProduccion

    End Function


End Class
