''' <summary>
''' Runs read-only MySQL queries that summarize isometrics, their joints, production and
''' quality-test status at three levels of detail: one row per isometric of an asunto at its latest
''' revision, one row per revision of one isometric, and one row per joint for one isometric and
''' revision. Each query function opens its own Conexion, clears and fills a DataTable field, closes
''' the connection and returns that same field instance, so calling the function again empties and
''' refills a table a caller already holds. The query functions take their ids as parameters and do
''' not read the fields set by the constructor. A private helper copies the rows matching a
''' DataTable.Select filter into a new table with the same columns.
''' </summary>
Public Class Consultas_G_Isometricos

    Public _auth_id As String
    Public _permisos As ArrayList

    Public asunto As Integer
    Public id_cliente As Integer

    ' Crear los DataTable que contendrán los valores que retornará la consulta al SELECT
    Private todosIsometricos As New DataTable
    Private DesgloseIsometricos As New DataTable
    Private DesgloseIsometricosRev As New DataTable
    Private DesgloseIsometricosRevFiltros As New DataTable

    ''' <summary>
    ''' CInt throws if asunto or id_client aren't numeric text; _permisos is not assigned here and
    ''' stays Nothing until a caller sets it.
    ''' </summary>
    Public Sub New(ByVal asunto As String, ByVal _auth_id As String, ByVal id_cliente As String)
        Me.asunto = CInt(asunto)
        Me._auth_id = _auth_id
        Me.id_cliente = CInt(id_cliente)
    End Sub

    Public Function GetListaIsometricos(ByVal asunto As Integer) As DataTable
        Dim c As New Conexion
        ' A new Conexion is created per call, so the open check only guards against a connection
        ' the constructor may already have opened.
        If Not c.isOpen Then c.abrirConexion()

        Dim query As String = "SELECT id_isometrico, cod_isometrico FROM gstpr_iso_isometricos WHERE 
                        id_asunto= " & asunto & " ORDER BY cod_isometrico"
        Dim comando As New MySqlConnector.MySqlDataAdapter(query, c.conexion)


        ' Fill appends to existing rows, and these tables have no primary key to merge on, so
        ' without Clear a second call would return the previous call's rows plus duplicates.
        todosIsometricos.Clear()

        comando.Fill(todosIsometricos)
        c.cerrarConexion()

        Return todosIsometricos
    End Function


    Public Function GetDesgloseIsometricos(ByVal asunto As Integer) As DataTable
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()

        ' The revision join keeps only the revision with the greatest fecha_revision, giving one
        ' revision per isometric; deleted joints (fecha_eliminar set) are excluded before
        ' counting. END_LIBERADAS comes from subquery y, which marks a joint 1 when its count of
        ' required test types equals its count of released result lines, and z counts those joints
        ' per isometric. For example, 2 required and 2 released gives 1, 2 required and 1 released
        ' gives 0. A count of 0 is shown as NULL. SOPORTE_FABR counts the support codes, not
        ' marked deleted, of the isometric.
        Dim query As String = "SELECT 
