''' <summary>
''' Builds and runs MySQL queries for one asunto and turns the results into DataTables for summary
''' reports on employees, OTs, contract lines, hours, unproductive time, timesheet grids and daily
''' JR figures. The constructor fixes id_asunto_ and id_cliente, and most SQL text embeds them
''' directly. The database methods each open their own Conexion and close it before returning, and
''' most of them clear, refill and return a DataTable held in a field. The JR methods also read
''' periodo_informeJR and F_fin, which callers set first. GetInformeProduccion and
''' GetDiferenciaProduccEjecutado read controls on Resumen_Asunto, and InformeProduccionDiaDia calls
''' GetInformeProduccion once per day.
''' </summary>
Public Class Consultas_Resumen_Asunto
    ''' <summary>
    ''' Each DataTable field stores the result of one or more query methods. The method clears the
    ''' table, refills it and returns the same object, so a caller still holding an earlier result
    ''' sees its rows replaced by the next call.
    ''' </summary>
    Dim todosEmpleados As New DataTable
    ''' <summary>
    ''' GetEmpleados fills this with one key per distinct employee code, and getIdsEmpleados returns
    ''' it as it is, so it stays empty until GetEmpleados has run.
    ''' </summary>
    Dim idsEmpleados As New Hashtable
    Dim todosDiferencias As New DataTable
    Dim todossupervisores As New DataTable
    Dim todossubasuntos As New DataTable
    Dim todosAdministracion As New DataTable
    Dim todosNot As New DataTable
    Dim todosLineasContrato As New DataTable
    Dim todosHorasNorlalorCybenor As New DataTable
    Dim todosHorasNorlalorCybenor_totales As New DataTable
    Dim todosInfProduccion As New DataTable
    Dim todosInfProduccionDiaDia As New DataTable
    Dim todosDiferenciaProdccEjecutado As New DataTable

    Dim ParteHorasTodosEmpleadosMes As New DataTable
    Dim ParteHorasTodosEmpleadosMesINCIDENCIAS As New DataTable

    Dim ImproductivosDiaJR As New DataTable
    Dim ImproductivosTotalJR As New DataTable
    Dim HorasDiaJR As New DataTable
    Dim OTsDiaJR As New DataTable
    Dim OTsTotalJR As New DataTable
    Dim ProlongacionesDiaJR As New DataTable
    Dim ProlongacionesAcumuladoJR As New DataTable

    Dim TodosImporductivos As New DataTable

    Dim EjecutadoCertificadoLineasContrato As New DataTable

    Public periodo_informeJR As Integer = 0
    Public F_fin As String

    Public _auth_id As String
    Public id_asunto_ As Integer
    Public id_cliente As Integer
    ''' <summary>
    ''' The asunto and id_cliente strings are converted implicitly to the Integer fields, so
    ''' non-numeric text throws InvalidCastException here rather than later in a query.
    ''' </summary>
    Public Sub New(asunto As String, _auth_id As String, id_cliente As String)

        id_asunto_ = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente

    End Sub
    ''' <summary>
    ''' Returns employees whose latest contract (the highest f_alta) has no f_baja, or an f_baja
    ''' within the last 90 days. nombre is built as apellidos, comma, nombre, underscore and code,
    ''' and codigo is the code. The method also rebuilds idsEmpleados from the same rows.
    ''' </summary>
    Public Function GetEmpleados() As DataTable

        ' Cleared first so that codes from an earlier call do not remain once an employee drops
        ' out of the result.
        idsEmpleados.Clear()

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String
        strsql = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
INNER JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado and hc.f_alta = (SELECT max(x.f_alta) FROM historico_contratos as x WHERE x.cod_empleado= e.cod_empleado) 
And (hc.f_baja IS NULL or hc.f_baja > DATE_SUB(now(),INTERVAL 90 DAY))"

        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        todosEmpleados.Clear()
        da.Fill(todosEmpleados)

        For Each row In todosEmpleados.Rows
            ' Two contract rows can share the latest f_alta, and the query then returns the
            ' employee twice. The ContainsKey check skips the repeat, which Hashtable.Add would
            ' otherwise reject with an ArgumentException.
            If idsEmpleados.ContainsKey(row("codigo")) = False Then
                idsEmpleados.Add(row("codigo"), todosEmpleados)
            End If
        Next

        conexion.cerrarConexion()
        Return todosEmpleados
    End Function

    Public Function getIdsEmpleados() As Hashtable
        Return idsEmpleados
    End Function

    ''' <summary>
    ''' Lists the OTs of the current asunto as nombre (not_nueva) and codigo (id_not), the same
    ''' nombre/codigo column pair the other list methods return.
    ''' </summary>
    Public Function GetNot() As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String
        strsql = "SELECT not_nueva AS nombre, id_not AS codigo FROM gstpr_prod_not WHERE id_asunto= " & id_asunto_
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        todosNot.Clear()
        da.Fill(todosNot)
        conexion.cerrarConexion()
        Return todosNot
    End Function
    Public Function GetDifeciasContrato() As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String
        strsql = "SELECT capitulo AS nombre, id_capitulo_tnp_zalreto as codigo FROM gstpr_prod_capitulos_tnp_zalreto WHERE id_asunto = " & id_asunto_ & " ORDER BY id_capitulo_tnp_zalreto"
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        todosDiferencias.Clear()
        da.Fill(todosDiferencias)
        conexion.cerrarConexion()
        Return todosDiferencias
    End Function
    ''' <summary>
    ''' Supervisors are filtered by id_cliente, not by asunto, so every asunto of the same client
    ''' gets the same list.
    ''' </summary>
    Public Function GetSupervisor() As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String
        strsql = "SELECT supervisor AS nombre, id_supervisor AS codigo FROM gstpr_prod_supervisores WHERE id_cliente= " & id_cliente
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        todossupervisores.Clear()
        da.Fill(todossupervisores)
        conexion.cerrarConexion()
        Return todossupervisores
    End Function
    ''' <summary>
    ''' Returns the subasuntos of the current asunto in the nombre/codigo shape.
    ''' </summary>
    Public Function GetSubasunto() As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String
        strsql = "SELECT nombre_subasunto AS nombre, id_subasunto AS codigo FROM subasuntos WHERE id_asunto= " & id_asunto_
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        todossubasuntos.Clear()
        da.Fill(todossubasuntos)
        conexion.cerrarConexion()
        Return todossubasuntos
    End Function
    ''' <summary>
    ''' Looks up the name of the asunto passed in, which need not be id_asunto_. If several rows
    ''' match, the last one read wins; if none match, the result is Nothing.
    ''' </summary>
    Public Function GetNombreAsunto(asunto As Integer) As String

        Dim vendedor As String

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim consulta As MySqlConnector.MySqlDataReader
        Dim strsql As String

        strsql = "SELECT asunto AS nombre FROM asuntos WHERE id_asunto= " & asunto

        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)

        consulta = conexion.consulta(strsql)

        While consulta.Read
            vendedor = consulta.Item("nombre")
        End While
        consulta.Close()

        conexion.cerrarConexion()

        Return vendedor

    End Function
    ''' <summary>
    ''' codigo is the preciario id, and nombre joins linea and descripcion with " - ".
    ''' </summary>
    Public Function GetLineasContrato() As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String
        strsql = "Select p.id_preciario As codigo, CONCAT(p.linea, ' - ', p.descripcion) AS nombre FROM gstpr_prod_preciario AS p
