''' <summary>
''' Runs the MySQL reads and writes behind the welder qualification screens. It lists employees with
''' their contract state on a date, looks up procedures (WPS), PQRs, delegations, laboratories and
''' qualification processes, and inserts, updates and soft-deletes qualification rows. Each method
''' opens its own Conexion, builds its SQL by concatenation, reads through a MySqlDataAdapter or a
''' data reader, and closes the connection before returning. Text arguments pass through EscaparSql
''' first, while Integer arguments and the _auth_id from the constructor are concatenated as they
''' are. Most list methods clear, refill and return a DataTable field of the instance, so a later
''' call overwrites a table handed out earlier; GetEmpleados2 and GetEmpleados2Todos share one
''' table, and GetExisteHomologacionSoldadores and GetHomologacionSoldadores share another.
''' </summary>
Public Class ConsultasHomologacionSoldador
    Public _auth_id As String = Nothing
    Public _permisos As ArrayList
    Public asunto As Integer
    Public id_cliente As Integer
    ''' <summary>
    ''' asunto and id_cliente arrive as String but are stored in Integer fields, so VB converts them
    ''' on assignment and a non-numeric text throws here. _auth_id is later written unquoted into
    ''' INSERT and UPDATE statements as empleado_crear or empleado_eliminar, so it has to hold a
    ''' numeric id.
    ''' </summary>
    Public Sub New(asunto As String, _auth_id As String, id_cliente As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
    End Sub
    ''' <summary>
    ''' One table per instance, reused by every GetEmpleados call; the caller gets this same object
    ''' back each time.
    ''' </summary>
    Dim TodosEmpleados As New DataTable
    Public Function GetEmpleados(fecha As String) As DataTable
        'Con esta consulta llenamos el combo de empleados, las condiciones que hay son la que indica el estado del empleado en la fecha de seguimiento de la consulta
        fecha = EscaparSql(fecha)
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' With no f_baja, the state is 'Prevision de entrada' if the contract starts after fecha,
        ' 'Alta' if it started before, and 'Sin Histórico' on the exact start day. With an f_baja,
        ' it is 'En Cartera' once fecha is past it, otherwise 'Alta (con Baja planificada)'.
        ' Because the join only keeps contracts where f_alta <= fecha <= f_baja (or no f_baja),
        ' this query can only yield 'Alta', 'Sin Histórico' or 'Alta (con Baja planificada)'. An
        ' employee with several contracts covering fecha appears once per contract.
        Dim cadena As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado 
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND ('" & fecha & "' >= hc.f_alta AND ('" & fecha & "' <= hc.f_baja OR hc.f_baja IS NULL)) ORDER BY nombre"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        ' Clearing first keeps rows from a previous date from mixing with the new fill.
        TodosEmpleados.Clear()
        da.Fill(TodosEmpleados)
        c.cerrarConexion()
        Return TodosEmpleados
    End Function
    Dim TodosEmpleados2 As New DataTable
    ''' <summary>
    ''' Returns one row per welder under contract on fecha, together with the renewal data of their
    ''' accepted, non-deleted qualifications. Employees without any such qualification still appear,
    ''' with null renewal columns, because of the LEFT JOIN.
    ''' </summary>
    Public Function GetEmpleados2(cod_empleado As Integer, fecha As String) As DataTable
        'Realizamos esta consulta para llenar la tabla del formulario donde saldrán todos los emplados, junto con el ultimo estado de dicho empleado
        fecha = EscaparSql(fecha)
        Dim where As String
        Dim group As String
        Dim campo As String
        ' -1 means all employees. The subquery is then grouped per employee and keeps the earliest
        ' renewal date (MIN), so each welder gets one joined row. Any other code filters the outer
        ' query to that employee and leaves the subquery ungrouped, giving one row per accepted
        ' qualification.
        If cod_empleado = -1 Then
            where = ""
            group = "GROUP BY h.cod_empleado"
            campo = "MIN(h.fecha_renovacion)"
        Else
            where = " WHERE e.cod_empleado = " & cod_empleado
            group = ""
            campo = "h.fecha_renovacion"
        End If
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' ordenar drops the first two characters of cod_soldador and casts the rest to a number,
        ' so a code ending in 10 sorts after one ending in 9. tipo_renovacion is 'Externa' once
        ' the renewal date has passed. Before that, it is 'Interna' only if some contract covered
        ' the day 180 days before the renewal, and 'Externa' otherwise. The HAVING, used without
        ' GROUP BY in the outer query, drops employees that have no cod_soldador.
        Dim cadena As String = "SELECT 
