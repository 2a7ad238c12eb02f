' Data-access layer for the production forms, built around the asunto and id_cliente given to the
' constructor, which most queries below concatenate to limit their rows. Most Get methods open a
' fresh Conexion, run one MySQL query and close the connection before returning. List getters
' clear a DataTable field, fill it and return that same instance, so every call of a getter
' refills the table that earlier callers still hold. Scalar getters read with a MySqlDataReader,
' keep the last row read and fall back to markers such as -1, "x" or "A" when nothing is found.
' The last part holds UI helpers, a mail sender and the Tarragona rules that split client hours
' into lines.
Imports MySqlConnector
Imports System.Net.Mail
Public Class Consultas_Form_Produccion
    Public _auth_id As String
    ''' <summary>
    ''' Set once by the constructor and concatenated into most SQL text below, so they decide which
    ''' asunto or client a query sees. GetasuntosMtto, GetSubasuntos, GetNot_sin_Certifcacion and
    ''' GetN_CertifcacionesAsunto take their own asunto parameter, which hides this field inside
    ''' those methods.
    ''' </summary>
    Public asunto, id_cliente As Integer
    Public _permisos As ArrayList
    ''' <summary>
    ''' One-row summary tables for the three GetCalcular_resumen_asunto_* methods; each call clears
    ''' and refills the same instance, so a grid bound to an earlier result changes with the next
    ''' call.
    ''' </summary>
    Private Resumen_not As New DataTable
    Private Resumen_horas As New DataTable
    Private Resumen_importe As New DataTable
    ''' <summary>
    ''' Separate tables for GetEmpleados, GetEmpleados1 and GetEmpleados2, so refilling one of them
    ''' leaves the rows of the other two untouched.
    ''' </summary>
    Private todosEmpleados, todosEmpleados1, todosEmpleados2 As New DataTable
    Private idsEmpleados As New Hashtable
    ''' <summary>
    ''' Lookup tables shared across calls; each getter clears its table before Fill because a
    ''' DataAdapter adds rows to whatever the table already holds, and without Clear a second call
    ''' would return the list twice.
    ''' </summary>
    Private todosnot, todosnotNueva, todostipoHoraNorravex, todostipoImproductivos, todoslineaContrato, todossupervisores, todossubasuntos, todosclasificacion, todostipo_actividad, todostipo_not As New DataTable
    ''' <summary>
    ''' Last value read by GetasuntosMtto; it is assigned only inside the read loop, so an asunto
    ''' with no row returns the value of the previous call, or 0 on a fresh instance.
    ''' </summary>
    Private todosasuntosMtto As Integer
    ''' <summary>
    ''' Last results of GetBuscarCertificacion and GetReapertura; both methods set -1 explicitly
    ''' when their query returns no row.
    ''' </summary>
    Private NumeroCertificacion, Reapertura As Integer
    ''' <summary>
    ''' Result of GetMaximaReapertura, held as id_not and orden joined by an underscore, or "-1".
    ''' </summary>
    Private MaximaReapertura As String
    ''' <summary>
    ''' Last name read by GetNombreEmpleado; with no matching employee the previous name stays and
    ''' is returned again.
    ''' </summary>
    Private NombreEmpleado As String
    ''' <summary>
    ''' Zone list of GetZonaRefineria; it is cleared and refilled only when the OT has a usable tag,
    ''' otherwise it keeps the rows of an earlier call.
    ''' </summary>
    Private ZonaRefineria As New DataTable
    ''' <summary>
    ''' Result tables of the per-OT, per-employee and per-asunto lookups further down; like the
    ''' others they are cleared and refilled on every call and handed out by reference.
    ''' </summary>
    Private TodosUltimoDiaTrabajado, TodosEmpleadosJefeEquipoDia, TodosEmpleadosObra, TodosHorasEmpleadosDia, TodosHoraspreciario, TodosNotSinCertificacion, TodosN_CertificacionesAsunto As New DataTable
    ''' <summary>
    ''' Document catalogue of the asunto and the uploads for one OT and document pair, filled by
    ''' GetDocumentosOt and GetDocumentosSubidosOt.
    ''' </summary>
    Private todosDocumentosOt, todosDocumentosSubidosOt As New DataTable
    ''' <summary>
    ''' Mail address found by GetDocumentosOtCalidad, or "x" when there is none.
    ''' </summary>
    Private calidad As String
    ''' <summary>
    ''' Result tables of Getincidencias and GetTNP.
    ''' </summary>
    Private todosIncidencias, todosTNP As New DataTable
    ''' <summary>
    ''' Filled by GetConceptosTipo; Dim at class level makes it Private like the fields above.
    ''' </summary>
    Dim todosConceptosTipo As New DataTable
    ''' <summary>
    ''' The parameters arrive as strings and are converted to Integer when assigned to the Integer
    ''' fields, so text that is not numeric makes the constructor throw; _auth_id is kept as given.
    ''' </summary>
    Sub New(ByVal asunto As String, ByVal _auth_id As String, ByVal id_cliente As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
    End Sub
    ''' <summary>
    ''' Returns the active employees plus those in gstpr_prod_empleados_no_solvirel as one nombre
    ''' and codigo list, and as a side effect rebuilds idsEmpleados from that list, so
    ''' getIdsEmpleados is only current after this method has run.
    ''' </summary>
    Function GetEmpleados() As DataTable
        'id empleado y nombre, los que quedan inactivos los quito en 3 meses
        idsEmpleados.Clear()
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' Each employee is joined only to the contract with the latest f_alta, and that contract
        ' must have no f_baja or one within the last 90 days: a baja 60 days ago keeps the
        ' employee, one 100 days ago drops it. The second UNION branch adds names without the
        ' _code suffix, UNION drops identical rows, and ORDER BY sorts the combined list.
        Dim sql As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
INNER JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado and hc.f_alta = (SELECT max(x.f_alta) FROM historico_contratos as x WHERE x.cod_empleado= e.cod_empleado) 
And (hc.f_baja IS NULL or hc.f_baja > DATE_SUB(now(),INTERVAL 90 DAY))
UNION
SELECT CONCAT(apellidos, ', ', nombre) AS nombre, id_empleado_no_solvirel as codigo FROM gstpr_prod_empleados_no_solvirel
ORDER BY nombre"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosEmpleados.Clear()
        adaptador.Fill(todosEmpleados)

        ' ContainsKey guards Hashtable.Add, which throws on a duplicate key, so a codigo that
        ' appears in both UNION branches is added once and the loop does not stop there.
        For Each dato In todosEmpleados.Rows
            If Not idsEmpleados.ContainsKey(dato.item("codigo")) Then idsEmpleados.Add(dato.item("codigo"), todosEmpleados)
        Next
        conexionBD.cerrarConexion()
        Return todosEmpleados
    End Function
    ''' <summary>
    ''' Hands out the live Hashtable, not a copy, so the next GetEmpleados call clears and refills
    ''' what callers already hold.
    ''' </summary>
    Function getIdsEmpleados() As Hashtable
        Return idsEmpleados
    End Function
    Function GetEmpleados1() As DataTable
        'id empleado y nombre, estan todos para su adaptación posterior
        Dim conexion1 As Conexion = New Conexion
        If conexion1.isOpen = False Then conexion1.abrirConexion()
        Dim sql1 As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
INNER JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado and hc.f_alta = (SELECT max(x.f_alta) FROM historico_contratos as x WHERE x.cod_empleado= e.cod_empleado) 
And (hc.f_baja IS NULL or hc.f_baja > DATE_SUB(now(),INTERVAL 90 DAY))"
        Dim adaptador1 As New MySqlDataAdapter(sql1, conexion1.conexion)
        'Aplicar consulta
        todosEmpleados1.Clear()
        adaptador1.Fill(todosEmpleados1)
        conexion1.cerrarConexion()
        Return todosEmpleados1
    End Function
    Function GetEmpleados2() As DataTable
        'id empleado y nombre, estan todos para su adaptación posterior
        Dim conexion2 As Conexion = New Conexion
        If conexion2.isOpen = False Then conexion2.abrirConexion()
        Dim sql2 As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
INNER JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado and hc.f_alta = (SELECT max(x.f_alta) FROM historico_contratos as x WHERE x.cod_empleado= e.cod_empleado) 
And (hc.f_baja IS NULL or hc.f_baja > DATE_SUB(now(),INTERVAL 90 DAY))"
        Dim adaptador2 As New MySqlDataAdapter(sql2, conexion2.conexion)
        'Aplicar consulta
        todosEmpleados2.Clear()
        adaptador2.Fill(todosEmpleados2)
        conexion2.cerrarConexion()
        Return todosEmpleados2
    End Function
    ''' <summary>
    ''' Lists the non-deleted OTs of the form's asunto with n_ot as the display name, highest id_not
    ''' first.
    ''' </summary>
    Function GetNot() As DataTable 'cod_not y not
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT n.id_not as codigo, n.n_ot as nombre FROM gstpr_prod_not AS n 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto = " & asunto & " ORDER BY n.id_not desc"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosnot.Clear()
        adaptador.Fill(todosnot)
        conexionBD.cerrarConexion()
        Return todosnot
    End Function
    ''' <summary>
    ''' Same OT rows as GetNot but shows not_nueva as the name, so both lists share their codigo
    ''' values and differ only in the text shown.
    ''' </summary>
    Function GetNot_nueva() As DataTable 'cod_not y not
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT n.id_not as codigo, n.not_nueva AS nombre FROM gstpr_prod_not AS n WHERE n.fecha_eliminacion IS NULL AND n.id_asunto = " & asunto & " ORDER BY n.id_not desc"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosnotNueva.Clear()
        adaptador.Fill(todosnotNueva)
        conexionBD.cerrarConexion()
        Return todosnotNueva
    End Function
    ''' <summary>
    ''' Lists the predefined concepts of the asunto that have no fecha_eliminar, sorted by concepto
    ''' in descending order.
    ''' </summary>
    Function GetConceptosTipo() As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT c.id_concepto_predefinido as codigo, c.concepto as nombre FROM gstpr_prod_descripciones_tipo AS c 
WHERE c.fecha_eliminar IS NULL AND c.asunto = " & asunto & " ORDER BY c.concepto desc"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosConceptosTipo.Clear()
        adaptador.Fill(todosConceptosTipo)
        conexionBD.cerrarConexion()
        Return todosConceptosTipo
    End Function
    ''' <summary>
    ''' Hour types defined for the client in id_cliente, as codigo and nombre pairs.
    ''' </summary>
    Function Gettipo_hora_cl() As DataTable 'Para Norravex
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT id_tipo_hora_cliente as codigo, tipo_hora_cliente AS nombre FROM gstpr_prod_tipo_hora_cliente WHERE id_cliente= " & id_cliente
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todostipoHoraNorravex.Clear()
        adaptador.Fill(todostipoHoraNorravex)
        conexionBD.cerrarConexion()
        Return todostipoHoraNorravex
    End Function
    ''' <summary>
    ''' Reads the default client hour type from the asunto's contract row in
    ''' gstpr_prod_contrato_cliente; the result is 0 when the asunto has no contract row, because
    ''' the Integer local is never assigned.
    ''' </summary>
    Function GetTipo_hora_cliente_por_defecto() As Integer
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT cc.id_tipo_hora_cliente_por_defecto FROM gstpr_prod_contrato_cliente AS cc WHERE cc.id_asunto = " & asunto
        Dim tipo_hora_defecto As Integer
        'Aplicar consulta
        Dim data As MySqlDataReader = conexionBD.consulta(sql)
        While data.Read
            ' IIf turns a NULL column into -1; the loop keeps overwriting, so with several
            ' contract rows for one asunto the last row read wins.
            tipo_hora_defecto = IIf(IsDBNull(data.Item("id_tipo_hora_cliente_por_defecto")), -1, data.Item("id_tipo_hora_cliente_por_defecto"))
        End While
        data.Close()
        conexionBD.cerrarConexion()
        Return tipo_hora_defecto
    End Function
    ''' <summary>
    ''' Non-productive codes of the client; besides codigo and nombre it returns codigo_improd as a
    ''' third column.
    ''' </summary>
    Function GetImproductivo() As DataTable 'Para Norravex
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT id_cod_improductivo as codigo, definicion as nombre, codigo_improd FROM gstpr_prod_codigo_improductivo WHERE id_cliente= " & id_cliente & ""
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todostipoImproductivos.Clear()
        adaptador.Fill(todostipoImproductivos)
        conexionBD.cerrarConexion()
        Return todostipoImproductivos
    End Function
    ''' <summary>
    ''' Finds the zone rows for an OT by taking the first three characters of its tag and matching
    ''' them against Ubicacion_TAG, so a tag starting with "U12" selects the rows whose
    ''' Ubicacion_TAG is "U12".
    ''' </summary>
    Function GetZonaRefineria(ByVal id_not As Integer) As DataTable
        Dim id_tag As String
        Dim conexionBD As Conexion = New Conexion
        Dim Data As MySqlDataReader 'obtener datos
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql1 As String = "SELECT n.tag FROM gstpr_prod_not AS n WHERE n.id_not = " & id_not
        Dim adaptador1 As New MySqlDataAdapter(sql1, conexionBD.conexion)
        'Aplicar consulta
        Data = conexionBD.consulta(sql1)
        ' A missing OT and a NULL tag both set id_tag to "x", and the marker passes through Left
        ' unchanged, which is what the check below uses to skip the zone query.
        If Not Data.HasRows Then
            id_tag = "x"
            Data.Close()
        Else
            While Data.Read
                id_tag = IIf(IsDBNull(Data.Item("tag")), "x", Data.Item("tag"))
            End While
            Data.Close()
        End If
        Dim id_tag3 As String
        ' Left takes at most three characters, so a tag shorter than three characters is used
        ' whole.
        id_tag3 = Left(id_tag, 3)
        'poner letra a todos zona  a las que no tiene TAG
        If id_tag3 <> "x" Then
            ' Reached only with a real tag, which is bound as @ubicacion; when this branch is
            ' skipped ZonaRefineria is not cleared and the method returns whatever an earlier call
            ' put there.
            sql1 = "SELECT t.id_tag as codigo, t.zona as nombre FROM gstpr_prod_tag AS t WHERE t.Ubicacion_TAG = @ubicacion"
            Dim adaptador As New MySqlDataAdapter(sql1, conexionBD.conexion)
            adaptador.SelectCommand.Parameters.AddWithValue("@ubicacion", id_tag3)
            'Aplicar consulta
            ZonaRefineria.Clear()
            adaptador.Fill(ZonaRefineria)
        End If
        conexionBD.cerrarConexion()
        Return ZonaRefineria
    End Function
    ''' <summary>
    ''' Returns the end date of a non-deleted OT, used by GetLineasContrato; the caller receives a
    ''' Date in every case.
    ''' </summary>
    Private Function fecha_fin_ot(ByVal n_ot As Integer) As Date
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader 'obtener datos
        Dim todosfecha_fin_ot As Date
        Dim sql As String = "SELECT n.fecha_fin FROM gstpr_prod_not AS n WHERE n.fecha_eliminacion IS NULL AND n.id_not = " & n_ot
        'Aplicar consulta
        Data = conexionBD.consulta(sql)
        ' A NULL fecha_fin becomes the current moment, so an OT still open counts as ending now;
        ' with no matching row the loop never runs and the Date default value is returned.
        While Data.Read
            If IsDBNull(Data.Item("fecha_fin")) Then
                todosfecha_fin_ot = Now
            Else
                todosfecha_fin_ot = Data.Item("fecha_fin")
            End If

        End While
        Data.Close()
        conexionBD.cerrarConexion()
        Return todosfecha_fin_ot
    End Function

    ''' <summary>
    ''' Lists the price-list lines of the asunto as codigo and nombre pairs; fecha_valor_preciario_
    ''' chooses which version of the price list is read.
    ''' </summary>
    Function GetLineasContrato(ByVal id_not As Integer, ByVal fecha_buscar As String, ByVal fecha_valor_preciario_ As String) As DataTable
        ''cod preciario y "codigo" "concepto"
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim condicion0 As String = " AND p.fecha_fin_preciario IS NULL"
        If asunto = 10504 Then
            If fecha_fin_ot(id_not) < "2020-07-09" Then
                condicion0 = " AND p.fecha_fin_preciario = '2020-07-08'"
            End If
        ElseIf asunto = 46435 Then
            If fecha_fin_ot(id_not) < "2022-12-01" Then
                condicion0 = " AND p.fecha_fin_preciario = '2022-11-30'"
            End If
        End If
        ' fecha_valor_preciario_ must be in yyyy-MM-dd form to be recognised: equal to today's
        ' date it selects the open price list (fecha_fin_preciario IS NULL), and any other date
        ' selects the lines whose fecha_fin_preciario equals that date, bound through
        ' @fecha_valor_preciario.
        If fecha_valor_preciario_ = Now.ToString("yyyy-MM-dd") Then
            condicion0 = " AND p.fecha_fin_preciario IS NULL"
        Else
            condicion0 = " AND p.fecha_fin_preciario = @fecha_valor_preciario"
        End If
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' nombre joins linea and descripcion with " - ", e.g. linea 4.1 with descripcion Soldadura
        ' shows as "4.1 - Soldadura"; the asunto field itself is concatenated.
        Dim sql As String = "SELECT p.id_preciario AS codigo, CONCAT(p.linea, ' - ', p.descripcion) AS nombre FROM gstpr_prod_preciario AS p
WHERE p.id_asunto= " & asunto & condicion0 '' Si se pasa la fecha del filtro sera fecha_fin_preciario = fecha valor del filtro

        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@fecha_valor_preciario", fecha_valor_preciario_)
        'Aplicar consulta
        todoslineaContrato.Clear()
        adaptador.Fill(todoslineaContrato)
        conexionBD.cerrarConexion()
        Return todoslineaContrato
    End Function
    ''' <summary>
    ''' Lists the documents defined for the asunto with their requerido flag; its codigo is the
    ''' id_documento that GetDocumentosSubidosOt, GetDocumentosOtCalidad and Get_imagen_documento
    ''' take.
    ''' </summary>
    Function GetDocumentosOt() As DataTable 'Gestión_de_documentos
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT d.id_documento AS codigo, d.nombre_documento AS nombre, d.requerido FROM gstpr_prod_documento_ot AS d
WHERE d.asunto= " & asunto
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosDocumentosOt.Clear()
        adaptador.Fill(todosDocumentosOt)
        conexionBD.cerrarConexion()
        Return todosDocumentosOt
    End Function
    ''' <summary>
    ''' Returns the correo of a document flagged calidad = '1'; "x" when the document is not
    ''' flagged, does not exist or has no address, and the last row's address if several match.
    ''' </summary>
    Function GetDocumentosOtCalidad(ByVal id_documento As Integer) As String
        Dim conexionBD As Conexion = New Conexion
        Dim Data As MySqlDataReader
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT d.correo FROM gstpr_prod_documento_ot AS d
WHERE d.calidad = '1' AND d.id_documento= " & id_documento
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Data = conexionBD.consulta(sql)
        ' HasRows is tested first so the no-row case sets "x" itself; the calidad field would
        ' otherwise keep the address found by the previous call.
        If Not Data.HasRows Then
            calidad = "x"
            Data.Close()
        Else
            While Data.Read
                calidad = IIf(IsDBNull(Data.Item("correo")), "x", Data.Item("correo"))
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return calidad
    End Function
    ''' <summary>
    ''' Rows already stored in gstpr_prod_documentacion_gestion for one OT and one document; an
    ''' empty table means nothing is recorded for that pair, and a NULL id_upload is the case
    ''' Get_imagen_documento maps to its default image.
    ''' </summary>
    Function GetDocumentosSubidosOt(ByVal id_not As Integer, ByVal id_documento As Integer) As DataTable 'Gestión_de_documentos
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT d.id_documentacion AS codigo, d.id_not, d.id_documento as documento, d.requerido, d.id_upload FROM gstpr_prod_documentacion_gestion AS d
WHERE id_not= " & id_not & " AND id_documento= " & id_documento
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosDocumentosSubidosOt.Clear()
        adaptador.Fill(todosDocumentosSubidosOt)
        conexionBD.cerrarConexion()
        Return todosDocumentosSubidosOt
    End Function
    ''' <summary>
    ''' cod_supervisor is shown as nombre and id_supervisor is the codigo, following the nombre and
    ''' codigo pair that the other list getters return.
    ''' </summary>
    Function GetSupervisor() As DataTable ''cod supervisor_ nombre
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT cod_supervisor AS nombre, id_supervisor AS codigo FROM gstpr_prod_supervisores WHERE id_cliente= " & id_cliente
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todossupervisores.Clear()
        adaptador.Fill(todossupervisores)
        conexionBD.cerrarConexion()
        Return todossupervisores
    End Function
    Function GetasuntosMtto(ByVal asunto As Integer) As Integer
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT mtto_cybenor FROM asuntos WHERE id_asunto= " & asunto
        'Aplicar consulta
        Dim data As MySqlDataReader = conexionBD.consulta(sql)
        ' No DBNull check here: a NULL mtto_cybenor cannot be assigned to the Integer field and
        ' makes the method throw.
        While data.Read
            todosasuntosMtto = data.Item("mtto_cybenor")
        End While
        data.Close()
        conexionBD.cerrarConexion()
        Return todosasuntosMtto
    End Function
    ''' <summary>
    ''' Lists the subasuntos of the asunto passed in, not of the field.
    ''' </summary>
    Function GetSubasuntos(ByVal asunto As Integer) As DataTable
        ''Retorna codsub y "codigo" "subasunto" y nombre subasunto
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' nombre joins the subasunto number and its name with a space, so subasunto 3 named
        ' Paradas shows as "3 Paradas".
        Dim sql As String = "SELECT id_subasunto as codigo, CONCAT(subasunto, ' ', nombre_subasunto) AS nombre 
FROM subasuntos WHERE id_asunto= " & asunto
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todossubasuntos.Clear()
        adaptador.Fill(todossubasuntos)
        conexionBD.cerrarConexion()
        Return todossubasuntos
    End Function

    ''' <summary>
    ''' Reverse lookup of the asunto that owns a subasunto; it returns 0 when the id does not exist,
    ''' since the local Integer is never assigned.
    ''' </summary>
    Function GetAsuntoSubasuntos(ByVal subasunto As Integer) As Integer
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT id_asunto as codigo FROM subasuntos WHERE id_subasunto= " & subasunto
        'Aplicar consulta
        Dim asunto_encontrado As Integer
        Dim data As MySqlDataReader = conexionBD.consulta(sql)
        While data.Read
            asunto_encontrado = data.Item("codigo")
        End While
        data.Close()
        conexionBD.cerrarConexion()
        Return asunto_encontrado
    End Function

    ''' <summary>
    ''' Returns the OT's id_subasunto, or -1 when the OT does not exist or has none.
    ''' </summary>
    Function GetSubasuntoOT(ByVal id_not As Integer) As Integer
        Dim id_subasunto As Integer
        Dim Data As MySqlDataReader 'obtener datos
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql1 As String = "SELECT id_subasunto FROM gstpr_prod_not WHERE id_not= " & id_not
        Dim adaptador1 As New MySqlDataAdapter(sql1, conexionBD.conexion)
        'Aplicar consulta
        Data = conexionBD.consulta(sql1)
        If Not Data.HasRows Then
            id_subasunto = -1
            Data.Close()
        Else
            While Data.Read
                id_subasunto = IIf(IsDBNull(Data.Item("id_subasunto")), -1, Data.Item("id_subasunto"))
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return id_subasunto
    End Function

    ''' <summary>
    ''' Client-specific classifications plus the ones with NULL id_cliente, which every client gets,
    ''' sorted by orden.
    ''' </summary>
    Function Getclasificacion() As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT elemento AS nombre, id_clasificacion AS codigo, orden 
FROM gstpr_prod_clasificaciones_basicas WHERE id_cliente= " & id_cliente & " OR id_cliente IS NULL ORDER BY orden"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosclasificacion.Clear()
        adaptador.Fill(todosclasificacion)
        conexionBD.cerrarConexion()
        Return todosclasificacion
    End Function
    ''' <summary>
    ''' Returns the contract's id_clasificacion_solvirel as text, because the local is a String:
    ''' "-1" for a NULL column, Nothing when the asunto has no contract row, otherwise the id
    ''' converted to a string.
    ''' </summary>
    Function GetClasificacionSolvirel() As Object
        Dim clasificacion_solvirel As String
        Dim Data As MySqlDataReader 'obtener datos
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT id_clasificacion_solvirel FROM gstpr_prod_contrato_cliente WHERE id_asunto = " & asunto
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Data = conexionBD.consulta(sql)
        While Data.Read
            If IsDBNull(Data.Item("id_clasificacion_solvirel")) Then
                clasificacion_solvirel = -1
            Else
                clasificacion_solvirel = Data.Item("id_clasificacion_solvirel")
            End If
        End While
        Data.Close()
        conexionBD.cerrarConexion()
        Return clasificacion_solvirel
    End Function

    ''' <summary>
    ''' Client activity types; their ids are what gstpr_prod_not.tipo_actividad points to in the
    ''' Tarragona methods below.
    ''' </summary>
    Function Gettipo_actividad() As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT t.id_tipo_actividad_cliente as codigo, t.tipo_Actividad_cliente as nombre 
FROM gstpr_prod_tipo_actividad_cliente AS t WHERE t.id_cliente = " & id_cliente
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todostipo_actividad.Clear()
        adaptador.Fill(todostipo_actividad)
        conexionBD.cerrarConexion()
        Return todostipo_actividad
    End Function
    ''' <summary>
    ''' OT types of the client plus the shared ones with NULL id_cliente, sorted by name.
    ''' </summary>
    Function Gettipo_not() As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT tipo_not AS nombre, id_tipo_not AS codigo 
FROM gstpr_prod_tipo_not WHERE id_cliente= " & id_cliente & " OR id_cliente IS NULL ORDER BY tipo_not"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todostipo_not.Clear()
        adaptador.Fill(todostipo_not)
        conexionBD.cerrarConexion()
        Return todostipo_not
    End Function
    Function GetBuscarCertificacion(ByVal certificacion As String) As Object
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        Dim sql As String = "SELECT id_not FROM gstpr_prod_not WHERE fecha_eliminacion IS NULL" & " AND certificacion = @certificacion"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@certificacion", certificacion)
        'Aplicar consulta
        Data = adaptador.SelectCommand.ExecuteReader()
        If Not Data.HasRows Then
            NumeroCertificacion = -1
            Data.Close()
        Else
            While Data.Read
                NumeroCertificacion = IIf(IsDBNull(Data.Item("id_not")), -1, Data.Item("id_not"))
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return NumeroCertificacion

    End Function
    ''' <summary>
    ''' Returns the orden column of one OT, or -1 when the OT is missing or orden is NULL.
    ''' </summary>
    Function GetReapertura(ByVal id_not As Integer) As Object
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        Dim sql As String = "SELECT orden FROM gstpr_prod_not WHERE id_not = " & id_not
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Data = conexionBD.consulta(sql)
        If Not Data.HasRows Then
            Reapertura = -1
            Data.Close()
        Else
            While Data.Read
                Reapertura = IIf(IsDBNull(Data.Item("orden")), -1, Data.Item("orden"))
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return Reapertura
    End Function
    ''' <summary>
    ''' Looks up the OTs of the asunto with the given n_ot and returns id_not and MAX(orden) joined
    ''' by "_", so 812 and 3 give "812_3".
    ''' </summary>
    Function GetMaximaReapertura(ByVal n_ot As String) As String
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        ' n_ot is bound as a parameter while the asunto field is concatenated, and the query has
        ' no fecha_eliminacion filter, so deleted OTs take part in MAX(orden).
        Dim sql As String = "SELECT id_not, MAX(orden) AS orden FROM gstpr_prod_not WHERE n_ot = @n_ot AND id_asunto= " & asunto
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@n_ot", n_ot)
        'Aplicar consulta
        Data = adaptador.SelectCommand.ExecuteReader()
        If Not Data.HasRows Then
            MaximaReapertura = "-1"
            Data.Close()
        Else
            While Data.Read
                ' A NULL id_not yields -1, which becomes "-1" when stored in the String field.
                MaximaReapertura = IIf(IsDBNull(Data.Item("id_not")), -1, Data.Item("id_not") & "_" & Data.Item("orden"))
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return MaximaReapertura
    End Function
    ''' <summary>
    ''' Builds a row filter that requires every space-separated word of tb to appear in nombre,
    ''' doubling single quotes so they stay inside the literal: "abc x'y" becomes nombre like
    ''' '%abc%' and nombre like '%x''y%'. Empty text gives one like '%%' clause.
    ''' </summary>
    Function GetFiltrocombobox_(ByVal dt As DataTable, ByVal tb As String) As DataTable
        Dim split_busqueda As Integer = tb.ToString.Split(" ").Count
        Dim filtro_busqueda As String
        For i As Integer = 0 To split_busqueda - 1
            ' Each word comes from a fresh Split of tb; two adjacent spaces produce an empty word
            ' whose like '%%' clause matches any non-null nombre, so it adds no restriction.
            Dim palabras_busqueuda As String = tb.ToString.Split(" ")(i).Replace("'", "''")
            If i = 0 Then
                filtro_busqueda = "nombre like '%" & palabras_busqueuda & "%'"
            Else
                filtro_busqueda = filtro_busqueda & " and nombre like '%" & palabras_busqueuda & "%'"
            End If
        Next
        ' The filter is applied through a BindingSource wrapping dt, and the method returns that
        ' DataSource, which is dt itself rather than a filtered copy.
        Dim bs As New BindingSource
        bs.DataSource = dt
        bs.Filter = filtro_busqueda
        Return bs.DataSource
    End Function
    ''' <summary>
    ''' Lists the open, non-deleted OTs of the asunto with no live certificado row whose last
    ''' production day, or start date when there is none, is more than dias days ago, with hour
    ''' totals and executed, forecast and certified amounts.
    ''' </summary>
    Function GetUltimoDiaTrabajado(ByVal dias As Integer) As Object
        ''Esta consulta nos da el Año 2020 porsuspensiones desde el 1 de enero, Y las OT certificadas.
        ''los casos sin ejecucion no tienen ultimo dia_por lo que nos salen total dias T. sin actividad
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' Each amount is added in its own nesting level grouped by id_not, so the ejecutado,
        ' previsto and certificado joins never multiply each other's rows. With dias = 15 an OT
        ' last worked 20 days ago is listed with dias_sin_actividad 20, and hcl sums only rows
        ' with grabar_cliente = 'S'. In the descending sort, OTs without production, whose
        ' dias_sin_actividad is NULL, come last.
        Dim sql As String = "SELECT
r.*,
SUM(c1.cantidad*p1.precio_unitario) AS certificado
FROM
(SELECT
q.*,
SUM(c2.cantidad*p2.precio_unitario) AS previsto
FROM (SELECT
	p.*,
	SUM(c3.cantidad*p3.precio_unitario) AS ejecutado
FROM(
SELECT 
n.id_not,
n.not_nueva,
n.fecha as fecha_inicio,
n.fecha_fin,
MAX( p.fecha ) AS ultimo_dia,
DATEDIFF(NOW() , MAX( p.fecha )) AS dias_sin_actividad,
SUM(p.hr) AS hr,
SUM(IF(p.grabar_cliente= 'S',p.hcl, NULL)) AS hcl
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL
WHERE (n.fecha_eliminacion IS NULL AND n.id_asunto=  " & asunto & "  AND n.fecha_fin IS NULL And n.id_not Not IN (SELECT 
            c.id_not
        From gstpr_prod_certificado As c
            Where c.fecha_eliminacion IS NULL AND c.asunto =  " & asunto & " )) 
GROUP BY n.id_not HAVING IFNULL(MAX( p.fecha ), n.fecha) < DATE_SUB(now(),interval " & dias & " DAY)) AS p
LEFT JOIN gstpr_prod_ejecutado AS c3 ON c3.id_not=p.id_not AND c3.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p3 ON p3.id_preciario=c3.linea
GROUP BY p.id_not) as q
LEFT JOIN gstpr_prod_previsto_a_fin AS c2 ON c2.id_not=q.id_not AND c2.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p2 ON p2.id_preciario=c2.linea
GROUP BY q.id_not) AS r
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=r.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea
GROUP BY r.id_not
ORDER BY dias_sin_actividad DESC"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        TodosUltimoDiaTrabajado.Clear()
        adaptador.Fill(TodosUltimoDiaTrabajado)
        conexionBD.cerrarConexion()
        Return TodosUltimoDiaTrabajado
    End Function

    ''' <summary>
    ''' Returns one row of OT counts for the asunto. The inner SELECT runs over the whole
    ''' gstpr_prod_not table only to yield a single row; every figure comes from scalar subqueries
    ''' filtered by asunto, and the outer SUMs pass those single values through.
    ''' </summary>
    Function GetCalcular_resumen_asunto_not() As Object
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' TC counts open OTs, TT finished ones and Total_OT adds them; No_Certificadas is TT minus
        ' the finished OTs with a certificacion and a live certificado row, so 5 open and 12
        ' finished with 8 certified give Total_OT 17 and No_Certificadas 4. Sin_acta and acta
        ' split those certified OTs by whether acta is NULL, and the status columns count them by
        ' estado_norravex.
        Dim sql As String = "SELECT 
(x.TC+x.TT) AS Total_OT,
x.TC,
x.TT,
x.No_Certificadas,
x.Certificadas,
x.Sin_acta,
x.acta,
SUM(x.Aceptado) AS Aceptado,
SUM(x.Cancelado) AS Cancelado,
SUM(x.En_preparacion) AS En_preparacion,
SUM(x.Pendiente_Aceptacion) AS Pendiente_Aceptacion,
SUM(x.Rechazado) AS Rechazado,
SUM(x.Terminado) AS Terminado
FROM(
SELECT
COUNT(DISTINCT n.id_not) AS Total_OT,
(SELECT
COUNT(n.id_not)
FROM gstpr_prod_not as n
WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NULL AND n.id_asunto= " & asunto & ") AS TC,
(SELECT
COUNT(n.id_not)
FROM gstpr_prod_not as n
WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.id_asunto= " & asunto & " ) AS TT,
((SELECT
COUNT(n.id_not)
FROM gstpr_prod_not as n
WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.id_asunto= " & asunto & " )-(SELECT 
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not as n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT
c.id_not FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & "))) AS No_Certificadas,
(SELECT 
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not as n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT
DISTINCT c.id_not FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS Certificadas,
(SELECT
COUNT(DISTINCT id_not)
FROM gstpr_prod_not AS n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.acta IS NULL AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS Sin_acta,
(SELECT
COUNT(DISTINCT id_not)
FROM gstpr_prod_not AS n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.acta IS NOT NULL AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS acta,
(SELECT
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not AS n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Aceptado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS Aceptado,
(SELECT
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not AS n
WHERE n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Cancelado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & "))  AS Cancelado,
(SELECT
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not AS n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'En preparacion' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS En_preparacion,
(SELECT
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not AS n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Pendiente de Aceptación' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS Pendiente_Aceptacion,
(SELECT
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not AS n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Rechazado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS Rechazado,
(SELECT
COUNT(DISTINCT n.id_not)
FROM gstpr_prod_not AS n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Terminado' AND n.id_not IN(SELECT 
DISTINCT c.id_not
FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= " & asunto & ")) AS Terminado
FROM gstpr_prod_not as n) AS x"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Resumen_not.Clear()
        adaptador.Fill(Resumen_not)
        conexionBD.cerrarConexion()
        Return Resumen_not
    End Function
    ''' <summary>
    ''' Same breakdown as the OT counts but summing hr from live production rows whose id_tipohora
    ''' is in a fixed list repeated in every subquery, so changing that list means changing all of
    ''' them.
    ''' </summary>
    Function GetCalcular_resumen_asunto_horas() As Object
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' The LEFT JOIN lets OTs without production take part with NULL hours, which SUM skips,
        ' and a group with no hours at all gives NULL. In h_No_Certificadas the subtracted part is
        ' wrapped in IF(... IS NULL, 0, ...): 300 finished hours with 120 certified give 180, and
        ' with no certified hours give 300 instead of NULL.
        Dim sql As String = "SELECT 
(x.h_TC+x.h_TT) AS h_Total_OT,
x.h_TC,
x.h_TT,
x.h_No_Certificadas,
x.h_Certificadas,
x.h_Sin_acta,
x.h_acta,
x.h_Aceptado,
x.h_Cancelado,
x.h_En_preparacion,
x.h_Pendiente_Aceptacion,
x.h_Rechazado,
x.h_Terminado
FROM(
SELECT
COUNT(DISTINCT n.id_not) AS Total_OT,
(SELECT
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NULL AND n.id_asunto= " & asunto & ") AS h_TC,
(SELECT
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL  AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.id_asunto= " & asunto & " ) AS h_TT,
((SELECT
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL  AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.id_asunto= " & asunto & " )-(SELECT 
IF(SUM(p.hr) IS NULL, 0, SUM(p.hr))
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & "))) AS h_No_Certificadas,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_Certificadas,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL  AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.acta IS NULL AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_Sin_acta,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.acta IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_acta,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Aceptado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_Aceptado,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL  AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Cancelado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_Cancelado,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL  AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'En preparación' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_En_preparacion,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Pendiente de aceptación' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_Pendiente_Aceptacion,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL  AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17) 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Rechazado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_Rechazado,
(SELECT 
SUM(p.hr)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=n.id_not AND p.fecha_elimina IS NULL AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17)
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Terminado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS h_Terminado
FROM gstpr_prod_not as n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & "
) AS x"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Resumen_horas.Clear()
        adaptador.Fill(Resumen_horas)
        conexionBD.cerrarConexion()
        Return Resumen_horas
    End Function
    ''' <summary>
    ''' Money figures for the asunto, each the sum of cantidad times the precio_unitario of the
    ''' line's preciario row, so 3 units at 40.5 add 121.5. i_Continua and i_no_certificadas price
    ''' gstpr_prod_ejecutado, while the certified and status columns price gstpr_prod_certificado.
    ''' </summary>
    Function GetCalcular_resumen_asunto_importe() As Object
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' Unlike the count summary, i_no_certificadas is not a difference: it prices what was
        ' executed on finished OTs whose certificacion is NULL. A line with no matching preciario
        ' row contributes NULL and is skipped by SUM.
        Dim sql As String = "SELECT 
x.i_Continua,
x.i_Certificadas,
x.i_no_certificadas,
x.i_Sin_acta,
x.i_acta,
x.i_Aceptado,
x.i_Cancelado,
x.i_En_preparacion,
x.i_Pendiente_Aceptacion,
x.i_Rechazado,
x.i_Terminado
FROM(
SELECT
COUNT(DISTINCT n.id_not) AS Total_OT,
(SELECT 
SUM(e.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_ejecutado AS e ON e.id_not=n.id_not AND e.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=e.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NULL ) AS i_Continua,
(SELECT 
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN(SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_Certificadas,
(SELECT 
SUM(e.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_ejecutado AS e ON e.id_not=n.id_not AND e.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=e.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NULL) AS i_no_certificadas,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.acta IS NULL AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_Sin_acta,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.acta IS NOT NULL AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_acta,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Aceptado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_Aceptado,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Cancelado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_Cancelado,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'En preparación' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_En_preparacion,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Pendiente de Aceptación' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_Pendiente_Aceptacion,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Rechazado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_Rechazado,
(SELECT
SUM(c.cantidad*p.precio_unitario)
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=n.id_not AND c.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=c.linea
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & " AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.estado_norravex= 'Terminado' AND n.id_not IN (SELECT
id_not FROM gstpr_prod_certificado
WHERE fecha_eliminacion IS NULL AND asunto= " & asunto & ")) AS i_Terminado
FROM gstpr_prod_not as n
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto= " & asunto & "
) AS x"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Resumen_importe.Clear()
        adaptador.Fill(Resumen_importe)
        conexionBD.cerrarConexion()
        Return Resumen_importe
    End Function
    ''' <summary>
    ''' Maps a CheckBox to 1 when checked and 0 otherwise; the String local is converted back to
    ''' Integer on return.
    ''' </summary>
    Function Getcheckbox(ByVal ck As CheckBox) As Integer

        Dim validar_checkbox As String
        If ck.Checked Then
            validar_checkbox = 1
        Else
            validar_checkbox = 0
        End If
        Return validar_checkbox
    End Function
    ''' <summary>
    ''' Hour types whose id is greater than 6, as codigo and nombre.
    ''' </summary>
    Function Getincidencias() As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT id_tipo_hora as codigo, tipo_hora as nombre FROM gstpr_prod_tipo_hora WHERE id_tipo_hora > 6 "
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosIncidencias.Clear()
        adaptador.Fill(todosIncidencias)
        conexionBD.cerrarConexion()
        Return todosIncidencias
    End Function
    ''' <summary>
    ''' Returns "S" or "N" for whether an employee's hours go to the client, as an Object holding a
    ''' String.
    ''' </summary>
    Function Getgrabar(ByVal ck As CheckBox, ByVal clave As Integer, ByVal cod_empleado As Integer, ByVal obra_generica As Integer) As Object
        Dim conexionBD As Conexion = New Conexion
        Dim Data As MySqlDataReader
        Dim grabar As String
        ' clave = 0 reads only the checkbox: "S" when checked, "N" otherwise, with no database
        ' access. clave = 1 reads grabar_norravex of the employee on that obra_generica, matched
        ' by staff id or non-staff id, and treats NULL as "S". Any other clave, or no matching
        ' row, returns Nothing.
        If clave = 0 Then
            If ck.Checked Then
                grabar = "S"
            Else
                grabar = "N"
            End If
        ElseIf clave = 1 Then
            '''''''''======COMPROBAR EN LA BASE LAS HORAS PARA EL CLIENTE''''''
            If conexionBD.isOpen = False Then conexionBD.abrirConexion()
            ' Obtener grabar
            Dim sql As String = "SELECT em.id_empleados_produccion, grabar_norravex FROM gstpr_prod_empleadosmeisa As em
            WHERE em.tipo_mo_solvirel Is Not NULL And obra_generica = " & obra_generica & " And 
            (em.id_empleados = " & cod_empleado & " Or em.id_empleado_no_solvirel = " & cod_empleado & ")"
            Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
            'Aplicar consulta
            Data = conexionBD.consulta(sql)
            ' Only rows with a tipo_mo_solvirel are read; if the employee has several on that
            ' obra_generica, the last row read decides.
            While Data.Read
                grabar = IIf(IsDBNull(Data.Item("grabar_norravex")), "S", Data.Item("grabar_norravex"))
            End While
            Data.Close()
            conexionBD.cerrarConexion()
        End If
        Return grabar
    End Function
    ''' <summary>
    ''' Returns "apellidos, nombre" of a staff employee, "x" when CONCAT yields NULL because a part
    ''' is NULL; with no matching employee the field keeps and returns the previous name.
    ''' </summary>
    Function GetNombreEmpleado(ByVal cod_empleado As Integer) As String
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader 'obtener datos
        Dim sql As String = "SELECT concat(e.apellidos, ', ', e.nombre) AS nombre, e.cod_empleado as codigo 
            From empleados as e WHERE e.cod_empleado = " & cod_empleado
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Data = conexionBD.consulta(sql)
        While Data.Read
            NombreEmpleado = IIf(IsDBNull(Data.Item("nombre")), "x", Data.Item("nombre"))
        End While
        Data.Close()
        conexionBD.cerrarConexion()
        Return NombreEmpleado
    End Function
    ''' <summary>
    ''' Works out the subasunto for a clocking from the employee's labour type on obra_generica; the
    ''' subasunto number is always looked up within the form's asunto field.
    ''' </summary>
    Function GetSubasunto_picaje(ByVal id_empleado As Integer, ByVal id_obra_generica As Integer, ByVal subasunto_inicial As Integer) As Integer
        Dim conexionBD As Conexion = New Conexion
        ' A second Conexion is needed because the outer reader stays open while each row runs its
        ' own subasuntos query, and a MySQL connection can serve only one open reader at a time.
        Dim conexion1 As Conexion = New Conexion
        Dim Data As MySqlDataReader
        Dim subasunto_buscar As Integer = 0
        Dim subasunto As Integer
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' The join to gstpr_prod_tipo_mano_obra_solvirel supplies mod_moi, and the employee is
        ' matched by either the staff or the non-staff id.
        Dim sql As String = "SELECT e.id_empleados_produccion, t.mod_moi, e.tipo_mo_solvirel FROM gstpr_prod_empleadosmeisa as e
            LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as t on t.id_tipo_mo_solvirel=e.tipo_mo_solvirel
            WHERE (e.id_empleados= " & id_empleado & " Or e.id_empleado_no_solvirel= " & id_empleado & ") And e.obra_generica= " & id_obra_generica
        Data = conexionBD.consulta(sql)
        ' MOD and MOI start from subasunto_inicial. Indirecto uses tipo_mo_solvirel as the
        ' subasunto number to look up, and any other value looks up subasunto 1. For MOD and MOI,
        ' subasunto_buscar keeps its current value, 0 on the first row, and a subasunto found with
        ' that number replaces subasunto_inicial. With no employee row the result is 0. With
        ' several rows the last one wins.
        While Data.Read
            If Data.Item("mod_moi") = "MOD" Then
                subasunto = subasunto_inicial
            ElseIf Data.Item("mod_moi") = "MOI" Then
                subasunto = subasunto_inicial
            ElseIf Data.Item("mod_moi") = "Indirecto" Then
                subasunto_buscar = Data.Item("tipo_mo_solvirel")
            Else
                subasunto_buscar = 1
            End If
            ' The inner connection is opened and closed once per employee row.
            If conexion1.isOpen = False Then conexion1.abrirConexion()
            Dim data1 As MySqlDataReader
            Dim sql1 As String = "SELECT id_subasunto FROM subasuntos 
                    WHERE id_asunto= " & asunto & " AND subasunto= " & subasunto_buscar
            data1 = conexion1.consulta(sql1)
            ' When no subasunto matches, subasunto keeps its value from before this lookup:
            ' subasunto_inicial for MOD or MOI, otherwise the previous row's result, or 0 on the
            ' first row.
            If data1.Read Then
                subasunto = data1.Item("id_subasunto")
            End If
            data1.Close()
            conexion1.cerrarConexion()
        End While
        Data.Close()
        conexionBD.cerrarConexion()
        Return subasunto
    End Function
    ''' <summary>
    ''' Employees booked by a team leader on one OT and date, one row per production row, so an
    ''' employee with two bookings that day appears twice; the date is a parameter, the ids are
    ''' concatenated.
    ''' </summary>
    Function GetEmpleados_JefeEquipo_dia_not(ByVal n_ot As Integer, ByVal jefe_equipo As Integer, ByVal fecha As String) As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "Select concat(e.apellidos, ', ', e.nombre) AS nombre, e.cod_empleado as codigo 
FROM gstpr_prod_produccion as p
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
WHERE p.fecha = @fecha AND p.id_not = " & n_ot & " AND p.id_jefeequipo = " & jefe_equipo & " ORDER BY nombre"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        'Aplicar consulta
        TodosEmpleadosJefeEquipoDia.Clear()
        adaptador.Fill(TodosEmpleadosJefeEquipoDia)
        conexionBD.cerrarConexion()
        Return TodosEmpleadosJefeEquipoDia
    End Function
    ''' <summary>
    ''' Employees assigned to an obra_generica: when id_empleados is NULL the row is a non-staff one
    ''' and both codigo and nombre come from gstpr_prod_empleados_no_solvirel, otherwise from
    ''' empleados, so both kinds share one codigo column.
    ''' </summary>
    Function GetEmpleados_ObraGenerica(ByVal obra_generica As Integer) As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' Names are "apellidos nombre" joined by a space, unlike the comma form of GetEmpleados,
        ' and ORDER BY sorts the merged list.
        Dim sql As String = "SELECT 
IF(isnull(em.id_empleados), em.id_empleado_no_solvirel, em.id_empleados) as codigo, 
IF(isnull(em.id_empleados), CONCAT(en.apellidos, ' ', en.nombre), CONCAT(e.apellidos, ' ', e.nombre)) as nombre
FROM gstpr_prod_empleadosmeisa As em
LEFT JOIN empleados as e on e.cod_empleado=em.id_empleados
LEFT JOIN gstpr_prod_empleados_no_solvirel as en on en.id_empleado_no_solvirel=em.id_empleado_no_solvirel
WHERE em.obra_generica= " & obra_generica & " ORDER BY nombre"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        TodosEmpleadosObra.Clear()
        adaptador.Fill(TodosEmpleadosObra)
        conexionBD.cerrarConexion()
        Return TodosEmpleadosObra
    End Function
    ''' <summary>
    ''' hr and hcl are summed separately: id_tipohora 1 and 6 go to the _N columns, 2 to 5 to the _E
    ''' columns, and any other type is left out of all four. Rows with fecha_elimina set are
    ''' ignored.
    ''' </summary>
    Function GetTotal_Horas_Empleados(ByVal empleado As Integer, ByVal fecha As String) As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        ' One row: the day's normal and extra hours of the employee, 0 when he has none.
        Dim sql As String = "SELECT 
COALESCE(SUM(IF(id_tipohora=1 or id_tipohora=6, hr, 0)), 0) AS hr_N,
COALESCE(SUM(IF(id_tipohora=1 or id_tipohora=6, hcl, 0)), 0) AS hcl_N,
COALESCE(SUM(IF(id_tipohora=2 or id_tipohora=3 or id_tipohora=4 or id_tipohora=5, hr, 0)), 0) AS hr_E,
COALESCE(SUM(IF(id_tipohora=2 or id_tipohora=3 or id_tipohora=4 or id_tipohora=5, hcl, 0)), 0) AS hcl_E
FROM gstpr_prod_produccion 
WHERE fecha= @fecha AND id_empleado= " & empleado & " AND fecha_elimina IS NULL"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        adaptador.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        'Aplicar consulta
        TodosHorasEmpleadosDia.Clear()
        adaptador.Fill(TodosHorasEmpleadosDia)
        conexionBD.cerrarConexion()
        Return TodosHorasEmpleadosDia
    End Function
    Function GetTotal_Horas_Preciario(ByVal id_not As Integer, ByVal valor As String) As DataTable
        Dim conexionBD As Conexion = New Conexion
        Dim tabla As String = Nothing
        ' valor must be "e", "p" or "c". Any other value leaves tabla Nothing, the FROM clause
        ' ends up empty and the query fails. M_OD adds cantidad times tiempo_estimado_dorranix: 4
        ' units at 2.5 give 10.
        If valor = "e" Then
            tabla = " gstpr_prod_ejecutado "
        ElseIf valor = "p" Then
            tabla = " gstpr_prod_previsto_a_fin"
        ElseIf valor = "c" Then
            tabla = " gstpr_prod_certificado"
        End If
        ' M_OI sums cantidad times cuenta_equipos_dorranix the same way as M_OD; a line without a
        ' preciario row adds NULL, which SUM skips, and an OT with no lines gives NULL in both
        ' columns.
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT
SUM(z.cantidad * z.M_OD) AS M_OD,
SUM(z.cantidad * z.M_OI) AS M_OI
FROM(
SELECT
t.id_not,
t.linea,
t.cantidad,
p.tiempo_estimado_dorranix AS M_OD,
p.cuenta_equipos_dorranix AS M_OI
FROM " & tabla & " AS t
LEFT JOIN gstpr_prod_preciario AS p ON p.id_preciario=t.linea
WHERE id_not= " & id_not & " AND fecha_eliminacion IS NULL) AS z"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        TodosHoraspreciario.Clear()
        adaptador.Fill(TodosHoraspreciario)
        conexionBD.cerrarConexion()
        Return TodosHoraspreciario
    End Function
    ''' <summary>
    ''' Open OTs of the given asunto without a certification number; the parameter hides the asunto
    ''' field, and GROUP BY id_not yields one row per OT.
    ''' </summary>
    Function GetNot_sin_Certifcacion(ByVal asunto As Integer) As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT
id_not,
n_ot,
not_nueva
FROM gstpr_prod_not
WHERE fecha_eliminacion IS NULL AND fecha_fin IS NULL AND certificacion IS NULL AND id_asunto= " & asunto & " GROUP BY id_not"
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        TodosNotSinCertificacion.Clear()
        adaptador.Fill(TodosNotSinCertificacion)
        conexionBD.cerrarConexion()
        Return TodosNotSinCertificacion
    End Function
    ''' <summary>
    ''' All non-deleted OTs of the given asunto with their certification number, which may be NULL;
    ''' the parameter is used, not the field.
    ''' </summary>
    Function GetN_CertifcacionesAsunto(ByVal asunto As Integer) As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT
id_not,
n_ot,
Certificacion
FROM gstpr_prod_not
WHERE fecha_eliminacion IS NULL AND id_asunto= " & asunto
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        TodosN_CertificacionesAsunto.Clear()
        adaptador.Fill(TodosN_CertificacionesAsunto)
        conexionBD.cerrarConexion()
        Return TodosN_CertificacionesAsunto
    End Function
    ''' <summary>
    ''' Sends an HTML mail with subject ast and body cm from the logged-in user to the
    ''' semicolon-separated list in destinatarios_correo, logging in to the server in
    ''' My.Settings.ServidorCorreo.
    ''' </summary>
    Sub EnvioMail(ByVal destinatarios_correo As String, ByVal ast As String, ByVal cm As String)
        ''''ENVIO CORREO
        Dim correo As New MailMessage
        Dim smtp As New SmtpClient
        Try

        ' Sender identity and password come from the shared usuario and contraseña of
        ' Formulario_Acceso, so the mail goes out under whoever is logged in.
        Dim usuario_ As String = Formulario_Acceso.usuario
        Dim destinatarios As String
        ' A user name without "@" gets the company mail domain appended, so the sender address and
        ' the SMTP login both carry a domain.
        If usuario_.Contains("@") Then
            destinatarios = Formulario_Acceso.usuario
        Else
            destinatarios = Formulario_Acceso.usuario + "@empresa.example"
        End If
        Dim nombre As String = Formulario_Acceso.usuario
        Dim contraseña As String = Formulario_Acceso.contraseña
        correo.From = New System.Net.Mail.MailAddress(destinatarios, nombre, System.Text.Encoding.UTF8)

        'Destinatario del correo y su direccion de email
        Dim destinarios_calidad As String = "usuario.calidad@empresa.example"
        ' Each piece between semicolons is added as written, without trimming or skipping empty
        ' pieces.
        Dim correos() As String = destinatarios_correo.Split(";")
        For Each correo_ As String In correos
            correo.To.Add(correo_)
        Next

        'The subject of the email.
        correo.SubjectEncoding = System.Text.Encoding.UTF8  'esto es para que se vean los acentos
        correo.Subject = ast
        'The body of the email.
        correo.Body = cm
        correo.BodyEncoding = System.Text.Encoding.UTF8 ''esto es para que se vean los acentos

        ' cm is sent as HTML, so plain line breaks in it are not shown; callers pass markup.
        correo.IsBodyHtml = True
        correo.Priority = MailPriority.Normal
        ' The SMTP login uses the sender address, not the bare user name, together with the stored
        ' password.
        smtp.Credentials = New System.Net.NetworkCredential(destinatarios, contraseña)
        ' Port 587 with EnableSsl makes SmtpClient switch the connection to TLS with STARTTLS
        ' before the credentials are sent.
        smtp.Port = 587
        smtp.Host = My.Settings.ServidorCorreo
        smtp.EnableSsl = True
        smtp.Send(correo)
        Finally
            ' Finally disposes the message and the client even when Send throws; with no Catch the
            ' exception still reaches the caller.
            correo.Dispose()
            smtp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the local path where the OT document is expected: not_nueva and nombre_documento
    ''' joined by "_" plus .pdf in the temporal folder, so A12 and Permiso give A12_Permiso.pdf.
    ''' With no row, or a NULL id_upload, it returns the fixed default png in the same folder.
    ''' </summary>
    Function Get_imagen_documento(ByVal id_not As Integer, ByVal id_documento As Integer) As Object
        Dim conexionBD As Conexion = New Conexion
        Dim Data As MySqlDataReader
        Dim imagen_ As String = Nothing
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT d.id_upload, do.nombre_documento, n.not_nueva FROM gstpr_prod_documentacion_gestion as d 
LEFT JOIN gstpr_prod_documento_ot as do on do.id_documento=d.id_documento
LEFT JOIN gstpr_prod_not as n on n.id_not=d.id_not
WHERE d.id_not = " & id_not & " AND d.id_documento = " & id_documento
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        Data = conexionBD.consulta(sql)
        If Not Data.HasRows Then
            imagen_ = "C:\temporal\solvirel.png"
            Data.Close()
        Else
            While Data.Read
                ' The loop keeps the path built from the last row read.
                imagen_ = "C:\temporal\" & IIf(IsDBNull(Data.Item("id_upload")), "solvirel.png", Data.Item("not_nueva") & "_" & Data.Item("nombre_documento") & ".pdf")
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return imagen_
    End Function
    ''' <summary>
    ''' Writes 0 into the given column index of every grid row; the Function returns Nothing, so its
    ''' result carries no information.
    ''' </summary>
    Function Poner_a_Cero_Columna(ByVal grid As DataGridView, ByVal columna As Integer) As Object
        For Each row In grid.Rows
            row.cells(columna).value = 0
        Next
    End Function
    ''' <summary>
    ''' Non-deleted valoraciones of one OT, listed as nombre and codigo.
    ''' </summary>
    Function GetTNP(ByVal id_not As Integer) As DataTable
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim sql As String = "SELECT nombre AS nombre, id_valoracion AS codigo 
FROM gstpr_prod_valoraciones WHERE fecha_eliminacion IS NULL AND id_not= " & id_not
        Dim adaptador As New MySqlDataAdapter(sql, conexionBD.conexion)
        'Aplicar consulta
        todosTNP.Clear()
        adaptador.Fill(todosTNP)
        conexionBD.cerrarConexion()
        Return todosTNP
    End Function
    ''' <summary>
    ''' Checks whether the OT appears in gstpr_prod_subc_mant: the result is the same id_not when it
    ''' does and -1 when it does not, so the value works as a test against -1.
    ''' </summary>
    Function GetsubcontratacionesVinculadas(ByVal id_not As Integer) As Integer ''-1 = no pertenece a una not subcontratadora
        Dim not_liberadora As Integer
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        ' consultar Not_subcontratadora
        Dim sql As String = "SELECT DISTINCT s.id_not FROM gstpr_prod_subc_mant AS s WHERE s.id_not= " & id_not
        'Aplicar consulta
        Data = conexionBD.consulta(sql)
        ' DISTINCT together with the filter on id_not leaves at most one value, the id itself.
        If Not Data.HasRows Then
            not_liberadora = -1
            Data.Close()
        Else
            While Data.Read
                not_liberadora = IIf(IsDBNull(Data.Item("id_not")), -1, Data.Item("id_not"))
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return not_liberadora
    End Function
    ''' <summary>
    ''' Chooses the client line number for a booking, only for asunto 46447 and 137976; for any
    ''' other asunto it returns -1 and runs no query.
    ''' </summary>
    Function GetNum_linea_tarragona(ByVal id_not As Integer, ByVal tipo_hora As Integer, ByVal hcl_e As Decimal) As Integer
        Dim num_linea As Integer = -1
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        If asunto = 46447 Or asunto = 137976 Then
            If (tipo_hora = 2 Or tipo_hora = 3 Or tipo_hora = 4 Or tipo_hora = 5 Or tipo_hora = 6 Or tipo_hora = 16 Or tipo_hora = 17) And hcl_e > 0 Then
                num_linea = 0
            Else
                Dim Data As MySqlDataReader
                Dim sql As String = "SELECT t.num_linea FROM gstpr_prod_tipo_actividad_cliente AS t
LEFT JOIN gstpr_prod_not as n on n.tipo_actividad = t.id_tipo_actividad_cliente WHERE n.id_not = " & id_not
                Data = conexionBD.consulta(sql)
                If Not Data.HasRows Then
                    num_linea = 1 'Por defecto cogemos la linea uno (En Tarragona todas las de MTTO son lineas 1)
                    Data.Close()
                Else
                    While Data.Read
                        num_linea = IIf(IsDBNull(Data.Item("num_linea")), 1, Data.Item("num_linea"))
                    End While
                    Data.Close()
                End If
            End If
        End If
        conexionBD.cerrarConexion()
        Return num_linea
    End Function
    ''' <summary>
    ''' Reads cod_contratista from the asunto's contract row; -1 when the row is missing or the
    ''' column is NULL.
    ''' </summary>
    Public Function GetCod_contratista() As Integer
        Dim codigo_contratista As Integer = -1
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        Dim sql As String = "SELECT cc.cod_contratista FROM gstpr_prod_contrato_cliente AS cc WHERE cc.id_asunto = " & asunto
        Data = conexionBD.consulta(sql)
        While Data.Read
            codigo_contratista = IIf(IsDBNull(Data.Item("cod_contratista")), -1, Data.Item("cod_contratista"))
        End While
        Data.Close()
        conexionBD.cerrarConexion()
        Return codigo_contratista
    End Function
    Function GetSeparar_supervisor_Tarragona(ByVal id_supervisor As Integer, ByVal fecha As String) As String
        Dim separar_supervisor_Tarragona As String = "A"
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        ' The WHERE on production columns drops OTs with no production that day, and HAVING keeps
        ' only OTs with some normal or extra client hours.
        Dim sql As String = "SELECT
z.id_supervisor,
z.id_not,
if(z.num_linea=1 and z.hcl_N>0 AND z.hcl_E>0,'B', 'A') as separar
FROM(
SELECT
s.cod_supervisor,
n.id_not,
SUM(IF(p.id_tipohora IN (1, 9), p.hcl, NULL)) AS hcl_N,
SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 6, 16, 17), p.hcl, NULL)) AS hcl_E,
t.num_linea,
n.id_supervisor
FROM gstpr_prod_not as n 
LEFT JOIN gstpr_prod_produccion AS p on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_actividad_cliente as t on t.id_tipo_actividad_cliente=n.tipo_actividad
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE p.id_asunto= " & asunto & " AND p.fecha_elimina IS NULL AND p.fecha= @fecha GROUP BY n.id_not, t.num_linea
HAVING hcl_N>0 OR hcl_E>0) as z
WHERE z.id_supervisor= " & id_supervisor
        Dim comando As New MySqlCommand(sql, conexionBD.conexion)
        comando.Parameters.AddWithValue("@fecha", fecha)
        Data = comando.ExecuteReader()
        ' No rows gives "A"; otherwise a single 'B' OT is enough to return "B" for the supervisor.
        If Not Data.HasRows Then
            separar_supervisor_Tarragona = "A"
            Data.Close()
        Else
            While Data.Read
                If Data.Item("separar") = "B" Then
                    separar_supervisor_Tarragona = "B"
                End If
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        ' The query runs for every asunto, but only asunto 46447 and 137976 can keep "B"; any
        ' other asunto returns "A".
        If Not (asunto = 46447 Or asunto = 137976) Then
            separar_supervisor_Tarragona = "A"
        End If
        Return separar_supervisor_Tarragona
    End Function
    ''' <summary>
    ''' Same rule as GetSeparar_supervisor_Tarragona limited to one OT, without forcing "A" for
    ''' other asuntos, so it can return "B" for any asunto.
    ''' </summary>
    Function GetSeparar_OT_Tarragona(ByVal id_supervisor As Integer, ByVal fecha As String, ByVal ot As Integer) As String
        Dim separar_OT_Tarragona As String = "A"
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        ' The extra condition on z.id_not narrows the same inner result to one OT, so the loop
        ' sees at most one row per activity line of that OT.
        Dim sql As String = "SELECT
z.id_supervisor,
z.id_not,
if(z.num_linea=1 and z.hcl_N>0 AND z.hcl_E>0,'B', 'A') as separar
FROM(
SELECT
s.cod_supervisor,
n.id_not,
SUM(IF(p.id_tipohora IN (1, 9), p.hcl, NULL)) AS hcl_N,
SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 6, 16, 17), p.hcl, NULL)) AS hcl_E,
t.num_linea,
n.id_supervisor
FROM gstpr_prod_not as n 
LEFT JOIN gstpr_prod_produccion AS p on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_actividad_cliente as t on t.id_tipo_actividad_cliente=n.tipo_actividad
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE p.id_asunto= " & asunto & " AND p.fecha_elimina IS NULL AND p.fecha= @fecha GROUP BY n.id_not, t.num_linea 
HAVING hcl_N>0 OR hcl_E>0) as z
WHERE z.id_supervisor= " & id_supervisor & " AND z.id_not = " & ot
        Dim comando As New MySqlCommand(sql, conexionBD.conexion)
        comando.Parameters.AddWithValue("@fecha", fecha)
        Data = comando.ExecuteReader()
        If Not Data.HasRows Then
            separar_OT_Tarragona = "A"
            Data.Close()
        Else
            While Data.Read
                If Data.Item("separar") = "B" Then
                    separar_OT_Tarragona = "B"
                End If
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return separar_OT_Tarragona
    End Function
    ''' <summary>
    ''' Returns "#" when the OT has normal client hours that day but its summed hcl_E is NULL,
    ''' meaning no extra hours; otherwise it returns "A", also when the OT has no hours at all.
    ''' </summary>
    Function GetSeparar_OT_Tarragona_HCL_E(ByVal id_supervisor As Integer, ByVal fecha As String, ByVal ot As Integer) As String
        Dim separar_OT_Tarragona As String = "A"
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        Dim sql As String = "SELECT
z.id_supervisor,
z.id_not,
sum(z.hcl_E) as hcl_E
FROM(
SELECT
s.cod_supervisor,
n.id_not,
SUM(IF(p.id_tipohora IN (1, 9), p.hcl, NULL)) AS hcl_N,
SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 6, 16, 17), p.hcl, NULL)) AS hcl_E,
t.num_linea,
n.id_supervisor
FROM gstpr_prod_not as n 
LEFT JOIN gstpr_prod_produccion AS p on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_actividad_cliente as t on t.id_tipo_actividad_cliente=n.tipo_actividad
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE p.id_asunto= " & asunto & " AND p.fecha_elimina IS NULL AND p.fecha= @fecha GROUP BY n.id_not, t.num_linea 
HAVING hcl_N>0 OR hcl_E>0) as z
WHERE z.id_supervisor= " & id_supervisor & " AND z.id_not = " & ot & " GROUP BY z.id_not"
        Dim comando As New MySqlCommand(sql, conexionBD.conexion)
        comando.Parameters.AddWithValue("@fecha", fecha)
        Data = comando.ExecuteReader()
        ' There is no HasRows branch here: with no row the loop is skipped and "A" stays.
        While Data.Read
            If IsDBNull(Data.Item("Hcl_E")) Then
                separar_OT_Tarragona = "#"
            End If
        End While
        Data.Close()
        conexionBD.cerrarConexion()
        Return separar_OT_Tarragona
    End Function
    ''' <summary>
    ''' Returns the OT's extra client hours (hcl_E) for the supervisor and date; a missing row or a
    ''' NULL hcl_E gives 1, while a real total of 0 is returned as 0.
    ''' </summary>
    Function GetSeparar_OT_Tarragona_Total_HCL(ByVal id_supervisor As Integer, ByVal fecha As String, ByVal ot As Integer) As Decimal
        Dim separar_OT_Tarragona_Total_HCL As Decimal = 1
        Dim conexionBD As Conexion = New Conexion
        If conexionBD.isOpen = False Then conexionBD.abrirConexion()
        Dim Data As MySqlDataReader
        Dim sql As String = "SELECT
z.id_supervisor,
z.id_not,
z.hcl_E
FROM(
SELECT
s.cod_supervisor,
n.id_not,
SUM(IF(p.id_tipohora IN (1, 9), p.hcl, NULL)) AS hcl_N,
SUM(IF(p.id_tipohora IN (2, 3, 4, 5, 6, 16, 17), p.hcl, NULL)) AS hcl_E,
t.num_linea,
n.id_supervisor
FROM gstpr_prod_not as n 
LEFT JOIN gstpr_prod_produccion AS p on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_actividad_cliente as t on t.id_tipo_actividad_cliente=n.tipo_actividad
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE p.id_asunto= " & asunto & " AND p.fecha_elimina IS NULL AND p.fecha= @fecha GROUP BY n.id_not, t.num_linea 
HAVING hcl_N>0 OR hcl_E>0) as z
WHERE z.id_supervisor= " & id_supervisor & " AND z.id_not = " & ot
        Dim comando As New MySqlCommand(sql, conexionBD.conexion)
        comando.Parameters.AddWithValue("@fecha", fecha)
        Data = comando.ExecuteReader()
        If Not Data.HasRows Then
            separar_OT_Tarragona_Total_HCL = 1
            Data.Close()
        Else
            While Data.Read
                ' With several rows for the OT the last one read wins.
                separar_OT_Tarragona_Total_HCL = IIf(IsDBNull(Data.Item("hcl_E")), 1, Data.Item("hcl_E"))
            End While
            Data.Close()
        End If
        conexionBD.cerrarConexion()
        Return separar_OT_Tarragona_Total_HCL
    End Function


End Class