WHERE p.id_asunto= " & id_asunto_
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        todosLineasContrato.Clear()
        da.Fill(todosLineasContrato)
        conexion.cerrarConexion()
        Return todosLineasContrato
    End Function

    ''' <summary>
    ''' Compares two sources of hours per employee, for one date in the current asunto.
    ''' horas_Cybenor comes from historico_picajes with its desglose rows; hr_Norlalor and the hcl
    ''' columns come from gstpr_prod_produccion.
    ''' </summary>
    Public Function GetHorasNorlalorCybenor(fecha As String) As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String
        ' Each UNION branch fills its own columns and leaves the other side's as ''. The outer SUM
        ' by cod_empleado adds an employee's two rows, and MySQL reads '' as 0, so an employee
        ' found on only one side shows 0 on the other. hcl_Norlalor_graban counts only rows with
        ' grabar_cliente 'S'.
        strsql = "SELECT
z.cod_empleado,
z.nombre_completo,
sum(z.horas_Cybenor) as horas_Cybenor,
sum(z.hr_Norlalor) as hr_Norlalor,
sum(z.hcl_Norlalor_graban) as hcl_Norlalor_graban,
sum(z.hcl_Norlalor_total) as hcl_Norlalor_total
FROM
(SELECT
c.cod_empleado,
e.nombre_completo,
hp.f_picaje as fecha,
sum(d.horas) as horas_Cybenor,
'' as hr_Norlalor,
'' as hcl_Norlalor_graban,
'' as hcl_Norlalor_total
FROM historico_picajes as hp
LEFT JOIN historico_contratos as c on c.id_historico_contrato=hp.id_historico_contrato
LEFT JOIN subasuntos as s on s.id_subasunto=hp.id_subasunto
LEFT JOIN empleados as e on e.cod_empleado=c.cod_empleado
LEFT JOIN desglose_picaje as d on d.id_historico_picaje=hp.id_hist_picaje 
WHERE s.id_asunto= " & id_asunto_ & " AND hp.f_picaje= @fecha GROUP BY c.cod_empleado
UNION
SELECT
p.id_empleado as cod_empleado,
e.nombre_completo,
p.fecha as fecha,
'' as horas_Cybenor,
sum(p.hr) as hr_Norlalor,
sum(IF(p.grabar_cliente='S', p.hcl, 0)) as hcl_Norlalor_graban,
sum(p.hcl) as hcl_Norlalor_total
FROM gstpr_prod_produccion as p 
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
WHERE p.fecha_elimina IS NULL AND p.id_asunto= " & id_asunto_ & " AND p.fecha= @fecha GROUP BY cod_empleado) as z
GROUP BY z.cod_empleado"


        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        ' @fecha is bound once and used by both branches, so picajes and production are always
        ' compared for the same day.
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        todosHorasNorlalorCybenor.Clear()
        da.Fill(todosHorasNorlalorCybenor)
        conexion.cerrarConexion()
        Return todosHorasNorlalorCybenor
    End Function
    ''' <summary>
    ''' Makes the same two-source comparison as GetHorasNorlalorCybenor, but over one month or all
    ''' time, and totals it for the asunto instead of per employee.
    ''' </summary>
    Public Function GetHorasNorlalorCybenor_totales(acumulado As Integer, fecha As String) As DataTable
        '1= Último mes
        '3= Todo
        Dim f_hp, f_p As String
        ' Case 1 uses the month and year of fecha, which must be text that Month and Year can read
        ' as a date. Case 2 uses the current clock. Any other value leaves both filters Nothing,
        ' which concatenates as an empty string and so behaves like case 3.
        Select Case acumulado
            Case 1
                f_hp = " AND month(hp.f_picaje) = '" & Month(fecha) & "' AND year(hp.f_picaje) = '" & Year(fecha) & "'"
                f_p = " AND month(p.fecha) = '" & Month(fecha) & "' AND year(p.fecha) = '" & Year(fecha) & "'"
            Case 2
                f_hp = " AND month(hp.f_picaje) = '" & Month(Now()) & "' AND year(hp.f_picaje) = '" & Year(Now()) & "'"
                f_p = " AND month(p.fecha) = '" & Month(Now()) & "' AND year(p.fecha) = '" & Year(Now()) & "'"
            Case 3
                f_hp = " "
                f_p = " "
        End Select

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String

        ' The inner branches still group per employee, but the outer GROUP BY z.id_asunto folds
        ' everything into one row for the asunto. The text after -- is an SQL comment, so
        ' z.cod_empleado takes no part in the grouping, and cod_empleado and nombre_completo are
        ' not aggregated.
        strsql = "SELECT 
z.id_asunto,
z.cod_empleado,
z.nombre_completo,
sum(z.horas_Cybenor) as horas_Cybenor,
sum(z.hr_Norlalor) as hr_Norlalor,
sum(z.hcl_Norlalor_graban) as hcl_Norlalor_graban,
sum(z.hcl_Norlalor_total) as hcl_Norlalor_total
FROM
(SELECT
s.id_asunto,
c.cod_empleado,
e.nombre_completo,
hp.f_picaje as fecha,
sum(d.horas) as horas_Cybenor,
'' as hr_Norlalor,
'' as hcl_Norlalor_graban,
'' as hcl_Norlalor_total
FROM historico_picajes as hp
LEFT JOIN historico_contratos as c on c.id_historico_contrato=hp.id_historico_contrato
LEFT JOIN subasuntos as s on s.id_subasunto=hp.id_subasunto
LEFT JOIN empleados as e on e.cod_empleado=c.cod_empleado
LEFT JOIN desglose_picaje as d on d.id_historico_picaje=hp.id_hist_picaje 
WHERE s.id_asunto= " & id_asunto_ & f_hp & " GROUP BY c.cod_empleado
UNION
SELECT
p.id_asunto,
p.id_empleado as cod_empleado,
e.nombre_completo,
p.fecha as fecha,
'' as horas_Cybenor,
sum(p.hr) as hr_Norlalor,
sum(IF(p.grabar_cliente='S', p.hcl, 0)) as hcl_Norlalor_graban,
sum(p.hcl) as hcl_Norlalor_total
FROM gstpr_prod_produccion as p 
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
WHERE p.fecha_elimina IS NULL AND p.id_asunto= " & id_asunto_ & f_p & " GROUP BY cod_empleado) as z
GROUP BY z.id_asunto -- z.cod_empleado"


        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        todosHorasNorlalorCybenor_totales.Clear()
        da.Fill(todosHorasNorlalorCybenor_totales)
        conexion.cerrarConexion()
        Return todosHorasNorlalorCybenor_totales
    End Function
    ''' <summary>
    ''' Lists production rows flagged administracion = 1 for the asunto, with OT, employee, hour
    ''' type, team leader and whether the row is already certified. The list can be narrowed by
    ''' optional date bounds, by certification state and to one OT.
    ''' </summary>
    Public Function GetAdministracion(inicio As String, fin As String, certificadas As Integer, n_ot As Integer) As DataTable
        Dim inicio_t, fin_t, certificadas_t, n_ot_t As String

        Dim conexion As New Conexion

        'Inicio
        If inicio = "x" Then
            ' The value "x" for inicio or fin means no bound on that side. Both parameters are
            ' still added to the command.
            inicio_t = ""
        Else
            inicio_t = " And p.fecha >= @inicio"
        End If
        'Fin
        If fin = "x" Then
            fin_t = ""
        Else
            fin_t = " AND p.fecha <= @fin"
        End If
        '0= Pendiente
        '1= Certificado
        '2= Todos
        If certificadas = 0 Then
            ' A certificadas value outside 0 to 2 leaves certificadas_t as Nothing. That adds
            ' nothing to the SQL, so it behaves the same as 2.
            certificadas_t = " AND cert_administracion IS NULL"
        ElseIf certificadas = 1 Then
            certificadas_t = " AND cert_administracion IS NOT NULL"
        ElseIf certificadas = 2 Then
            certificadas_t = ""
        End If
        'N OT
        If n_ot = -1 Then
            ' -1 means every OT; any other value is appended as an id_not equality.
            n_ot_t = ""
        Else
            n_ot_t = " AND p.id_not = " & n_ot
        End If

        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' The OT join is a LEFT JOIN, and n.fecha_eliminacion IS NULL in the WHERE clause also
        ' passes production rows with no matching OT, because the joined columns are then NULL.
        ' Certificado shows 'OK' once cert_administracion is set.
        strsql = "SELECT p.id_produccion, p.id_not, p.id_asunto, p.cert_administracion, n.not_nueva, e.nombre_completo as nombre, p.fecha, t.tipo_hora, p.hcl, 
        p.grabar_cliente as grabar, IF(p.cert_administracion IS NULL, '', 'OK') as Certificado, p.observaciones_administracion as observaciones, e1.nombre_completo as Jefe_equipo
        FROM gstpr_prod_produccion as p 
        LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
        LEFT JOIN gstpr_prod_tipo_hora as t on t.id_tipo_hora=p.id_tipohora
        LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
        LEFT JOIN empleados as e1 on e1.cod_empleado=p.id_jefeequipo
        LEFT JOIN gstpr_prod_ejecutado as j on j.id_ejecutado=p.cert_administracion
        WHERE n.fecha_eliminacion IS NULL AND p.administracion= 1 AND p.id_asunto= " & id_asunto_ & inicio_t & fin_t & certificadas_t & n_ot_t
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@inicio", inicio)
        da.SelectCommand.Parameters.AddWithValue("@fin", fin)
        todosAdministracion.Clear()
        da.Fill(todosAdministracion)
        conexion.cerrarConexion()
        Return todosAdministracion

    End Function
    ''' <summary>
    ''' Builds the per-OT production report for the asunto. It selects OTs with production between
    ''' fecha and fecha_fin, then joins hours, executed and certified value, contract hours and OT
    ''' data, and splits the money between team-leader rows by their share of hours. The options
    ''' come from controls on Resumen_Asunto, so that form must be loaded with one radio button
    ''' checked in each container read below.
    ''' </summary>
    Public Function GetInformeProduccion(accion As Integer, fecha As String, fecha_fin As String) As DataTable
        Dim filtro_ot_temporal As Integer, inicio_c, fin_c, jefeq As String
        filtro_ot_temporal = Form_Produccion.id_obra_generica
        ' inicio_c and fin_c bound the certified, executed and hours CTEs. By default they run
        ' from 1970-01-01 to today, so those figures are all-time totals for the selected OTs.
        inicio_c = "1970-01-01"
        fin_c = Now.ToString("yyyy-MM-dd")
        ' jefeq is appended to the final GROUP BY, giving one row per OT and team leader. Both
        ' paths set it to the same text.
        jefeq = ", jefe_equipo"

        Dim strsql, strsql0 As String
        Dim conexion As New Conexion

        ' accion 1 forces a one-day report by replacing fecha_fin with fecha;
        ' InformeProduccionDiaDia relies on this.
        If accion = 1 Then
            fecha_fin = fecha
            jefeq = ", jefe_equipo"
        End If

        'Totales
        Dim f_t_em As RadioButton = Resumen_Asunto.TabPage2.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True)
        ' FirstOrDefault returns Nothing when no radio button in the container is checked, and the
        ' .Text reads below then throw NullReferenceException. The tests compare the exact caption
        ' text, so renaming a caption changes the query.
        Dim vis_jefeeq As RadioButton = Resumen_Asunto.Panel26.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True) 'Ver jefe de equipo
        ' As the tests below show, the button checked in Panel26 controls the grabar filter and
        ' the one checked in Panel210 controls the descripcion column.
        Dim hclgrabar As RadioButton = Resumen_Asunto.Panel210.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True) 'Grabar en el cliente
        'condiciones
        Dim ot_temporal As String = ""
        Dim grabar As String = ""
        Dim descripcion As String = ""
        Dim zona As String = ""
        Dim h_t_f_ot As String = ""
        If Resumen_Asunto.CheckBox4.Checked = True Then
            ' CheckBox4 adds the zona column, which comes from gstpr_prod_tag matched on the first
            ' three characters of the OT tag.
            zona = ", z.zona "
        End If
        ' Placed after the production branch of sel, so it keeps only OTs that start and finish inside
        ' @inicio..@fin.
        If Resumen_Asunto.CheckBox5.Checked = True Then
            h_t_f_ot = " HAVING n.fecha >= @inicio AND n.fecha_fin <= @fin "
        End If
        'totales
        If f_t_em.Text <> "Valores totales" Then
            ' Any caption other than "Valores totales" narrows inicio_c and fin_c to the report
            ' range, so the executed, certified and hours figures cover only those dates.
            inicio_c = fecha
            fin_c = fecha_fin
        End If
        'Horas / hcl
        If vis_jefeeq.Text <> "Todas Hcl" Then
            ' With any caption other than "Todas Hcl", only hcl of rows with grabar_cliente 'S' is
            ' summed into hcl; hr is not affected.
            grabar = "p.grabar_cliente= 'S' AND "
        End If
        'Descripcion
        If hclgrabar.Text = "Ver Descripción" Then
            descripcion = ", z.descripcion "
        End If
        'incluir ot temporal
        If Resumen_Asunto.CheckBox2.Checked = True Then
            ' CheckBox2 adds, as a second branch of sel, OTs that start and end inside the range
            ' but have no production rows in it.
            ot_temporal = " UNION ALL 
			SELECT DISTINCT n.id_not, n.fecha, n.fecha_fin FROM gstpr_prod_not AS n WHERE n.fecha_eliminacion IS NULL AND n.id_asunto = @asunto AND n.fecha >= @inicio AND n.fecha_fin <= @fin 
			AND n.id_not NOT IN (SELECT DISTINCT p.id_not FROM gstpr_prod_produccion AS p WHERE p.id_asunto = @asunto AND p.fecha_elimina IS NULL AND p.fecha>=@inicio AND p.fecha<=@fin) "
        End If

        ' Desde aquí la consulta prod general
        strsql0 = "
SELECT 
   z.id_not, z.not_nueva, z.fecha, z.fecha_fin, z.Estado_ot, z.certificacion, z.cod_supervisor, z.nombre_subasunto, z.tag, z.tipo_actividad, z.jefe_equipo, z.ultimo_dia, z.dias_sin_actividad, z.hcl_improduct, z.hr,
    z.hcl, z.hr_directos_solvirel, if(z.hr=0 and z.hcl=0, z.ejecutado_ot, if(z.hr>0, (z.hr/z.hr_not) * z.ejecutado_ot, 0)) as ejecutado, 
		((z.hr/z.hr_not) * z.ejecutado_ot)/z.hr as precio_hr_ejec, ((z.hcl/z.hcl_not) * z.ejecutado_ot)/z.hcl as precio_hcl_ejec, 
		if(z.hr=0 and z.hcl=0, z.certificado, if(z.hr>0, (z.hr/z.hr_not) * z.certificado, 0)) as certificado, ((z.hr/z.hr_not) * z.certificado)/z.hr as precio_hr_certif, 
		((z.hcl/z.hcl_not) * z.certificado)/z.hcl as precio_hcl_certif, ((z.hr/z.hr_not) * z.certificado)/z.hr_directos_solvirel as precio_mod_certif, 
		((z.hr/z.hr_not) * z.ejec_mo_ot) as ejec_m_o, ((z.hr/z.hr_not) * z.ejec_subc_ot) as ejec_subc, z.f_certif, z.dias_sin_certificar, 
        round(if(z.hr=0 and z.hcl=0, z.MOD_contr_ejec, if(z.hr>0, (z.hr/z.hr_not) * z.MOD_contr_ejec, 0)), 2)  as MOD_contr_ejec, 
        round(if(z.hr=0 and z.hcl=0, z.MOI_contr_ejec, if(z.hr>0, (z.hr/z.hr_not) * z.MOI_contr_ejec, 0)), 2)  as MOI_contr_ejec " & descripcion & zona & "
FROM(
    WITH n as (WITH t as (SELECT t.tipo_Actividad_cliente, t.id_tipo_Actividad_cliente FROM gstpr_prod_tipo_actividad_cliente as t ), p as (SELECT DISTINCT p.id_not, max(p.fecha) as ultimo_dia 
            FROM gstpr_prod_produccion as p WHERE p.id_asunto = @asunto AND p.fecha_elimina IS NULL AND p.fecha>=@inicio AND p.fecha<=@fin GROUP BY p.id_not), s as (SELECT s.* FROM gstpr_prod_supervisores as s), 
            tag as (SELECT t.Ubicacion_TAG, t.zona FROM gstpr_prod_tag as t)
            SELECT n.id_not, n.not_nueva, n.descripcion, s.cod_supervisor, n.fecha, n.fecha_fin, n.certificacion, IF(n.fecha_fin is null or n.fecha_fin > @fin, 'TC','TT') AS Estado_ot, n.tag, p.ultimo_dia, 
            t.tipo_Actividad_cliente as tipo_actividad, n.id_asunto, n.id_subasunto, tag.zona FROM gstpr_prod_not as n LEFT JOIN gstpr_prod_tipo_actividad_cliente as t ON t.id_tipo_actividad_cliente=n.tipo_actividad 
            LEFT JOIN s ON s.id_supervisor=n.id_supervisor LEFT JOIN p ON p.id_not=n.id_not LEFT JOIN tag ON tag.Ubicacion_TAG=LEFT(n.tag, 3) WHERE n.id_asunto = @asunto AND n.fecha_eliminacion IS NULL),
		c as (WITH pc as (SELECT DISTINCT pc.id_preciario, pc.linea, pc.descripcion, pc.precio_unitario, pc.cantidad FROM gstpr_prod_preciario AS pc WHERE pc.id_asunto=@asunto) 
            SELECT c.asunto, c.id_not, c.linea, c.Cantidad, (c.Cantidad * pc.precio_unitario) as certificado, c.fecha as f_certif FROM gstpr_prod_certificado AS c LEFT JOIN pc on pc.id_preciario=c.linea 
            WHERE c.fecha_eliminacion IS NULL AND c.asunto = @asunto AND c.fecha >= @inicio_c AND c.fecha <= @fin_c GROUP BY c.id_not, c.linea),
		e as (WITH pc as (SELECT DISTINCT pc.id_preciario, pc.linea, pc.descripcion, pc.precio_unitario, pc.cantidad, pc.clas_linea FROM gstpr_prod_preciario AS pc WHERE pc.id_asunto=@asunto) 
            SELECT e.asunto, e.id_not, e.fecha, e.linea, sum(e.Cantidad), (sum(e.Cantidad) * pc.precio_unitario) as ejecutado, sum(sum(e.Cantidad) * pc.precio_unitario) over w as ejecutado_ot, 
            IF(pc.clas_linea=0, (sum(e.Cantidad) * pc.precio_unitario), 0) as ejec_m_o, IF(pc.clas_linea=1, (sum(e.Cantidad) * pc.precio_unitario), 0) as ejec_subc, sum(IF(pc.clas_linea=0, 
            (sum(e.Cantidad) * pc.precio_unitario), 0)) over w AS ejec_mo_ot, sum(IF(pc.clas_linea=1, (sum(e.Cantidad) * pc.precio_unitario), 0)) over w AS ejec_subc_ot FROM gstpr_prod_ejecutado AS e 
            LEFT JOIN pc on pc.id_preciario=e.linea WHERE e.fecha_eliminacion IS NULL AND e.asunto = @asunto AND e.fecha >= @inicio_c AND e.fecha <= @fin_c GROUP BY e.id_not, e.linea window w as (PARTITION BY e.id_not)),
		s as (SELECT s.id_asunto, s.id_subasunto, s.subasunto, s.nombre_subasunto FROM subasuntos AS s WHERE s.id_asunto = @asunto),
		pr as (WITH tm as (SELECT em.id_empleados, tm.mod_moi FROM gstpr_prod_empleadosmeisa as em LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as tm on tm.id_tipo_mo_solvirel=em.tipo_mo_solvirel 
            WHERE em.obra_generica = (SELECT obra_generica FROM gstpr_prod_contrato_cliente WHERE id_asunto= @asunto)), je as (SELECT DISTINCT e.nombre_completo as jefe_equipo, e.cod_empleado FROM empleados as e 
            INNER JOIN gstpr_prod_produccion as p on p.id_jefeequipo=e.cod_empleado WHERE p.id_asunto= @asunto AND p.fecha>=@inicio AND p.fecha<=@fin) SELECT p.id_not, 
            sum(IF(p.id_codigo_improductivo > 0 AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) as hcl_improduct, sum(IF(p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as hr, 
            sum(IF(" & grabar & " p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) as hcl, sum(IF(tm.mod_moi= 'MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, NULL)) as hr_directos_solvirel, 
            je.jefe_equipo, p.id_subasunto, p.id_asunto, p.id_empleado FROM gstpr_prod_produccion AS p LEFT JOIN tm ON tm.id_empleados=p.id_empleado LEFT JOIN je ON je.cod_empleado=p.id_jefeequipo 
            WHERE p.id_asunto = @asunto AND p.fecha_elimina IS NULL AND p.fecha>=@inicio_c AND p.fecha<=@fin_c GROUP BY p.id_not, p.id_jefeequipo ),
        h_ct as (SELECT DISTINCT c.id_not, pc.id_preciario, (pc.tiempo_estimado_dorranix * sum(c.cantidad)) as MOD_contr_ejec, (pc.cuenta_equipos_dorranix * sum(c.cantidad)) as MOI_contr_ejec FROM gstpr_prod_ejecutado as c 
            LEFT JOIN gstpr_prod_preciario AS pc ON pc.id_preciario=c.linea WHERE pc.id_asunto = @asunto AND c.fecha_eliminacion IS NULL GROUP BY c.id_not),
        sel as (SELECT DISTINCT p.id_not, n.fecha, n.fecha_fin FROM gstpr_prod_produccion AS p LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not WHERE p.id_asunto = @asunto 
            AND p.fecha_elimina IS NULL AND p.fecha>=@inicio AND p.fecha<=@fin " & h_t_f_ot & ot_temporal & ")
SELECT sel.id_not, n.not_nueva, n.fecha, n.fecha_fin, n.Estado_ot, n.certificacion, n.cod_supervisor, n.descripcion, s.nombre_subasunto, n.tag, n.tipo_actividad, pr.jefe_equipo, n.ultimo_dia, DATEDIFF(NOW() , 
    MAX(n.ultimo_dia)) as dias_sin_actividad, pr.hcl_improduct, pr.hr, pr.hcl, pr.hr_directos_solvirel, sum(pr.hr) over w as hr_not, sum(pr.hcl) over w as hcl_not, e.ejecutado_ot, e.ejec_mo_ot, e.ejec_subc_ot, 
    h_ct.MOD_contr_ejec, h_ct.MOI_contr_ejec, c.certificado, n.zona, MAX(c.f_certif) as f_certif, DATEDIFF(MAX(c.f_certif), n.ultimo_dia) as dias_sin_certificar
FROM sel
LEFT JOIN pr on pr.id_not=sel.id_not 
LEFT JOIN n on n.id_not=sel.id_not 
LEFT JOIN c ON c.id_not=sel.id_not 
LEFT JOIN e ON e.id_not=sel.id_not 
LEFT JOIN h_ct ON h_ct.id_not=sel.id_not 
LEFT JOIN s on s.id_subasunto=if(ISNULL(pr.id_subasunto), n.id_subasunto, pr.id_subasunto)  
GROUP BY id_not " & jefeq & " 
window w as (PARTITION BY pr.id_not)) as z HAVING ultimo_dia <> ''"

        ' sel picks the OTs. pr sums hours per OT and team leader, e and c give executed and
        ' certified value per OT within inicio_c..fin_c, and h_ct gives contract hours as
        ' preciario times executed quantity over all dates. The outer z query gives each
        ' team-leader row the share hr/hr_not of the OT money. For example, rows with hr 30 and 10
        ' in an OT whose ejecutado_ot is 1000 get 750 and 250. Rows with hr and hcl both 0 take
        ' the whole amount, rows with only hcl take 0, and the price columns are NULL wherever
        ' MySQL divides by zero.
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql0, conexion.conexion)
        ' @inicio and @fin decide which OTs enter sel and which production sets ultimo_dia. The
        ' closing HAVING ultimo_dia <> '' drops any OT whose ultimo_dia is NULL. Estado_ot is 'TC'
        ' when fecha_fin is NULL or after @fin, and 'TT' otherwise.
        da.SelectCommand.Parameters.AddWithValue("@inicio", fecha)
        da.SelectCommand.Parameters.AddWithValue("@fin", fecha_fin)
        ' @asunto also feeds the obra_generica subquery in pr. With more than one contract row
        ' MySQL raises an error; with none, no employee matches tm and hr_directos_solvirel is
        ' NULL.
        da.SelectCommand.Parameters.AddWithValue("@asunto", id_asunto_)
        ' dias_sin_actividad counts the days from the last production date to now.
        ' dias_sin_certificar is the latest certification date minus ultimo_dia, and it is
        ' negative when certification came before the last work day.
        da.SelectCommand.Parameters.AddWithValue("@inicio_c", inicio_c)
        da.SelectCommand.Parameters.AddWithValue("@fin_c", fin_c)
        todosInfProduccion.Clear()
        da.Fill(todosInfProduccion)

        conexion.cerrarConexion()

        Return todosInfProduccion

    End Function

    Public Function InformeProduccionDiaDia(fecha As String, fecha_fin As String)
        Dim infoTemp As New DataTable
        Dim dtmFecha As Date = DateSerial(Integer.Parse(fecha.Split("-"c)(0)), Integer.Parse(fecha.Split("-"c)(1)), Integer.Parse(fecha.Split("-"c)(2)))
        Dim dtmFecha_fin As Date = DateSerial(Integer.Parse(fecha_fin.Split("-"c)(0)), Integer.Parse(fecha_fin.Split("-"c)(1)), Integer.Parse(fecha_fin.Split("-"c)(2)))

        ' DateDiff converts the strings to dates, and the loop runs from 0 to numero_de_dias. A
        ' range of three calendar days therefore gives 2 here and three queries. If fecha_fin is
        ' before fecha, the count is negative and the loop body never runs.
        Dim numero_de_dias As Integer = DateDiff("d", fecha, fecha_fin)

        ' This first call only supplies the column layout for Clone; none of its rows are copied.
        infoTemp = GetInformeProduccion(1, fecha, fecha)

        Me.todosInfProduccionDiaDia = infoTemp.Clone

        For i As Integer = 0 To numero_de_dias
            ' Each query uses the current fecha before it moves on: the i = 0 pass reports the
            ' start date, and fecha then becomes the start date plus i + 1 for the next pass.
            infoTemp = GetInformeProduccion(1, fecha, fecha)
            fecha = Format(dtmFecha.AddDays(i + 1), "yyyy-MM-dd")
            For x As Integer = 0 To infoTemp.Rows.Count - 1
                ' ImportRow copies the row into the destination table, so the copies survive the
                ' Clear that the next GetInformeProduccion call performs on infoTemp's table.
                Me.todosInfProduccionDiaDia.ImportRow(infoTemp.Rows(x))
            Next
        Next

        Return Me.todosInfProduccionDiaDia

    End Function
    ''' <summary>
    ''' Returns per-employee production hours for the single day fecha in the current asunto, with
    ''' hcl given both for rows flagged grabar_cliente 'S' and for all rows. fecha_fin does not
    ''' enter the query.
    ''' </summary>
    Public Function GetResumenHorasMensual(fecha As String, fecha_fin As String) As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim strsql As String
        strsql = "SELECT