e.cod_empleado as codigo, 
concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, 
e.cod_soldador, 
e.dni, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado, 
cast(RIGHT(e.cod_soldador, LENGTH(e.cod_soldador)-2) AS UNSIGNED) as ordenar,
a.fecha_renovacion,
a.procedimiento,
a.tipo_renovacion,
e.cod_soldador_BP, 
e.cod_soldador_Portugal 
FROM empleados as e 
INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND ('" & fecha & "' >= hc.f_alta AND ('" & fecha & "' <= hc.f_baja OR hc.f_baja IS NULL))  
LEFT JOIN (SELECT 
h.cod_empleado, 
" & campo & " as fecha_renovacion,
hc.f_alta,
hc.f_baja,
DATE_ADD(h.fecha_renovacion,INTERVAL -180 DAY) as dif_dias,
w.procedimiento,
IF(Now() > h.fecha_renovacion, 'Externa', IF(hc.id_historico_contrato IS NOT NULL, 'Interna', 'Externa')) As tipo_renovacion
FROM gstpr_calidad_homol_homologacionesSoldadores as h
LEFT JOIN gstpr_calidad_wps as w on w.id_wps=h.id_wps
LEFT JOIN historico_contratos as hc on hc.cod_empleado=h.cod_empleado AND hc.f_alta <= DATE_ADD(h.fecha_renovacion,INTERVAL -180 DAY) AND (hc.f_baja >= DATE_ADD(h.fecha_renovacion,INTERVAL -180 DAY) OR hc.f_baja IS NULL)
WHERE h.fecha_eliminar IS NULL AND h.resultado = 1 " & group & ") as a on a.cod_empleado=e.cod_empleado " & where & " HAVING e.cod_soldador IS NOT NULL ORDER BY ordenar"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosEmpleados2.Clear()
        da.Fill(TodosEmpleados2)
        c.cerrarConexion()
        Return TodosEmpleados2
    End Function
    Public Function GetEmpleados2Todos(cod_empleado As Integer, fecha As String) As DataTable
        'Realizamos esta consulta para llenar la tabla del formulario donde saldrán todos los emplados, junto con el ultimo estado de dicho empleado
        fecha = EscaparSql(fecha)
        Dim where As String
        Dim group As String
        Dim campo As String
        If cod_empleado = -1 Then
            where = ""
            group = "GROUP BY h.cod_empleado"
            campo = "MIN(h.fecha_renovacion)"
        Else
            where = " WHERE e.cod_empleado = " & cod_empleado
            group = ""
            campo = "h.fecha_renovacion"
        End If
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' The correlated subquery picks max(f_alta) for the current employee; fecha is only used
        ' to label the state, not to filter rows.
        Dim cadena As String = "SELECT 
