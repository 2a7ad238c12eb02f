Imports MySqlConnector
Imports Renci.SshNet.Messages
Imports System.Data.SqlClient

Partial Public Class ConsultasNorlalorWeldingBook

    Public Function GetSchedule() As DataTable
        ' Each call opens its own connection and closes it before returning.
        Dim con As New Conexion
        ' abrirConexion is called only when isOpen reports False, so a Conexion that already
        ' reports open is used as it is.
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' Every lookup list aliases its columns to nombre and codigo, so all lists share one
        ' column shape.
        Dim consulta = "SELECT schedule AS nombre, id_schedule AS codigo FROM gstpr_iso_schedule"
        Dim ad As MySqlDataAdapter
        ' The adapter holds only the SQL text and the connection. Nothing is read until Fill runs.
        ad = New MySqlDataAdapter(consulta, con.conexion())
        ' Clear before Fill so a repeat call replaces the rows instead of appending. The same
        ' DataTable object is returned each time, so earlier holders see the refreshed rows.
        todosSchedule.Clear()
        ' Clear removes rows but not columns, so the nombre and codigo columns that Fill creates
        ' on the first call are reused on later calls.
        ad.Fill(todosSchedule)
        ' cerrarConexion is reached only after Fill returns. If Fill throws, the exception leaves
        ' the method before this line.
        con.cerrarConexion()
        Return todosSchedule
    End Function

    ''' <summary>
    ''' Returns -1 when the joint does not exist or its schedule is NULL. If several rows came back,
    ''' the last row read would win.
    ''' </summary>
    Public Function consulta_schedule(id_union As Integer) As Integer
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' id_union is an Integer, so only digits reach the SQL text.
        Dim select_schedule As String = "SELECT u.id_schedule FROM gstpr_iso_union AS u WHERE u.id_union = " & id_union
        ' The reader is closed on both branches before the connection is closed.
        Dim reader_schedule As MySqlDataReader = con.consulta(select_schedule)
        ' With no rows, the reader is closed at once and -1 becomes the result. Otherwise the loop
        ' below sets the value, which is returned through the function name because there is no
        ' Return statement.
        If reader_schedule.HasRows = False Then
            consulta_schedule = -1
            reader_schedule.Close()
        Else
            ' Each row read overwrites the result. The NULL check has to stay inside the loop so
            ' that a NULL row gives -1; assigning DBNull to the Integer result would throw an
            ' InvalidCastException.
            While reader_schedule.Read()
                If IsDBNull(reader_schedule("id_schedule")) Then
                    consulta_schedule = -1
                Else
                    ' The reader value is an Object that is converted to Integer on assignment. A
                    ' stored value outside the Integer range raises an OverflowException and is
                    ' not truncated.
                    consulta_schedule = reader_schedule("id_schedule")
                End If
            End While
            reader_schedule.Close()
        End If
        con.cerrarConexion()
    End Function

    ''' <summary>
    ''' Same steps as GetSchedule, over gstpr_iso_rating. The codigo column carries id_rating, the
    ''' same key that consulta_rating reads from a joint, so a caller can look that result up in
    ''' this table.
    ''' </summary>
    Public Function GetRating() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT rating AS nombre, id_rating AS codigo FROM gstpr_iso_rating"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosRating.Clear()
        ad.Fill(todosRating)
        con.cerrarConexion()
        Return todosRating
    End Function

    ''' <summary>
    ''' Returns -1 when the joint does not exist or its rating is NULL. The last row read decides
    ''' the result.
    ''' </summary>
    Public Function consulta_rating(id_union As Integer) As Integer
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' id_union is an Integer, so for 42 the text ends in "WHERE u.id_union = 42".
        Dim select_rating As String = "SELECT u.id_rating FROM gstpr_iso_union AS u WHERE u.id_union = " & id_union
        Dim reader_rating As MySqlDataReader = con.consulta(select_rating)
        If reader_rating.HasRows = False Then
            consulta_rating = -1
            reader_rating.Close()
        Else
            While reader_rating.Read()
                ' A NULL rating gives -1, the same value as a joint that does not exist, so -1 by
                ' itself does not tell the caller which case happened.
                If IsDBNull(reader_rating("id_rating")) Then
                    consulta_rating = -1
                Else
                    consulta_rating = reader_rating("id_rating")
                End If
            End While
            reader_rating.Close()
        End If
        con.cerrarConexion()
    End Function

    ''' <summary>
    ''' GetModulo, GetLinea and GetHoja differ from the other lists only in their WHERE id_asunto
    ''' clause. After a change of project, these three must be called again to refresh their fields.
    ''' </summary>
    Public Function GetModulo() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' Filters by the asunto field, so the list is empty or wrong until asunto holds the
        ' current project.
        Dim consulta = "SELECT modulo AS nombre, id_modulo AS codigo FROM gstpr_iso_modulo WHERE id_asunto= " & asunto
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosModulo.Clear()
        ad.Fill(todosModulo)
        con.cerrarConexion()
        Return todosModulo
    End Function

    Public Function GetLinea() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' Filters by the asunto field, so set asunto first.
        Dim consulta = "SELECT linea AS nombre, id_linea AS codigo FROM gstpr_iso_linea WHERE id_asunto= " & asunto
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosLinea.Clear()
        ad.Fill(todosLinea)
        con.cerrarConexion()
        Return todosLinea
    End Function

    Public Function GetHoja() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' Filters by the asunto field, so set asunto first.
        Dim consulta = "SELECT hoja AS nombre, id_hoja AS codigo FROM gstpr_iso_hoja WHERE id_asunto= " & asunto
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosHoja.Clear()
        ad.Fill(todosHoja)
        con.cerrarConexion()
        Return todosHoja
    End Function

    ''' <summary>
    ''' The nombre shown is diametro_pulgadas. diametro_centesimal from the same table is not loaded
    ''' here, although the breakdown queries below read both columns.
    ''' </summary>
    Public Function GetDiametro() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT diametro_pulgadas AS nombre, id_diametro AS codigo FROM gstpr_iso_diametros"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosDiametro.Clear()
        ad.Fill(todosDiametro)
        con.cerrarConexion()
        Return todosDiametro
    End Function

    ''' <summary>
    ''' Returns -1 when the joint does not exist or its diameter is NULL. The last row read decides
    ''' the result.
    ''' </summary>
    Public Function consulta_diametro(id_union As Integer) As Integer
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' Reads id_diametro from the joint's own row, as GetDesgloseIsometricosRevFiltros does.
        ' GetDesgloseIsometricos instead joins on the drawing's id_diametro.
        Dim select_diametro As String = "SELECT u.id_diametro FROM gstpr_iso_union AS u WHERE u.id_union = " & id_union
        Dim reader_diametro As MySqlDataReader = con.consulta(select_diametro)
        If reader_diametro.HasRows = False Then
            consulta_diametro = -1
            reader_diametro.Close()
        Else
            While reader_diametro.Read()
                If IsDBNull(reader_diametro("id_diametro")) Then
                    consulta_diametro = -1
                Else
                    consulta_diametro = reader_diametro("id_diametro")
                End If
            End While
            reader_diametro.Close()
        End If
        con.cerrarConexion()
    End Function

    ''' <summary>
    ''' codigo holds id_material. Both gstpr_iso_union.id_material and the drawing table's
    ''' id_material join on this key in the breakdown queries.
    ''' </summary>
    Public Function GetMaterial() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT material AS nombre, id_material AS codigo FROM gstpr_iso_material"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosMaterial.Clear()
        ad.Fill(todosMaterial)
        con.cerrarConexion()
        Return todosMaterial
    End Function

    Public Function GetServicio() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' servicio and especificacion are loaded with no filter. The final breakdown query joins
        ' them per drawing through id_servicio and id_especificacion.
        Dim consulta = "SELECT servicio AS nombre, id_servicio AS codigo FROM gstpr_iso_servicio"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosServicio.Clear()
        ad.Fill(todosServicio)
        con.cerrarConexion()
        Return todosServicio
    End Function

    Public Function GetEspecificacion() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT especificacion AS nombre, id_especificacion AS codigo FROM gstpr_iso_especificacion"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosEspecificacion.Clear()
        ad.Fill(todosEspecificacion)
        con.cerrarConexion()
        Return todosEspecificacion
    End Function

    ''' <summary>
    ''' Its codigo is id_tipo_aislamiento_isometrico, and GetSecEjecucion's codigo is
    ''' id_sec_ejecucion_isometrico. These two keys do not follow the id_&lt;name&gt; pattern of the
    ''' other lists.
    ''' </summary>
    Public Function GetTipoAislamiento() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' The name is type and code joined by '_'; type "X" with code "Y" gives "X_Y". In MySQL,
        ' CONCAT returns NULL if either part is NULL.
        Dim consulta = "SELECT CONCAT(tipo_aislamiento, '_', codigo_aislamiento) AS nombre, id_tipo_aislamiento_isometrico AS codigo FROM gstpr_iso_tipo_aislamiento"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosTipoAislamiento.Clear()
        ad.Fill(todosTipoAislamiento)
        con.cerrarConexion()
        Return todosTipoAislamiento
    End Function

    Public Function GetEspesorAislamiento() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT espesor_aislamiento AS nombre, id_espesor_aislamiento AS codigo FROM gstpr_iso_espesor_aislamiento"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosEspesorAislamiento.Clear()
        ad.Fill(todosEspesorAislamiento)
        con.cerrarConexion()
        Return todosEspesorAislamiento
    End Function

    Public Function GetSecEjecucion() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT sec_ejecucion AS nombre, id_sec_ejecucion_isometrico AS codigo FROM gstpr_iso_sec_ejecucion"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosSecEjecucion.Clear()
        ad.Fill(todosSecEjecucion)
        con.cerrarConexion()
        Return todosSecEjecucion
    End Function

    Public Function GetTipoConexionUnion() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT tipo_conexion_union AS nombre, id_tipo_conexion_union AS codigo FROM gstpr_iso_tipo_conexion_union"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosTipoConexionUnion.Clear()
        ad.Fill(todosTipoConexionUnion)
        con.cerrarConexion()
        Return todosTipoConexionUnion
    End Function

    Public Function GetUnionCritica() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' codigo is id_union_critica, the same name as the joint column u.id_union_critica that
        ' GetDesgloseIsometricos returns.
        Dim consulta = "SELECT union_critica AS nombre, id_union_critica AS codigo FROM gstpr_iso_union_critica"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosUnionCritica.Clear()
        ad.Fill(todosUnionCritica)
        con.cerrarConexion()
        Return todosUnionCritica
    End Function

    ''' <summary>
    ''' The categoria text loaded here is also joined per drawing through id_categoria in the final
    ''' SELECT of GetDesgloseIsometricos.
    ''' </summary>
    Public Function GetCategoria() As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        Dim consulta = "SELECT categoria AS nombre, id_categoria AS codigo FROM gstpr_iso_categoria"
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        todosCategoria.Clear()
        ad.Fill(todosCategoria)
        con.cerrarConexion()
        Return todosCategoria
    End Function

    ''' <summary>
    ''' Builds one row per drawing (btn 1 or 2) or per circuit (btn 5) of the given project. Each
    ''' row holds joint counts, fit-up and weld totals with their latest dates, and test totals.
    ''' Only rows whose fecha_eliminar is NULL are included.
    ''' </summary>
    Public Function GetDesgloseIsometricos(asunto As Integer, btn_seleccionado As Integer) As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' These six fragments are pasted into the SQL text, so each must be valid SQL by itself.
        ' They stay empty strings until a branch below sets them.
        Dim select_iso As String = ""
        Dim select_iso1 As String = ""
        Dim where_iso As String = ""
        Dim group_iso As String = ""
        Dim order_iso As String = ""
        Dim table_iso As String = ""
        ' Only 1 and 2 (by drawing) and 5 (by circuit) fill the SQL fragments. Any other value
        ' leaves them empty and the query cannot run, so callers must pass one of these.
        If btn_seleccionado = 1 Or btn_seleccionado = 2 Then
            ' select_iso names the key and the label that each joint row of the inner query
            ' carries: u.id_isometrico with iso.cod_isometrico, or u.id_circuito with
            ' c.numero_circuito. Both are read through alias a.
            select_iso = "a.id_isometrico, a.cod_isometrico"
            ' select_iso1 uses the alias a of the inner aggregate and joins back to group_iso.
            ' Both must name the same key column, one per table.
            select_iso1 = "a.id_isometrico"
            ' where_iso is pasted into four queries: test results, batches, production and the
            ' final joint list. Each of them names its joint table u, so the fragment may use only
            ' u columns and @asunto.
            where_iso = "u.id_isometrico IN (SELECT s.id_isometrico FROM gstpr_iso_isometricos as s WHERE s.fecha_eliminar IS NULL AND s.id_asunto=@asunto GROUP BY s.id_isometrico)"
            ' group_iso and order_iso use the alias s because the final FROM names table_iso as s,
            ' so the alias must stay in step with that FROM.
            group_iso = "s.id_isometrico"
            ' order_iso sorts the final rows by drawing code, or by numero_circuito in the circuit
            ' branch. It is also output as a column.
            order_iso = "s.cod_isometrico"
            ' table_iso becomes the driving table of the final SELECT, so every live drawing or
            ' circuit of the project appears, even one with no joints.
            table_iso = "gstpr_iso_isometricos"

        ElseIf btn_seleccionado = 5 Then
            select_iso = "a.id_circuito, a.numero_circuito"
            select_iso1 = "a.id_circuito"
            ' This branch filters joints by u.id_circuito, so joints with no circuit are left out
            ' of all four queries. The drawing branch filters by u.id_isometrico instead.
            where_iso = "u.id_circuito IN (SELECT s.id_circuito FROM gstpr_calidad_circuitos as s WHERE s.fecha_eliminar IS NULL AND s.id_asunto=@asunto GROUP BY s.id_circuito)"
            group_iso = "s.id_circuito"
            order_iso = "s.numero_circuito"
            table_iso = "gstpr_calidad_circuitos"
        End If

        ' The SET runs in the same batch as the query, so it must stay first; every where_iso
        ' fragment reads @asunto. The asunto parameter hides the asunto field, so this breakdown
        ' never uses the field.
        Dim consulta = "SET @asunto := " & asunto & "; 
with datos_union as (SELECT 
" & select_iso & ",
COUNT(a.id_union) as total_uniones,
COUNT(a.fecha_armado) as uniones_armadas,
MAX(a.fecha_armado) as ultimo_armado,
COUNT(a.fecha_soldado) as uniones_soldadas,
MAX(a.fecha_soldado) as ultimo_soldado,
SUM(a.total_placas) as total_placas,
SUM(a.end_marcados) as end_marcados,
SUM(a.end_realizados) as end_realizados,
SUM(a.end_liberados) as end_liberados,
IF(SUM(a.end_marcados)=SUM(a.end_liberados), '1', IF(SUM(a.end_marcados)>SUM(a.end_liberados), '2', IF(SUM(a.end_realizados)=0 AND SUM(a.end_liberados)>0,'3','0'))) as estado_lib_end
FROM ( 
WITH informes as (WITH informes as (SELECT i.id_union as id_union_nfr, i.id_resultado_ensayo, i.id_ensayo, i.id_informe, COUNT(i.Resultado) as resultado, i.Sector, SUM(i.liberado) as liberados, i.id_linea_remesa, sum(i.placas) as placas, i.id_revision_realizacion, i.inicio, i.fin, u.id_isometrico as id_isometrico_nfr, f.fecha, f.informe,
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
WHERE " & where_iso & " AND i.fecha_eliminar IS NULL 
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
ORDER BY id_isometrico_nfr), remesa AS (SELECT d.id_ensayo_union , d.id_union as id_union_rms, d.id_tipo_ensayo, d.empleado_crear, d.fecha_crear, d.realizado, 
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
WHERE " & where_iso & " AND d.fecha_eliminacion IS NULL AND u.fecha_eliminar IS NULL
GROUP BY d.id_union, d.id_tipo_ensayo
window w as (PARTITION BY d.id_union) ORDER BY u.id_isometrico), produccion as (SELECT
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
WHERE p.fecha_eliminar IS NULL AND " & where_iso & " AND u.fecha_eliminar IS NULL
window w as (PARTITION BY p.id_union) ORDER BY u.id_isometrico)  SELECT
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
u.fecha_anular,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1),if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED),IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1,
r.*,
i.*,
p.*,
IF(r.end_marcados=i.end_liberados, '1', IF(r.end_marcados>i.end_liberados, '2', IF(r.end_realizados=0 AND i.end_liberados>0,'3','0'))) as estado_lib_end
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
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro = iso.id_diametro
LEFT JOIN gstpr_iso_tipo_union AS tu ON tu.id_tipo_union = u.id_tipo_union
LEFT JOIN gstpr_iso_zonas_trabajo AS z ON z.id_zona_trabajo = u.id_zona_trabajo
LEFT JOIN gstpr_iso_codigo_repeticion AS crp ON crp.id_cod_repeticion = u.id_cod_repeticion 
LEFT JOIN (SELECT i.* FROM informes AS i) AS i ON i.id_union_nfr=u.id_union 
LEFT JOIN (SELECT r.* FROM remesa as r) AS r ON r.id_union_rms=u.id_union 
LEFT JOIN (SELECT p.* FROM produccion as p) AS p ON p.id_union_prd=u.id_union 
WHERE " & where_iso & " AND u.fecha_eliminar IS NULL
GROUP BY u.id_isometrico, u.id_union
ORDER BY u.id_isometrico, CAST(orden1 as INT)ASC, u.id_union DESC) as a GROUP BY " & select_iso1 & ") 
SELECT 
s.id_isometrico, 
s.cod_isometrico, 
d.diametro_pulgadas as diametro,
sy.system as `P&ID`,
u.unidad,
m.modulo,
l.linea,
h.hoja,
c.categoria,
sv.servicio,
e.especificacion,
mt.material,
r.revision,
s.Observaciones,
s.plano,
" & group_iso & ", 
" & order_iso & ", 
IF(a.total_uniones IS NULL, 0, a.total_uniones) as total_uniones,
IF(a.uniones_armadas IS NULL, 0, a.uniones_armadas) as uniones_armadas,
a.ultimo_armado,
IF(a.uniones_soldadas IS NULL, 0, a.uniones_soldadas) as uniones_soldadas,
a.ultimo_soldado,
IF(a.total_placas IS NULL, 0, a.total_placas) as total_placas,
IF(a.end_marcados IS NULL, 0, a.end_marcados) as end_marcados,
IF(a.end_realizados IS NULL, 0, a.end_realizados) as end_realizados,
IF(a.end_liberados IS NULL, 0, a.end_liberados) as end_liberados,
IF(a.estado_lib_end IS NULL, 0, a.estado_lib_end) as estado_lib_end
FROM " & table_iso & " as s 
LEFT JOIN gstpr_iso_diametros as d on d.id_diametro=s.id_diametro
LEFT JOIN gstpr_iso_system as sy on sy.id_system=s.id_system
LEFT JOIN gstpr_iso_unidad as u on u.id_unidad=s.id_unidad
LEFT JOIN gstpr_iso_modulo as m on m.id_modulo=s.id_modulo
LEFT JOIN gstpr_iso_linea as l on l.id_linea=s.id_linea
LEFT JOIN gstpr_iso_hoja as h on h.id_hoja=s.id_hoja
LEFT JOIN gstpr_iso_categoria as c on c.id_categoria=s.id_categoria
LEFT JOIN gstpr_iso_servicio as sv on sv.id_servicio=s.id_servicio
LEFT JOIN gstpr_iso_especificacion as e on e.id_especificacion=s.id_especificacion
LEFT JOIN gstpr_iso_material as mt on mt.id_material=s.id_material
LEFT JOIN gstpr_iso_revision as r on r.id_isometrico=s.id_isometrico
LEFT JOIN datos_union as a on " & select_iso1 & " = " & group_iso & " WHERE s.fecha_eliminar IS NULL AND s.id_asunto = @asunto GROUP BY " & group_iso & " ORDER BY " & order_iso
        ' The query runs in stages. informes groups test results per joint, test type and report,
        ' and adds window totals such as release counts. remesa counts marked and performed tests
        ' per joint. produccion gives fit-up and weld data per joint. These three are left-joined
        ' to each live joint and then grouped by select_iso1 into datos_union. Each drawing or
        ' circuit row s is then joined to its datos_union row, and IF(... IS NULL, 0, ...) turns a
        ' missing total into 0, so a drawing with no joints shows total_uniones 0.
        Dim ad = New MySqlDataAdapter(consulta, con.conexion())
        ' Cleared before Fill so the breakdown replaces the previous one; callers holding this
        ' table see the new rows.
        DesgloseIsometricos.Clear()
        ' estado_lib_end in datos_union compares the summed marked and released tests. 4 marked
        ' and 4 released gives '1'. 5 marked and 3 released gives '2'. 2 marked and 3 released
        ' with 0 performed gives '3'. Every other case gives '0', including NULL sums, because a
        ' NULL condition counts as false in IF.
        Try
            ' Finally closes the connection even when Fill throws, for example on the SQL built
            ' from empty fragments when btn_seleccionado is not 1, 2 or 5.
            ad.Fill(DesgloseIsometricos)
        Finally
            con.cerrarConexion()
        End Try
        ' If Fill throws, the exception passes through Finally and this Return is skipped. By then
        ' the Clear above has already emptied the shared table.
        Return DesgloseIsometricos
    End Function

    ''' <summary>
    ''' circuito = -1 means no circuit filter; any other value limits the joints to that circuit.
    ''' </summary>
    Public Function GetDesgloseIsometricosRevFiltros(isometrico As Integer, revision As Integer, circuito As Integer) As DataTable
        Dim con As New Conexion
        If (con.isOpen() = False) Then
            con.abrirConexion()
        End If
        ' condicionCircuito is appended straight after the drawing filter, so it must begin with "
        ' AND " to extend that WHERE clause.
        Dim condicionCircuito As String = ""
        ' circuito is an Integer, so the condition text holds only digits.
        If circuito <> -1 Then
            condicionCircuito = " AND u.id_circuito = " & circuito
        Else
            ' An empty string leaves only the drawing filter, so every live joint of that drawing
            ' is listed.
            condicionCircuito = ""
        End If
        ' Estado takes the first match of Anulada, Soldada, Fabricada. An annulled joint stays
        ' Anulada even if it was welded, and a joint with no production dates gets NULL.
        Dim consulta = "SELECT