p.id_empleado as cod_empleado,
e.nombre_completo,
p.fecha as fecha,
'' as horas_Cybenor,
sum(p.hr) as hr_Norlalor,
sum(IF(p.grabar_cliente='S', p.hcl, 0)) as hcl_Norlalor_graban,
sum(p.hcl) as hcl_Norlalor_total
FROM gstpr_prod_produccion as p 
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
WHERE p.fecha_elimina IS NULL AND p.id_asunto= " & id_asunto_ & " AND p.fecha= @fecha GROUP BY cod_empleado"

        Try
            Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
            da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
            todosDiferencias.Clear()
            da.Fill(todosDiferencias)
        Finally
            ' Finally closes the connection even when Fill throws; the exception still reaches the
            ' caller.
            conexion.cerrarConexion()
        End Try
        Return todosDiferencias
    End Function
    ''' <summary>
    ''' Returns midnight on day 1 of dtmFecha's month; the CDate step keeps the value unchanged.
    ''' </summary>
    Public Function PrimerDiaDelMes(dtmFecha As DateTime) As DateTime
        PrimerDiaDelMes = DateSerial(Year(dtmFecha), Month(dtmFecha), 1)
        PrimerDiaDelMes = CDate(PrimerDiaDelMes)
        Return PrimerDiaDelMes
    End Function
    Public Function UltimoDiaDelMes(dtmFecha As DateTime) As DateTime
        ' DateSerial treats day 0 as the last day of the previous month, so month + 1 with day 0
        ' gives the last day of dtmFecha's month. For December, month 13 rolls into January of the
        ' next year, and day 0 brings it back to 31 December.
        UltimoDiaDelMes = DateSerial(Year(dtmFecha), Month(dtmFecha) + 1, 0)

        UltimoDiaDelMes = CDate(UltimoDiaDelMes)
        Return UltimoDiaDelMes
    End Function

    ''' <summary>
    ''' Builds a timesheet grid for the asunto with one column per day of the month, `1` to `31`,
    ''' each summing hr. The employee, subasunto and OT arguments decide the filters and the
    ''' grouping.
    ''' </summary>
    Public Function GetParteHorasTodosEmpleadosMes(fecha As String, fecha_fin As String, empleado As Integer, subasunto As Integer, n_ot As Integer,
                                                   filtro As String) As DataTable
        Dim filtroEmpleado, filtroSubasunto, filtroNOt, filtros, f_empleado, f_subasunto, f_ot As String
        ' Each argument becomes "x" when positive and its own number as text otherwise, and filtro
        ' is appended only to a non-positive OT value. The three parts joined by '_' select a Case
        ' below. For example, empleado 7, subasunto -1 and n_ot 0 with filtro "" give "x_-1_0",
        ' which filters employee 7 and groups by subasunto.
        filtroEmpleado = IIf(empleado > 0, "x", empleado)
        filtroSubasunto = IIf(subasunto > 0, "x", subasunto)
        filtroNOt = IIf(n_ot > 0, "x", n_ot & filtro)
        ' A key that matches no Case leaves f_empleado and f_subasunto as Nothing. They then add
        ' nothing to the SQL, and the query sums every matching row into a single group.
        filtros = filtroEmpleado & "_" & filtroSubasunto & "_" & filtroNOt
        'filtro empleado
        Select Case filtros
            Case "-1_0_0"
                f_empleado = " "
                f_subasunto = " GROUP BY p.id_empleado "
            Case "0_-1_0"
                f_empleado = " "
                f_subasunto = " GROUP BY p.id_subasunto "
            Case "0_0_-1"
                f_empleado = " "
                f_subasunto = " GROUP BY p.id_not "
            Case "x_-1_0"
                f_empleado = " AND p.id_empleado = " & empleado
                f_subasunto = " GROUP BY p.id_subasunto "
            Case "0_x_-1"
                f_empleado = " AND p.id_subasunto = " & subasunto
                f_subasunto = " GROUP BY p.id_not "
            Case "0_-1_x"
                f_empleado = " AND p.id_not = " & n_ot
                f_subasunto = " GROUP BY p.id_subasunto "
            Case "x_x_0"
                f_empleado = " AND p.id_empleado = " & empleado & " AND p.id_subasunto = " & subasunto
                f_subasunto = " GROUP BY p.id_subasunto, p.id_not "
            Case "0_x_x"
                f_empleado = " AND p.id_subasunto = " & subasunto & " AND p.id_not = " & n_ot
                f_subasunto = " GROUP BY p.id_not, p.id_empleado "
            Case "0_x_x_1"
                f_empleado = " AND p.id_not = " & n_ot & " AND p.id_subasunto = " & subasunto
                f_subasunto = " GROUP BY p.id_subasunto, p.id_empleado "
        End Select

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' day(p.fecha) ignores month and year, so fecha to fecha_fin has to stay within one month;
        ' otherwise the same day number from different months lands in one column. A day with no
        ' hours stays NULL, because SUM over only NULLs is NULL, and the HAVING clause drops
        ' groups with no positive day.
        strsql = "SELECT
p.id_empleado,
s.id_subasunto,
n.id_not,
e.nombre_completo,
CONCAT(s.subasunto, ' ', s.nombre_subasunto) as subasunto,
n.n_ot as N_OT,
sum(if(day(p.fecha)='1', p.hr, Null)) as `1`,
sum(if(day(p.fecha)='2', p.hr, Null)) as `2`,
sum(if(day(p.fecha)='3', p.hr, Null)) as `3`,
sum(if(day(p.fecha)='4', p.hr, Null)) as `4`,
sum(if(day(p.fecha)='5', p.hr, Null)) as `5`,
sum(if(day(p.fecha)='6', p.hr, Null)) as `6`,
sum(if(day(p.fecha)='7', p.hr, Null)) as `7`,
sum(if(day(p.fecha)='8', p.hr, Null)) as `8`,
sum(if(day(p.fecha)='9', p.hr, Null)) as `9`,
sum(if(day(p.fecha)='10', p.hr, Null)) as `10`,
sum(if(day(p.fecha)='11', p.hr, Null)) as `11`,
sum(if(day(p.fecha)='12', p.hr, Null)) as `12`,
sum(if(day(p.fecha)='13', p.hr, Null)) as `13`,
sum(if(day(p.fecha)='14', p.hr, Null)) as `14`,
sum(if(day(p.fecha)='15', p.hr, Null)) as `15`,
sum(if(day(p.fecha)='16', p.hr, Null)) as `16`,
sum(if(day(p.fecha)='17', p.hr, Null)) as `17`,
sum(if(day(p.fecha)='18', p.hr, Null)) as `18`,
sum(if(day(p.fecha)='19', p.hr, Null)) as `19`,
sum(if(day(p.fecha)='20', p.hr, Null)) as `20`,
sum(if(day(p.fecha)='21', p.hr, Null)) as `21`,
sum(if(day(p.fecha)='22', p.hr, Null)) as `22`,
sum(if(day(p.fecha)='23', p.hr, Null)) as `23`,
sum(if(day(p.fecha)='24', p.hr, Null)) as `24`,
sum(if(day(p.fecha)='25', p.hr, Null)) as `25`,
sum(if(day(p.fecha)='26', p.hr, Null)) as `26`,
sum(if(day(p.fecha)='27', p.hr, Null)) as `27`,
sum(if(day(p.fecha)='28', p.hr, Null)) as `28`,
sum(if(day(p.fecha)='29', p.hr, Null)) as `29`,
sum(if(day(p.fecha)='30', p.hr, Null)) as `30`,
sum(if(day(p.fecha)='31', p.hr, Null)) as `31`
FROM gstpr_prod_produccion as p 
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
LEFT JOIN subasuntos as s on s.id_subasunto=p.id_subasunto
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not 
WHERE p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL AND p.id_asunto= " & id_asunto_ & " AND p.fecha>= @fecha AND 
p.fecha<= @fecha_fin " &
f_empleado & f_subasunto &
" HAVING `1`>0 OR `2`>0 OR `3`>0 OR `4`>0 OR `5`>0 OR `6`>0 OR 
`7`>0 OR `8`>0 OR `9`>0 OR `10`>0 OR `11`>0 OR `12`>0 OR `13`>0 OR `14`>0 OR `15`>0 OR `16`>0 OR `17`>0 OR `18`>0 OR `19`>0 
OR `20`>0 OR `21`>0 OR `22`>0 OR `23`>0 OR `24`>0 OR `25`>0 OR `26`>0 OR `27`>0 OR `28`>0 OR `29`>0 OR `30`>0 OR `31`>0"

        ' Both date bounds are inclusive parameters. The grouping chosen above decides whether
        ' rows are identified by employee, subasunto, OT or a pair of these.
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        da.SelectCommand.Parameters.AddWithValue("@fecha_fin", fecha_fin)
        ParteHorasTodosEmpleadosMes.Clear()
        da.Fill(ParteHorasTodosEmpleadosMes)
        conexion.cerrarConexion()

        Return ParteHorasTodosEmpleadosMes
    End Function

    ''' <summary>
    ''' Builds a monthly grid per employee. Each day cell holds the summed hours of one set of
    ''' tipohora codes, followed by '+' and the initials of the hour types in a second set of codes.
    ''' </summary>
    Public Function GetParteHorasTodosEmpleadosMesINCIDENCIAS(fecha As String, fecha_fin As String, filtro_asunto As Integer) As DataTable
        Dim filtroAsunto As String
        ' With filtro_asunto -1, production from every asunto is counted. The outer HAVING still
        ' keeps only employees who have production in id_asunto_ within the date range.
        If filtro_asunto = -1 Then
            filtroAsunto = ""
        Else
            filtroAsunto = " AND p.id_asunto= " & filtro_asunto
        End If
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String
        ' The inner UNION gives, per employee and date, one row of hour sums and one row of
        ' initials. The outer GROUP_CONCAT joins each day's values over those rows with commas,
        ' IFNULL turns NULLs into empty strings, and REPLACE strips the commas. A day with 8 hours
        ' and an incidence therefore reads as the 8 followed by '+' and the initials, and a day
        ' with no values reads ''.
        strsql = "SELECT
