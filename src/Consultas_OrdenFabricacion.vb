' Reads and writes MySQL rows for the fabrication work of one asunto. It serves lookup lists,
' despiece rows with computed state labels, spools and unions with production state, fabrication
' orders, material reservations and paint records, plus a parallel wm_ set over gstpr_wm tables.
' Each data method creates its own Conexion, opens it if needed, then fills a DataTable through
' MySqlDataAdapter, walks a MySqlDataReader, or sends statements through manipuladorDatos. Most
' Get methods clear and refill a class-level DataTable and return that same instance, and some
' tables are shared by several methods. A later call therefore replaces rows a caller may still be
' holding. The asunto and _auth_id set by the constructor scope many queries and stamp the acting
' user on writes.
Imports MySqlConnector
Public Class Consultas_OrdenFabricacion
    ''' <summary>
    ''' Concatenated unquoted into INSERT and UPDATE statements as the user id, so it must hold a
    ''' numeric value.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    ''' <summary>
    ''' Used as the default filter in GetTodosIsometricos, GetSpool (when no isometrico is given),
    ''' GetColadasMaporte, wm_GetColadasMaporte, GetOrdenFabricacion and Crear_OrdenFabricacion.
    ''' </summary>
    Public asunto As Integer
    Public id_cliente As Integer
    Public _obra_generica As Integer
    ''' <summary>
    ''' Each Get method clears one of these tables, refills it and returns the same object, so the
    ''' caller's reference is reused rather than replaced on the next call.
    ''' </summary>
    Private todosAsuntos As DataTable = New DataTable
    Private todosListasdeMateriales As DataTable = New DataTable
    Private todosDespiece As DataTable = New DataTable
    Private todosTuberos As DataTable = New DataTable
    Private todosSoldadores As DataTable = New DataTable
    Private TodosIsometrico As DataTable = New DataTable
    Private todosSpool As DataTable = New DataTable
    ''' <summary>
    ''' Public and filled as a side effect of GetUnion when grupo is 0 or 1. GetUnion also reads it
    ''' back to build its own filter.
    ''' </summary>
    Public todosUnion_id As DataTable = New DataTable
    ''' <summary>
    ''' Public and filled as a side effect of GetSpool whenever a specific isometrico is requested.
    ''' It is left as it was when GetSpool is called with -1.
    ''' </summary>
    Public todosSpool_id As DataTable = New DataTable
    Private todosUnion As DataTable = New DataTable
    Private todosWPS As DataTable = New DataTable
    Private todosColadasMaporte As DataTable = New DataTable
    Private todosDatosUnion As DataTable = New DataTable
    Private DatosReservaDespiece As DataTable = New DataTable
    Private todosOrdenFabricacion As DataTable = New DataTable
    Private todosDatosOrdenFabricacion As DataTable = New DataTable
    Private todosDatosFabricacionPorUnion As DataTable = New DataTable
    Private todosDatosSeleccionadosPorUnion As DataTable = New DataTable
    Private todosRalPintura As DataTable = New DataTable

    ''' <summary>
    ''' The parameters arrive as String but the fields are Integer, so VB converts them on
    ''' assignment. A non-numeric text throws InvalidCastException here, before any query runs.
    ''' </summary>
    Sub New(asunto As String, _auth_id As String, id_cliente As String, obra_generica As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
        Me._obra_generica = obra_generica
    End Sub

    ''' <summary>
    ''' Lists every row of asuntos as nombre/codigo pairs, the column shape the other lookup methods
    ''' also use.
    ''' </summary>
    Function GetAsunto() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT asunto AS nombre, id_asunto AS codigo FROM asuntos"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosAsuntos.Clear()

        adapter.Fill(todosAsuntos)

        c.cerrarConexion()

        Return todosAsuntos
    End Function

    ''' <summary>
    ''' Returns the asunto text for the given id. It returns an empty string when no row matches,
    ''' and the last row read if several match.
    ''' </summary>
    Function Nombre_Asunto(id_asunto As Integer) As String
        Dim result As String = ""
        Dim c As New Conexion
        Dim reader As MySqlDataReader

        If c.isOpen() = False Then
            c.abrirConexion()
        End If

        Dim sql As String = "SELECT asunto FROM asuntos WHERE id_asunto = " & id_asunto
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        reader = c.consulta(sql)

        ' The loop overwrites result on every row, so only the final row's value survives.
        While reader.Read
            result = reader("asunto")
        End While

        reader.Close()
        c.cerrarConexion()

        Return result
    End Function

    ''' <summary>
    ''' Passing -1 drops the asunto filter and lists every list not marked in f_eliminar. Any other
    ''' value keeps only that asunto's lists, sorted by the nombre alias.
    ''' </summary>
    Function GetMateriales(asunto As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If

        Dim condicion As String

        If asunto = -1 Then
            condicion = ""
        Else
            condicion = " AND id_asunto = " & asunto
        End If

        Dim consultaSQL As String = "SELECT id_lista_mat AS codigo, lista_materiales AS nombre FROM gstpr_prod_list_listademateriales WHERE f_eliminar IS NULL " & condicion & " ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosListasdeMateriales.Clear()

        adapter.Fill(todosListasdeMateriales)

        c.cerrarConexion()

        Return todosListasdeMateriales
    End Function

    ''' <summary>
    ''' Lists every RAL row with no filter, in the same nombre/codigo shape as the other lookups.
    ''' </summary>
    Function GetRalPintura() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If

        Dim consultaSQL As String = "SELECT id_ral_pintura AS codigo, ral_pintura AS nombre FROM gstpr_prod_pint_ral"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosRalPintura.Clear()

        adapter.Fill(todosRalPintura)

        c.cerrarConexion()

        Return todosRalPintura
    End Function

    ''' <summary>
    ''' Returns one row per elemento/despiece pair, with assigned and pending units and a state
    ''' label. Either argument set to -1 removes its filter, so GetDespiece(-1, -1) covers every
    ''' asunto and list.
    ''' </summary>
    Function GetDespiece(id_asunto As Integer, id_lista As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If

        Dim condicion As String

        ' The asunto filter is applied through the joined lista (lm), and the list filter through
        ' l.id_lista.
        If id_asunto = -1 Then
            condicion = ""
        Else
            condicion = " AND lm.id_asunto = " & id_asunto
        End If

        Dim condicion2 As String

        If id_lista = -1 Then
            condicion2 = ""
        Else
            condicion2 = " AND l.id_lista = " & id_lista
        End If

        ' UD_asignadas counts assignment rows naming the despiece as material1 plus those naming
        ' it as material2. The sum is halved when the grouped row's two materials differ. Example:
        ' 3 + 3 = 6 gives 3 assigned, and with cantidad 5, UD_pte_asignar is 2. The WHERE on d
        ' columns still keeps elementos with no despiece row (all d columns null), and
        ' cod_despiece then falls back to the bare id_elementos_lista. Rows split by despiece()
        ' (pasa_a_despiece set) or carrying id_resto are hidden.
        Dim consultaSQL As String = "SELECT 
        d.id_despiece,
        l.id_elementos_lista,
        IF(d.id_despiece is not null, CONCAT(l.id_elementos_lista, '_D', d.id_despiece), l.id_elementos_lista) as cod_despiece,
        CONCAT(mc.cod_material_cliente, ' - ', mc.descripcion) as Material,
        d.cantidad AS UD_DESPIECE,
	IF(a.id_material1=a.id_material2,
	ROUND((
		(
			SELECT
				COUNT( a1.id_material1 ) 
			FROM
				gstpr_prod_list_asignacionmateriales AS a1 
			WHERE
				a1.id_material1 = d.id_despiece 
				) + ( SELECT COUNT( a1.id_material2 ) FROM gstpr_prod_list_asignacionmateriales AS a1 WHERE a1.id_material2 = d.id_despiece ) 
	),
		0 
	),
	ROUND((
		(
			SELECT
				COUNT( a1.id_material1 ) 
			FROM
				gstpr_prod_list_asignacionmateriales AS a1 
			WHERE
				a1.id_material1 = d.id_despiece 
				) + ( SELECT COUNT( a1.id_material2 ) FROM gstpr_prod_list_asignacionmateriales AS a1 WHERE a1.id_material2 = d.id_despiece )
	)/ 2,
		0 
	)
	) AS UD_asignadas,
	IF(a.id_material1=a.id_material2,
	d.cantidad - ROUND((
		(
			SELECT
				COUNT( a1.id_material1 ) 
			FROM
				gstpr_prod_list_asignacionmateriales AS a1 
			WHERE
				a1.id_material1 = d.id_despiece 
				) + ( SELECT COUNT( a1.id_material2 ) FROM gstpr_prod_list_asignacionmateriales AS a1 WHERE a1.id_material2 = d.id_despiece )
	),
		0 
	),d.cantidad - ROUND((
					(
						SELECT
							COUNT( a1.id_material1 ) 
						FROM
							gstpr_prod_list_asignacionmateriales AS a1 
						WHERE
							a1.id_material1 = d.id_despiece 
							) + ( SELECT COUNT( a1.id_material2 ) FROM gstpr_prod_list_asignacionmateriales AS a1 WHERE a1.id_material2 = d.id_despiece )
						)/ 2,
							0 
							)
		) AS UD_pte_asignar,
        d.largo AS Dimensiones,
        l.fecha_limite,
        d.fecha_alta as Recepcionado,
        l.id_material,
        format(d.pz_resto,'#.###') as pz_resto,
        format(d.pz_enteras,'#.###') as pz_enteras,
        d.origen,
        mc.Estandar,
        IF((SELECT COUNT(p.id_produccion_iso) FROM gstpr_iso_produccion as p WHERE p.fecha_eliminar IS NULL AND p.fabricado IS NOT NULL AND p.id_union IN(SELECT a.id_union FROM gstpr_prod_list_asignacionmateriales 
        as a WHERE a.id_union IN(SELECT id_union FROM gstpr_iso_produccion where orden_fabricacion is not null) AND a.fecha_quitar_asignacion IS NULL AND (a.id_material1 = d.id_despiece OR a.id_material2 = d.id_despiece))) = d.cantidad and (SELECT COUNT(p.id_produccion_iso) 
        FROM gstpr_iso_produccion as p WHERE p.fecha_eliminar IS NULL AND p.fabricado IS NOT NULL AND p.id_union IN(SELECT a.id_union FROM gstpr_prod_list_asignacionmateriales as a WHERE a.id_union IN(SELECT id_union FROM gstpr_iso_produccion where orden_fabricacion is not null) 
        AND a.fecha_quitar_asignacion IS NULL AND (a.id_material1 = d.id_despiece OR a.id_material2 = d.id_despiece))) <> 0,'FABRICADO', 
        IF(ROUND(((SELECT COUNT(a1.id_material1) from gstpr_prod_list_asignacionmateriales as a1 where a1.id_material1=d.id_despiece) + (SELECT COUNT(a1.id_material2) from gstpr_prod_list_asignacionmateriales as a1 
        where a1.id_material2=d.id_despiece))/2, 0) = d.cantidad AND ROUND(((SELECT COUNT(a1.id_material1) from gstpr_prod_list_asignacionmateriales as a1 where a1.id_material1=d.id_despiece) + 
        (SELECT COUNT(a1.id_material2) from gstpr_prod_list_asignacionmateriales as a1 where a1.id_material2=d.id_despiece))/2, 0) <> 0 , 'ASIGNADO', 
        IF((SELECT COUNT(d1.id_despiece) FROM gstpr_prod_list_despiece as d1 WHERE d1.reservado IS NOT NULL AND d1.id_despiece = d.id_despiece)  > 0,'RESERVADO','DISPONIBLE'))) AS estado
        FROM gstpr_prod_list_elementosdelalista as l
        LEFT JOIN gstpr_prod_list_despiece as d on d.id_elementos_lista=l.id_elementos_lista
        LEFT JOIN gstpr_prod_list_estadoselementos as e on e.id_elemento=l.id_elementos_lista
        LEFT JOIN gstpr_prod_list_material_cliente as mc on mc.id_material=l.id_material
        LEFT JOIN gstpr_prod_list_listademateriales as lm on lm.id_lista_mat=l.id_lista
        LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_material1=d.id_despiece or a.id_material2=d.id_despiece 
        WHERE d.pasa_a_despiece IS NULL AND d.id_resto IS NULL " & condicion & condicion2 & " GROUP BY l.id_elementos_lista, d.id_despiece"
        ' The estado ladder is checked in order. FABRICADO needs the count of live, fabricated
        ' production rows tied through live assignments to equal cantidad and be nonzero. ASIGNADO
        ' always halves the assignment count, e.g. 2 + 2 over 2 equals a cantidad of 2. RESERVADO
        ' only needs reservado set, and anything else is DISPONIBLE.
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosDespiece.Clear()

        adapter.Fill(todosDespiece)

        c.cerrarConexion()

        Return todosDespiece
    End Function

    ''' <summary>
    ''' Lists employees whose historico_contratos row covers the given date, one row per covering
    ''' contract, ordered by the combined name.
    ''' </summary>
    Function GetTuberos(fecha As String) As DataTable
        ' A null date becomes an empty string and quotes are escaped before the value is placed
        ' inside quoted literals. An empty date then compares as text against f_alta and f_baja.
        fecha = MySqlHelper.EscapeString(If(fecha, ""))
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        ' estado_empleado labels each contract. With no f_baja, f_alta after the date gives one
        ' label, before it 'Alta', and equal to it 'Sin Histórico'. With an f_baja, a baja before
        ' the date gives 'En Cartera', otherwise the planned-baja label.
        Dim consultaSQL As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado 
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND ('" & fecha & "' >= hc.f_alta AND ('" & fecha & "' <= hc.f_baja OR hc.f_baja IS NULL)) ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosTuberos.Clear()

        adapter.Fill(todosTuberos)

        c.cerrarConexion()

        Return todosTuberos
    End Function
    ''' <summary>
    ''' Same date and contract rules as GetTuberos, but only for employees with a cod_soldador, and
    ''' sorted by its numeric tail.
    ''' </summary>
    Function GetSoldadores(fecha As String) As DataTable
        fecha = MySqlHelper.EscapeString(If(fecha, ""))
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        ' ordenar drops the first two characters of cod_soldador and casts the rest to UNSIGNED. A
        ' code ending in 12 therefore sorts after one ending in 9, where text order would put it
        ' first. The HAVING clause here acts as a plain filter that removes rows without a
        ' cod_soldador.
        Dim consultaSQL As String = "SELECT concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado, 
cast(RIGHT(e.cod_soldador, LENGTH(e.cod_soldador)-2) AS UNSIGNED) as ordenar
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND ('" & fecha & "' >= hc.f_alta AND ('" & fecha & "' <= hc.f_baja OR hc.f_baja IS NULL)) HAVING e.cod_soldador IS NOT NULL ORDER BY ordenar"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosSoldadores.Clear()

        adapter.Fill(todosSoldadores)

        c.cerrarConexion()

        Return todosSoldadores
    End Function
    ''' <summary>
    ''' Lists the non-deleted isometricos of the current asunto field with their descriptive
    ''' attributes resolved through LEFT JOINs. A missing attribute shows as null instead of
    ''' dropping the row.
    ''' </summary>
    Function GetTodosIsometricos() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If

        ' The revision join is one-to-many, so an isometrico with several revision rows comes back
        ' once per revision.
        Dim consultaSQL As String = "SELECT