a.*,
u.fecha_anular,
if(u.fecha_anular IS NOT NULL, 'Anulada', if(p.fecha_soldado IS NOT NULL, 'Soldada', if(p.fecha_armado IS NOT NULL, 'Fabricada', NULL))) as Estado
FROM(
SELECT CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)) as cod_union, d.diametro_pulgadas, t.tipo_union, z.zona_trabajo, s.schedule, 
r.rating, m.material, c.numero_circuito, sp.spool, u.id_diametro, u.id_tipo_union, u.id_zona_trabajo, u.id_schedule, 
u.id_rating, u.id_material, u.id_circuito, u.spool AS id_spool, u.id_union,  
IF(d.diametro_centesimal > 0, d.diametro_centesimal, 0) as diametro_centesimal, 
IF(u.pulgadas_equivalentes > 0, u.pulgadas_equivalentes, 0) as pulgadas_equivalentes,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1), 
if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED), 
IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1, 
tp1.tipo_pieza as Pieza1,
tp2.tipo_pieza as Pieza2
FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_zonas_trabajo AS z ON z.id_zona_trabajo=u.id_zona_trabajo
LEFT JOIN gstpr_iso_schedule AS s ON s.id_schedule=u.id_schedule
LEFT JOIN gstpr_iso_rating AS r ON r.id_rating=u.id_rating
LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
LEFT JOIN gstpr_calidad_circuitos AS c ON c.id_circuito=u.id_circuito 
LEFT JOIN gstpr_iso_spool AS sp ON sp.id_spool=u.spool
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=u.id_cod_repeticion
LEFT JOIN gstpr_prod_list_tipos_piezas AS tp1 ON tp1.id_tipo_pieza=u.Pieza1
LEFT JOIN gstpr_prod_list_tipos_piezas AS tp2 ON tp2.id_tipo_pieza=u.Pieza2
WHERE u.fecha_eliminar IS NULL AND u.id_isometrico= " & isometrico & condicionCircuito & " ORDER BY CAST(orden1 as INT) ASC, u.id_union) as a
LEFT JOIN gstpr_iso_produccion AS p ON p.id_union=a.id_union AND p.id_cod_repeticion IS NULL AND p.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_union AS u ON u.id_union=a.id_union ORDER BY CAST(a.orden1 as INT) ASC"
        ' orden1 is the sort key. A code with a dot, such as "12.1", gives "12". A numeric code
        ' such as "7" gives 7. A code starting with a non-digit, such as "A3", gives "1000_A3".
        ' The production join keeps only rows with no repetition code and no deletion date. The
        ' outer u join reads the same joint again only to get fecha_anular.
        Dim ad As MySqlDataAdapter
        ad = New MySqlDataAdapter(consulta, con.conexion())
        ' Cleared before Fill so a new drawing or circuit filter replaces the earlier rows.
        DesgloseIsometricosRevFiltros.Clear()
        ' The final order comes only from the outer ORDER BY on orden1. Joints with the same
        ' orden1 are not ordered any further there.
        ad.Fill(DesgloseIsometricosRevFiltros)
        con.cerrarConexion()
        Return DesgloseIsometricosRevFiltros
    End Function

End Class