i.id_isometrico, 
i.cod_isometrico as ISOMETRICOS, 
r.revision, 
COUNT(DISTINCT u.id_union) AS UNIONES, 
COUNT(IF(u.fecha_anular IS NULL, NULL, u.id_union)) as ANULADAS, 
COUNT(IF(p.fecha_armado IS NULL, NULL, p.id_union)) as FABRICADAS, 
COUNT(IF(p.fecha_soldado IS NULL, NULL, p.id_union)) as SOLDADAS,
if(z.END_LIBERADAS>0, z.END_LIBERADAS,NULL) as END_LIBERADAS,
x.SOPORTE_FABR
FROM gstpr_iso_isometricos  as i
LEFT JOIN gstpr_iso_revision as r on r.id_isometrico=i.id_isometrico 
and r.fecha_revision=(select max(r1.fecha_revision) from gstpr_iso_revision as r1 WHERE r1.id_isometrico=i.id_isometrico)
LEFT JOIN gstpr_iso_union as u on u.id_isometrico=i.id_isometrico and u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union
LEFT JOIN (SELECT
y.id_isometrico,
COUNT(if(y.end_liberados=1, y.id_union, NULL)) as END_LIBERADAS
FROM
(SELECT
dr.id_union,
dr.id_isometrico,
COUNT(IF(dr.requerida, dr.id_tipo_ensayo, NULL)) as requeridos,
COUNT(IF(dr.realizado=1, dr.id_tipo_ensayo, NULL)) as realizados,
COUNT(IF(re.liberado=1, re.id_linea_remesa, NULL)) as liberados,
IF(COUNT(IF(dr.requerida, dr.id_tipo_ensayo, NULL))=COUNT(IF(re.liberado=1, re.id_linea_remesa, NULL)),1,0) as end_liberados
FROM gstpr_calidad_datos_remesa as dr
LEFT JOIN gstpr_calidad_resultados_ensayos as re on re.id_linea_remesa=dr.id_ensayo_union
WHERE dr.fecha_eliminacion Is NULL GROUP BY dr.id_union) as y 
GROUP BY y.id_isometrico) as z on z.id_isometrico=i.id_isometrico 
LEFT JOIN (SELECT
w.id_isometrico,
COUNT(w.id_codigo_union) as SOPORTE_FABR
FROM
(SELECT
sp.id_codigo_union,
sp.id_isometrico
FROM gstpr_iso_sop_soportes_proyecto as sp
WHERE sp.fecha_elimina IS NULL GROUP BY sp.id_codigo_union) as w
GROUP BY w.id_isometrico) as x on x.id_isometrico=i.id_isometrico
WHERE i.id_asunto= " & asunto & "  
GROUP BY i.id_isometrico ORDER BY cod_isometrico"
        Dim comando As New MySqlConnector.MySqlDataAdapter(query, c.conexion)


        DesgloseIsometricos.Clear()

        comando.Fill(DesgloseIsometricos)
        c.cerrarConexion()

        Return DesgloseIsometricos
    End Function


    Public Function GetDesgloseIsometricosRev(ByVal id_isometrico As Integer) As DataTable
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()

        ' Unlike the per-isometric query, every revision is joined and rows are grouped by
        ' r.revision. UNIONES and ANULADAS only count joints whose id_revision_creacion is at
        ' least that revision, so a joint with value 2 is counted on revision rows 0, 1 and 2 but
        ' not 3. FABRICADAS, SOLDADAS, END_LIBERADAS and SOPORTE_FABR are not filtered by
        ' revision.
        Dim query As String = "SELECT 
i.id_isometrico,
r.id_revision,
i.cod_isometrico as ISOMETRICOS, 
r.revision, 
COUNT(IF(u.id_revision_creacion>=r.revision, u.id_union, NULL)) AS UNIONES, 
COUNT(IF(u.id_revision_creacion>=r.revision and u.fecha_anular IS NOT NULL, u.id_union, NULL)) as ANULADAS, 
COUNT(IF(p.fecha_armado IS NULL, NULL, p.id_union)) as FABRICADAS, 
COUNT(IF(p.fecha_soldado IS NULL, NULL, p.id_union)) as SOLDADAS,
if(z.END_LIBERADAS>0, z.END_LIBERADAS,NULL) as END_LIBERADAS,
x.SOPORTE_FABR
FROM gstpr_iso_isometricos  as i
LEFT JOIN gstpr_iso_revision as r on r.id_isometrico=i.id_isometrico 
LEFT JOIN gstpr_iso_union as u on u.id_isometrico=i.id_isometrico and u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union
LEFT JOIN (SELECT
y.id_isometrico,
COUNT(if(y.end_liberados=1, y.id_union, NULL)) as END_LIBERADAS
FROM
(SELECT
dr.id_union,
dr.id_isometrico,
COUNT(IF(dr.requerida, dr.id_tipo_ensayo, NULL)) as requeridos,
COUNT(IF(dr.realizado=1, dr.id_tipo_ensayo, NULL)) as realizados,
COUNT(IF(re.liberado=1, re.id_linea_remesa, NULL)) as liberados,
IF(COUNT(IF(dr.requerida, dr.id_tipo_ensayo, NULL))=COUNT(IF(re.liberado=1, re.id_linea_remesa, NULL)),1,0) as end_liberados
FROM gstpr_calidad_datos_remesa as dr
LEFT JOIN gstpr_calidad_resultados_ensayos as re on re.id_linea_remesa=dr.id_ensayo_union
WHERE dr.fecha_eliminacion IS NULL GROUP BY dr.id_union) as y
GROUP BY y.id_isometrico) as z on z.id_isometrico=i.id_isometrico
LEFT JOIN (SELECT
w.id_isometrico,
COUNT(w.id_codigo_union) as SOPORTE_FABR
FROM
(SELECT
sp.id_codigo_union,
sp.id_isometrico
FROM gstpr_iso_sop_soportes_proyecto as sp
WHERE sp.fecha_elimina IS NULL GROUP BY sp.id_codigo_union) as w
GROUP BY w.id_isometrico) as x on x.id_isometrico=i.id_isometrico
WHERE i.id_isometrico= " & id_isometrico & "   
GROUP BY r.revision ORDER BY cod_isometrico"
        Dim comando As New MySqlConnector.MySqlDataAdapter(query, c.conexion)


        ' Same reuse rule as in GetDesgloseIsometricos: the field is cleared before filling.
        DesgloseIsometricosRev.Clear()

        comando.Fill(DesgloseIsometricosRev)
        c.cerrarConexion()

        Return DesgloseIsometricosRev
    End Function

    Public Function GetDesgloseIsometricosRevFiltros(ByVal isometrico As Integer, ByVal revision As Integer) As DataTable
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()

        ' Grouped by u.id_union, this yields one row per joint. z is grouped per joint here, so
        ' END_LIBERADAS is 1 when that joint's required and released counts match, and NULL
        ' otherwise. SOPORTE_FABR is the nombre of the support whose id_codigo_union equals the
        ' joint id, not a count. The revision filter uses r.id_revision, the row key, while the
        ' count conditions compare against r.revision.
        Dim query As String = "SELECT 