DISTINCT e.cod_empleado as codigo, 
concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, 
e.cod_soldador, 
e.dni, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado, 
cast(RIGHT(e.cod_soldador, LENGTH(e.cod_soldador)-2) AS UNSIGNED) as ordenar,
a.fecha_renovacion,
a.procedimiento,
a.tipo_renovacion,
e.cod_soldador_BP, 
e.cod_soldador_Portugal 
FROM empleados as e 
INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND hc.f_alta = (SELECT max(x.f_alta) FROM historico_contratos as x WHERE x.cod_empleado= e.cod_empleado) 
LEFT JOIN (SELECT 
h.cod_empleado, 
" & campo & " as fecha_renovacion,
hc.f_alta,
hc.f_baja,
DATE_ADD(h.fecha_renovacion,INTERVAL -180 DAY) as dif_dias,
w.procedimiento,
IF(Now() > h.fecha_renovacion, 'Externa', IF(hc.id_historico_contrato IS NOT NULL, 'Interna', 'Externa')) As tipo_renovacion
FROM gstpr_calidad_homol_homologacionesSoldadores as h
LEFT JOIN gstpr_calidad_wps as w on w.id_wps=h.id_wps
LEFT JOIN historico_contratos as hc on hc.cod_empleado=h.cod_empleado AND hc.f_alta <= DATE_ADD(h.fecha_renovacion,INTERVAL -180 DAY) AND (hc.f_baja >= DATE_ADD(h.fecha_renovacion,INTERVAL -180 DAY) OR hc.f_baja IS NULL)
WHERE h.fecha_eliminar IS NULL AND h.resultado = 1 " & group & ") as a on a.cod_empleado=e.cod_empleado " & where & " HAVING e.cod_soldador IS NOT NULL ORDER BY ordenar"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosEmpleados2.Clear()
        da.Fill(TodosEmpleados2)
        c.cerrarConexion()
        Return TodosEmpleados2
    End Function
    Dim TodosEmpleados3 As New DataTable
    ''' <summary>
    ''' Lists employees whose contract covers the database server's current time (Now()), with the
    ''' same state labels and ordenar column as GetEmpleados2, but sorted by name.
    ''' </summary>
    Public Function GetEmpleados3(fecha As String) As DataTable
        'Consulta para llenar el combobox de empleados en el formulario de homologacion de soldadores
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String = "SELECT e.cod_empleado as codigo, concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, e.cod_soldador, e.dni, 
If(hc.f_baja IS NULL, if(hc.f_alta > Now(), 'Prevision de entrada', If(hc.f_alta < Now(),'Alta', 'Sin Histórico')),if(hc.f_baja < Now(),'En Cartera', 'Alta (con Baja planificada)')) as estado_empleado, 
cast(RIGHT(e.cod_soldador, LENGTH(e.cod_soldador)-2) AS UNSIGNED) as ordenar
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND (Now() >= hc.f_alta AND (Now() <= hc.f_baja OR hc.f_baja IS NULL))  ORDER BY nombre"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosEmpleados3.Clear()
        da.Fill(TodosEmpleados3)
        c.cerrarConexion()
        Return TodosEmpleados3
    End Function
    Dim TodosWPS As New DataTable
    Public Function GetWPS() As DataTable
        'Consulta para llenar el combo de Procedimienos Realizados
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' Soft-deleted procedures (fecha_eliminar set) are left out; codigo carries id_wps for the
        ' combo's value.
        Dim cadena As String = "SELECT w.procedimiento AS nombre, w.id_wps as codigo FROM gstpr_calidad_wps as w WHERE w.fecha_eliminar IS NULL ORDER BY nombre"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosWPS.Clear()
        da.Fill(TodosWPS)
        c.cerrarConexion()
        Return TodosWPS
    End Function
    Dim TodosDatosWPS As New DataTable
    Public Function GetConsultaWPS(id_wps As Integer) As DataTable
        'Consulta que obtiene datos tales como el material, el tipo de union y disenyo del wps, para generar la consulta de los wps compatibles con el wps seleccionado
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' Joins the specimen table twice, once for each material group column of the WPS
        ' (n_P_y_grupo and n_P_y_grupo_2), so both materials come back in one row. It also joins
        ' the union type and design names. The result feeds the arguments of
        ' compatibilidad_procedimientos. The rows are left empty when the id does not exist or is
        ' soft-deleted.
        Dim cadena As String = "SELECT w.*, p1.probeta_material as p_1, p1.material as material1, p2.probeta_material as p_2, p2.material as material2, t.nombre_tipo_union, d.diseno FROM gstpr_calidad_wps as w 