i.id_isometrico,
i.cod_isometrico,
i.plano,
d.diametro_pulgadas as diametro,
s.system as `P&ID`,
u.unidad,
m.modulo,
l.linea,
h.hoja,
c.categoria,
sv.servicio,
e.especificacion,
mt.material,
r.revision,
i.Observaciones
FROM gstpr_iso_isometricos as i
LEFT JOIN gstpr_iso_diametros as d on d.id_diametro=i.id_diametro
LEFT JOIN gstpr_iso_system as s on s.id_system=i.id_system
LEFT JOIN gstpr_iso_unidad as u on u.id_unidad=i.id_unidad
LEFT JOIN gstpr_iso_modulo as m on m.id_modulo=i.id_modulo
LEFT JOIN gstpr_iso_linea as l on l.id_linea=i.id_linea
LEFT JOIN gstpr_iso_hoja as h on h.id_hoja=i.id_hoja
LEFT JOIN gstpr_iso_categoria as c on c.id_categoria=i.id_categoria
LEFT JOIN gstpr_iso_servicio as sv on sv.id_servicio=i.id_servicio
LEFT JOIN gstpr_iso_especificacion as e on e.id_especificacion=i.id_especificacion
LEFT JOIN gstpr_iso_material as mt on mt.id_material=i.id_material
LEFT JOIN gstpr_iso_revision as r on r.id_isometrico=i.id_isometrico
WHERE i.fecha_eliminar IS NULL AND i.id_asunto = " & asunto & " ORDER BY i.cod_isometrico"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        TodosIsometrico.Clear()
        adapter.Fill(TodosIsometrico)

        c.cerrarConexion()
        Return TodosIsometrico
    End Function
    ''' <summary>
    ''' Returns one row per spool, with union totals, fabrication state and latest paint state. -1
    ''' means every union of the current asunto, and any other value means only that isometrico's
    ''' unions.
    ''' </summary>
    Function GetSpool(id_isometrico As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If

        If Not id_isometrico = -1 Then
            Dim consultaSQL_id As String = "SELECT spool AS nombre, id_spool AS codigo FROM gstpr_iso_spool WHERE fecha_eliminar IS NULL AND id_isometrico = " & id_isometrico
            Dim adapter_id As New MySqlDataAdapter(consultaSQL_id, c.conexion)

            todosSpool_id.Clear()
            adapter_id.Fill(todosSpool_id)

        End If
        Dim condicion As String

        ' With -1 the filter goes through the joined isometrico's id_asunto, so unions whose
        ' isometrico row is missing are excluded.
        If id_isometrico = -1 Then
            condicion = " AND i.id_asunto = " & asunto
        Else
            condicion = " AND u.id_isometrico = " & id_isometrico
        End If
        ' Rows are grouped by u.spool, so unions without a spool collapse into one 'No asignado'
        ' row. x2 counts fabricated unions per spool. When x2 has no row the subtraction is null,
        ' and the label falls to the NO FABRIC branch with the full total. Example: 5 unions with
        ' 3 fabricated gives 'NO FABRIC (2)', and none fabricated gives 'NO FABRIC (5)'. x keeps
        ' the paint row holding the highest estado for each spool.
        Dim consultaSQL As String = "
SELECT
	i.cod_isometrico AS Isometrico,
	i.id_isometrico,
	s.id_spool,
	IFNULL( s.spool, 'No asignado' ) AS spool,
	COUNT( DISTINCT u.id_union ) AS Total_uniones,
IF(	COUNT( DISTINCT u.id_union )- x2.uniones = 0, 'FABRICADO',	CONCAT( 'NO FABRIC (', IFNULL( COUNT( DISTINCT u.id_union )- x2.uniones, COUNT( DISTINCT u.id_union )), ')' )) AS estado_fabricacion,
IF(	x.pintar_en_campo = '1', 'pintar_en_campo',	IF( x.pintar_en_campo = '0', 'pintar_en_taller', '' )) AS pintar_en_campo,
IF(	x.estado = '1',	'recibido de pintura',	IF( x.estado = '0', 'enviado a pintura', '' )) AS estado_pintura,
	x.fecha,
	x.destino, 
    x.estado
FROM gstpr_iso_union AS u
	LEFT JOIN gstpr_iso_spool AS s ON s.id_spool = u.spool
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico
	LEFT JOIN gstpr_prod_pint_pintura AS pt ON pt.id_spool = s.id_spool
	LEFT JOIN (	SELECT
		pt1.id_spool,
		pt1.destino,
		pt1.pintar_en_campo,
		MAX( pt1.estado ) AS estado,
		pt1.fecha 
	FROM gstpr_prod_pint_pintura AS pt1 
	WHERE	pt1.fecha_eliminar IS NULL AND pt1.estado = ( SELECT MAX( estado ) FROM gstpr_prod_pint_pintura WHERE fecha_eliminar IS NULL AND id_spool = pt1.id_spool ) 
	GROUP BY	pt1.id_spool) AS x ON x.id_spool = s.id_spool
	LEFT JOIN (	SELECT
		COUNT( DISTINCT u.cod_union ) AS uniones,
		p.fabricado AS estado,
		i.cod_isometrico,
		s.id_spool,
		IFNULL( s.spool, 'No asignado' ) AS spool 
	FROM	gstpr_iso_produccion AS p
		LEFT JOIN gstpr_prod_list_asignacionmateriales AS a ON a.id_union = p.id_union
		LEFT JOIN gstpr_iso_union AS u ON u.id_union = p.id_union AND u.fecha_eliminar IS NULL 
		LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico AND i.fecha_eliminar IS NULL 
		LEFT JOIN gstpr_iso_spool AS s ON s.id_spool = u.spool AND s.fecha_eliminar IS NULL 
	WHERE	p.fabricado = 1 AND p.fecha_eliminar IS NULL 
	GROUP BY	estado,	spool) AS x2 ON x2.id_spool = s.id_spool 
WHERE	u.fecha_eliminar IS NULL " & condicion & " 
GROUP BY u.spool"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosSpool.Clear()
        adapter.Fill(todosSpool)

        c.cerrarConexion()
        Return todosSpool
    End Function
    ''' <summary>
    ''' grupo 0 takes the unions of isometrico id, and grupo 1 the unions of spool id. It returns
    ''' their live production rows with employee names, material descriptions and a state label.
    ''' </summary>
    Function GetUnion(grupo As Integer, id As Integer) As DataTable
        Dim consultaSQLId As String
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        If grupo = 0 Then
            consultaSQLId = "SELECT cod_union AS nombre, id_union AS codigo FROM gstpr_iso_union WHERE id_isometrico = " & id
            Dim consultaSQL_id As String = "SELECT cod_union AS nombre, id_union AS codigo FROM gstpr_iso_union WHERE fecha_eliminar IS NULL AND id_isometrico = " & id
            Dim adapter_id As New MySqlDataAdapter(consultaSQL_id, c.conexion)

            todosUnion_id.Clear()
            adapter_id.Fill(todosUnion_id)

        ElseIf grupo = 1 Then
            consultaSQLId = "SELECT cod_union AS nombre, id_union AS codigo FROM gstpr_iso_union WHERE spool = " & id
            Dim consultaSQL_id As String = "SELECT cod_union AS nombre, id_union AS codigo FROM gstpr_iso_union WHERE fecha_eliminar IS NULL AND spool = " & id
            Dim adapter_id As New MySqlDataAdapter(consultaSQL_id, c.conexion)

            todosUnion_id.Clear()
            adapter_id.Fill(todosUnion_id)

        End If
        Dim cadena_union As String = ""
        ' Builds a comma list of union ids for the IN clause. Rows with ids 4, 9 and 15 give "4,
        ' 9, 15".
        For Each row In todosUnion_id.Rows
            cadena_union = cadena_union & IIf(Len(cadena_union) = 0, "", ", ") & row("codigo")
        Next
        Dim condicion_union As String
        ' With no unions found, the filter widens to every live production row that has an
        ' orden_fabricacion, across all isometricos and spools.
        If cadena_union = "" Then
            condicion_union = " p.orden_fabricacion IS NOT NULL AND "
        Else
            condicion_union = " p.id_union In (" & cadena_union & ") AND "
        End If

        ' The estado ladder: an order with fabricado 1 gives FABRICADO, and an order with
        ' fabricado null gives EN FABRICACION. Soldado1 plus both materials and no order gives
        ' PTE. O FABRIC. The ASIGNADO branch is reached only with an order and some other
        ' fabricado value, e.g. 2. id_wps and material_aporte always come back as empty strings.
        Dim consultaSQL As String = "SELECT
u.cod_union,
CONCAT(em1.apellidos, ', ', em1.nombre, '_', em1.cod_empleado) as tubero1,
CONCAT(em2.apellidos, ', ', em2.nombre, '_', em2.cod_empleado) as tubero2,
CONCAT(em3.cod_soldador, '_', em3.apellidos, ', ', em3.nombre)  as soldador1,
CONCAT(em4.cod_soldador, '_', em4.apellidos, ', ', em4.nombre) as soldador2,
'' as id_wps, -- p.id_wps,
'' as material_aporte,  -- p.material_aporte,
m1.descripcion as material1,
m2.descripcion as material2,
IF(p.orden_fabricacion IS NOT NULL AND p.fabricado=1, 'FABRICADO', IF(p.orden_fabricacion IS NOT NULL AND p.fabricado IS NULL, 'EN FABRICACION', 
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL and p.orden_fabricacion IS NULL, 'PTE. O FABRIC',
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL, 'ASIGNADO','SIN ASIGNAR')))) as estado,
a.id_material1,
a.id_material2,
p.id_union, 
i.id_isometrico,
u.spool,
p.armado1 as id_tubero1,
p.armado2 as id_tubero2,
p.soldado1 as id_soldador1,
p.soldado2 as id_soldador2,
p.id_produccion_iso,
p.orden_fabricacion
FROM gstpr_iso_produccion as p
LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_union=p.id_union
LEFT JOIN gstpr_prod_list_despiece as d1 on d1.id_despiece=a.id_material1
LEFT JOIN gstpr_prod_list_despiece as d2 on d2.id_despiece=a.id_material2
LEFT JOIN gstpr_prod_list_elementosdelalista as e1 on e1.id_elementos_lista=d1.id_elementos_lista
LEFT JOIN gstpr_prod_list_elementosdelalista as e2 on e2.id_elementos_lista=d2.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as m1 on m1.id_material=e1.id_material
LEFT JOIN gstpr_prod_list_material_cliente as m2 on m2.id_material=e2.id_material
LEFT JOIN gstpr_iso_union as u on u.id_union=p.id_union and u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico AND i.fecha_eliminar IS NULL
LEFT JOIN empleados as em1 on em1.cod_empleado=p.armado1
LEFT JOIN empleados as em2 on em2.cod_empleado=p.armado2
LEFT JOIN empleados as em3 on em3.cod_empleado=p.soldado1
LEFT JOIN empleados as em4 on em4.cod_empleado=p.soldado2
WHERE " & condicion_union & " p.fecha_eliminar IS NULL"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosUnion.Clear()

        adapter.Fill(todosUnion)
        c.cerrarConexion()
        Return todosUnion
    End Function
    Function GetWPS() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT procedimiento AS nombre, id_wps AS codigo FROM gstpr_calidad_wps"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosWPS.Clear()

        adapter.Fill(todosWPS)

        c.cerrarConexion()

        Return todosWPS
    End Function
    ''' <summary>
    ''' Lists coladas with tipo_colada 1 for the current asunto field into the table that
    ''' wm_GetColadasMaporte also uses.
    ''' </summary>
    Function GetColadasMaporte() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT colada AS nombre, id_colada AS codigo FROM gstpr_calidad_coladas WHERE tipo_colada = 1 AND asunto = " & asunto

        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosColadasMaporte.Clear()

        adapter.Fill(todosColadasMaporte)

        c.cerrarConexion()

        Return todosColadasMaporte
    End Function
    ''' <summary>
    ''' Returns every column of the union row, deleted or not, because no fecha_eliminar filter is
    ''' applied.
    ''' </summary>
    Function GetDatosUnion(id_union As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If

        Dim consultaSQL As String = "SELECT * FROM gstpr_iso_union WHERE id_union = " & id_union
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        todosDatosUnion.Clear()
        adapter.Fill(todosDatosUnion)
        c.cerrarConexion()

        Return todosDatosUnion
    End Function
    ''' <summary>
    ''' Fills DatosReservaDespiece with the reservation columns of one despiece. despiece() relies
    ''' on this table right after calling it, and GetOrdenFabricacion refills the same table.
    ''' </summary>
    Function GetDatosReservaDespiece(id_despiece As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT reservado, id_reserva FROM gstpr_prod_list_despiece WHERE id_despiece = " & id_despiece
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        DatosReservaDespiece.Clear()
        adapter.Fill(DatosReservaDespiece)
        c.cerrarConexion()
        Return DatosReservaDespiece
    End Function
    ''' <summary>
    ''' Splits a despiece. It inserts a new row whose origen is the source id_despiece, copies the
    ''' source reservation onto it, then sets pasa_a_despiece on the source so GetDespiece stops
    ''' listing it. accion chooses the quantity and length written: 1 and 5 use nueva_pz/largo, 2
    ''' uses pz_enteras/estandar, 3 and 6 use pz_resto/resto, and 4 uses 1/ult_resto.
    ''' </summary>
    Function despiece(accion As Integer, id_elementolista As Integer, nueva_pz As Decimal, largo As Decimal, id_despiece As Integer, estandar As Decimal, pz_enteras As Integer,
                      pz_resto As Integer, resto As Decimal, ult_resto As Decimal) As String

        Dim consultaSQL As String

        ' Must run before the connection below is used. It refills DatosReservaDespiece, whose
        ' reservado and id_reserva are then copied to the new row.
        GetDatosReservaDespiece(id_despiece)
        Dim id_reservado As Integer = -1
        Dim id_reserva As String = "#"
        ' -1 and "#" mark "no reservation" and become SQL Null in the INSERT. id_reserva is
        ' quoted, reservado is not.
        For Each row In DatosReservaDespiece.Rows
            If Not IsDBNull(row("reservado")) Then
                id_reservado = row("reservado")
                id_reserva = row("id_reserva")
            End If
        Next
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Select Case accion
            Case 1
                Try

                    ' Decimal text is switched to a dot because ToString follows the current
                    ' culture. 1,5 becomes 1.5, which MySQL reads as a number. The origen value is
                    ' id_despiece, or Null when it is -1.
                    consultaSQL = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, origen, id_resto, usuario, fecha_alta, reservado, id_reserva) VALUES
(" & id_elementolista & ", " & nueva_pz.ToString.Replace(",", ".") & ", " & largo.ToString.Replace(",", ".") & ", Null, " & IIf(id_despiece = -1, "Null", id_despiece) & ", Null,  
" & _auth_id & ", Now(), " & IIf(id_reservado = -1, "Null", id_reservado) & ", " & IIf(id_reserva = "#", "Null", "'" & id_reserva & "'") & ")"
                    c.manipuladorDatos(consultaSQL)
                    ' Marks the source only after its child is inserted, so the pieces remain
                    ' visible while the source is hidden.
                    consultaSQL = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece = " & id_despiece
                    c.manipuladorDatos(consultaSQL)
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: ", Err.Number, Err.Description)
                End Try
            Case 2
                Try
                    consultaSQL = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_enteras, origen, id_resto, usuario, fecha_alta, reservado, id_reserva) VALUES
(" & id_elementolista & ", " & pz_enteras.ToString.Replace(",", ".") & ", " & estandar.ToString.Replace(",", ".") & ", Null," & IIf(id_despiece = -1, "Null", id_despiece) & ", Null, 
" & _auth_id & ",Now()," & IIf(id_reservado = -1, "Null", id_reservado) & ", " & IIf(id_reserva = "#", "Null", "'" & id_reserva & "'") & ")"
                    c.manipuladorDatos(consultaSQL)
                    consultaSQL = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece = " & id_despiece
                    c.manipuladorDatos(consultaSQL)
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: ", Err.Number, Err.Description)
                End Try
            Case 3
                Try
                    consultaSQL = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta, reservado, id_reserva) VALUES
(" & id_elementolista & ", " & pz_resto.ToString.Replace(",", ".") & ", " & resto.ToString.Replace(",", ".") & ", Null, Null, " & IIf(id_despiece = -1, "Null", id_despiece) & ", Null, 
" & _auth_id & ", Now()," & IIf(id_reservado = -1, "Null", id_reservado) & ", " & IIf(id_reserva = "#", "Null", "'" & id_reserva & "'") & ")"
                    c.manipuladorDatos(consultaSQL)
                    consultaSQL = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece = " & id_despiece
                    c.manipuladorDatos(consultaSQL)
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: ", Err.Number, Err.Description)
                End Try
            ' Writes quantity 1 with ult_resto as its length, and leaves pz_resto and pz_enteras
            ' null.
            Case 4
                Try
                    consultaSQL = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, origen, id_resto, usuario, pz_enteras, fecha_alta, reservado, id_reserva) VALUES
(" & id_elementolista & ", 1, " & ult_resto.ToString.Replace(",", ".") & ", Null, " & IIf(id_despiece = -1, "Null", id_despiece) & ", Null, " & _auth_id & ", Null, 
Now()," & IIf(id_reservado = -1, "Null", id_reservado) & ", " & IIf(id_reserva = "#", "Null", "'" & id_reserva & "'") & ")"
                    c.manipuladorDatos(consultaSQL)
                    consultaSQL = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece = " & id_despiece
                    c.manipuladorDatos(consultaSQL)

                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()

                    MsgBox("Error numero: ", Err.Number, Err.Description)
                End Try

            Case 5
                Try
                    consultaSQL = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta, reservado, id_reserva) VALUES
(" & id_elementolista & ", " & nueva_pz.ToString.Replace(",", ".") & ", " & largo.ToString.Replace(",", ".") & ", Null, Null, " & IIf(id_despiece = -1, "Null", id_despiece) & ", Null, " & _auth_id & ", 
Now()," & IIf(id_reservado = -1, "Null", id_reservado) & ", " & IIf(id_reserva = "#", "Null", "'" & id_reserva & "'") & ")"
                    c.manipuladorDatos(consultaSQL)
                    consultaSQL = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece = " & id_despiece
                    c.manipuladorDatos(consultaSQL)
                Catch ex As Exception
                    c.cerrarConexion()

                End Try

            Case 6
                Try
                    consultaSQL = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta, reservado, id_reserva) VALUES
(" & id_elementolista & ", " & pz_resto.ToString.Replace(",", ".") & ", " & resto.ToString.Replace(",", ".") & ", Null, Null, " & IIf(id_despiece = -1, "Null", id_despiece) & ", Null, " & _auth_id & ", 
Now()," & IIf(id_reservado = -1, "Null", id_reservado) & ", " & IIf(id_reserva = "#", "Null", "'" & id_reserva & "'") & ")"
                    c.manipuladorDatos(consultaSQL)
                    consultaSQL = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece= 1 WHERE id_despiece = " & id_despiece
                    c.manipuladorDatos(consultaSQL)
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: ", Err.Number, Err.Description)
                End Try

        End Select
    End Function
    ''' <summary>
    ''' Returns 1 if any despiece split from the given origen has cantidad_asignada set, else 0. It
    ''' gives no count despite returning Integer.
    ''' </summary>
    Function CuentaAsignacionDespiece(origen As Integer) As Integer
        Dim visado As Integer = 0
        Dim c As New Conexion
        Dim reader As MySqlDataReader
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT id_despiece FROM gstpr_prod_list_despiece WHERE cantidad_asignada IS NOT NULL AND origen = " & origen
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        reader = c.consulta(sql)

        If Not reader.HasRows Then
            visado = 0
            reader.Close()
        Else
            While reader.Read
                If Not IsDBNull(reader("id_despiece")) Then
                    visado = 1
                End If
            End While
            reader.Close()
        End If
        c.cerrarConexion()
        Return visado
    End Function
    ''' <summary>
    ''' Returns -1 when the union has no live production row. Otherwise it returns the
    ''' id_produccion_iso of the last row read.
    ''' </summary>
    Function Get_id_iso_produccion(id_union As Integer) As Integer
        Dim visado As Integer = 0
        Dim c As New Conexion
        Dim reader As MySqlDataReader
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT p.id_produccion_iso FROM gstpr_iso_produccion as p WHERE p.id_union = " & id_union & " AND p.fecha_eliminar IS NULL"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        reader = c.consulta(sql)

        If Not reader.HasRows Then
            visado = -1
            reader.Close()
        Else
            While reader.Read
                If Not IsDBNull(reader("id_produccion_iso")) Then
                    visado = reader("id_produccion_iso")
                End If
            End While
            reader.Close()
        End If
        c.cerrarConexion()
        Return visado
    End Function
    ''' <summary>
    ''' Reverses a split made by despiece(). It hides every child whose origen is the given id, then
    ''' clears pasa_a_despiece on the source so GetDespiece lists it again.
    ''' </summary>
    Function Eliminar_Despiece(origen As Integer)
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Try
            Dim sql As String = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece = 1 WHERE origen = " & origen
            c.manipuladorDatos(sql)

            ' Here the argument is matched as an id_despiece, the same value the children carry in
            ' origen.
            sql = "UPDATE gstpr_prod_list_despiece SET pasa_a_despiece = Null WHERE id_despiece = " & origen
            c.manipuladorDatos(sql)

            c.cerrarConexion()

        Catch ex As Exception
            c.cerrarConexion()
        End Try

    End Function
    ''' <summary>
    ''' Lists the orders of the current asunto with the id as both codigo and nombre. It reuses
    ''' DatosReservaDespiece, so a following despiece() call replaces these rows.
    ''' </summary>
    Function GetOrdenFabricacion() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT id_orden_fabricacion AS codigo, id_orden_fabricacion AS nombre FROM gstpr_prod_list_ordenfabricacion WHERE id_asunto = " & asunto
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        DatosReservaDespiece.Clear()
        adapter.Fill(DatosReservaDespiece)
        c.cerrarConexion()
        Return DatosReservaDespiece
    End Function
    ''' <summary>
    ''' accion 0 inserts a new order for the current asunto and returns its id. Any other value
    ''' updates order id_orden and returns that id. If a statement throws, the result is never
    ''' assigned and the function returns 0.
    ''' </summary>
    Function Crear_OrdenFabricacion(responsable As Integer, accion As Integer, id_orden As Integer, f_fabricar As String) As Integer
        Dim id_orden_fabricacion As Integer
        f_fabricar = MySqlHelper.EscapeString(If(f_fabricar, ""))

        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = ""
        Try
            If accion = 0 Then
                consultaSQL = "INSERT INTO gstpr_prod_list_ordenfabricacion (id_asunto, responsable, u_crear, f_crear, f_fabricar) VALUES (" & asunto & ", " & responsable & ", " & _auth_id & ", Now(), '" & f_fabricar & "');"
                c.manipuladorDatos(consultaSQL)
                ' The new id comes from Conexion.ultimo_id for the order table, read on the same
                ' connection that just ran the INSERT.
                id_orden_fabricacion = c.ultimo_id("gstpr_prod_list_ordenfabricacion")
            Else
                consultaSQL = "UPDATE gstpr_prod_list_ordenfabricacion SET f_fabricar = '" & f_fabricar & "', responsable = " & responsable & " WHERE id_orden_fabricacion = " & id_orden
                c.manipuladorDatos(consultaSQL)
                id_orden_fabricacion = id_orden
            End If
            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
        End Try
        Return id_orden_fabricacion
    End Function
    ''' <summary>
    ''' Refuses to delete when OrdenFabricada reports a fabricated row. Otherwise it stamps
    ''' f_eliminar on the order and fecha_eliminar on its live production rows, and both carry the
    ''' current user.
    ''' </summary>
    Function Eliminar_OrdenFabricacion(id_ordenfabricacion As Integer)
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Try
            Dim union_fabricada As Integer = OrdenFabricada(id_ordenfabricacion)
            If union_fabricada = 0 Then
                Dim sql As String = "UPDATE gstpr_prod_list_ordenfabricacion SET f_eliminar = Now(), u_eliminar = " & _auth_id & " WHERE id_orden_fabricacion = " & id_ordenfabricacion
                c.manipuladorDatos(sql)
                ' Only live rows are stamped, so rows already removed keep their original deletion
                ' user and time.
                sql = "UPDATE gstpr_iso_produccion SET empleado_eliminar = " & _auth_id & " , fecha_eliminar = Now() WHERE fecha_eliminar IS NULL AND orden_fabricacion = " & id_ordenfabricacion
                c.manipuladorDatos(sql)

                c.cerrarConexion()
            Else
                MsgBox("La union se encuentra fabricada, no se puede eliminar")
            End If
        Catch ex As Exception
            c.cerrarConexion()
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 when a live production row with fabricado set belongs to the order; otherwise 0.
    ''' </summary>
    Function OrdenFabricada(id_ordenfabricacion As Integer) As Integer
        Dim visado As Integer = 0
        Dim c As New Conexion
        Dim reader As MySqlDataReader
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        ' The join on assignments can repeat rows, but the result only depends on whether any row
        ' exists, so repeats do not change it.
        Dim sql As String = "SELECT p.id_produccion_iso FROM gstpr_iso_produccion as p
LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_orden_fabricacion=p.orden_fabricacion
WHERE p.fecha_eliminar IS NULL AND p.fabricado IS NOT NULL AND p.orden_fabricacion = " & id_ordenfabricacion

        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        reader = c.consulta(sql)

        If Not reader.HasRows Then
            visado = 0
            reader.Close()
        Else
            While reader.Read
                If Not IsDBNull(reader("id_produccion_iso")) Then
                    visado = 1
                End If
            End While
            reader.Close()
        End If
        c.cerrarConexion()
        Return visado
    End Function
    ''' <summary>
    ''' Returns 1 when any live assignment, one with no fecha_quitar_asignacion, names the despiece
    ''' as either material, else 0.
    ''' </summary>
    Function DespieceAsignado(id_despiece As Integer) As Integer
        Dim visado As Integer = 0
        Dim c As New Conexion
        Dim reader As MySqlDataReader
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT id_asign_materiales FROM gstpr_prod_list_asignacionmateriales WHERE fecha_quitar_asignacion IS NULL AND (id_material1 = " & id_despiece & " OR id_material2 = " & id_despiece & ")"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        reader = c.consulta(sql)

        If Not reader.HasRows Then
            visado = 0
            reader.Close()
        Else
            While reader.Read
                If Not IsDBNull(reader("id_asign_materiales")) Then
                    visado = 1
                End If
            End While
            reader.Close()
        End If
        c.cerrarConexion()
        Return visado
    End Function
    ''' <summary>
    ''' Returns 1 when the despiece exists and its reservado is null. It returns 0 when reservado is
    ''' set or the id does not exist.
    ''' </summary>
    Function DespieceReservado(id_despiece As Integer) As Integer
        Dim visado As Integer = 0
        Dim c As New Conexion
        Dim reader As MySqlDataReader
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT id_despiece FROM gstpr_prod_list_despiece WHERE reservado IS NULL AND id_despiece = " & id_despiece
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        reader = c.consulta(sql)

        If Not reader.HasRows Then
            visado = 0
            reader.Close()
        Else
            While reader.Read
                If Not IsDBNull(reader("id_despiece")) Then
                    visado = 1
                End If
            End While
            reader.Close()
        End If
        c.cerrarConexion()
        Return visado
    End Function
    ''' <summary>
    ''' Updates every live production row of the order. tt 0 sets fabricado to 2 and fecha_armado to
    ''' the date. Any other tt sets fabricado to 1, stamps fecha_fabricado now and sets
    ''' fecha_soldado to the date.
    ''' </summary>
    Function Marcar_Fabricado_Orden_Completa(id_ordenfabricacion As Integer, fecha As String, tt As Integer)
        fecha = MySqlHelper.EscapeString(If(fecha, ""))
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Try
            Dim sql As String
            ' The fabricado value written here is what GetUnion and GetDespiece test: only 1
            ' counts as FABRICADO there.
            If tt = 0 Then
                sql = "UPDATE gstpr_iso_produccion Set fabricado = 2, fecha_armado = '" & fecha & "' WHERE fecha_eliminar IS NULL AND orden_fabricacion = " & id_ordenfabricacion
            Else
                sql = "UPDATE gstpr_iso_produccion Set fabricado = 1, fecha_fabricado = Now(), fecha_soldado = '" & fecha & "' WHERE fecha_eliminar IS NULL AND orden_fabricacion = " & id_ordenfabricacion
            End If

            c.manipuladorDatos(sql)
            c.manipuladorDatos(sql)

            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
        End Try
    End Function
    ''' <summary>
    ''' Same two modes as Marcar_Fabricado_Orden_Completa, restricted to one union of the order.
    ''' </summary>
    Function Marcar_Fabricado_Union(id_ordenfabricacion As Integer, fecha As String, id_union As Integer, tt As Integer)
        fecha = MySqlHelper.EscapeString(If(fecha, ""))
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Try
            Dim sql As String
            If tt = 0 Then
                sql = "UPDATE gstpr_iso_produccion SET fabricado = 2, fecha_armado = '" & fecha & "' WHERE 