u.id_union,
i.id_isometrico,
r.id_revision,
i.cod_isometrico as ISOMETRICOS, 
r.revision, 
u.cod_union,
COUNT(IF(u.id_revision_creacion>=r.revision, u.id_union, NULL)) AS UNIONES, 
COUNT(IF(u.id_revision_creacion>=r.revision and u.fecha_anular IS NOT NULL, u.id_union, NULL)) as ANULADAS, 
COUNT(IF(p.fecha_armado IS NULL, NULL, p.id_union)) as FABRICADAS, 
COUNT(IF(p.fecha_soldado IS NULL, NULL, p.id_union)) as SOLDADAS,
if(z.END_LIBERADAS>0, z.END_LIBERADAS,NULL) as END_LIBERADAS,
IF(x.id_codigo_union = u.id_union, x.SOPORTE_FABR, NULL) as SOPORTE_FABR
FROM gstpr_iso_isometricos  as i
LEFT JOIN gstpr_iso_revision as r on r.id_isometrico=i.id_isometrico 
LEFT JOIN gstpr_iso_union as u on u.id_isometrico=i.id_isometrico and u.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union
LEFT JOIN (SELECT
y.id_union,
COUNT(if(y.end_liberados=1, y.id_union, NULL)) as END_LIBERADAS
FROM
(SELECT
dr.id_union,
dr.id_isometrico,
COUNT(IF(dr.requerida, dr.id_tipo_ensayo, NULL)) as requeridos,
COUNT(IF(dr.realizado=1, dr.id_tipo_ensayo, NULL)) as realizados,
IF(COUNT(IF(dr.requerida, dr.id_tipo_ensayo, NULL))=COUNT(IF(re.liberado=1, re.id_linea_remesa, NULL)),1,0) as end_liberados
FROM gstpr_calidad_datos_remesa as dr
LEFT JOIN gstpr_calidad_resultados_ensayos as re on re.id_linea_remesa=dr.id_ensayo_union
WHERE dr.fecha_eliminacion IS NULL GROUP BY dr.id_union) as y
GROUP BY y.id_union) as z on z.id_union=u.id_union
LEFT JOIN (SELECT
sp.id_codigo_union,
sp.nombre AS SOPORTE_FABR,
sp.id_isometrico
FROM gstpr_iso_sop_soportes_proyecto as sp
WHERE sp.fecha_elimina IS NULL GROUP BY sp.id_codigo_union) as x on x.id_codigo_union=u.id_union
WHERE i.id_isometrico= " & isometrico & " AND r.id_revision = " & revision & " GROUP BY u.id_union ORDER BY cod_isometrico"
        Dim comando As New MySqlConnector.MySqlDataAdapter(query, c.conexion)


        ' Cleared before Fill so rows from an earlier isometric or revision do not remain in the
        ' returned table.
        DesgloseIsometricosRevFiltros.Clear()

        comando.Fill(DesgloseIsometricosRevFiltros)
        c.cerrarConexion()

        Return DesgloseIsometricosRevFiltros
    End Function


    ' Función que sirve para seleccionar desde un DataTable origen los registros que cumplan un filtro determinado y crear un nuevo DataTable con esos registros.
    ' Ejemplo de uso:  Dim newDT As DataTable = seleccionarDentroTabla ("cod_tar = '600'", DataTable origen)
    Private Function seleccionarDentroTabla(ByVal selectFilter As String, ByVal sourceDataTable As DataTable) As DataTable
        ' Clone copies only the columns and constraints, so the result starts empty with the
        ' source's schema.
        Dim newDataTable As DataTable = sourceDataTable.Clone
        ' The filter uses DataTable expression syntax, as in the example above; an empty filter
        ' returns every row, and a malformed one throws.
        Dim registrosFiltrados() As DataRow = sourceDataTable.Select(selectFilter)
        Dim registro As DataRow
        For Each registro In registrosFiltrados
            ' ImportRow copies each row's values and row state into the new table, leaving the
            ' source table unchanged.
            newDataTable.ImportRow(registro)
        Next

        Return newDataTable
    End Function

End Class
