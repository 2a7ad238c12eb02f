' Loads lookup lists and records from a MySQL database for the asunto given to the constructor,
' and computes an equivalent-inches figure for a union. Each getter creates its own Conexion,
' opens it if needed, runs one SELECT into a class-level DataTable that it clears first, closes
' the connection and returns that same table. Repeated calls therefore refill the object a bound
' control already holds. Most list queries alias their columns as nombre and codigo, the two names
' cargar_combobox binds. GetPulgadasEquivalentes uses the single-value lookups to fill in a
' missing tipo, diameter, schedule or rating, then reads the diameter and coefficient tables.
Imports MySqlConnector

Partial Public Class ConsultasNorlalorWeldingBook

    Public _auth_id As String
    Public _permisos As ArrayList
    ''' <summary>
    ''' Integer id that the list queries concatenate into their WHERE clauses to limit rows to one
    ''' asunto.
    ''' </summary>
    Public asunto As Integer
    Public id_cliente As Integer
    Public id_ObraGenerica As Integer

    ''' <summary>
    ''' Each of these tables is owned by one getter, which clears and refills it on every call and
    ''' returns the field itself. Getters with identical queries but separate tables (GetEmpleados2
    ''' and 3, GetColadas1 and 2, GetPiezasMateriales1 and 2) give two controls distinct DataTable
    ''' instances.
    ''' </summary>
    Dim todosEmpleados1 As New DataTable
    Dim todosEmpleados2 As New DataTable
    Dim todosEmpleados3 As New DataTable
    Dim datosIsometrico As New DataTable
    Dim datosUniones As New DataTable
    Dim TodosIsometrico As New DataTable
    Dim todosCategoria As New DataTable
    Dim todosServicio As New DataTable
    Dim todosEspecificacion As New DataTable
    Dim todosMaterial As New DataTable
    Dim todosDiametro As New DataTable
    Dim todosHoja As New DataTable
    Dim todosLinea As New DataTable
    Dim todosModulo As New DataTable
    Dim todosRating As New DataTable
    Dim todosSchedule As New DataTable
    Dim todosSystem As New DataTable
    Dim todosTipoUnion As New DataTable
    Dim todosUnidad As New DataTable
    Dim todoszona_trabajo As New DataTable
    Dim todosWPS As New DataTable
    Dim todosCircuito As New DataTable
    Dim todosSpool As New DataTable
    Dim todosColadas1 As New DataTable
    Dim todosColadas2 As New DataTable
    Dim todospiezas1 As New DataTable
    Dim todospiezas2 As New DataTable
    Dim todosColadasMaporte As New DataTable
    Dim DesgloseIsometricos As New DataTable
    Dim DesgloseIsometricosRevFiltros As New DataTable
    Dim TodosConsultaUnionesTLP As New DataTable
    Dim TodosConsultaEnsayosTLP As New DataTable
    Dim Todosensayosporunion As New DataTable
    Dim Todosproduccionporunion As New DataTable
    Dim TodosTiposUnion As New DataTable
    Dim TodosUnionesTotalesRequeridas As New DataTable
    Dim TodosUnionesTotalesFabricadas As New DataTable
    Dim TodosLaboratorios As New DataTable
    Dim TodosRemesas As New DataTable
    Dim TodosInformes As New DataTable
    Dim TodosFechasEnd As New DataTable
    Dim DatosTablaDocumentos As New DataTable
    Dim hashdocumento As New DataTable
    Dim existe_Rechazo As New DataTable
    Dim Dato_informe_por_union As New DataTable
    Dim asuntosvisibles As New DataTable
    Dim TodosUnionesEND As New DataTable
    Dim TodosUnionesProduccion As New DataTable
    Dim TodosPruebasCircuitos As New DataTable
    Dim GetDatosCircuitos As New DataTable
    Dim todosTipoAislamiento As New DataTable
    Dim todosEspesorAislamiento As New DataTable
    Dim todosSecEjecucion As New DataTable
    Dim todosTipoConexionUnion As New DataTable
    Dim todosUnionCritica As New DataTable
    Dim todosmenu As New DataTable
    Dim todossubmenu As New DataTable
    Dim todoscaracteristicas As New DataTable
    Dim todosdatoscaracteristicas As New DataTable
    Dim encaj_union As New DataTable
    Dim datocaracteristica As New DataTable
    Dim datoestado As New DataTable
    Dim wm_orden_fabricacion As New DataTable
    Dim wm_tramos As New DataTable


    Dim todosconsultadatosunion As New DataTable
    Dim todosconsultaproduccion As New DataTable
    Dim todosconsultaremesa As New DataTable
    Dim todosconsultainformes As New DataTable
    Dim textoconsultaproduccion As String
    Dim textoconsultaremesa As String
    Dim textoconsultainforme As String

    ''' <summary>
    ''' Binds the table to the combo using the nombre and codigo columns, so dt must contain both;
    ''' the getters below alias their columns to those names. Declared without a return type, it
    ''' returns Nothing.
    ''' </summary>
    Function cargar_combobox(cb As ComboBox, dt As DataTable)
        cb.DataSource = dt
        cb.DisplayMember = "nombre"
        cb.ValueMember = "codigo"
    End Function

    ''' <summary>
    ''' The parameters are Strings assigned to Integer fields, so asunto, id_cliente and
    ''' id_ObraGenerica must hold numeric text or the implicit conversion throws.
    ''' </summary>
    Sub New(asunto As String, _auth_id As String, id_cliente As String, id_ObraGenerica As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
        Me.id_ObraGenerica = id_ObraGenerica
    End Sub

    ''' <summary>
    ''' Returns the current asunto's isometrics that are not soft-deleted (fecha_eliminar IS NULL),
    ''' sorted by code. Every lookup is a LEFT JOIN, so missing references come back as NULL columns
    ''' instead of dropping the row. Because revisions are joined too, an isometric with several
    ''' revisions appears once per revision.
    ''' </summary>
    Function GetTodosIsometricos() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        ' The P&ID alias needs backticks because it contains an ampersand.
        sql = "SELECT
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

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        TodosIsometrico.Clear()

        dataAdapter.Fill(TodosIsometrico)

        c.cerrarConexion()

        Return TodosIsometrico

    End Function

    Function GetEmpleados1(fecha As String) As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > @fecha, 'Prevision de entrada', If(hc.f_alta < @fecha,'Alta', 'Sin Histórico')),if(hc.f_baja < @fecha,'En Cartera', 'Alta (con Baja planificada)')) as estado_empleado 
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND (@fecha >= hc.f_alta AND (@fecha <= hc.f_baja OR hc.f_baja IS NULL)) ORDER BY nombre"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@fecha", fecha)

        todosEmpleados1.Clear()

        dataAdapter.Fill(todosEmpleados1)

        c.cerrarConexion()

        Return todosEmpleados1

    End Function

    ''' <summary>
    ''' Same contract filter as GetEmpleados1, but the name starts with the welder code. HAVING
    ''' drops employees with no cod_soldador.
    ''' </summary>
    Function GetEmpleados2(fecha As String) As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > @fecha, 'Prevision de entrada', If(hc.f_alta < @fecha,'Alta', 'Sin Histórico')),if(hc.f_baja < @fecha,'En Cartera', 'Alta (con Baja planificada)')) as estado_empleado, 
cast(RIGHT(e.cod_soldador, LENGTH(e.cod_soldador)-2) AS UNSIGNED) as ordenar
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND (@fecha >= hc.f_alta AND (@fecha <= hc.f_baja OR hc.f_baja IS NULL)) HAVING e.cod_soldador IS NOT NULL ORDER BY ordenar"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@fecha", fecha)

        todosEmpleados2.Clear()

        dataAdapter.Fill(todosEmpleados2)

        c.cerrarConexion()

        Return todosEmpleados2

    End Function

    ''' <summary>
    ''' Same query as GetEmpleados2, filled into its own table so a second control can bind
    ''' independently.
    ''' </summary>
    Function GetEmpleados3(fecha As String) As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT concat(e.cod_soldador, '_', e.apellidos, ', ', e.nombre) AS nombre, e.cod_empleado as codigo, e.cod_soldador, 
If(hc.f_baja IS NULL, if(hc.f_alta > @fecha, 'Prevision de entrada', If(hc.f_alta < @fecha,'Alta', 'Sin Histórico')),if(hc.f_baja < @fecha,'En Cartera', 'Alta (con Baja planificada)')) as estado_empleado, 
cast(RIGHT(e.cod_soldador, LENGTH(e.cod_soldador)-2) AS UNSIGNED) as ordenar
FROM empleados as e INNER JOIN historico_contratos AS hc ON hc.cod_empleado=e.cod_empleado AND (@fecha >= hc.f_alta AND (@fecha <= hc.f_baja OR hc.f_baja IS NULL)) HAVING e.cod_soldador IS NOT NULL ORDER BY ordenar"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@fecha", fecha)

        todosEmpleados3.Clear()

        dataAdapter.Fill(todosEmpleados3)

        c.cerrarConexion()

        Return todosEmpleados3

    End Function

    ''' <summary>
    ''' MAX(r.revision) collapses the joined revisions into a single row, taking the highest
    ''' revision value. GetUltimaRevision instead picks by revision date.
    ''' </summary>
    Function GetDatosIsometrico(id_isometrico As Integer) As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT i.*, MAX(r.revision) as revision, a.asunto FROM gstpr_iso_isometricos as i 
LEFT JOIN gstpr_iso_revision as r on r.id_isometrico=i.id_isometrico 
LEFT JOIN asuntos as a on a.id_asunto=i.id_asunto WHERE i.id_isometrico = " & id_isometrico

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        datosIsometrico.Clear()

        dataAdapter.Fill(datosIsometrico)

        c.cerrarConexion()

        Return datosIsometrico

    End Function

    ''' <summary>
    ''' With no revision rows the loop never runs and both parts stay Nothing, so the result is just
    ''' "_".
    ''' </summary>
    Function GetUltimaRevision(id_isometrico As Integer) As String
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim reader As MySqlDataReader


        Dim sql As String
        Dim revis As String
        Dim revis2 As String

        ' The result is id_revision and revision joined by an underscore, for example "12_B".
        ' The rows come oldest first, so the loop keeps the latest revision.
        sql = "SELECT fecha_revision AS revis, id_revision, revision FROM gstpr_iso_revision WHERE id_isometrico= " & id_isometrico & " ORDER BY fecha_revision, id_revision"
        reader = c.consulta(sql)

        While reader.Read()
            revis = reader("id_revision")
            revis2 = reader("revision")
        End While

        reader.Close()

        c.cerrarConexion()

        Return revis & "_" & revis2
    End Function

    ''' <summary>
    ''' A value of -1 in any id means it is unknown, and it is then looked up from the union's own
    ''' record. Schedule takes priority over rating for narrowing the coefficient row. Result =
    ''' coeficiente × diametro_centesimal, rounded to three decimals. For example, 2.375 × 1.25 =
    ''' 2.96875, returned as 2.969.
    ''' </summary>
    Function GetPulgadasEquivalentes(id_union As Integer, id_tipo_union As Integer, id_diametro As Integer, id_schedule As Integer, id_rating As Integer) As Decimal
        If id_tipo_union = -1 Then
            id_tipo_union = consulta_tipos_uniones(id_union)
        End If
        If id_diametro = -1 Then
            id_diametro = consulta_diametro(id_union)
        End If

        Dim restschrating As String

        ' When a schedule is supplied, the rating argument is ignored.
        If Not id_schedule = -1 Then
            restschrating = " AND id_sch  = " & id_schedule

        Else
            If id_schedule = -1 Then
                id_schedule = consulta_schedule(id_union)

                ' If the union has no schedule either, a supplied rating is used; otherwise the
                ' union's rating is looked up.
                If id_schedule = -1 Then
                    If Not id_rating = -1 Then
                        restschrating = " AND id_rating = " & id_rating
                    Else
                        id_rating = consulta_rating(id_union)

                        If id_rating = -1 Then
                            ' Used when neither schedule nor rating is found, so the coefficient
                            ' query filters on this fixed id_sch value.
                            restschrating = " AND id_sch  = 9999"
                        Else
                            restschrating = " AND id_rating = " & id_rating
                        End If
                    End If
                Else
                    restschrating = " AND id_sch  = " & id_schedule
                End If

            End If
        End If

        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim reader As MySqlDataReader


        Dim sql As String
        Dim dig_cent As Decimal
        Dim coef As Decimal

        ' An unknown diameter gives 0, which makes the final result 0 whatever the coefficient.
        sql = "SELECT diametro_centesimal FROM gstpr_iso_diametros WHERE id_diametro = " & id_diametro
        reader = c.consulta(sql)
        If Not reader.HasRows Then
            dig_cent = Format(Decimal.Parse(0), "N")
            reader.Close()
        Else
            While reader.Read()
                ' Formatting with N3 and assigning back to Decimal rounds the value to three
                ' decimals. If several rows match, the last one wins.
                dig_cent = Format(Decimal.Parse(reader("diametro_centesimal")), "N3")
            End While
            reader.Close()
        End If


        sql = "SELECT coeficiente FROM gstpr_calidad_coeficientes_equivalentes WHERE id_tipo_union = " & id_tipo_union & " AND id_diametro = " & id_diametro & restschrating
        reader = c.consulta(sql)
        ' With no matching coefficient row, the factor defaults to 1, so the result equals the
        ' centesimal diameter.
        If Not reader.HasRows Then
            coef = Format(Decimal.Parse(1) * dig_cent, "N3")
            reader.Close()
        Else
            While reader.Read()
                coef = Format(Decimal.Parse(reader("coeficiente")) * dig_cent, "N3")
            End While
            reader.Close()
        End If

        c.cerrarConexion()
        Return coef

    End Function

    ''' <summary>
    ''' Loads every test type for circuits, with no asunto filter.
    ''' </summary>
    Function GetTiposPruebas() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT p.id_prueba as codigo, p.nombre_prueba as nombre FROM gstpr_calidad_circuitos_pruebas as p"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        TodosPruebasCircuitos.Clear()

        dataAdapter.Fill(TodosPruebasCircuitos)

        c.cerrarConexion()

        Return TodosPruebasCircuitos

    End Function

    ''' <summary>
    ''' Returns all columns of one union; the table is empty if the id does not exist.
    ''' </summary>
    Function GetDatosUniones(id_union As Integer) As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim sql As String
        sql = "SELECT u.* FROM gstpr_iso_union as u WHERE u.id_union = " & id_union

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        datosUniones.Clear()

        dataAdapter.Fill(datosUniones)

        c.cerrarConexion()

        Return datosUniones

    End Function

    Function GetLaboratorios() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim sql As String
        sql = "SELECT laboratorio AS nombre, id_laboratorio AS codigo FROM gstpr_calidad_laboratorios"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        TodosLaboratorios.Clear()

        dataAdapter.Fill(TodosLaboratorios)

        c.cerrarConexion()

        Return TodosLaboratorios

    End Function

    Function GetRemesas() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim sql As String
        ' Only batches (remesas) belonging to the current asunto.
        sql = "SELECT remesa AS nombre, id_remesa AS codigo FROM gstpr_calidad_remesas WHERE id_asunto= " & asunto

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        TodosRemesas.Clear()

        dataAdapter.Fill(TodosRemesas)

        c.cerrarConexion()

        Return TodosRemesas

    End Function

    Function GetInformes() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim sql As String
        ' Filters on a column named asunto rather than id_asunto, as the coladas queries also do.
        sql = "SELECT informe AS nombre, id_informe AS codigo FROM gstpr_iso_informe WHERE asunto= " & asunto

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        TodosInformes.Clear()

        dataAdapter.Fill(TodosInformes)

        c.cerrarConexion()

        Return TodosInformes

    End Function

    Function GetPiezasMateriales1() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim sql As String
        sql = "SELECT tipo_pieza AS nombre, id_tipo_pieza AS codigo FROM gstpr_prod_list_tipos_piezas"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todospiezas1.Clear()

        dataAdapter.Fill(todospiezas1)

        c.cerrarConexion()

        Return todospiezas1

    End Function

    Function GetPiezasMateriales2() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim sql As String
        sql = "SELECT tipo_pieza AS nombre, id_tipo_pieza AS codigo FROM gstpr_prod_list_tipos_piezas"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todospiezas2.Clear()

        dataAdapter.Fill(todospiezas2)

        c.cerrarConexion()

        Return todospiezas2

    End Function

    Function GetColadas1() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        ' tipo_colada 0 selects the coladas listed by GetColadas1 and GetColadas2;
        ' GetColadasMaporte takes tipo_colada 1.
        sql = "SELECT colada AS nombre, id_colada AS codigo FROM gstpr_calidad_coladas WHERE tipo_colada = 0 AND asunto = " & asunto

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosColadas1.Clear()

        dataAdapter.Fill(todosColadas1)

        c.cerrarConexion()

        Return todosColadas1

    End Function

    Function GetColadas2() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT colada AS nombre, id_colada AS codigo FROM gstpr_calidad_coladas WHERE tipo_colada = 0 AND asunto = " & asunto

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosColadas2.Clear()

        dataAdapter.Fill(todosColadas2)

        c.cerrarConexion()

        Return todosColadas2

    End Function

    Function GetColadasMaporte() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT colada AS nombre, id_colada AS codigo FROM gstpr_calidad_coladas WHERE tipo_colada = 1 AND asunto = " & asunto

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosColadasMaporte.Clear()

        dataAdapter.Fill(todosColadasMaporte)

        c.cerrarConexion()

        Return todosColadasMaporte

    End Function

    Function GetSpool(id_isometrico As Integer) As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        ' Spools of one isometric, excluding soft-deleted ones.
        sql = "SELECT spool AS nombre, id_spool AS codigo FROM gstpr_iso_spool WHERE fecha_eliminar IS NULL AND id_isometrico= " & id_isometrico

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosSpool.Clear()

        dataAdapter.Fill(todosSpool)

        c.cerrarConexion()

        Return todosSpool

    End Function

    Function GetCircuito() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        ' Active circuits of the current asunto, ordered by circuit number for display.
        sql = "SELECT numero_circuito AS nombre, id_circuito AS codigo FROM gstpr_calidad_circuitos WHERE fecha_eliminar IS NULL AND id_asunto= " & asunto & " ORDER BY numero_circuito"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosCircuito.Clear()

        dataAdapter.Fill(todosCircuito)

        c.cerrarConexion()

        Return todosCircuito

    End Function

    Function GetDatos_Circuito(id_circuito As Integer) As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        ' Joins asuntos so the caller gets the asunto text alongside the circuit's own columns.
        sql = "SELECT c.*, a.asunto FROM gstpr_calidad_circuitos as c 
LEFT JOIN asuntos as a on a.id_asunto=c.id_asunto WHERE id_circuito= " & id_circuito

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        GetDatosCircuitos.Clear()

        dataAdapter.Fill(GetDatosCircuitos)

        c.cerrarConexion()

        Return GetDatosCircuitos

    End Function

    Function GetWPS() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT procedimiento AS nombre, id_wps AS codigo FROM gstpr_calidad_wps"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosWPS.Clear()

        dataAdapter.Fill(todosWPS)

        c.cerrarConexion()

        Return todosWPS

    End Function

    Function GetZona_trabajo() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT zona_trabajo AS nombre, id_zona_trabajo AS codigo FROM gstpr_iso_zonas_trabajo"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todoszona_trabajo.Clear()

        dataAdapter.Fill(todoszona_trabajo)

        c.cerrarConexion()

        Return todoszona_trabajo

    End Function

    Function GetUnidad() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT unidad AS nombre, id_unidad AS codigo FROM gstpr_iso_unidad WHERE id_asunto= " & asunto

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosUnidad.Clear()

        dataAdapter.Fill(todosUnidad)

        c.cerrarConexion()

        Return todosUnidad

    End Function

    Function GetTipoUnion() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        sql = "SELECT tipo_union AS nombre, id_tipo_union AS codigo FROM gstpr_iso_tipo_union"

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosTipoUnion.Clear()

        dataAdapter.Fill(todosTipoUnion)

        c.cerrarConexion()

        Return todosTipoUnion
    End Function

    ''' <summary>
    ''' Returns -1 both when the union does not exist and when its id_tipo_union is NULL, matching
    ''' the -1 convention GetPulgadasEquivalentes uses for "unknown".
    ''' </summary>
    Function consulta_tipos_uniones(id_union As Integer) As Integer
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim id_union_tipos As Integer

        Dim sql As String
        sql = "SELECT u.id_tipo_union FROM gstpr_iso_union AS u WHERE u.id_union = " & id_union
        reader = c.consulta(sql)
        If Not reader.HasRows Then

            id_union_tipos = -1
            reader.Close()
        Else

            While reader.Read

                If IsDBNull(reader("id_tipo_union")) Then
                    id_union_tipos = -1
                Else
                    id_union_tipos = reader("id_tipo_union")
                End If

            End While
            reader.Close()
        End If
        c.cerrarConexion()

        Return id_union_tipos
    End Function

    Function GetSystem() As DataTable
        Dim c As New Conexion()
        If (Not c.isOpen()) Then
            c.abrirConexion()
        End If

        Dim sql As String
        ' Filtered by id_asunto, so the list changes with the asunto passed to the constructor.
        sql = "SELECT system AS nombre, id_system AS codigo FROM gstpr_iso_system WHERE id_asunto= " & asunto

        Dim dataAdapter As New MySqlDataAdapter(sql, c.conexion)

        todosSystem.Clear()

        dataAdapter.Fill(todosSystem)

        c.cerrarConexion()

        Return todosSystem

    End Function

End Class