fecha_eliminar IS NULL AND orden_fabricacion = " & id_ordenfabricacion & " AND id_union = " & id_union
            Else
                ' fecha_armado is filled only when still empty, so a union armed earlier keeps its
                ' original armado date.
                sql = "UPDATE gstpr_iso_produccion SET fabricado = 1, fecha_fabricado = Now(), fecha_armado = IFNULL(fecha_armado, '" & fecha & "'), fecha_soldado = '" & fecha & "' WHERE 
fecha_eliminar IS NULL AND orden_fabricacion = " & id_ordenfabricacion & " AND id_union = " & id_union
            End If

            c.manipuladorDatos(sql)
            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
        End Try
    End Function
    ''' <summary>
    ''' Returns the employees, WPS, material de aporte, cod_union and material descriptions for one
    ''' non-deleted order. The employee columns are the stored codes, not names.
    ''' </summary>
    Function GetDatosOrdenFabricacion(id_ordenfabricacion As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        ' The material_aporte join matches only material_base rows tagged 'material_aporte', so
        ' other rows with the same id are ignored.
        Dim consultaSQL As String = "SELECT p.armado1 as Tubero1, p.armado2 as Tubero2, p.soldado1 as Soldador1, p.soldado2 as Soldador2, w.procedimiento, m.material_base, u.cod_union, l1.descripcion as material1, 
l2.descripcion as material2 FROM gstpr_prod_list_ordenfabricacion as o 
LEFT JOIN gstpr_iso_produccion as p on p.orden_fabricacion=o.id_orden_fabricacion
LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_union IN(SELECT id_union FROM gstpr_iso_produccion where orden_fabricacion is not null)
LEFT JOIN gstpr_prod_list_despiece as d1 on d1.id_despiece=a.id_material1
LEFT JOIN gstpr_prod_list_despiece as d2 on d2.id_despiece=a.id_material2
LEFT JOIN gstpr_prod_list_elementosdelalista as e1 on e1.id_elementos_lista=d1.id_elementos_lista
LEFT JOIN gstpr_prod_list_elementosdelalista as e2 on e2.id_elementos_lista=d2.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as l1 on l1.id_material=e1.id_material
LEFT JOIN gstpr_prod_list_material_cliente as l2 on l2.id_material=e2.id_material
LEFT JOIN gstpr_calidad_wps as w on w.id_wps=p.id_wps
LEFT JOIN gstpr_calidad_material_base as m on m.id_material_base=p.material_aporte and m.materialbase_aporte='material_aporte'
LEFT JOIN gstpr_iso_union as u on u.id_union=a.id_union
WHERE o.f_eliminar IS NULL AND o.id_orden_fabricacion = " & id_ordenfabricacion
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        todosDatosOrdenFabricacion.Clear()
        adapter.Fill(todosDatosOrdenFabricacion)
        c.cerrarConexion()
        Return todosDatosOrdenFabricacion
    End Function
    ''' <summary>
    ''' Moves a union into an order by retiring its current live production row and inserting a copy
    ''' that carries the new orden_fabricacion.
    ''' </summary>
    Function Añadir_Datos_a_Orden_Fabricacion(id_ordenfabricacion As Integer, id_union As Integer, revision_modificar As Integer, fecha As String)
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Try
            ' LIMIT 1 retires a single row. LAST_INSERT_ID(expr) in the WHERE records that row's
            ' id for the session and evaluates true for any nonzero id.
            Dim sql As String = "UPDATE gstpr_iso_produccion SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() 
WHERE fecha_eliminar IS NULL AND id_union = " & id_union & " AND last_insert_id(id_produccion_iso) limit 1"
            c.manipuladorDatos(sql)
            ' The retired row's id is what Conexion.id_update returns for this table, key column
            ' and union. It must run right after the UPDATE above, on the same connection.
            Dim id As Integer = c.id_update("gstpr_iso_produccion", "id_produccion_iso", id_union)
            ' fabricado and the deletion columns are not copied. The new row is therefore live
            ' with fabricado null, and GetUnion shows it as EN FABRICACION.
            sql = "INSERT INTO gstpr_iso_produccion (id_union, armado1, armado2, fecha_armado, soldado1, soldado2, fecha_soldado, id_cod_repeticion, material_aporte, id_wps, empleado_crear, fecha_crear,
empleado_modificar, fecha_modificar, orden_fabricacion) SELECT id_union, armado1, armado2, fecha_armado, soldado1, soldado2, fecha_soldado, id_cod_repeticion, material_aporte, 
id_wps, empleado_crear, fecha_crear, empleado_modificar, fecha_modificar, " & id_ordenfabricacion & " FROM gstpr_iso_produccion WHERE id_produccion_iso = " & id
            c.manipuladorDatos(sql)

            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Function
    ''' <summary>
    ''' Keeps one working assignment row per user, with id_union 1, to hold materials before a union
    ''' is chosen. It creates the row with material1, or updates one material when the row already
    ''' exists.
    ''' </summary>
    Function Reserva_material_antes_asignar(material1 As Integer, material2 As Integer)
        Dim hay_asignacion As Integer = 0
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Try
            Dim reader As MySqlDataReader
            ' Only a row not yet removed (no fecha_quitar_asignacion) for this _auth_id counts as
            ' existing.
            Dim sql As String = "SELECT id_asign_materiales FROM gstpr_prod_list_asignacionmateriales WHERE id_union = 1 AND fecha_quitar_asignacion IS NULL AND id_usuario = " & _auth_id
            reader = c.consulta(sql)

            If Not reader.HasRows Then
                hay_asignacion = 0
                reader.Close()
            Else
                While reader.Read
                    If Not IsDBNull(reader("id_asign_materiales")) Then
                        hay_asignacion = 1
                    End If
                End While
                reader.Close()
            End If

            ' On first use only material1 is stored. A call passing just material2 writes nothing
            ' until the row exists.
            If hay_asignacion = 0 Then
                If Not material1 = -1 Then
                    sql = "INSERT INTO gstpr_prod_list_asignacionmateriales (id_union, id_material1, id_usuario, fecha) VALUES (1, " & material1 & ", " & _auth_id & ", Now())"
                    c.manipuladorDatos(sql)
                End If

            ElseIf hay_asignacion = 1 Then
                ' material1 takes precedence, so a call with both materials updates material1
                ' only.
                If Not material1 = -1 Then
                    sql = "UPDATE gstpr_prod_list_asignacionmateriales SET id_material1 = " & material1 & " WHERE id_union = 1 AND fecha_quitar_asignacion IS NULL AND id_usuario = " & _auth_id
                    c.manipuladorDatos(sql)
                ElseIf Not material2 = -1 Then
                    sql = "UPDATE gstpr_prod_list_asignacionmateriales SET id_material2 = " & material2 & " WHERE id_union = 1 AND fecha_quitar_asignacion IS NULL AND id_usuario = " & _auth_id
                    c.manipuladorDatos(sql)
                End If
                c.cerrarConexion()

            End If

        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Function
    ''' <summary>
    ''' Overwrites both materials of the user's working row at once. -1 becomes Null, so to clear
    ''' only material1 the caller passes -1 and the current material2.
    ''' </summary>
    Function Quitar_Reserva_material_antes_asignar(material1 As Integer, material2 As Integer)
        Dim reader As MySqlDataReader
        Dim hay_asignacion As Integer = 0
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Try
            Dim sql As String = "UPDATE gstpr_prod_list_asignacionmateriales SET id_material1 = " & IIf(material1 = -1, "Null", material1) & ", id_material2 = " & IIf(material2 = -1, "Null", material2) & " 
WHERE id_union = 1 AND fecha_quitar_asignacion IS NULL AND id_usuario = " & _auth_id
            c.manipuladorDatos(sql)
            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Function
    ''' <summary>
    ''' Same columns and estado ladder as GetUnion, for the live production rows of a single union.
    ''' </summary>
    Function GetDatosFabricacionPorUnion(id_union As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT
u.cod_union,
CONCAT(em1.apellidos, ', ', em1.nombre, '_', em1.cod_empleado) as tubero1,
CONCAT(em2.apellidos, ', ', em2.nombre, '_', em2.cod_empleado) as tubero2,
CONCAT(em3.cod_soldador, '_', em3.apellidos, ', ', em3.nombre)  as soldador1,
CONCAT(em4.cod_soldador, '_', em4.apellidos, ', ', em4.nombre) as soldador2,
'' as id_wps, -- p.id_wps,
'' as material_aporte,  -- p.material_aporte,
m1.descripcion as material1,
m2.descripcion as material2,
IF(p.orden_fabricacion IS NOT NULL AND p.fabricado=1, 'FABRICADO', IF(p.orden_fabricacion IS NOT NULL AND p.fabricado IS NULL, 'EN FABRICACION', 
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL and p.orden_fabricacion IS NULL, 'PTE. O FABRIC',
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL, 'ASIGNADO','SIN ASIGNAR')))) as estado,
a.id_material1,
a.id_material2,
p.id_union, 
i.id_isometrico,
u.spool,
p.armado1 as id_tubero1,
p.armado2 as id_tubero2,
p.soldado1 as id_soldador1,
p.soldado2 as id_soldador2,
p.id_produccion_iso,
p.orden_fabricacion
FROM gstpr_iso_produccion as p
LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_union=p.id_union
LEFT JOIN gstpr_prod_list_despiece as d1 on d1.id_despiece=a.id_material1
LEFT JOIN gstpr_prod_list_despiece as d2 on d2.id_despiece=a.id_material2
LEFT JOIN gstpr_prod_list_elementosdelalista as e1 on e1.id_elementos_lista=d1.id_elementos_lista
LEFT JOIN gstpr_prod_list_elementosdelalista as e2 on e2.id_elementos_lista=d2.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as m1 on m1.id_material=e1.id_material
LEFT JOIN gstpr_prod_list_material_cliente as m2 on m2.id_material=e2.id_material
LEFT JOIN gstpr_iso_union as u on u.id_union=p.id_union and u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico AND i.fecha_eliminar IS NULL
LEFT JOIN empleados as em1 on em1.cod_empleado=p.armado1
LEFT JOIN empleados as em2 on em2.cod_empleado=p.armado2
LEFT JOIN empleados as em3 on em3.cod_empleado=p.soldado1
LEFT JOIN empleados as em4 on em4.cod_empleado=p.soldado2
WHERE p.id_union = " & id_union & " AND p.fecha_eliminar IS NULL"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosDatosFabricacionPorUnion.Clear()

        adapter.Fill(todosDatosFabricacionPorUnion)

        c.cerrarConexion()

        Return todosDatosFabricacionPorUnion
    End Function

    ''' <summary>
    ''' Same row shape as GetDatosFabricacionPorUnion, but employee and material names are looked up
    ''' from the selected ids instead of the stored ones. estado is still computed from stored data.
    ''' </summary>
    Function GetDatosSeleccionadosPorUnion(id_union As Integer, sel_tubero1 As Integer, sel_tubero2 As Integer, sel_soldador1 As Integer, sel_soldador2 As Integer, sel_material1 As Integer, sel_material2 As Integer, id_wps As Integer, material_aporte As Integer, orden_Fabricacion As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        ' The selected ids come back as quoted text in the id columns. A selection of -1 matches
        ' no employee or despiece, and CONCAT with a null part returns null, so that name column
        ' is empty.
        Dim consultaSQL As String = "SELECT
u.cod_union,
CONCAT(em1.apellidos, ', ', em1.nombre, '_', em1.cod_empleado) as tubero1,
CONCAT(em2.apellidos, ', ', em2.nombre, '_', em2.cod_empleado) as tubero2,
CONCAT(em3.cod_soldador, '_', em3.apellidos, ', ', em3.nombre)  as soldador1,
CONCAT(em4.cod_soldador, '_', em4.apellidos, ', ', em4.nombre) as soldador2,
'' as id_wps, -- p.id_wps,
'' as material_aporte,  -- p.material_aporte,
m1.descripcion as material1,
m2.descripcion as material2,
IF(p.orden_fabricacion IS NOT NULL AND p.fabricado=1, 'FABRICADO', IF(p.orden_fabricacion IS NOT NULL AND p.fabricado IS NULL, 'EN FABRICACION', 
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL and p.orden_fabricacion IS NULL, 'PTE. O FABRIC',
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL, 'ASIGNADO','SIN ASIGNAR')))) as estado,
'" & sel_material1 & "' as id_material1,
'" & sel_material2 & "' as id_material2,
p.id_union, 
i.id_isometrico,
u.spool,
'" & sel_tubero1 & "' as id_tubero1,
'" & sel_tubero2 & "' as id_tubero2,
'" & sel_soldador1 & "' as id_soldador1,
'" & sel_soldador2 & "' as id_soldador2,
p.id_produccion_iso,
p.orden_fabricacion
FROM gstpr_iso_produccion as p
LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_union=p.id_union
LEFT JOIN gstpr_prod_list_despiece as d1 on d1.id_despiece= " & sel_material1 & "
LEFT JOIN gstpr_prod_list_despiece as d2 on d2.id_despiece= " & sel_material2 & "
LEFT JOIN gstpr_prod_list_elementosdelalista as e1 on e1.id_elementos_lista=d1.id_elementos_lista
LEFT JOIN gstpr_prod_list_elementosdelalista as e2 on e2.id_elementos_lista=d2.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as m1 on m1.id_material=e1.id_material
LEFT JOIN gstpr_prod_list_material_cliente as m2 on m2.id_material=e2.id_material
LEFT JOIN gstpr_iso_union as u on u.id_union=p.id_union and u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico AND i.fecha_eliminar IS NULL
LEFT JOIN empleados as em1 on em1.cod_empleado= " & sel_tubero1 & "
LEFT JOIN empleados as em2 on em2.cod_empleado= " & sel_tubero2 & "
LEFT JOIN empleados as em3 on em3.cod_empleado= " & sel_soldador1 & "
LEFT JOIN empleados as em4 on em4.cod_empleado= " & sel_soldador2 & "
WHERE p.id_union = " & id_union & " AND p.fecha_eliminar IS NULL"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosDatosSeleccionadosPorUnion.Clear()

        adapter.Fill(todosDatosSeleccionadosPorUnion)

        c.cerrarConexion()

        Return todosDatosSeleccionadosPorUnion
    End Function

    ''' <summary>
    ''' Records or removes paint state. accion 1 inserts rows and accion 2 stamps fecha_eliminar on
    ''' matching rows. An id_union of -1 applies the action to the whole spool, otherwise to one
    ''' union.
    ''' </summary>
    Function GuardarPintura(accion As Integer, id_spool As Integer, id_union As Integer, pintar_en_campo As String, fecha As String, estado As Integer, id_ral_pintura As Integer, observaciones As String, origen As Integer, destino As Integer, repintado As Integer)
        fecha = MySqlHelper.EscapeString(If(fecha, ""))
        observaciones = MySqlHelper.EscapeString(If(observaciones, ""))
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Try
            Dim sql As String
            Dim todosUnion As DataTable = New DataTable
            If id_union = -1 Then
                sql = "SELECT cod_union AS nombre, id_union AS codigo FROM gstpr_iso_union WHERE fecha_eliminar IS NULL AND spool = " & id_spool
                Dim adapter As New MySqlDataAdapter(sql, c.conexion)
                adapter.Fill(todosUnion)
                ' Inserts one paint row per live union of the spool. A spool with no live unions
                ' inserts nothing.
                If accion = 1 Then
                    For Each row In todosUnion.Rows
                        id_union = row("codigo")
                        sql = "INSERT INTO gstpr_prod_pint_pintura (id_union, id_spool, pintar_en_campo, fecha, estado, id_ral_pintura, observaciones, destino, origen, repintado, empleado_crear, 
fecha_crear) VALUES (" & id_union & ", " & id_spool & ", " & pintar_en_campo & ", '" & fecha & "', " & estado & ", " & id_ral_pintura & ", '" & observaciones & "', " & destino & ", " & origen & ", 
" & repintado & ", " & _auth_id & ", Now())"
                        c.manipuladorDatos(sql)
                    Next
                ElseIf accion = 2 Then
                    ' Removes every paint row of the spool with the given estado, whatever union
                    ' it belongs to.
                    sql = "UPDATE gstpr_prod_pint_pintura SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_spool = " & id_spool & " AND estado = " & estado
                    c.manipuladorDatos(sql)
                    c.cerrarConexion()
                End If
            Else
                If accion = 1 Then
                    sql = "INSERT INTO gstpr_prod_pint_pintura (id_union, id_spool, pintar_en_campo, fecha, estado, id_ral_pintura, observaciones, destino, origen, repintado, empleado_crear, 
fecha_crear) VALUES (" & id_union & ", " & id_spool & ", " & pintar_en_campo & ", '" & fecha & "', " & estado & ", " & id_ral_pintura & ", '" & observaciones & "', " & destino & ", " & origen & ", 
" & repintado & ", " & _auth_id & ", Now())"
                    c.manipuladorDatos(sql)
                ElseIf accion = 2 Then
                    sql = "UPDATE gstpr_prod_pint_pintura SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_union = " & id_union & " AND id_spool = " & id_spool & " AND estado = " & estado
                    c.manipuladorDatos(sql)
                End If
                c.cerrarConexion()
            End If
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: ", Err.Number, Err.Description)
        End Try
    End Function

    Function wm_GetDatosOrdenFabricacion(id_ordenfabricacion As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        ' soldador columns join nombre_completo and cod_soldador with '-'. Colada names come from
        ' gstpr_calidad_coladas via material_aporte.
        Dim consultaSQL As String = "SELECT p.id_datos_produccion_union, p.id_union, u.cod_union, ea.cod_estado_activo as est_activo, ef.cod_estado_fabricacion as est_fabricacion, ee.cod_estado_ensayo as est_ensayo, i.cod_isometrico, c.cod_circuito,t.cod_tramo, CONCAT(s1.nombre_completo,'-',s1.cod_soldador) as soldador1, 
CONCAT(s2.nombre_completo,'-',s2.cod_soldador) as soldador2, t1.nombre_completo as tubero1, t2.nombre_completo as tubero2, wps.procedimiento, col.colada FROM gstpr_wm_datos_produccion_union as p
LEFT JOIN gstpr_wm_datos_estados_union as eu on eu.id_union=p.id_union and eu.f_eliminar IS NULL
LEFT JOIN gstpr_wm_estados_activos as ea on ea.id_estado_activo=eu.id_estado_activo
LEFT JOIN gstpr_wm_estados_fabricacion as ef on ef.id_estado_fabricacion=eu.id_estado_fabricacion
LEFT JOIN gstpr_wm_estados_ensayos as ee on ee.id_estado_ensayo=eu.id_estado_ensayo
LEFT JOIN gstpr_wm_uniones as u on u.id_union=p.id_union
LEFT JOIN gstpr_wm_isometricos as i on i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_wm_circuitos as c on c.id_circuito=u.id_circuito
LEFT JOIN gstpr_wm_tramos as t on t.id_tramo=u.id_tramo
LEFT JOIN empleados as s1 on s1.cod_empleado=p.soldador1
LEFT JOIN empleados as s2 on s2.cod_empleado=p.soldador2
LEFT JOIN empleados as t1 on t1.cod_empleado=p.tubero1
LEFT JOIN empleados as t2 on t2.cod_empleado=p.tubero2
LEFT JOIN gstpr_calidad_wps as wps on wps.id_wps=p.wps
LEFT JOIN gstpr_calidad_coladas as col on col.id_colada=p.material_aporte
WHERE p.f_eliminar IS NULL AND p.id_orden_fabricacion = " & id_ordenfabricacion
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        todosDatosOrdenFabricacion.Clear()
        adapter.Fill(todosDatosOrdenFabricacion)
        c.cerrarConexion()
        Return todosDatosOrdenFabricacion
    End Function
    ''' <summary>
    ''' Same query as wm_GetDatosOrdenFabricacion without the f_eliminar filter, so deleted
    ''' production rows are included. The argument is matched against id_orden_fabricacion.
    ''' </summary>
    Function wm_GetDatosListaddcc(id_lista_ddcc As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT p.id_datos_produccion_union, p.id_union, u.cod_union, ea.cod_estado_activo as est_activo, ef.cod_estado_fabricacion as est_fabricacion, ee.cod_estado_ensayo as est_ensayo, i.cod_isometrico, c.cod_circuito,t.cod_tramo, CONCAT(s1.nombre_completo,'-',s1.cod_soldador) as soldador1, 
CONCAT(s2.nombre_completo,'-',s2.cod_soldador) as soldador2, t1.nombre_completo as tubero1, t2.nombre_completo as tubero2, wps.procedimiento, col.colada FROM gstpr_wm_datos_produccion_union as p
LEFT JOIN gstpr_wm_datos_estados_union as eu on eu.id_union=p.id_union and eu.f_eliminar IS NULL
LEFT JOIN gstpr_wm_estados_activos as ea on ea.id_estado_activo=eu.id_estado_activo
LEFT JOIN gstpr_wm_estados_fabricacion as ef on ef.id_estado_fabricacion=eu.id_estado_fabricacion
LEFT JOIN gstpr_wm_estados_ensayos as ee on ee.id_estado_ensayo=eu.id_estado_ensayo
LEFT JOIN gstpr_wm_uniones as u on u.id_union=p.id_union
LEFT JOIN gstpr_wm_isometricos as i on i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_wm_circuitos as c on c.id_circuito=u.id_circuito
LEFT JOIN gstpr_wm_tramos as t on t.id_tramo=u.id_tramo
LEFT JOIN empleados as s1 on s1.cod_empleado=p.soldador1
LEFT JOIN empleados as s2 on s2.cod_empleado=p.soldador2
LEFT JOIN empleados as t1 on t1.cod_empleado=p.tubero1
LEFT JOIN empleados as t2 on t2.cod_empleado=p.tubero2
LEFT JOIN gstpr_calidad_wps as wps on wps.id_wps=p.wps
LEFT JOIN gstpr_calidad_coladas as col on col.id_colada=p.material_aporte
WHERE p.id_orden_fabricacion = " & id_lista_ddcc
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        todosDatosOrdenFabricacion.Clear()
        adapter.Fill(todosDatosOrdenFabricacion)
        c.cerrarConexion()
        Return todosDatosOrdenFabricacion
    End Function
    Function wm_GetSoldadores(fecha As String) As DataTable
        fecha = MySqlHelper.EscapeString(If(fecha, ""))
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado, 
cast(RIGHT(e.cod_soldador, LENGTH(e.cod_soldador)-2) AS UNSIGNED) as ordenar
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND ('" & fecha & "' >= hc.f_alta AND ('" & fecha & "' <= hc.f_baja OR hc.f_baja IS NULL)) HAVING e.cod_soldador IS NOT NULL ORDER BY ordenar"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosSoldadores.Clear()

        adapter.Fill(todosSoldadores)

        c.cerrarConexion()

        Return todosSoldadores
    End Function

    Function wm_GetOrdenFabricacion(id_asunto As Integer) As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT o.id_orden_fabricacion as codigo, o.cod_orden_fabricacion as nombre FROM gstpr_wm_ordenes_fabricacion as o 
LEFT JOIN gstpr_wm_datos_estados_orden_fabricacion as e on e.id_orden_fabricacion=o.id_orden_fabricacion WHERE e.id_estado_activo=1 AND e.id_estado_fabricacion IN (1,2,3,4,7) AND o.f_eliminar IS NULL AND e.f_eliminar IS NULL AND o.id_asunto = " & id_asunto
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)
        todosDatosOrdenFabricacion.Clear()
        adapter.Fill(todosDatosOrdenFabricacion)
        c.cerrarConexion()
        Return todosDatosOrdenFabricacion
    End Function
    Function wm_GetTuberos(fecha As String) As DataTable
        fecha = MySqlHelper.EscapeString(If(fecha, ""))
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado 
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND ('" & fecha & "' >= hc.f_alta AND ('" & fecha & "' <= hc.f_baja OR hc.f_baja IS NULL)) ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosTuberos.Clear()

        adapter.Fill(todosTuberos)

        c.cerrarConexion()

        Return todosTuberos
    End Function
    ''' <summary>
    ''' Returns the valor of the first matching characteristic row as text, or Nothing when no row
    ''' matches. Only characteristic 43 of a non-deleted order whose state is not activo 2 is read.
    ''' </summary>
    Function wm_FechaOrdenFabricacion(id_ordenfabricacion As Integer) As String
        Dim c As New Conexion
        Dim reader As MySqlDataReader
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT c.valor FROM gstpr_wm_datos_caracteristicas_orden_fabricacion as c 
LEFT JOIN gstpr_wm_datos_estados_orden_fabricacion as e on e.id_orden_fabricacion=c.id_orden_fabricacion 
WHERE c.f_eliminar IS NULL AND e.f_eliminar IS NULL AND e.id_estado_activo <> 2 AND c.id_caracteristica = 43 AND c.id_orden_fabricacion = " & id_ordenfabricacion
        reader = c.consulta(sql)
        Dim fecha As String
        ' The Return inside the loop exits on the first row, so later rows are never read.
        While reader.Read
            fecha = reader("valor")
            Return fecha
        End While
        reader.Close()
        Return fecha
    End Function
    Function wm_GetWPS() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT procedimiento AS nombre, id_wps AS codigo FROM gstpr_calidad_wps"
        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosWPS.Clear()

        adapter.Fill(todosWPS)

        c.cerrarConexion()

        Return todosWPS
    End Function
    ''' <summary>
    ''' Same query as GetColadasMaporte, filtered by the current asunto field and refilling the same
    ''' table.
    ''' </summary>
    Function wm_GetColadasMaporte() As DataTable
        Dim c As New Conexion
        If c.isOpen() = False Then
            c.abrirConexion()
        End If
        Dim consultaSQL As String = "SELECT colada AS nombre, id_colada AS codigo FROM gstpr_calidad_coladas WHERE tipo_colada = 1 AND asunto = " & asunto

        Dim adapter As New MySqlDataAdapter(consultaSQL, c.conexion)

        todosColadasMaporte.Clear()

        adapter.Fill(todosColadasMaporte)

        c.cerrarConexion()

        Return todosColadasMaporte
    End Function

End Class