'' as id_not,
'' as N_OT,
'' as id_subasunto,
'' as subasunto,
s.id_empleado,
s.nombre_completo,
REPLACE(GROUP_CONCAT(IFNULL(s.`1`, '')), ',', '') as `1`,
REPLACE(GROUP_CONCAT(IFNULL(s.`2`, '')), ',', '') as `2`,
REPLACE(GROUP_CONCAT(IFNULL(s.`3`, '')), ',', '') as `3`,
REPLACE(GROUP_CONCAT(IFNULL(s.`4`, '')), ',', '') as `4`,
REPLACE(GROUP_CONCAT(IFNULL(s.`5`, '')), ',', '') as `5`,
REPLACE(GROUP_CONCAT(IFNULL(s.`6`, '')), ',', '') as `6`,
REPLACE(GROUP_CONCAT(IFNULL(s.`7`, '')), ',', '') as `7`,
REPLACE(GROUP_CONCAT(IFNULL(s.`8`, '')), ',', '') as `8`,
REPLACE(GROUP_CONCAT(IFNULL(s.`9`, '')), ',', '') as `9`,
REPLACE(GROUP_CONCAT(IFNULL(s.`10`, '')), ',', '') as `10`,
REPLACE(GROUP_CONCAT(IFNULL(s.`11`, '')), ',', '') as `11`,
REPLACE(GROUP_CONCAT(IFNULL(s.`12`, '')), ',', '') as `12`,
REPLACE(GROUP_CONCAT(IFNULL(s.`13`, '')), ',', '') as `13`,
REPLACE(GROUP_CONCAT(IFNULL(s.`14`, '')), ',', '') as `14`,
REPLACE(GROUP_CONCAT(IFNULL(s.`15`, '')), ',', '') as `15`,
REPLACE(GROUP_CONCAT(IFNULL(s.`16`, '')), ',', '') as `16`,
REPLACE(GROUP_CONCAT(IFNULL(s.`17`, '')), ',', '') as `17`,
REPLACE(GROUP_CONCAT(IFNULL(s.`18`, '')), ',', '') as `18`,
REPLACE(GROUP_CONCAT(IFNULL(s.`19`, '')), ',', '') as `19`,
REPLACE(GROUP_CONCAT(IFNULL(s.`20`, '')), ',', '') as `20`,
REPLACE(GROUP_CONCAT(IFNULL(s.`21`, '')), ',', '') as `21`,
REPLACE(GROUP_CONCAT(IFNULL(s.`22`, '')), ',', '') as `22`,
REPLACE(GROUP_CONCAT(IFNULL(s.`23`, '')), ',', '') as `23`,
REPLACE(GROUP_CONCAT(IFNULL(s.`24`, '')), ',', '') as `24`,
REPLACE(GROUP_CONCAT(IFNULL(s.`25`, '')), ',', '') as `25`,
REPLACE(GROUP_CONCAT(IFNULL(s.`26`, '')), ',', '') as `26`,
REPLACE(GROUP_CONCAT(IFNULL(s.`27`, '')), ',', '') as `27`,
REPLACE(GROUP_CONCAT(IFNULL(s.`28`, '')), ',', '') as `28`,
REPLACE(GROUP_CONCAT(IFNULL(s.`29`, '')), ',', '') as `29`,
REPLACE(GROUP_CONCAT(IFNULL(s.`30`, '')), ',', '') as `30`,
REPLACE(GROUP_CONCAT(IFNULL(s.`31`, '')), ',', '') as `31`
FROM (
SELECT
n.id_not,
n.n_ot,
p.fecha,
p.id_empleado,
e.nombre_completo,
p.id_subasunto,
sa.subasunto,
sum(if(day(p.fecha)=1 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `1`,
sum(if(day(p.fecha)=2 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `2`,
sum(if(day(p.fecha)=3 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `3`,
sum(if(day(p.fecha)=4 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `4`,
sum(if(day(p.fecha)=5 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `5`,
sum(if(day(p.fecha)=6 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `6`,
sum(if(day(p.fecha)=7 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `7`,
sum(if(day(p.fecha)=8 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `8`,
sum(if(day(p.fecha)=9 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `9`,
sum(if(day(p.fecha)=10 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `10`,
sum(if(day(p.fecha)=11 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `11`,
sum(if(day(p.fecha)=12 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `12`,
sum(if(day(p.fecha)=13 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `13`,
sum(if(day(p.fecha)=14 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `14`,
sum(if(day(p.fecha)=15 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `15`,
sum(if(day(p.fecha)=16 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `16`,
sum(if(day(p.fecha)=17 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `17`,
sum(if(day(p.fecha)=18 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `18`,
sum(if(day(p.fecha)=19 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `19`,
sum(if(day(p.fecha)=20 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `20`,
sum(if(day(p.fecha)=21 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `21`,
sum(if(day(p.fecha)=22 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `22`,
sum(if(day(p.fecha)=23 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `23`,
sum(if(day(p.fecha)=24 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `24`,
sum(if(day(p.fecha)=25 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `25`,
sum(if(day(p.fecha)=26 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `26`,
sum(if(day(p.fecha)=27 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `27`,
sum(if(day(p.fecha)=28 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `28`,
sum(if(day(p.fecha)=29 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `29`,
sum(if(day(p.fecha)=30 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `30`,
sum(if(day(p.fecha)=31 and p.id_tipohora in (1,2,3,4,5,6,16,17), p.hr, null)) as `31`
FROM gstpr_prod_produccion as p 
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
LEFT JOIN subasuntos as sa on sa.id_subasunto=p.id_subasunto
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not 
WHERE p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL " & filtroAsunto & " AND p.fecha>= @fecha AND 
p.fecha<= @fecha_fin GROUP BY p.id_empleado, p.fecha 
HAVING `1`> 0 OR `2`> 0 OR `3`> 0 OR `4`> 0 OR `5`> 0 OR `6`> 0 OR `7`> 0 OR `8`> 0 OR `9`> 0 OR `10`> 0 OR `11`> 0 OR `12`> 0 OR `13`> 0 OR `14`> 0 OR `15`> 0 OR 
`16`> 0 OR `17`> 0 OR `18`> 0 OR `19`> 0 OR `20`> 0 OR `21`> 0 OR `22`> 0 OR `23`> 0 OR `24`> 0 OR `25`> 0 OR `26`> 0 OR `27`> 0 OR `28`> 0 OR `29`> 0 OR `30`> 0 OR `31`>0
UNION
SELECT
'' as id_not,
'' as n_ot,
p.fecha,
p.id_empleado,
e.nombre_completo,
'' as id_subasunto,
'' as subasunto,
if(day(p.fecha)=1 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `1`,
if(day(p.fecha)=2 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `2`,
if(day(p.fecha)=3 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `3`,
if(day(p.fecha)=4 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `4`,
if(day(p.fecha)=5 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `5`,
if(day(p.fecha)=6 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `6`,
if(day(p.fecha)=7 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `7`,
if(day(p.fecha)=8 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `8`,
if(day(p.fecha)=9 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `9`,
if(day(p.fecha)=10 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `10`,
if(day(p.fecha)=11 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `11`,
if(day(p.fecha)=12 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `12`,
if(day(p.fecha)=13 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `13`,
if(day(p.fecha)=14 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `14`,
if(day(p.fecha)=15 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `15`,
if(day(p.fecha)=16 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `16`,
if(day(p.fecha)=17 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `17`,
if(day(p.fecha)=18 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `18`,
if(day(p.fecha)=19 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `19`,
if(day(p.fecha)=20 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `20`,
if(day(p.fecha)=21 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `21`,
if(day(p.fecha)=22 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `22`,
if(day(p.fecha)=23 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `23`,
if(day(p.fecha)=24 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `24`,
if(day(p.fecha)=25 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `25`,
if(day(p.fecha)=26 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `26`,
if(day(p.fecha)=27 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `27`,
if(day(p.fecha)=28 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `28`,
if(day(p.fecha)=29 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `29`,
if(day(p.fecha)=30 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `30`,
if(day(p.fecha)=31 and p.id_tipohora in (7,8,9,10,11,12,13,14,15), concat('+', t.iniciales), null) as `31`
FROM gstpr_prod_produccion as p 
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado 
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_hora as t on t.id_tipo_hora=p.id_tipohora
WHERE p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL " & filtroAsunto & " AND p.fecha>= @fecha AND 
p.fecha<= @fecha_fin GROUP BY p.id_empleado, p.fecha) AS s
GROUP BY s.id_empleado HAVING id_empleado < 100000 AND id_empleado IN (SELECT DISTINCT p1.id_empleado FROM gstpr_prod_produccion as p1 WHERE p1.fecha_elimina IS NULL AND p1.id_asunto= " & id_asunto_ & " AND p1.fecha>= 
@fecha AND p1.fecha<= @fecha_fin)"


        ' The outer columns id_not, N_OT, id_subasunto and subasunto are constant '', so the table
        ' carries those names next to the day columns. Only employees with id_empleado below
        ' 100000 are kept.
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        da.SelectCommand.Parameters.AddWithValue("@fecha_fin", fecha_fin)
        ParteHorasTodosEmpleadosMesINCIDENCIAS.Clear()
        da.Fill(ParteHorasTodosEmpleadosMesINCIDENCIAS)
        conexion.cerrarConexion()
        Return ParteHorasTodosEmpleadosMesINCIDENCIAS

    End Function

    ''' <summary>
    ''' Sums production hours per unproductive code for the asunto within the JR period.
    ''' </summary>
    Public Function GetResumenImproductivos_JR(fecha As String) As DataTable

        Dim filtro_fecha As String

        ' A periodo_informeJR other than 0 or 1 leaves filtro_fecha as Nothing, so no date
        ' condition is added.
        If periodo_informeJR = 0 Then
            filtro_fecha = " And p.fecha = @fecha"
        ElseIf periodo_informeJR = 1 Then
            filtro_fecha = " AND p.fecha>= @fecha AND p.fecha<= @fecha_fin"
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' The WHERE clause tests columns of p, so codes without production rows drop out, and
        ' grouping by p.id_codigo_improductivo gives one row per code used.
        strsql = "SELECT
i.id_cod_improductivo,
sum(p.hr) as hr_Improd_dia
FROM gstpr_prod_codigo_improductivo as i 
LEFT JOIN gstpr_prod_produccion as p on p.id_codigo_improductivo=i.id_cod_improductivo
WHERE p.fecha_elimina IS NULL AND p.id_asunto= " & id_asunto_ & filtro_fecha & " GROUP BY p.id_codigo_improductivo"

        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        ' @fecha_fin is always bound from F_fin, but only the period-1 filter reads it.
        da.SelectCommand.Parameters.AddWithValue("@fecha_fin", F_fin)
        ImproductivosDiaJR.Clear()
        da.Fill(ImproductivosDiaJR)
        conexion.cerrarConexion()
        Return ImproductivosDiaJR

    End Function

    ''' <summary>
    ''' The accumulated counterpart of GetResumenImproductivos_JR: it sums hours per unproductive
    ''' code up to fecha for period 0, or up to F_fin for period 1.
    ''' </summary>
    Public Function GetTotalImproductivos_JR(fecha As String) As DataTable
        Dim f_final As String

        If periodo_informeJR = 0 Then
            f_final = fecha
        ElseIf periodo_informeJR = 1 Then
            f_final = F_fin
        End If

        Dim consulta As MySqlConnector.MySqlDataReader
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' There is no lower date bound, so the totals include every earlier day of the asunto.
        strsql = "SELECT
i.id_cod_improductivo,
sum(p.hr) as hr_Improd_dia
FROM gstpr_prod_codigo_improductivo as i 
LEFT JOIN gstpr_prod_produccion as p on p.id_codigo_improductivo=i.id_cod_improductivo
WHERE p.fecha_elimina IS NULL and p.id_asunto= " & id_asunto_ & " AND p.fecha<= @f_final GROUP BY p.id_codigo_improductivo"

        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@f_final", f_final)
        ImproductivosTotalJR.Clear()
        da.Fill(ImproductivosTotalJR)
        conexion.cerrarConexion()
        Return ImproductivosTotalJR

    End Function

    ''' <summary>
    ''' Returns one row with direct hours (MOD), indirect hours (MOI or Indirecto) and tipohora 9
    ''' hours, each for the JR period and accumulated up to its end. Only employees registered under
    ''' the asunto's obra_generica are counted.
    ''' </summary>
    Public Function GetResumenHoras_JR(fecha As String, id_asunto As Integer) As DataTable
        Dim filtro_fecha, f_final As String


        ' The period test is placed inside each conditional SUM, so the period and accumulated
        ' columns come from a single scan of the asunto's production.
        If periodo_informeJR = 0 Then
            filtro_fecha = "p.fecha= @fecha"
            f_final = fecha
        ElseIf periodo_informeJR = 1 Then
            filtro_fecha = "p.fecha>= @fecha AND p.fecha<= @fecha_fin"
            f_final = F_fin
        End If

        ' Stays 0 when the contract query returns no row; the later em.obra_generica = 0 then
        ' matches only employees stored with obra_generica 0.
        Dim cod_obra_gen As Integer
        Dim consulta As MySqlConnector.MySqlDataReader
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        'Obra genérica
        Dim strsql_0 As String

        ' This lookup uses the id_asunto argument, while the main query filters production by
        ' id_asunto_. If several contract rows exist, the last one read wins.
        strsql_0 = "SELECT obra_generica FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto

        Dim da_0 As New MySqlConnector.MySqlDataAdapter(strsql_0, conexion.conexion)

        consulta = conexion.consulta(strsql_0)

        While consulta.Read
            cod_obra_gen = consulta.Item("obra_generica")
        End While
        consulta.Close()

        'Datos del general
        Dim strsql As String

        ' The WHERE test on em.obra_generica keeps only production rows whose employee has a
        ' gstpr_prod_empleadosmeisa row for that obra. t.mod_moi decides between the MOD and MOI
        ' columns, so an employee whose type is neither counts only in the tipohora 9 columns.
        strsql = "SELECT
sum(if(" & filtro_fecha & " AND t.mod_moi='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as M_OD,
sum(if(" & filtro_fecha & " AND (t.mod_moi='MOI' OR t.mod_moi='Indirecto') AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as M_OI,
sum(if(p.fecha<= @f_final AND t.mod_moi='MOD' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as M_OD_acum,
sum(if(p.fecha<= @f_final AND (t.mod_moi='MOI' OR t.mod_moi='Indirecto') AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, 0)) as M_OI_acum,
sum(if(" & filtro_fecha & " AND p.id_tipohora = 9, p.hr, 0)) as Desc_Comp_dia,
sum(if(p.fecha<= @f_final AND p.id_tipohora = 9, p.hr, 0)) as Desc_Comp_acum
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_empleadosmeisa as em on em.id_empleados=p.id_empleado
LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as t on t.id_tipo_mo_solvirel=em.tipo_mo_solvirel
WHERE p.fecha_elimina IS NULL AND p.id_asunto = " & id_asunto_ & " AND em.obra_generica = " & cod_obra_gen

        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        ' All three parameters are always bound: @fecha_fin is read only by the period-1 filter,
        ' and @f_final only by the accumulated columns.
        da.SelectCommand.Parameters.AddWithValue("@fecha_fin", F_fin)
        da.SelectCommand.Parameters.AddWithValue("@f_final", f_final)
        HorasDiaJR.Clear()
        da.Fill(HorasDiaJR)
        conexion.cerrarConexion()
        Return HorasDiaJR

    End Function

    ''' <summary>
    ''' Returns one row of normal, night, extra and holiday extra hours for the JR period. Hours
    ''' recorded in gstpr_prod_reten are taken out of the production columns and shown in the HRT
    ''' and HERT columns.
    ''' </summary>
    Public Function GetProlongaciones_JR(fecha As String, id_asunto As Integer) As DataTable
        Dim filtro_fecha, filtro_fecha_r As String


        ' The reten branch also keeps its own unconditional fecha_reten >= @fecha test, which for
        ' period 0 reduces to the same single day.
        If periodo_informeJR = 0 Then
            filtro_fecha = " AND p.fecha= @fecha"
            filtro_fecha_r = " AND r.fecha_reten = @fecha"
        ElseIf periodo_informeJR = 1 Then
            filtro_fecha = " AND p.fecha>= @fecha AND p.fecha<= @fecha_fin"
            filtro_fecha_r = " AND r.fecha_reten>= @fecha AND r.fecha_reten<= @fecha_fin"
        End If


        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' Each UNION branch fills some columns and leaves the rest as '', which SUM reads as 0.
        ' The reten branch puts its tipohora 1 and 9 hours under HE, while HERT covers 1, 2, 4 and
        ' 9, so the outer HE works out to production 2 and 4 minus reten 2 and 4. For example,
        ' production 10, reten 1/9 at 3 and reten 2/4 at 2 give HERT 5 and HE 10 + 3 - 5 = 8.
        strsql = "SELECT
sum(z.HN) as HN,
sum(z.HN_nocturnas) - SUM(HRT_nocturnas) as HN_nocturnas,
sum(z.HE) - SUM(HERT) as HE,
sum(z.HE_festivas) - SUM(HERT_festivas) as HE_festivas,
SUM(HRT_nocturnas) AS HRT_nocturnas,
SUM(HERT) AS HERT,
SUM(HERT_festivas) AS HERT_festivas
FROM(
SELECT
SUM(IF(p.id_tipohora IN (1, 9), p.hr,0)) AS HN,
SUM(IF(p.id_tipohora IN (5, 6, 17), p.hr,0)) AS HN_nocturnas,
SUM(IF(p.id_tipohora IN (2, 4), p.hr,0)) AS HE,
SUM(IF(p.id_tipohora IN (3, 16), p.hr,0)) AS HE_festivas,
'' AS HRT_nocturnas,
'' AS HERT,
'' AS HERT_festivas
FROM gstpr_prod_produccion AS p
LEFT JOIN gstpr_prod_not as n ON p.id_not=n.id_not AND n.fecha_eliminacion IS NULL
WHERE n.id_asunto= " & id_asunto & filtro_fecha & " AND p.fecha_elimina IS NULL
UNION
SELECT
'' AS HN,
'' AS HN_nocturnas,
SUM(IF(r.id_tipohora IN (1, 9), r.hr,0)) AS HE,
'' AS HE_festivas,
SUM(IF(r.id_tipohora IN (5, 6, 17), r.hr,0)) AS HRT_nocturnas,
SUM(IF(r.id_tipohora IN (1, 2, 4, 9), r.hr,0)) AS HERT,
SUM(IF(r.id_tipohora IN (3, 16), r.hr,0)) AS HERT_festivas
FROM gstpr_prod_reten as r
LEFT JOIN gstpr_prod_not as n ON r.id_not=n.id_not AND n.fecha_eliminacion IS NULL
WHERE n.id_asunto= " & id_asunto & " AND r.fecha_reten >= @fecha AND r.fecha_eliminacion IS NULL " & filtro_fecha_r & ") as z"


        ' The id_asunto argument is matched through the OT's n.id_asunto. Because the deletion
        ' test sits in the join condition, rows whose OT is deleted or absent get a NULL id_asunto
        ' and are excluded.
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        da.SelectCommand.Parameters.AddWithValue("@fecha_fin", F_fin)
        ProlongacionesDiaJR.Clear()
        da.Fill(ProlongacionesDiaJR)
        conexion.cerrarConexion()
        Return ProlongacionesDiaJR

    End Function

    ''' <summary>
    ''' Makes the same split as GetProlongaciones_JR, accumulated over every date up to fecha for
    ''' period 0 or F_fin for period 1, with no lower bound.
    ''' </summary>
    Public Function GetProlongacionesAcumulado_JR(fecha As String, id_asunto As Integer) As DataTable

        Dim f_final As String

        If periodo_informeJR = 0 Then
            f_final = fecha
        ElseIf periodo_informeJR = 1 Then
            f_final = F_fin
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        strsql = "SELECT
sum(z.HN) as HN,
sum(z.HN_nocturnas) - SUM(HRT_nocturnas) as HN_nocturnas,
sum(z.HE) - SUM(HERT) as HE,
sum(z.HE_festivas) - SUM(HERT_festivas) as HE_festivas,
SUM(HRT_nocturnas) AS HRT_nocturnas,
SUM(HERT) AS HERT,
SUM(HERT_festivas) AS HERT_festivas
FROM(
SELECT
SUM(IF(p.id_tipohora IN (1, 9), p.hr,0)) AS HN,
SUM(IF(p.id_tipohora IN (5, 6, 17), p.hr,0)) AS HN_nocturnas,
SUM(IF(p.id_tipohora IN (2, 4), p.hr,0)) AS HE,
SUM(IF(p.id_tipohora IN (3, 16), p.hr,0)) AS HE_festivas,
'' AS HRT_nocturnas,
'' AS HERT,
'' AS HERT_festivas
FROM gstpr_prod_produccion AS p
LEFT JOIN gstpr_prod_not as n ON p.id_not=n.id_not AND n.fecha_eliminacion IS NULL
WHERE n.id_asunto= " & id_asunto & " AND p.fecha <= @f_final AND p.fecha_elimina IS NULL
UNION
SELECT
'' AS HN,
'' AS HN_nocturnas,
SUM(IF(r.id_tipohora IN (1, 9), r.hr,0)) AS HE,
'' AS HE_festivas,
SUM(IF(r.id_tipohora IN (5, 6, 17), r.hr,0)) AS HRT_nocturnas,
SUM(IF(r.id_tipohora IN (1, 2, 4, 9), r.hr,0)) AS HERT,
SUM(IF(r.id_tipohora IN (3, 16), r.hr,0)) AS HERT_festivas
FROM gstpr_prod_reten as r
LEFT JOIN gstpr_prod_not as n ON r.id_not=n.id_not AND n.fecha_eliminacion IS NULL
WHERE n.id_asunto= " & id_asunto & " AND r.fecha_eliminacion IS NULL AND r.fecha_reten <= @f_final) as z"


        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@f_final", f_final)
        ProlongacionesAcumuladoJR.Clear()
        da.Fill(ProlongacionesAcumuladoJR)
        conexion.cerrarConexion()
        Return ProlongacionesAcumuladoJR

    End Function

    ''' <summary>
    ''' Returns one row counting the asunto's OTs by state for the date fecha. The first three
    ''' counts need production that day: OTs started and finished that day, OTs still open after it,
    ''' and OTs finished that day after an earlier start. The fourth counts OTs starting that day
    ''' with no production on any date.
    ''' </summary>
    Public Function GetResumenOTs_JR(fecha As String) As DataTable
        Dim filtro_fecha, filtro_fecha_r As String

        If periodo_informeJR = 0 Then
            filtro_fecha = " AND p.fecha= '" & fecha
            filtro_fecha_r = " AND r.fecha_reten = '" & fecha
        ElseIf periodo_informeJR = 1 Then
            filtro_fecha = " AND p.fecha>= '" & fecha & "' AND p.fecha<= '" & F_fin
            filtro_fecha_r = " AND r.fecha_reten>= '" & fecha & "' AND r.fecha_reten<= '" & F_fin
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' SUM over the UNION folds the four single-count rows into one, reading each '' as 0. An
        ' OT that ends on fecha after an earlier start counts in Term, and one that starts and
        ' ends that day counts in Ejec_Term, so the two sets never overlap.
        strsql = "SELECT
SUM(z.Ejec_Term) as Ejec_Term,
SUM(z.En_Curso) as En_Curso,
SUM(z.Term) as Term,
SUM(z.Sin_Com) as Sin_Com
FROM(

SELECT
COUNT(DISTINCT p.id_not) as Ejec_Term,
'' as En_Curso,
'' as Term,
'' as Sin_Com
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE n.fecha=@fecha AND n.fecha_fin=@fecha and p.fecha=@fecha and p.id_asunto= " & id_asunto_ & " and p.fecha_elimina IS NULL and n.fecha_eliminacion IS NULL

UNION
SELECT
'' as Ejec_Term,
COUNT(DISTINCT p.id_not) as En_Curso,
'' as Term,
'' as Sin_Com
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE (n.fecha_fin IS NULL OR n.fecha_fin>@fecha) and p.fecha=@fecha and p.id_asunto= " & id_asunto_ & "  and p.fecha_elimina IS NULL and n.fecha_eliminacion IS NULL

UNION
SELECT
'' as Ejec_Term,
'' as En_Curso,
COUNT(DISTINCT p.id_not) as Term,
'' as Sin_Com
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE n.fecha<@fecha AND n.fecha_fin=@fecha and p.fecha=@fecha and p.id_asunto= " & id_asunto_ & " and p.fecha_elimina IS NULL and n.fecha_eliminacion IS NULL

UNION
SELECT
'' as Ejec_Term,
'' as En_Curso,
'' as Term,
COUNT(DISTINCT n.id_not) as Sin_Com
FROM gstpr_prod_not as n
WHERE n.id_asunto=  " & id_asunto_ & " and n.fecha IS NOT NULL AND n.fecha = @fecha and n.fecha_eliminacion IS NULL and n.id_not not in (SELECT
p.id_not
FROM gstpr_prod_produccion as p
WHERE p.id_asunto= " & id_asunto_ & " and p.fecha_elimina IS NULL GROUP BY p.id_not)) as z"


        ' Only @fecha is bound, and every branch uses it.
        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        OTsDiaJR.Clear()
        da.Fill(OTsDiaJR)
        conexion.cerrarConexion()
        Return OTsDiaJR

    End Function

    ''' <summary>
    ''' Returns accumulated counts for OTs started on or before the JR end date: those that started
    ''' and ended on the same day, those with no end date, those whose end date differs from the
    ''' start, and those with no production at all.
    ''' </summary>
    Public Function GetResumenTotalOTs_JR(fecha As String) As DataTable

        Dim f_final As String

        If periodo_informeJR = 0 Then
            f_final = fecha
        ElseIf periodo_informeJR = 1 Then
            f_final = F_fin
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' fecha_fin is compared only with NULL or with n.fecha, never with f_final, so an OT that
        ' started before f_final and closed after it still counts as Term. Because the deletion
        ' test sits in the join, a deleted OT gives a NULL n.fecha and falls out of the first
        ' three branches.
        strsql = "SELECT
SUM(z.Ejec_Term) as Ejec_Term,
SUM(z.En_Curso) as En_Curso,
SUM(z.Term) as Term,
SUM(z.Sin_Com) as Sin_Com
FROM(
SELECT
COUNT(DISTINCT p.id_not) as Ejec_Term,
'' as En_Curso,
'' as Term,
'' as Sin_Com
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion IS NULL
WHERE n.fecha<= @f_final and n.fecha=n.fecha_fin and p.id_asunto= " & id_asunto_ & " and p.fecha_elimina IS NULL 
UNION
SELECT
'' as Ejec_Term,
COUNT(DISTINCT p.id_not) as En_Curso,
'' as Term,
'' as Sin_Com
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion IS NULL
WHERE n.fecha<= @f_final and n.fecha_fin IS NULL and p.id_asunto= " & id_asunto_ & "  and p.fecha_elimina IS NULL 
UNION
SELECT
'' as Ejec_Term,
'' as En_Curso,
COUNT(DISTINCT p.id_not) as Term,
'' as Sin_Com
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion IS NULL
WHERE n.fecha<= @f_final and n.fecha_fin IS NOT NULL and n.fecha<>n.fecha_fin and  p.id_asunto= " & id_asunto_ & " and p.fecha_elimina IS NULL 
UNION
SELECT
'' as Ejec_Term,
'' as En_Curso,
'' as Term,
COUNT(DISTINCT n.id_not) as Sin_Com
FROM gstpr_prod_not as n
WHERE n.fecha<= @f_final and n.id_asunto=  " & id_asunto_ & " and n.fecha IS NOT NULL and n.fecha_eliminacion IS NULL and n.id_not not in (SELECT
p.id_not
FROM gstpr_prod_produccion as p
WHERE p.id_asunto= " & id_asunto_ & " and p.fecha_elimina IS NULL GROUP BY p.id_not)) as z"


        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@f_final", f_final)
        OTsTotalJR.Clear()
        da.Fill(OTsTotalJR)
        conexion.cerrarConexion()
        Return OTsTotalJR

    End Function

    ''' <summary>
    ''' Returns the executed value, price times quantity, booked in the JR period for OTs that also
    ''' have production in that period.
    ''' </summary>
    Public Function GetEjecutadoDia_JR(fecha As String) As Decimal
        Dim filtro_fecha, filtro_fecha_p As String

        If periodo_informeJR = 0 Then
            filtro_fecha = " AND e.fecha= @fecha"
            filtro_fecha_p = " AND p.fecha= @fecha"
        ElseIf periodo_informeJR = 1 Then
            filtro_fecha = " AND e.fecha>= @fecha AND e.fecha<= @fecha_fin"
            filtro_fecha_p = " AND p.fecha>= @fecha AND p.fecha<= @fecha_fin"
        End If

        Dim consulta As MySqlConnector.MySqlDataReader
        Dim conexion As New Conexion
        Dim total As Decimal
        ' total stays 0 if no row is read. The aggregate query returns one row, and a NULL sum in
        ' it is turned into 0 below.
        total = 0
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        strsql = "SELECT
sum(pc.precio_unitario * e.cantidad) as ejecutado
FROM gstpr_prod_ejecutado as e 
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=e.linea
WHERE e.fecha_eliminacion IS NULL " & filtro_fecha & " AND e.id_not in (SELECT
DISTINCT p.id_not
FROM
gstpr_prod_produccion AS p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not AND n.fecha_eliminacion IS NULL
WHERE p.id_asunto= " & id_asunto_ & " and p.fecha_elimina IS NULL " & filtro_fecha_p & " 
GROUP BY n.id_not) "

        Dim cmd As New MySqlConnector.MySqlCommand(strsql, conexion.conexion)
        cmd.Parameters.AddWithValue("@fecha", fecha)
        cmd.Parameters.AddWithValue("@fecha_fin", F_fin)
        ' This reader holds the connection, so no other command can run on it until the reader is
        ' closed.
        consulta = cmd.ExecuteReader()

        While consulta.Read
            ' Format with "N" produces text rounded to the current culture's default number of
            ' decimals, and assigning it to the Decimal converts it back. In a culture with two
            ' decimals, 1234.567 becomes 1234.57.
            total = Format(Decimal.Parse(IIf(IsDBNull(consulta.Item("ejecutado")) = True, 0, consulta.Item("ejecutado"))), "N")
        End While
        consulta.Close()

        conexion.cerrarConexion()
        Return total

    End Function

    ''' <summary>
    ''' Returns the accumulated value up to the JR end date: the certified value of OTs with
    ''' fecha_fin set, plus the executed value of OTs with no certification up to that date. For a
    ''' closed OT certified at 500 and executed at 600, plus an uncertified OT executed at 300, the
    ''' result is 800.
    ''' </summary>
    Public Function GetEjecutadoTotal_JR(fecha As String) As Decimal

        Dim f_final As String

        If periodo_informeJR = 0 Then
            f_final = fecha
        ElseIf periodo_informeJR = 1 Then
            f_final = F_fin
        End If
        Dim consulta As MySqlConnector.MySqlDataReader
        Dim conexion As New Conexion
        Dim total As Decimal
        total = 0
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String
        strsql = "SELECT
sum(pc.precio_unitario * c.cantidad) as certificado
FROM gstpr_prod_certificado as c 
LEFT JOIN gstpr_prod_not as n on n.id_not=c.id_not  
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=c.linea
WHERE c.fecha<= @f_final AND c.fecha_eliminacion IS NULL AND c.asunto= " & id_asunto_ & " AND n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL"

        Dim cmd As New MySqlConnector.MySqlCommand(strsql, conexion.conexion)
        cmd.Parameters.AddWithValue("@f_final", f_final)
        consulta = cmd.ExecuteReader()

        While consulta.Read
            ' The first query sets total and the second adds to it; both amounts are rounded
            ' through the "N" format.
            total = Format(Decimal.Parse(IIf(IsDBNull(consulta.Item("certificado")) = True, 0, consulta.Item("certificado"))), "N")
        End While
        ' The first reader must be closed before the second command runs on the same connection.
        consulta.Close()


        ' The NOT IN subquery excludes every OT that has any certification row up to f_final,
        ' whatever its end date, so no OT is counted from both tables.
        strsql = "SELECT
sum(pc.precio_unitario * e.cantidad) as ejecutado
FROM gstpr_prod_ejecutado as e 
LEFT JOIN gstpr_prod_not as n ON n.id_not=e.id_not 
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=e.linea
WHERE e.fecha<= @f_final AND e.asunto= " & id_asunto_ & " AND e.fecha_eliminacion IS NULL AND n.fecha_eliminacion IS NULL AND e.id_not NOT in (SELECT
DISTINCT c.id_not
FROM
gstpr_prod_certificado AS c
WHERE c.fecha<= @f_final AND c.asunto= " & id_asunto_ & " and c.fecha_eliminacion IS NULL 
GROUP BY c.id_not)"


        cmd = New MySqlConnector.MySqlCommand(strsql, conexion.conexion)
        cmd.Parameters.AddWithValue("@f_final", f_final)
        consulta = cmd.ExecuteReader()

        While consulta.Read
            total += Format(Decimal.Parse(IIf(IsDBNull(consulta.Item("ejecutado")) = True, 0, consulta.Item("ejecutado"))), "N")
        End While
        consulta.Close()

        conexion.cerrarConexion()
        Return total

    End Function

    ''' <summary>
    ''' Reads the report title from the asunto's contract row. It returns "" when there is no row,
    ''' "x" when the column is NULL, and the last row's value when there are several.
    ''' </summary>
    Public Function GettituloInformeJR() As String
        Dim consulta As MySqlConnector.MySqlDataReader
        Dim titulo = ""
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        strsql = "SELECT c.titulo_informe FROM gstpr_prod_contrato_cliente AS c
WHERE c.id_asunto = " & id_asunto_


        consulta = conexion.consulta(strsql)

        While consulta.Read
            titulo = IIf(IsDBNull(consulta.Item("titulo_informe")) = True, "x", consulta.Item("titulo_informe"))
        End While
        consulta.Close()

        conexion.cerrarConexion()
        Return titulo

    End Function

    ''' <summary>
    ''' Maps 0 to "False" and 1 to "True"; any other value returns Nothing.
    ''' </summary>
    Public Function GetVisible(variable As Integer) As String
        Dim txt As String
        If variable = 0 Then
            txt = "False"
        ElseIf variable = 1 Then
            txt = "True"
        End If
        Return txt

    End Function

    ''' <summary>
    ''' Lists the asunto's unproductive hours, filtered by employee, by a date or range, by
    ''' unproductive code and by OT, and optionally grouped by any mix of employee, date, code
    ''' definition and OT. Each F_ flag is a string that VB converts when comparing it with 0 or 1,
    ''' and it is then reused to hold its SQL fragment.
    ''' </summary>
    Public Function getImporductivos(F_empl As String, F_periodo As String, F_improductivo As String, F_not As String, F_top As String, F_empl_agrupar As String, F_periodo_agrupar As String, F_improductivo_agrupar As String, F_not_agrupar As String, 'Filtros
        id_empleado As Integer, inicio As String, fin As String, cod_improd As Integer, id_not As Integer, top As String) As DataTable

        'imp Filtros
        If F_empl = 1 Then
            ' The ids are concatenated into the SQL as integers.
            F_empl = " AND p.id_empleado = " & id_empleado
        ElseIf F_empl = 0 Then
            F_empl = ""
        End If

        If F_periodo = 1 Then
            ' Flag 0 limits rows to the single day @inicio; flag 1 uses the inclusive range
            ' @inicio to @fin.
            F_periodo = " AND p.fecha >= @inicio AND p.fecha <= @fin"
        ElseIf F_periodo = 0 Then
            F_periodo = " AND p.fecha = @inicio"
        End If

        If F_improductivo = 1 Then
            F_improductivo = " AND p.id_codigo_improductivo = " & cod_improd
        ElseIf F_improductivo = 0 Then
            F_improductivo = ""
        End If

        If F_not = 1 Then
            F_not = " AND p.id_not = " & id_not
        ElseIf F_not = 0 Then
            F_not = ""
        End If
        'Final Filtros
        Dim F_final As String = F_empl & F_periodo & F_improductivo & F_not
        'Agrupar por
        If F_empl_agrupar = 1 Then
            ' Each grouping fragment starts with a space, which the split below uses to separate
            ' the column names.
            F_empl_agrupar = " e.nombre_completo"
        ElseIf F_empl_agrupar = 0 Then
            F_empl_agrupar = ""
        End If

        If F_periodo_agrupar = 1 Then
            F_periodo_agrupar = " p.fecha"
        ElseIf F_periodo_agrupar = 0 Then
            F_periodo_agrupar = ""
        End If

        If F_improductivo_agrupar = 1 Then
            F_improductivo_agrupar = " i.definicion"
        ElseIf F_improductivo_agrupar = 0 Then
            F_improductivo_agrupar = ""
        End If

        If F_not_agrupar = 1 Then
            F_not_agrupar = " n.not_nueva"
        ElseIf F_not_agrupar = 0 Then
            F_not_agrupar = ""
        End If

        'final agrupar por
        Dim F_group As String = F_empl_agrupar & F_periodo_agrupar & F_improductivo_agrupar & F_not_agrupar

        ' Splitting on ' ' gives an empty first item followed by one item per chosen column, so
        ' the count is the number of columns plus 1. With employee and date chosen, F_group is "
        ' e.nombre_completo p.fecha" and the count is 3. The loop adds "e.nombre_completo, ", and
        ' the result is " GROUP BY e.nombre_completo, p.fecha".
        Dim arr_agrupar As Integer = F_group.Split(" "c).Count
        Dim de_agrupar As String

        ' With no grouping chosen, the count is 1 and de_agrupar stays Nothing and adds nothing,
        ' so sum(p.hr) folds every matching row into one.
        If arr_agrupar > 1 Then
            For n As Integer = 1 To arr_agrupar - 2
                de_agrupar = de_agrupar & F_group.Split(" "c)(n) & ", "
            Next
            de_agrupar = " GROUP BY " & de_agrupar & F_group.Split(" "c)(arr_agrupar - 1)
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim strsql As String

        ' HAVING i.definicion is not null drops groups whose code has no definition. LOTO shows
        ' 'LOTO' when subtipo_improd is 1 and 0 otherwise.
        strsql = "SELECT
n.not_nueva AS Numero_OT,
p.fecha,
e.nombre_completo as Empleado,
sum(p.hr) as Hr,
CONCAT(i.codigo_improd, ' ', i.definicion) as Motivo_Impr,
p.observaciones_improductivos AS observaciones,
IF(p.subtipo_improd=1, 'LOTO', 0) as LOTO
FROM gstpr_prod_codigo_improductivo as i 
LEFT JOIN gstpr_prod_produccion as p on i.id_cod_improductivo=p.id_codigo_improductivo
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion IS NULL
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
WHERE p.id_asunto= " & id_asunto_ & " and p.fecha_elimina is null " & F_final & de_agrupar & " HAVING i.definicion is not null"

        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@inicio", inicio)
        da.SelectCommand.Parameters.AddWithValue("@fin", fin)
        TodosImporductivos.Clear()
        da.Fill(TodosImporductivos)
        conexion.cerrarConexion()
        Return TodosImporductivos

    End Function
    ''' <summary>
    ''' Builds a row filter that keeps rows whose nombre contains every space-separated word of tb,
    ''' in any order.
    ''' </summary>
    Public Function GetFiltrocombobox_improductivos(dt As DataTable, tb As String) As DataTable

        Dim cantidad_flitro As Integer = tb.ToString.Split(" "c).Count
        Dim algo As String

        For x As Integer = 0 To cantidad_flitro - 1
            ' Doubling single quotes stops a word that contains an apostrophe from ending the
            ' filter's string literal.
            Dim nombre As String = tb.ToString.Split(" "c)(x).Replace("'", "''")
            If x = 0 Then
                ' For tb "abc de" the filter is nombre like '%abc%' and nombre like '%de%'. An
                ' empty tb, or a doubled space, produces '%%', which matches any non-null nombre.
                algo = "nombre like '%" & nombre & "%'"
            Else
                algo = algo & " and nombre like '%" & nombre & "%'"
            End If
        Next

        Dim bs As New BindingSource
        bs.DataSource = dt
        ' The filter is set on a BindingSource over dt, and the method returns bs.DataSource,
        ' which is dt itself.
        bs.Filter = algo

        Return bs.DataSource
    End Function
    ''' <summary>
    ''' Builds a per-contract-line report of certified and/or executed quantities and value for the
    ''' asunto, with contract hours and the OT's MOD and MOI hours shared out by line value. The
    ''' radio button captions passed in as rbuton1 to rbuton5 choose the date scope, grouping, hour
    ''' column and source, and they are compared as exact text.
    ''' </summary>
    Public Function Getconsulta_lineas_contrato2(rendimiento As Integer, periodo_r As Integer, fecha As String, fecha_fin As String,
                                      rbuton1 As String,
                                                 rbuton2 As String,
                                                 rbuton3 As String,
                                                 rbuton4 As String,
                                                 rbuton5 As String, lineascero As Integer) As DataTable
        Dim conexion As New Conexion
        Dim strsql As String


        Dim filtro_fecha_produccion As String = Nothing
        Dim filtro_fecha_produccion2 As String = Nothing
        Dim filtro_fecha_produccion3 As String = Nothing

        Dim hr_hcl As String
        ' Any caption other than "Hr" makes the MOD and MOI subqueries sum hcl instead of hr.
        If rbuton4 = "Hr" Then
            hr_hcl = "hr"
        Else
            hr_hcl = "hcl"
        End If
        ' filtro_fecha_produccion narrows the certified or executed rows, filtro_fecha_produccion2
        ' narrows the OT list, and filtro_fecha_produccion3 narrows the production used for hours
        ' and team leader. A filter left as Nothing adds no condition.
        If rendimiento = 0 Then ' Totales

            If rbuton2 = "Periodo Seleccionado" Then
                If rbuton1 = "Datos por Fecha Inicio OT" Then
                    filtro_fecha_produccion = ""
                    filtro_fecha_produccion2 = " AND n.fecha >= @fecha AND n.fecha <= @fecha_fin"
                ElseIf rbuton1 = "Datos por Fecha Fin OT" Then
                    filtro_fecha_produccion = ""
                    filtro_fecha_produccion2 = " AND n.fecha_fin >= @fecha AND n.fecha_fin <= @fecha_fin"
                ElseIf rbuton1 = "Datos por Fecha Certificación OT" Then
                    filtro_fecha_produccion = " AND c.fecha >= @fecha AND c.fecha <= @fecha_fin"
                    filtro_fecha_produccion2 = ""
                ElseIf rbuton1 = "Datos por Fecha Trabajo" Then
                    ' The work-date option filters both the quantities and the production hours by
                    ' the range.
                    filtro_fecha_produccion = " AND c.fecha >= @fecha AND c.fecha <= @fecha_fin"
                    filtro_fecha_produccion2 = ""
                    filtro_fecha_produccion3 = " AND p.fecha >= @fecha AND p.fecha <= @fecha_fin"
                End If
            Else
                filtro_fecha_produccion = ""
            End If

        ElseIf rendimiento = 1 Then ' Diarios
            ' In daily mode, periodo_r 0 applies no date filter at all, while 1 filters both
            ' quantities and production by the range.
            If periodo_r = 0 Then 'Un dia
                filtro_fecha_produccion3 = ""
            ElseIf periodo_r = 1 Then 'Periodo seleccionado
                filtro_fecha_produccion = " AND c.fecha >= @fecha AND c.fecha <= @fecha_fin"
                filtro_fecha_produccion3 = " AND p.fecha >= @fecha AND p.fecha <= @fecha_fin"
            End If
        End If

        Dim agrupación As String
        Dim agrupación2 As String
        If rbuton3 = "Sí" Then
            ' With "Sí", each OT keeps its own line rows. M_OD and M_OI are shared by line value,
            ' so a line worth 200 in an OT worth 800 with 24 MOD hours gets 6.
            agrupación = "y.id_not,
y.not_nueva,
CONVERT(y.linea, UNSIGNED INTEGER) as linea,
y.descripcion,
y.precio_unitario,
y.cantidad,
y.total,
y.h_dir_contr,
y.h_ind_contr,
(y.M_OD*y.total/y.total_ot) as M_OD,
(y.M_OI*y.total/y.total_ot) as M_OI,
y.descripcion_ot,
y.supervisor,
y.jefe_equipo,
y.subcapitulo,
y.cantidad_contrato, 
y.nombre_subasunto "
            agrupación2 = " GROUP BY y.id_not, y.linea HAVING y.linea is not null"

        Else
            ' Otherwise rows are merged per contract line by summing, so each line's shared hours
            ' from every OT add up.
            agrupación = "y.id_not,
y.not_nueva,
CONVERT(y.linea, UNSIGNED INTEGER) as linea,
y.descripcion,
y.precio_unitario,
sum(y.cantidad) as cantidad,
sum(y.total) as total,
sum(y.h_dir_contr) as h_dir_contr,
sum(y.h_ind_contr) as h_ind_contr,
sum(y.M_OD*y.total/y.total_ot) as M_OD,
sum(y.M_OI*y.total/y.total_ot) as M_OI,
y.descripcion_ot,
y.supervisor,
y.jefe_equipo,
y.subcapitulo,
y.cantidad_contrato, 
y.nombre_subasunto  "
            agrupación2 = " GROUP BY y.linea HAVING y.linea is not null"

        End If

        'Agrupación 2
        Dim consulta_final As String
        ' rbuton5 chooses where the quantities come from: certified lines of OTs with
        ' certificacion set, executed lines of any OT, or both. In the combined case, executed
        ' lines come only from OTs without certificacion.
        If rbuton5 = "Solo Certificado" Then
            consulta_final = " SELECT
z.id_not,
z.not_nueva,
z.linea,
z.descripcion,
z.precio_unitario,
z.h_dir_contr,
z.h_ind_contr,
zz.M_OD,
z0.M_OI,
z.cantidad,
z.total as total,
if(z1.total_ot is null, z2.total_ot, z1.total_ot) as total_ot,
z.descripcion_ot,
z.supervisor,
p0.jefe_equipo, 
z.subcapitulo,
z.cantidad_contrato, 
sb.nombre_subasunto  
FROM 
(SELECT
n.id_not,
n.not_nueva,
pc.linea,
pc.descripcion,
pc.precio_unitario,
sum(pc.tiempo_estimado_dorranix*c.cantidad) as h_dir_contr,
sum(pc.cuenta_equipos_dorranix*c.cantidad) as h_ind_contr,
c.cantidad,
sum(pc.precio_unitario*c.cantidad) as total,
n.descripcion_ot,
n.supervisor,
pc.subcapitulo,
pc.cantidad as cantidad_contrato
FROM 
(SELECT
n.id_not,
n.not_nueva,
n.descripcion as descripcion_ot,
s.supervisor
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE n.id_asunto= " & id_asunto_ & " and n.fecha_eliminacion is null and n.certificacion is not null " & filtro_fecha_produccion2 & ") as n
LEFT JOIN gstpr_prod_certificado as c on c.id_not=n.id_not and c.fecha_eliminacion is null " & filtro_fecha_produccion & "
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=c.linea
GROUP BY n.id_not, pc.linea"
        ElseIf rbuton5 = "Solo Ejecutado" Then
            consulta_final = " SELECT
z.id_not,
z.not_nueva,
z.linea,
z.descripcion,
z.precio_unitario,
z.h_dir_contr,
z.h_ind_contr,
zz.M_OD,
z0.M_OI,
z.cantidad,
z.total as total,
if(z1.total_ot is null, z2.total_ot, z1.total_ot) as total_ot,
z.descripcion_ot,
z.supervisor,
p0.jefe_equipo, 
z.subcapitulo,
z.cantidad_contrato, 
sb.nombre_subasunto
FROM 
(SELECT
n.id_not,
n.not_nueva,
pc.linea,
pc.descripcion,
pc.precio_unitario,
sum(pc.tiempo_estimado_dorranix*c.cantidad) as h_dir_contr,
sum(pc.cuenta_equipos_dorranix*c.cantidad) as h_ind_contr,
c.cantidad,
sum(pc.precio_unitario*c.cantidad) as total,
n.descripcion_ot,
n.supervisor,
pc.subcapitulo,
pc.cantidad as cantidad_contrato 
FROM
(SELECT
n.id_not,
n.not_nueva,
n.descripcion as descripcion_ot,
s.supervisor
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE n.id_asunto= " & id_asunto_ & " and n.fecha_eliminacion is null " & filtro_fecha_produccion2 & ") as n
LEFT JOIN gstpr_prod_ejecutado as c on c.id_not=n.id_not and c.fecha_eliminacion is null " & filtro_fecha_produccion & "
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=c.linea 
GROUP BY n.id_not, pc.linea"
        ElseIf rbuton5 = "Combinar Certificado y Ejecutado" Then
            ' In the combined form, UNION DISTINCT also drops an executed row that is identical to
            ' a certified one.
            consulta_final = " SELECT
z.id_not,
z.not_nueva,
z.linea,
z.descripcion,
z.precio_unitario,
z.h_dir_contr,
z.h_ind_contr,
zz.M_OD,
z0.M_OI,
z.cantidad,
z.total as total,
if(z1.total_ot is null, z2.total_ot, z1.total_ot) as total_ot,
z.descripcion_ot,
z.supervisor,
p0.jefe_equipo,
z.subcapitulo,
z.cantidad_contrato, 
sb.nombre_subasunto
FROM 
(SELECT
n.id_not,
n.not_nueva,
pc.linea,
pc.descripcion,
pc.precio_unitario,
sum(pc.tiempo_estimado_dorranix*c.cantidad) as h_dir_contr,
sum(pc.cuenta_equipos_dorranix*c.cantidad) as h_ind_contr,
c.cantidad,
sum(pc.precio_unitario*c.cantidad) as total,
n.descripcion_ot,
n.supervisor,
pc.subcapitulo,
pc.cantidad as cantidad_contrato
FROM 
(SELECT
n.id_not,
n.not_nueva,
n.descripcion as descripcion_ot,
s.supervisor
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE n.id_asunto= " & id_asunto_ & " and n.fecha_eliminacion is null and n.certificacion is not null " & filtro_fecha_produccion2 & ") as n
LEFT JOIN gstpr_prod_certificado as c on c.id_not=n.id_not and c.fecha_eliminacion is null " & filtro_fecha_produccion & "
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=c.linea
GROUP BY n.id_not, pc.linea
UNION DISTINCT 
SELECT
n.id_not,
n.not_nueva,
pc.linea,
pc.descripcion,
pc.precio_unitario,
sum(pc.tiempo_estimado_dorranix*c.cantidad) as h_dir_contr,
sum(pc.cuenta_equipos_dorranix*c.cantidad) as h_ind_contr,
c.cantidad,
sum(pc.precio_unitario*c.cantidad) as total,
n.descripcion_ot,
n.supervisor,
pc.subcapitulo,
pc.cantidad as cantidad_contrato 
FROM
(SELECT
n.id_not,
n.not_nueva,
n.descripcion as descripcion_ot,
s.supervisor
FROM gstpr_prod_not as n
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=n.id_supervisor
WHERE n.id_asunto= " & id_asunto_ & " and n.fecha_eliminacion is null and n.certificacion is null " & filtro_fecha_produccion2 & ") as n
LEFT JOIN gstpr_prod_ejecutado as c on c.id_not=n.id_not and c.fecha_eliminacion is null " & filtro_fecha_produccion & "
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=c.linea
WHERE c.id_not not in(SELECT DISTINCT
n.id_not
FROM gstpr_prod_not as n
WHERE n.id_asunto= " & id_asunto_ & " and n.fecha_eliminacion is null and n.certificacion is not null
GROUP BY n.id_not, pc.linea) GROUP BY n.id_not, pc.linea "
        End If

        '-- Traer datos de horas 
        Dim consulta_cero, cierre_cero, M_OD, M_OI, produccion_c As String
        ' lineascero 1 wraps the result as a derived table yy and left-joins it from the asunto's
        ' preciario on linea, so contract lines with no quantity still appear, with NULL values.
        If lineascero = 0 Then
            consulta_cero = ""
            cierre_cero = ""
        ElseIf lineascero = 1 Then
            consulta_cero = " SELECT
yy.id_not,
yy.not_nueva,
CONVERT(p.linea, UNSIGNED INTEGER) as linea,
p.descripcion,
p.precio_unitario,
yy.cantidad,
yy.total,
yy.h_dir_contr,
yy.h_ind_contr,
yy.M_OD,
yy.M_OI,
yy.descripcion_ot,
yy.supervisor,
yy.jefe_equipo,
p.subcapitulo,
p.cantidad as cantidad_contrato
FROM gstpr_prod_preciario as p
LEFT JOIN ( "
            cierre_cero = ") as yy on yy.linea=p.linea
WHERE p.id_asunto = " & id_asunto_
        End If

        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        ' total_ot is the OT's whole certified value (z1) or, when it has none, its whole executed
        ' value (z2), with no date filter. Under a date filter, a line's share of hours is
        ' therefore its in-range value divided by the OT's all-time value.
        Dim consulta As String = consulta_cero & "SELECT
" & agrupación & " FROM ( 
" & consulta_final & ") as z
LEFT JOIN (SELECT
p.id_not,
e.nombre_completo as jefe_equipo,
p.id_subasunto
FROM gstpr_prod_produccion as p
LEFT JOIN empleados as e on e.cod_empleado=p.id_jefeequipo  
WHERE p.id_asunto= " & id_asunto_ & " and p.fecha_elimina is null " & filtro_fecha_produccion3 & " GROUP BY p.id_not) as p0 on p0.id_not=z.id_not
LEFT JOIN (SELECT
p.id_not,
sum(p." & hr_hcl & ") as M_OD
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_empleadosmeisa as em on em.id_empleados=p.id_empleado and em.obra_generica = (SELECT obra_generica FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto_ & ")
LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as tm on tm.id_tipo_mo_solvirel=em.tipo_mo_solvirel 
WHERE p.id_asunto= " & id_asunto_ & " and p.fecha_elimina is null and tm.mod_moi='MOD' " & filtro_fecha_produccion3 & " GROUP BY p.id_not) as zz on zz.id_not=z.id_not
LEFT JOIN (SELECT
p.id_not,
sum(p." & hr_hcl & ") as M_OI
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_empleadosmeisa as em on em.id_empleados=p.id_empleado and em.obra_generica = (SELECT obra_generica FROM gstpr_prod_contrato_cliente WHERE id_asunto= " & id_asunto_ & ")
LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel as tm on tm.id_tipo_mo_solvirel=em.tipo_mo_solvirel 
WHERE p.id_asunto= " & id_asunto_ & " and p.fecha_elimina is null and tm.mod_moi<>'MOD' " & filtro_fecha_produccion3 & " GROUP BY p.id_not) as z0 on z0.id_not=z.id_not
LEFT JOIN (SELECT 
c.id_not,
sum(pc.precio_unitario*c.cantidad) as total_ot
FROM gstpr_prod_certificado as c
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=c.linea
WHERE c.asunto= " & id_asunto_ & " AND c.fecha_eliminacion is null GROUP BY c.id_not) as z1 on z1.id_not=z.id_not
LEFT JOIN (SELECT 
c.id_not,
sum(pc.precio_unitario*c.cantidad) as total_ot
FROM gstpr_prod_ejecutado as c
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=c.linea
WHERE c.asunto= " & id_asunto_ & " AND c.fecha_eliminacion is null GROUP BY c.id_not) as z2 on z2.id_not=z.id_not
LEFT JOIN subasuntos as sb on sb.id_subasunto=p0.id_subasunto 
GROUP BY z.id_not, z.linea) as y " & agrupación2 & cierre_cero

        ' MOD hours are those of employees whose type under the asunto's obra_generica is 'MOD',
        ' and M_OI takes any other type. Production by employees with no type row matches neither,
        ' because tm.mod_moi is then NULL.
        Dim da As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        da.SelectCommand.Parameters.AddWithValue("@fecha_fin", fecha_fin)
        EjecutadoCertificadoLineasContrato.Clear()
        da.Fill(EjecutadoCertificadoLineasContrato)
        conexion.cerrarConexion()
        Return EjecutadoCertificadoLineasContrato


    End Function
    ''' <summary>
    ''' Returns, per OT number and date, the production hours and the executed value side by side,
    ''' so days that have one without the other stand out.
    ''' </summary>
    Public Function GetDiferenciaProduccEjecutado(fecha As String, fecha_fin As String) As DataTable
        ' Reads the checked radio button on TabPage2 of Resumen_Asunto; if none is checked, the
        ' .Text read below throws NullReferenceException.
        Dim verificar_filtros As RadioButton = Resumen_Asunto.TabPage2.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True)
        'filtros
        Dim filtro_fecha_produccion3, filtro_fecha_produccion4 As String
        ' Both bounds are inclusive, so rows dated exactly fecha or fecha_fin are kept.
        If verificar_filtros.Text = "Valores del periodo seleccionado" Then
            filtro_fecha_produccion3 = " AND p.fecha >= @fecha AND p.fecha <= @fecha_fin"
            filtro_fecha_produccion4 = " AND e.fecha >= @fecha AND e.fecha <= @fecha_fin"
        Else
            ' Any other caption applies no date filter, so every date is returned.
            filtro_fecha_produccion3 = ""
            filtro_fecha_produccion4 = ""
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        ' UNION ALL keeps the rows of both sources, and the outer SUM per not_nueva and fecha
        ' merges them, counting '' as 0. For example, 8 production hours and 2 units at 50
        ' executed on the same OT and day give hr 8 and total 100. The executed branch groups by
        ' price, so lines with the same price on one day are merged, which leaves sum(cantidad) *
        ' precio unchanged.
        Dim strsql As String = "SELECT
x.not_nueva,
x.fecha,
SUM(x.hr) as hr,
SUM(x.total) as total
FROM(
SELECT
n.not_nueva,
p.fecha as fecha,
SUM(p.hr) as hr,
'' as linea,
'' as cant,
'' as precio,
'' as total
FROM gstpr_prod_produccion as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not and n.fecha_eliminacion IS NULL
WHERE n.not_nueva IS NOT NULL AND p.fecha_elimina IS NULL AND p.id_asunto = " & id_asunto_ & filtro_fecha_produccion3 & " 
GROUP BY not_nueva, fecha
UNION ALL
SELECT
n.not_nueva,
e.fecha as fecha,
'' as hr,
pr.linea,
sum(e.cantidad) as cant,
pr.precio_unitario as precio,
sum(e.cantidad) * pr.precio_unitario as total
FROM gstpr_prod_ejecutado as e
LEFT JOIN gstpr_prod_not as n on n.id_not=e.id_not and n.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario as pr on pr.id_preciario =e.linea
WHERE n.not_nueva IS NOT NULL AND e.fecha_eliminacion IS NULL AND e.asunto = " & id_asunto_ & filtro_fecha_produccion4 & " 
GROUP BY not_nueva, fecha, precio) as x
WHERE x.not_nueva IS NOT NULL
GROUP BY x.not_nueva, x.fecha
ORDER BY x.not_nueva"

        Dim da As New MySqlConnector.MySqlDataAdapter(strsql, conexion.conexion)
        da.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        da.SelectCommand.Parameters.AddWithValue("@fecha_fin", fecha_fin)
        todosDiferenciaProdccEjecutado.Clear()
        da.Fill(todosDiferenciaProdccEjecutado)
        conexion.cerrarConexion()
        Return todosDiferenciaProdccEjecutado
    End Function

    ''' <summary>
    ''' Builds the contract-line report from CTEs: OT data, subasuntos, per-line quantities with
    ''' shared MOD and MOI hours (pr1) and the selected OTs (sel). It then joins them and can add
    ''' contract lines with no quantity as zero rows.
    ''' </summary>
    Public Function Getconsulta_lineas_contrato(rendimiento As Integer, periodo_r As Integer, inicio As String, fin As String,
                                          rbuton1 As String,
                                                 rbuton2 As String,
                                                 rbuton3 As String,
                                                 rbuton4 As String,
                                                 rbuton5 As String, lineascero As Integer) As DataTable

        Dim conexion As New Conexion

        ' inicio_c and fin_c bound the certified, executed and production rows inside pr1. They
        ' stay all-time unless the certification-date or work-date option narrows them to inicio
        ' and fin.
        Dim inicio_c As String = "1970-01-01"
        Dim fin_c As String = Now.ToString("yyyy-MM-dd")

        Dim filtro_fecha_produccion As String = Nothing

        Dim final As String
        Dim val_from As String = "linea"
        Dim val_select As String = "sum(pr1.Cantidad) as cantidad , sum(pr1.total_linea) as total, sum(pr1.h_dir_contr) as h_dir_contr, sum(pr1.h_ind_contr) as h_ind_contr, sum(pr1.MO_D) as MO_D, sum(pr1.MO_I) as MO_I"
        Dim left As String = ""
        Dim cc As String = ""
        Dim cas As String = ""
        Dim final0 As String = " pr1.Cantidad "
        Dim consultalineasvacia As String = ""

        ' Rendimiento
        If rendimiento = 0 Then
            final0 = " sum(pr1.Cantidad) as cantidad "
        End If
        'hrs hcl

        If rbuton4 = "Hr" Then
            ' final names the production column, hr or hcl, that is summed into MO_D and MO_I.
            final = "hr"
        Else
            final = "hcl"
        End If

        'certificado / ejecutado
        If rbuton5 <> "Solo Certificado" Then
            ' For any source other than "Solo Certificado", left adds to pr1's quantities the
            ' executed lines of OTs with no certification in the inicio_c..fin_c window. cas adds
            ' those same lines to the list of used lines that the zero-line union checks.
            left = " UNION ALL 
SELECT e.asunto, e.id_not, e.fecha, e.linea, sum(e.Cantidad) FROM gstpr_prod_ejecutado AS e WHERE e.fecha_eliminacion IS NULL AND e.asunto = @asunto AND e.fecha >= @inicio_c AND e.fecha <= @fin_c AND e.id_not NOT IN ( 
SELECT c.id_not FROM gstpr_prod_certificado AS c WHERE c.fecha_eliminacion IS NULL AND c.asunto = @asunto AND c.fecha >= @inicio_c AND c.fecha <= @fin_c GROUP BY c.id_not) GROUP BY e.id_not, e.linea"

            cas = " UNION ALL 
SELECT e.linea as id_preciario FROM gstpr_prod_ejecutado AS e WHERE e.fecha_eliminacion IS NULL AND e.asunto = @asunto AND e.fecha >= @inicio_c AND e.fecha <= @fin_c AND e.id_not NOT IN ( 
SELECT c.id_not FROM gstpr_prod_certificado AS c WHERE c.fecha_eliminacion IS NULL AND c.asunto = @asunto AND c.fecha >= @inicio_c AND c.fecha <= @fin_c GROUP BY c.id_not
) GROUP BY e.id_not, e.linea "

        End If

        'periodo
        Dim sel As String
        ' sel decides which OTs appear: OTs whose start or end date falls in @inicio..@fin, every
        ' OT of the asunto for the certification-date and default cases, or OTs with production in
        ' the range for the work-date case. Only sel.id_not is read later, so the work-date
        ' variant can leave out not_nueva.
        If rbuton2 = "Periodo Seleccionado" Then

            If rbuton1 = "Datos por Fecha Inicio OT" Then
                inicio_c = inicio_c
                fin_c = fin_c
                sel = "(SELECT DISTINCT n.id_not, n.not_nueva FROM gstpr_prod_not as n 
WHERE n.id_asunto = @asunto AND n.fecha_eliminacion IS NULL AND n.fecha>=@inicio AND n.fecha<=@fin)"
            ElseIf rbuton1 = "Datos por Fecha Fin OT" Then
                inicio_c = inicio_c
                fin_c = fin_c
                sel = "(SELECT DISTINCT n.id_not, n.not_nueva FROM gstpr_prod_not as n 
WHERE n.id_asunto = @asunto AND n.fecha_eliminacion IS NULL AND n.fecha_fin>=@inicio AND n.fecha_fin<=@fin)"
            ElseIf rbuton1 = "Datos por Fecha Certificación OT" Then
                inicio_c = inicio
                fin_c = fin
                sel = "(SELECT DISTINCT n.id_not, n.not_nueva FROM gstpr_prod_not as n 
WHERE n.id_asunto = @asunto AND n.fecha_eliminacion IS NULL)"
            ElseIf rbuton1 = "Datos por Fecha Trabajo" Then
                inicio_c = inicio
                fin_c = fin
                sel = "(SELECT DISTINCT p.id_not FROM gstpr_prod_produccion AS p
WHERE p.fecha>=@inicio AND p.fecha<=@fin AND p.id_asunto=@asunto AND p.fecha_elimina IS NULL)"
            End If

        Else
            inicio_c = inicio_c
            fin_c = fin_c
            sel = "(SELECT DISTINCT n.id_not, n.not_nueva FROM gstpr_prod_not as n 
WHERE n.id_asunto = @asunto AND n.fecha_eliminacion IS NULL)"
        End If

        'Agrupación
        If rbuton3 = "Sí" Then
            ' With "Sí", the result is grouped by OT number and line and shows each line's values
            ' unsummed; otherwise lines are grouped across OTs and summed.
            val_from = "not_nueva, linea"
            val_select = "(pr1.Cantidad) as cantidad , (pr1.total_linea) as total, (pr1.h_dir_contr) as h_dir_contr, (pr1.h_ind_contr) as h_ind_contr, pr1.MO_D, pr1.MO_I"
        End If
        If lineascero = 1 Then
            ' The zero-line union appends every contract line of the asunto whose id is not among
            ' the lines used in the window, with zeros and '' in the other columns, and it ends
            ' the statement with ';'. Its column list must keep the same count and order as the
            ' main SELECT.
            consultalineasvacia = " UNION SELECT '' as id_not, '' as not_nueva, linea, descripcion, precio_unitario, 0 as cantidad, 0 as total, 0 as h_dir_contr, 0 as h_ind_contr, 0 as MO_D, 0 as MO_I, '' as descripcion_ot, 
'' as cod_supervisor, '' as jefe_equipo, '' as subcapitulo, 0 as cantidad_contrato, '' as nombre_subasunto, '' as fecha FROM gstpr_prod_preciario AS pc WHERE pc.id_asunto=@asunto AND id_preciario NOT IN 
(SELECT c.linea as id_preciario FROM gstpr_prod_certificado AS c WHERE c.fecha_eliminacion IS NULL AND c.asunto = @asunto AND c.fecha >= @inicio_c 
AND c.fecha <= @fin_c GROUP BY c.id_not, c.linea " & cas & ");"
        End If
        'consulta
        Dim consulta As String = "
WITH
-- datos not
n as (WITH t as (SELECT t.tipo_Actividad_cliente, t.id_tipo_Actividad_cliente FROM gstpr_prod_tipo_actividad_cliente as t ), 
						s as (SELECT s.* FROM gstpr_prod_supervisores as s) 
            SELECT n.id_not, n.not_nueva, n.descripcion as descripcion_ot, s.cod_supervisor, n.fecha, n.fecha_fin, n.id_subasunto, n.id_asunto FROM gstpr_prod_not as n 
						LEFT JOIN t ON t.id_tipo_actividad_cliente=n.tipo_actividad 
            LEFT JOIN s ON s.id_supervisor=n.id_supervisor  WHERE n.id_asunto = @asunto AND n.fecha_eliminacion IS NULL),
/*-- preciario
pc1 as (SELECT DISTINCT pc.id_preciario, pc.linea, pc.descripcion, pc.precio_unitario, pc.subcapitulo, pc.tiempo_estimado_dorranix as h_dir_contr, pc.cuenta_equipos_dorranix as h_ind_contr, pc.cantidad as cantidad_contrato 
						FROM gstpr_prod_preciario AS pc WHERE pc.id_asunto=@asunto),
-- certificado y ejecutado
c as (SELECT c.asunto, c.id_not, c.fecha, c.linea, sum(c.Cantidad) as cantidad FROM gstpr_prod_certificado AS c 
						WHERE c.fecha_eliminacion IS NULL AND c.asunto = @asunto AND c.fecha >= @inicio_c AND c.fecha <= @fin_c GROUP BY c.id_not, c.linea
						" & left & "),*/
-- subasuntos
s as (SELECT s.id_asunto, s.id_subasunto, s.subasunto, s.nombre_subasunto FROM subasuntos AS s WHERE s.id_asunto = @asunto),
-- produccion
pr1 as (SELECT zz.asunto, zz.id_not, zz.fecha, zz.linea, zz.cantidad, zz.precio_unitario, zz.total_linea, sum(zz.h_dir_contr) as h_dir_contr, sum(zz.h_ind_contr) as h_ind_contr, sum( zz.total_linea / zz.total_ot * zz.MO_D ) AS MO_D, 
                        sum( zz.total_linea / zz.total_ot * zz.MO_I ) AS MO_I, zz.jefe_equipo, zz.subcapitulo, zz.descripcion, '' as cantidad_contrato
FROM ( WITH 
					pr AS (
									WITH tm AS ( 
															SELECT em.id_empleados, tm.mod_moi 
															FROM gstpr_prod_empleadosmeisa AS em 
															LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel AS tm ON tm.id_tipo_mo_solvirel = em.tipo_mo_solvirel 
															WHERE em.obra_generica = ( SELECT obra_generica FROM gstpr_prod_contrato_cliente WHERE id_asunto = @asunto )
														), 
											je AS ( 
															SELECT DISTINCT e.nombre_completo AS jefe_equipo, e.cod_empleado 
															FROM empleados AS e 
															INNER JOIN gstpr_prod_produccion AS p ON p.id_jefeequipo = e.cod_empleado 
															WHERE p.id_asunto = @asunto AND p.fecha >= @inicio AND p.fecha <= @fin 
														) 
										SELECT p.id_not, sum( IF ( tm.mod_moi = 'MOD' AND p.id_tipohora IN ( 1, 2, 3, 4, 5, 6, 9, 16, 17 ), p." & final & ", NULL )) AS MO_D, sum( IF (( tm.mod_moi = 'MOI' OR tm.mod_moi = 'Indirectos' ) AND p.id_tipohora IN ( 1, 2, 3, 4, 5, 6, 9, 16, 17 ), p." & final & ",	NULL)) AS MO_I,	je.jefe_equipo,	p.id_subasunto,	p.id_asunto 
										FROM gstpr_prod_produccion AS p
										LEFT JOIN tm ON tm.id_empleados = p.id_empleado
										LEFT JOIN je ON je.cod_empleado = p.id_jefeequipo 
										WHERE	p.id_asunto = @asunto AND p.fecha_elimina IS NULL AND p.fecha >= @inicio_c AND p.fecha <= @fin_c GROUP BY p.id_not 
						), 
						pc AS ( 
										SELECT DISTINCT pc.id_preciario, pc.linea, pc.descripcion, pc.precio_unitario, pc.subcapitulo, pc.tiempo_estimado_dorranix AS h_dir_contr, pc.cuenta_equipos_dorranix AS h_ind_contr, pc.cantidad AS cantidad_contrato 
										FROM gstpr_prod_preciario AS pc 
										WHERE pc.id_asunto = @asunto 
									) 
				SELECT x.*, pc.precio_unitario, pc.descripcion, pc.cantidad_contrato, (x.cantidad * pc.h_dir_contr) as h_dir_contr, (x.cantidad * pc.h_ind_contr) as h_ind_contr, pr.MO_D, pr.MO_I, (pc.precio_unitario * x.cantidad) AS total_linea, sum( pc.precio_unitario * x.cantidad ) over w AS total_ot, pr.jefe_equipo, pc.subcapitulo 
				FROM (
							SELECT c.asunto, c.id_not, c.fecha, c.linea, sum( c.Cantidad ) AS cantidad 
							FROM gstpr_prod_certificado AS c 
							WHERE c.fecha_eliminacion IS NULL AND c.asunto = @asunto AND c.fecha >= @inicio_c AND c.fecha <= @fin_c GROUP BY c.id_not, c.linea 
							" & left & "
							) AS x
			LEFT JOIN pr ON pr.id_not = x.id_not
			LEFT JOIN pc ON pc.id_preciario = x.linea 
			window w AS ( PARTITION BY id_not )
		) AS zz GROUP BY zz.id_not, zz.linea),
-- seleccion 
sel as " & sel & "
-- consulta 
SELECT sel.id_not, n.not_nueva, pc.linea, pr1.descripcion, pr1.precio_unitario,  " & val_select & ", n.descripcion_ot, n.cod_supervisor, pr1.jefe_equipo, pr1.subcapitulo, pr1.cantidad_contrato, s.nombre_subasunto, n.fecha
FROM sel
-- LEFT JOIN c on c.id_not=sel.id_not
LEFT JOIN n on n.id_not=sel.id_not
-- LEFT JOIN pc1 on pc1.id_preciario=c.linea
LEFT JOIN pr1 on pr1.id_not=sel.id_not
LEFT JOIN s on s.id_subasunto=n.id_subasunto
LEFT JOIN gstpr_prod_preciario as pc on pc.id_preciario=pr1.linea
GROUP BY " & val_from & consultalineasvacia

        ' pr1 shares the hr or hcl chosen by rbuton4 by line value: a line of 250 in an OT worth
        ' 1000 with 40 MOD hours gets 10.
        Dim da As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        ' @inicio and @fin feed sel and the team-leader CTE, @inicio_c and @fin_c feed the
        ' quantity and hours rows, and @asunto is used throughout. MO_I counts employee types
        ' 'MOI' or 'Indirectos', and rows of any other type count in neither hour column.
        da.SelectCommand.Parameters.AddWithValue("@inicio", inicio)
        da.SelectCommand.Parameters.AddWithValue("@fin", fin)
        da.SelectCommand.Parameters.AddWithValue("@inicio_c", inicio_c)
        da.SelectCommand.Parameters.AddWithValue("@fin_c", fin_c)
        da.SelectCommand.Parameters.AddWithValue("@asunto", id_asunto_)
        ' Getconsulta_lineas_contrato2 fills this same table, so each of the two methods clears
        ' the other's result.
        EjecutadoCertificadoLineasContrato.Clear()
        da.Fill(EjecutadoCertificadoLineasContrato)
        conexion.cerrarConexion()
        Return EjecutadoCertificadoLineasContrato


    End Function

End Class
