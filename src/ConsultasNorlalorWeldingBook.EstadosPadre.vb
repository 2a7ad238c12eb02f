' Builds and runs MySQL queries for joints in the welding book and pushes status changes up to
' their parents. The reader helpers and wm_numero_placas each open their own Conexion, run one
' query and close it. estado_padre_union derives a parent's status from the statuses of all joints
' sharing its parent id and writes it through InsertNorlalorWeldingBook. estado_padre_end does the
' same from a joint's required tests to the joint itself.
Imports MySqlConnector
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Partial Public Class ConsultasNorlalorWeldingBook

    ''' <summary>
    ''' Only builds the SQL text without running it. The query from wm_caracteristicas_de_uniones
    ''' becomes CTE w, joined by id_union to give each required test its joint's characteristics.
    ''' Only undeleted required tests that already have a remesa are returned.
    ''' </summary>
    Public Function wm_datos_informes_con_remesas(id_asunto As Integer) As String
        Dim sql, informes As String
        informes = wm_caracteristicas_de_uniones(3, id_asunto)
        sql = "WITH w as (" & informes & ") SELECT r.id_end_requerido, er.cod_end_informe, u.cod_union, e.cod_end, w.cod_isometrico, w.cod_circuito, w.cod_tramo, w.est_activo, w.est_fabricacion, " & vbCrLf _
        & "etd.cod_estado_ensayo as est_ensayo, w.cod_orden_fabricacion, w.diametro, w.tipo_union, w.zona_trabajo, w.schedule, w.rating, w.material FROM gstpr_wm_end_requeridos as r " & vbCrLf _
        & "LEFT JOIN gstpr_wm_uniones as u on u.id_union=r.id_union AND u.f_eliminar IS NULL LEFT JOIN gstpr_wm_end as e on e.id_end=r.id_end AND e.f_eliminar IS NULL" & vbCrLf _
        & "LEFT JOIN gstpr_wm_end_informes as er on er.id_end_informe=r.id_end_informe AND er.f_eliminar IS NULL LEFT JOIN w as w on w.id_union=u.id_union " & vbCrLf _
        & "LEFT JOIN gstpr_wm_datos_estados_end_requerido as est on est.id_end_requerido=r.id_end_requerido AND est.f_eliminar IS NULL " & vbCrLf _
        & "LEFT JOIN gstpr_wm_estados_ensayos as etd on etd.id_estado_ensayo=est.id_estado_end_requerido AND est.f_eliminar IS NULL WHERE r.f_eliminar IS NULL AND r.id_end_remesa IS NOT NULL;"
        Return sql
    End Function

    ''' <summary>
    ''' The whole sql text goes to the adapter as one command on one connection, so SET statements
    ''' and the SELECT after them share session variables; estado_padre_union depends on this.
    ''' </summary>
    Public Function consulta_datatable(sql As String) As DataTable
        Dim dt As DataTable = New DataTable
        Dim bbdd As Conexion = New Conexion
        Dim dr As MySqlDataReader

        If bbdd.isOpen() = False Then
            bbdd.abrirConexion()
        End If

        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, bbdd.conexion)

        dt.Clear()
        da.Fill(dt)

        bbdd.cerrarConexion()

        Return dt
    End Function

    ''' <summary>
    ''' Reads every row but keeps only the last non-null value of campo. No rows, or only nulls,
    ''' give an empty string.
    ''' </summary>
    Public Function consulta_string(sql As String, campo As String) As String
        Dim cadena As String = ""
        Dim bbdd As Conexion = New Conexion
        Dim dr As MySqlDataReader

        If bbdd.isOpen() = False Then
            bbdd.abrirConexion()
        End If

        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, bbdd.conexion)
        dr = bbdd.consulta(sql)

        If Not dr.HasRows Then
            dr.Close()
        Else
            While dr.Read()
                If Not IsDBNull(dr(campo)) Then
                    cadena = CStr(dr(campo))
                End If
            End While
            dr.Close()
        End If
        bbdd.cerrarConexion()

        Return cadena
    End Function

    Public Function estado_padre_union(id_union As Integer, id_elememto_general As Integer, max_min As Integer, estado As Integer) As String
        Dim sql As String
        Dim dt As DataTable = New DataTable
        Dim identificador, tabla, orden, dosier As String
        identificador = ""
        tabla = ""
        orden = ""
        dosier = ""
        ' Codes 1, 2 and 9 read the parent id from gstpr_wm_uniones and code 7 from
        ' gstpr_wm_datos_produccion_union. Any other code leaves both names empty.
        Select Case id_elememto_general
            Case 1
                identificador = "isometrico"
                tabla = "gstpr_wm_uniones"
            Case 2
                identificador = "circuito"
                tabla = "gstpr_wm_uniones"
            Case 7
                identificador = "orden_fabricacion"
                tabla = "gstpr_wm_datos_produccion_union"
            Case 9
                identificador = "tramo"
                tabla = "gstpr_wm_uniones"
        End Select

        ' This decides whether FIRST_VALUE picks the lowest or the highest state id among the
        ' parent's joints.
        Select Case max_min
            Case 0
                orden = "ASC"
            Case 1
                orden = "DESC"
        End Select

        ' Selects the status family to read. It also selects which argument of wm_anadir_estado
        ' carries the new value.
        Select Case estado
            Case 0
                dosier = "fabricacion"
            Case 1
                dosier = "ensayo"
            Case 2
                dosier = "suministro"
        End Select

        Dim cmp_id, cmp_tabla, cmp_dosier As String
        cmp_id = identificador
        cmp_tabla = "est_" & identificador
        cmp_dosier = dosier
        ' The first two statements store the joint id and its parent id in session variables. CTE
        ' z then fetches the parent's stored status. The window is ordered by state id from the
        ' first row to the current one, so FIRST_VALUE gives every joint row the same extreme
        ' code. For example, joint states 2, 3 and 5 with ASC give the code of state 2 on all
        ' three rows, and GROUP BY then collapses them by that code.
        sql = "SET @id_union := " & id_union & ";" & vbCrLf _
        & "SET @id_" & identificador & " := ( SELECT u.id_" & identificador & " FROM " & tabla & " AS u WHERE u.f_eliminar IS NULL AND u.id_union = @id_union );" & vbCrLf _
        & "WITH z as (SELECT id_" & identificador & ", id_estado_" & cmp_dosier & " as est_" & identificador & " FROM gstpr_wm_datos_estados_" & identificador & " WHERE f_eliminar IS NULL AND id_" & identificador & " = @id_" & identificador & ")" & vbCrLf _
        & "SELECT a.id_estado_" & cmp_dosier & ", a.estado_" & cmp_dosier & ", a." & identificador & ", a.est_" & identificador & " " & vbCrLf _
        & "FROM(" & vbCrLf _
            & "SELECT" & vbCrLf _
                 & "	eu.id_union," & vbCrLf _
                 & "	@id_" & identificador & " AS " & identificador & "," & vbCrLf _
                 & "	eu.id_estado_" & cmp_dosier & "," & vbCrLf _
                 & "	FIRST_VALUE( ef.cod_estado_" & cmp_dosier & " ) over w AS estado_" & cmp_dosier & "," & vbCrLf _
                & "	z.est_" & identificador & vbCrLf _
                 & "	 " & vbCrLf _
                 & "FROM" & vbCrLf _
                 & "	gstpr_wm_datos_estados_union AS eu" & vbCrLf _
                 & "	LEFT JOIN " & tabla & " AS u ON u.id_union = eu.id_union" & vbCrLf _
                 & "	LEFT JOIN gstpr_wm_estados_" & cmp_dosier & " AS ef ON ef.id_estado_" & cmp_dosier & " = eu.id_estado_" & cmp_dosier & " " & vbCrLf _
                & "    LEFT JOIN z AS z ON z.id_" & identificador & " = @id_" & identificador & " " & vbCrLf _
                 & "WHERE" & vbCrLf _
                 & "	eu.f_eliminar IS NULL " & vbCrLf _
                 & "	AND u.id_" & identificador & " = @id_" & identificador & " window w AS ( PARTITION BY " & identificador & " ORDER BY ef.id_estado_" & cmp_dosier & " " & orden & " ROWS BETWEEN UNBOUNDED PRECEDING AND CURRENT ROW )) as a" & vbCrLf _
            & "	GROUP BY a.estado_" & cmp_dosier & ";"

        dt = consulta_datatable(sql)
        For Each row In dt.Rows
            ' A status is written for the parent only when its stored status differs from the one
            ' derived from its joints, or it has none. Matching values cause no write.
            If IsDBNull(row.Item(cmp_tabla)) OrElse Not row.Item(cmp_tabla) = row.Item("id_estado_" & cmp_dosier) Then
                Dim dwb As NorlaLor.InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(asunto, _auth_id, id_cliente, id_ObraGenerica)
                ' Only the slot matching estado gets the state id. The other two status slots and
                ' the third argument stay at -1.
                dwb.wm_anadir_estado(id_elememto_general, row.Item(cmp_id), -1, IIf(estado = 0, row.Item("id_estado_" & cmp_dosier), -1), IIf(estado = 1, row.Item("id_estado_" & cmp_dosier), -1), IIf(estado = 2, row.Item("id_estado_" & cmp_dosier), -1))
            End If
        Next

    End Function

    Public Function estado_padre_end(id_union As Integer) As String
        Dim sql As String
        Dim dwb As NorlaLor.InsertNorlalorWeldingBook = New InsertNorlalorWeldingBook(asunto, _auth_id, id_cliente, id_ObraGenerica)
        ' MIN without GROUP BY always yields one row. Its value is null when the joint has no
        ' recorded test state, and consulta_string turns that into an empty string, handled below
        ' as 0.
        sql = "SELECT MIN(e.id_estado_end_requerido) as id_estado_end_requerido, r.id_end_requerido, e.f_estado_end_requerido FROM gstpr_wm_end_requeridos as r" & vbCrLf _
        & "LEFT JOIN gstpr_wm_datos_estados_end_requerido as e on e.id_end_requerido=r.id_end_requerido and e.f_eliminar is null" & vbCrLf _
        & "where r.id_union = " & id_union & " and r.f_eliminar is null;"
        Dim id_estado_end As String = consulta_string(sql, "id_estado_end_requerido")
        Dim estado_end As Integer
        If id_estado_end = "" Then
            estado_end = Int32.Parse(0)
        Else
            estado_end = Int32.Parse(id_estado_end)
        End If
        sql = "SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union WHERE f_eliminar IS NULL AND id_union = " & id_union
        Dim id_estado_union As Integer = consulta_string(sql, "id_estado_ensayo")
        ' Element code 3 targets the joint itself. For example, test states 2 and 4 give 2: a
        ' joint at 4 is rewritten to 2, and a joint already at 2 gets no write. With no test
        ' states at all, the joint is set to 1.
        If estado_end = 0 Then
            dwb.wm_anadir_estado(3, id_union, -1, -1, 1, -1)
        ElseIf Not estado_end = id_estado_union Then
            dwb.wm_anadir_estado(3, id_union, -1, -1, estado_end, -1)
        End If

    End Function

    Public Function wm_numero_placas(id_union As Integer) As Integer
        Dim placas As Integer = 0
        Dim bbdd As Conexion = New Conexion
        Dim dr As MySqlDataReader

        If bbdd.isOpen() = False Then
            bbdd.abrirConexion()
        End If
        ' CTE w takes the plate count of the diameter stored as characteristic 17. The outer query
        ' reads characteristic 18 and returns 1 when its value is 6 or 15, otherwise the
        ' diameter's count.
        Dim sql As String = "WITH w AS ( SELECT u.id_union, d.placas FROM gstpr_wm_datos_caracteristicas_union AS u LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro = u.id_valor WHERE u.f_eliminar IS NULL AND u.id_caracteristica = 17 AND u.id_union = " & id_union & " ) SELECT" & vbCrLf _
        & "IF" & vbCrLf _
            & "	( u.id_valor = 6 OR u.id_valor = 15, 1, w.placas ) AS placas " & vbCrLf _
        & "FROM" & vbCrLf _
        & "	gstpr_wm_datos_caracteristicas_union AS u" & vbCrLf _
        & "	LEFT JOIN w AS w ON w.id_union = u.id_union " & vbCrLf _
        & "WHERE" & vbCrLf _
        & "	u.f_eliminar IS NULL " & vbCrLf _
        & "	AND u.id_caracteristica = 18 " & vbCrLf _
        & "	AND u.id_union = " & id_union


        dr = bbdd.consulta(sql)
        ' The last row read wins. With no characteristic 18 row, the count stays 0.
        While dr.Read()
            placas = CInt(dr.Item("placas"))
        End While
        dr.Close()
        bbdd.cerrarConexion()

        Return placas
    End Function
End Class