LEFT JOIN gstpr_calidad_homol_probetas as p1 on p1.id_probetas=w.n_P_y_grupo
LEFT JOIN gstpr_calidad_homol_probetas as p2 on p2.id_probetas=w.n_P_y_grupo_2 
LEFT JOIN gstpr_calidad_homol_tipounion as t on t.id_tipo_union_homologacion=w.tipounion
LEFT JOIN gstpr_calidad_homol_diseño as d on d.id_diseno_homologacion=w.disenounion
WHERE w.fecha_eliminar IS NULL AND id_wps = " & id_wps
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosDatosWPS.Clear()
        da.Fill(TodosDatosWPS)
        c.cerrarConexion()
        Return TodosDatosWPS
    End Function
    Dim TodosPQR As New DataTable
    Public Function GetPQR() As DataTable
        'Consulta que llena el combo de PQR
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String = "SELECT p.pqr AS nombre, p.id_pqr as codigo FROM gstpr_calidad_homol_pqr as p WHERE p.fecha_eliminar IS NULL ORDER BY nombre"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosPQR.Clear()
        da.Fill(TodosPQR)
        c.cerrarConexion()
        Return TodosPQR
    End Function
    Dim TodosDelegaciones As New DataTable
    Public Function GetDelegaciones() As DataTable
        'Consulta que llena el combo de las delegaciones
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' The filter keeps the delegations with id_empresa = 1 whose name is not the literal '*
        ' BAJA'. Rows are returned in database order.
        Dim cadena As String = "SELECT d.delegacion AS nombre, d.id_delegacion AS codigo FROM delegaciones as d WHERE d.id_empresa = 1 and d.delegacion <> '* BAJA'"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosDelegaciones.Clear()
        da.Fill(TodosDelegaciones)
        c.cerrarConexion()
        Return TodosDelegaciones
    End Function
    Dim TodosProcesoHomologacion As New DataTable
    Public Function GetProcesoHomologacion() As DataTable
        'Consulta que llena el combo de los procesos de homologacion
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String = "SELECT p.nombre_proceso AS nombre, p.id_proceso_homologacion AS codigo FROM gstpr_calidad_homol_procesos as p WHERE p.fecha_eliminar IS NULL ORDER BY nombre"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosProcesoHomologacion.Clear()
        da.Fill(TodosProcesoHomologacion)
        c.cerrarConexion()
        Return TodosProcesoHomologacion
    End Function
    ''' <summary>
    ''' Returns fecha_realizacion of the process plus 182 days as yyyy-MM-dd text. If the id matches
    ''' no row, the loop never runs and the function returns Nothing.
    ''' </summary>
    Public Function GetFechaRenovacionProcesoHomologacion(id_proceso As Integer) As String
        'Consulta que obtiene la fecha de renovacion del proceso de homologacion
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        Dim dato As String
        cadena = "SELECT p.fecha_realizacion AS fecha FROM gstpr_calidad_homol_procesos as p WHERE p.id_proceso_homologacion = " & id_proceso
        Dim datos As MySqlConnector.MySqlDataReader = c.consulta(cadena)
        While datos.Read()
            ' DateAdd with "d" adds whole days, so a realization on day N gives N + 182; if
            ' several rows came back, the last one read would win.
            Dim días As String = DateAdd("d", Int32.Parse(182), datos("fecha")).ToString("yyyy-MM-dd")
            dato = días
        End While
        datos.Close()
        c.cerrarConexion()
        Return dato
    End Function
    Dim TodosLaboratorios As New DataTable
    Public Function GetLaboratorios() As DataTable
        'Consulta que llena el combo de los laboratorios
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' Unlike the other lookups there is no fecha_eliminar filter and no ORDER BY, so every
        ' laboratory row is listed in database order.
        Dim cadena As String = "SELECT laboratorio AS nombre, id_laboratorio AS codigo FROM gstpr_calidad_laboratorios"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosLaboratorios.Clear()
        da.Fill(TodosLaboratorios)
        c.cerrarConexion()
        Return TodosLaboratorios
    End Function
    ''' <summary>
    ''' Looks a process up by its exact name and returns its id_proceso_homologacion, or -1 when no
    ''' row matches.
    ''' </summary>
    Public Function ExisteProcesoHomologacion(nombre_proceso As String) As Integer
        'En la creación de la hoja para la presentación de la documentación se comprueba que ya ha sido creado el proceso de homologacion para saber en cual se crean los trabajadores y para ello buscaremos esta informacion en la tabla de procesos por medio del nombre de la presentacion de la documentación
        nombre_proceso = EscaparSql(nombre_proceso)
        Dim dato As Integer = -1
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        Dim dr As MySqlConnector.MySqlDataReader
        cadena = "SELECT id_proceso_homologacion, fecha_realizacion FROM gstpr_calidad_homol_procesos WHERE nombre_proceso = '" & nombre_proceso & "'"
        dr = c.consulta(cadena)
        If Not dr.HasRows Then
            dato = -1
            dr.Close()
        Else
            ' With duplicate names, the loop overwrites dato each time, so the id of the last row
            ' read is returned.
            While dr.Read()
                dato = dr("id_proceso_homologacion")
            End While
            dr.Close()
        End If
        c.cerrarConexion()
        Return dato
    End Function
    ''' <summary>
    ''' Creates a process row and returns its new id. A value of -1 for laboratorio, id_wps or
    ''' delegacion is stored as SQL Null. fecha_solicitud and fecha_crear take the server's Now(),
    ''' id_periodo_revision is always 4, and the creator is _auth_id. id_pqr is accepted but not
    ''' written.
    ''' </summary>
    Public Function InsertProcesoHomologacion(nombre_proceso As String, fecha_realizacion As String, laboratorio As Integer, id_wps As Integer, id_pqr As Integer, delegacion As Integer) As Integer
        'Insertamos los datos en la tabla de los procesos de homologacion
        nombre_proceso = EscaparSql(nombre_proceso)
        fecha_realizacion = EscaparSql(fecha_realizacion)
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String = "INSERT INTO gstpr_calidad_homol_procesos (nombre_proceso, fecha_solicitud, fecha_realizacion, laboratorio, id_wps, delegacion, empleado_crear, fecha_crear, id_periodo_revision) 
VALUES ('" & nombre_proceso & "', Now(), '" & fecha_realizacion & "', " & IIf(laboratorio = -1, "Null", laboratorio) & ", " & IIf(id_wps = -1, "Null", id_wps) & ", 
" & IIf(delegacion = -1, "Null", delegacion) & ", " & _auth_id & ", Now(), 4)"
        c.manipuladorDatos(cadena)
        Dim id_proceso As Integer
        ' The id is read back through the same open Conexion, before it is closed, right after the
        ' insert.
        id_proceso = c.ultimo_id("gstpr_calidad_homol_procesos")
        c.cerrarConexion()
        Return id_proceso
    End Function
    ''' <summary>
    ''' accion selects the operation: 1 inserts a new qualification, 0 updates an existing one, and
    ''' 2 soft-deletes one and inserts its replacement; any other value runs nothing. Across all
    ''' three operations, observaciones equal to "" (Nothing also compares equal in VB) becomes
    ''' Null, fecha_renovacion "#" becomes Null, and enproceso -1 becomes Null.
    ''' </summary>
    Public Function InsertHomologacionSoldador(accion As Integer, cod_empleado As Integer, id_wps As Integer, id_proceso_homologacion As Integer, aceptado As Integer, observaciones As String, fecha_renovacion As String, renovacion_interna As Integer, id_homologacion As Integer, enproceso As Integer) As Integer
        observaciones = EscaparSql(observaciones)
        fecha_renovacion = EscaparSql(fecha_renovacion)
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        ' The nombre column is built as cod_empleado_id_wps, e.g. employee 15 with WPS 3 gives
        ' '15_3'. resultado and renovacion_interna are not set on this path. The return value is
        ' the new id from ultimo_id, replacing the id_homologacion argument.
        If accion = 1 Then
            cadena = "INSERT INTO gstpr_calidad_homol_homologacionesSoldadores (cod_empleado, id_wps, id_proceso_homologacion, observaciones, nombre, empleado_crear, fecha_crear, fecha_renovacion, 
participa_en_proceso) VALUES (" & cod_empleado & ", " & id_wps & ", " & id_proceso_homologacion & ", " & IIf(observaciones = "", "Null", "'" & observaciones & "'") & ", 
'" & cod_empleado & "_" & id_wps & "', " & _auth_id & ", Now(), " & IIf(fecha_renovacion = "#", "Null", "'" & fecha_renovacion & "'") & ", " & IIf(enproceso = -1, "Null", enproceso) & ")"
            c.manipuladorDatos(cadena)
            id_homologacion = c.ultimo_id("gstpr_calidad_homol_homologacionesSoldadores")
        ElseIf accion = 0 Then
            cadena = "UPDATE gstpr_calidad_homol_homologacionesSoldadores SET fecha_renovacion = " & IIf(fecha_renovacion = "#", "Null", "'" & fecha_renovacion & "'") & ", resultado = " & aceptado & ", renovacion_interna = " & renovacion_interna & " WHERE id_homologacion = " & id_homologacion
            c.manipuladorDatos(cadena)
        ElseIf accion = 2 Then
            cadena = "UPDATE gstpr_calidad_homol_homologacionesSoldadores SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_homologacion = " & id_homologacion
            c.manipuladorDatos(cadena)
            cadena = "INSERT INTO gstpr_calidad_homol_homologacionesSoldadores (cod_empleado, id_wps, id_proceso_homologacion, observaciones, nombre, empleado_crear, fecha_crear, fecha_renovacion, 
participa_en_proceso, resultado, renovacion_interna) VALUES (" & cod_empleado & ", " & id_wps & ", " & id_proceso_homologacion & ", " & IIf(observaciones = "", "Null", "'" & observaciones & "'") & ", 
'" & cod_empleado & "_" & id_wps & "', " & _auth_id & ", Now(), " & IIf(fecha_renovacion = "#", "Null", "'" & fecha_renovacion & "'") & ", " & IIf(enproceso = -1, "Null", enproceso) & ", " & aceptado & ", " & renovacion_interna & ")"
            c.manipuladorDatos(cadena)
        End If
        c.cerrarConexion()
        Return id_homologacion
    End Function
    ''' <summary>
    ''' Returns "0" when the employee has no live qualification in the process. Otherwise it returns
    ''' count_id_employee_wps_process from the last row, e.g. two rows whose last has id 40,
    ''' employee 15, WPS 3 and process 7 give "2_40_15_3_7". id_wps here comes from the process row,
    ''' not from the qualification.
    ''' </summary>
    Public Function GetExisteHomologacionSoldadores(cod_empleado As Integer, proceso As Integer) As String
        'Comprobamos si en el procedimiento ya se encuentra ese operario
        Dim dato As String = "0"
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        cadena = "SELECT h.id_homologacion, h.cod_empleado, p.id_wps, p.id_proceso_homologacion
FROM gstpr_calidad_homol_homologacionesSoldadores as h 
LEFT JOIN gstpr_calidad_homol_procesos as p on p.id_proceso_homologacion = h.id_proceso_homologacion
WHERE h.id_proceso_homologacion = " & proceso & " AND h.cod_empleado = " & cod_empleado & " AND h.fecha_eliminar IS NULL"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosHomologacionSoldadores.Clear()
        da.Fill(TodosHomologacionSoldadores)
        c.cerrarConexion()
        If TodosHomologacionSoldadores.Rows.Count = 0 Then
        Else
            ' Each pass overwrites dato; only the count and the last row's values survive.
            For Each d As Object In TodosHomologacionSoldadores.Rows
                dato = TodosHomologacionSoldadores.Rows.Count & "_" & d("id_homologacion") & "_" & d("cod_empleado") & "_" & d("id_wps") & "_" & d("id_proceso_homologacion")
            Next
        End If
        Return dato
    End Function
    Dim TodosHomologacionSoldadores As New DataTable
    ''' <summary>
    ''' Lists one employee's accepted, non-deleted qualifications with procedure name and contract
    ''' state on fecha. The INNER JOIN keeps only qualifications whose employee exists and has a
    ''' contract covering fecha; otherwise the table comes back empty.
    ''' </summary>
    Public Function GetHomologacionSoldadores(cod_empleado As Integer, fecha As String) As DataTable
        fecha = EscaparSql(fecha)
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        cadena = "SELECT h.id_homologacion, h.cod_empleado, h.id_wps, h.resultado, concat(e.apellidos, ', ', e.nombre) AS nombre, e.cod_soldador, e.dni, w.procedimiento, 
If(hc.f_baja IS NULL, if(hc.f_alta > '" & fecha & "', 'Prevision de entrada', If(hc.f_alta < '" & fecha & "','Alta', 'Sin Histórico')),if(hc.f_baja < '" & fecha & "','En Cartera', 'Alta (con Baja planificada)')) as estado_empleado 
FROM gstpr_calidad_homol_homologacionesSoldadores as h 
LEFT JOIN empleados as e on e.cod_empleado=h.cod_empleado
LEFT JOIN gstpr_calidad_wps as w on w.id_wps=h.id_wps
INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND ('" & fecha & "' >= hc.f_alta AND ('" & fecha & "' <= hc.f_baja OR hc.f_baja IS NULL))
WHERE h.fecha_eliminar IS NULL AND h.resultado = 1 AND h.cod_empleado = " & cod_empleado

        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosHomologacionSoldadores.Clear()
        da.Fill(TodosHomologacionSoldadores)
        c.cerrarConexion()
        Return TodosHomologacionSoldadores
    End Function
    Dim TodosProcesoHomologacionSoldadores As New DataTable
    ''' <summary>
    ''' Returns the people called to one process with a Resultado label and their id_homologacion,
    ''' which InsertHomologacionSoldador needs for accion 0 or 2.
    ''' </summary>
    Public Function FiltrarConvocadosProcesoHomologacion(id_proceso As Integer) As DataTable
        'Filtramos los convocados al proceso de homologacion por su id_proceso
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        ' The label is 'No realizado' while the process date is still in the future. Past that
        ' date, it is 'No Presentado' if resultado is null, 'Aceptado' if it is 1, and 'No
        ' Aceptado' for any other value. A missing process gives a null date, so the first test is
        ' false and the result decides.
        cadena = "SELECT e.cod_empleado as codigo, concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, e.cod_soldador, e.dni, h.id_homologacion, 
IF(p.fecha_realizacion > Now(),'No realizado', IF(ISNULL(h.resultado), 'No Presentado', IF(h.resultado = 1, 'Aceptado', 'No Aceptado'))) as Resultado
FROM gstpr_calidad_homol_homologacionesSoldadores as h 
LEFT JOIN empleados as e on e.cod_empleado = h.cod_empleado 
LEFT JOIN gstpr_calidad_homol_procesos as p on p.id_proceso_homologacion = h.id_proceso_homologacion 
WHERE h.fecha_eliminar IS NULL AND h.id_proceso_homologacion = " & id_proceso

        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        TodosProcesoHomologacionSoldadores.Clear()
        da.Fill(TodosProcesoHomologacionSoldadores)
        c.cerrarConexion()
        Return TodosProcesoHomologacionSoldadores
    End Function
    Dim Todoswpscompatibles As New DataTable
    ''' <summary>
    ''' Finds other WPS rows that match the given one on both material groups, filler rod,
    ''' electrode, union type and design, excluding idwps itself.
    ''' </summary>
    Public Function compatibilidad_procedimientos(idwps As Integer, material1 As Integer, gtaw As String, smaw As String, tipounion As Integer, diseno As Integer, material2 As Integer, total As Integer, minespesor As Decimal, maxespesor As Decimal) As DataTable
        'Hacemos la busqueda de los wps compatibles con el wps introducido en el formulario del soldador, filtrando por el tipo de union, diseño, material, los decimales de los espesores tienen que estar separados por punto si no te manda una consulta vacia por lo tanto hay que utilizar el replace(",",".")
        gtaw = EscaparSql(gtaw)
        smaw = EscaparSql(smaw)
        Dim espesor As String
        ' total = 1 skips the thickness filter entirely. Any other value keeps only rows with
        ' espesor1 strictly above minespesor and espesor2 strictly below maxespesor.
        If total = 1 Then
            espesor = ""
        Else
            ' Decimal.ToString follows the current culture, so under a comma culture 2.5 prints as
            ' "2,5". The Replace turns it back into the SQL literal 2.5; without it MySQL would
            ' read "2,5" differently and the filter would match nothing. The HAVING works here
            ' without GROUP BY because espesor1 and espesor2 are in the select list.
            espesor = " HAVING w.espesor1 > " & minespesor.ToString().Replace(",", ".") & " AND w.espesor2 < " & maxespesor.ToString().Replace(",", ".")
        End If
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String = "SELECT w.procedimiento AS nombre, w.id_wps as codigo, w.espesor1, w.espesor2 FROM gstpr_calidad_wps as w WHERE w.fecha_eliminar IS NULL AND w.id_wps <> " & idwps & " AND w.n_P_y_grupo = " & material1 & " 
AND w.varilla = '" & gtaw & "' AND w.electrodo = '" & smaw & "' AND w.tipounion = " & tipounion & " AND w.disenounion = " & diseno & " AND w.n_P_y_grupo_2 = " & material2 & espesor & " ORDER BY nombre"
        Dim da As New MySqlConnector.MySqlDataAdapter(cadena, c.conexion)
        Todoswpscompatibles.Clear()
        da.Fill(Todoswpscompatibles)
        c.cerrarConexion()
        Return Todoswpscompatibles
    End Function
    ''' <summary>
    ''' Returns the value of one column for the row whose campo_id equals id_, as text. tabla, campo
    ''' and campo_id are placed into the SQL exactly as given, so they have to be real table and
    ''' column names. With no matching row, the function returns Nothing; with several, the last one
    ''' read is returned.
    ''' </summary>
    Public Function Getconsultatabla(tabla As String, campo As String, campo_id As String, id_ As Integer) As String
        'Función que rellena un combo, esta función rellena dando 2 string, sin necesidad de crear datatable para cada combo, la hemos utilizado para los combos de seguimiento y lo hemos reutilizado para estos
        Dim dato As String
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        cadena = "SELECT " & campo & " as nombre FROM " & tabla & " WHERE " & campo_id & " = " & id_
        Dim dr As MySqlConnector.MySqlDataReader = c.consulta(cadena)
        While dr.Read()
            dato = dr("nombre")
        End While
        dr.Close()
        c.cerrarConexion()
        Return dato
    End Function
    ''' <summary>
    ''' Returns MAX of the given column over the whole table. Table and column names are inserted as
    ''' given, as in Getconsultatabla.
    ''' </summary>
    Public Function maximoidtabla(tabla As String, campo As String) As Integer
        'Función que obtiene el valor maximo de un campo dado una tabla
        Dim dato As Integer
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        cadena = "SELECT MAX(" & campo & ") as max_id FROM " & tabla
        Dim dr As MySqlConnector.MySqlDataReader = c.consulta(cadena)
        While dr.Read()
            dato = dr("max_id")
        End While
        dr.Close()
        c.cerrarConexion()
        Return dato
    End Function
    ''' <summary>
    ''' Adds the number of days of the revision period linked to the file type documento to fecha.
    ''' For example, a period of 365 days moves fecha forward by 365 days. The WHERE on d turns the
    ''' LEFT JOIN into a match that requires a documentation row.
    ''' </summary>
    Public Function GetFechaRenovacion(fecha As String, documento As Integer) As String
        'Calcula la fecha de renovacion del soldador dependiendo del tipo de periodo que este relacionado con el tipo de fichero, para que en las fichas de los trabajadores aparezcan las fechas de renovacion que tienen
        Dim dato As String
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cadena As String
        cadena = "SELECT p.dias FROM periodos_revision as p LEFT JOIN gstpr_calidad_documentacion as d on d.id_periodo_revision=p.id_periodo_revision WHERE d.id_tipo_fichero = " & documento
        Dim dr As MySqlConnector.MySqlDataReader = c.consulta(cadena)
        While dr.Read()
            ' CDate parses fecha with the current culture, so the caller's text must be in a
            ' format that culture accepts.
            Dim días As Date = DateAdd("d", Int32.Parse(dr("dias")), CDate(fecha))
            ' Assigning the Date to the String converts it with the current culture's date format,
            ' unlike the yyyy-MM-dd text from GetFechaRenovacionProcesoHomologacion. If no period
            ' matches, the function returns Nothing.
            dato = días
        End While
        dr.Close()
        c.cerrarConexion()
        Return dato
    End Function
    ''' <summary>
    ''' Escapes quote and backslash characters with MySqlHelper.EscapeString so the text can sit
    ''' inside a quoted SQL literal. Nothing is passed through unchanged, which the "" and "#"
    ''' checks in the insert methods then treat as an empty value and as a date respectively.
    ''' </summary>
    Private Shared Function EscaparSql(valor As String) As String
        If valor Is Nothing Then Return valor
        Return MySqlConnector.MySqlHelper.EscapeString(valor)
    End Function
End Class
