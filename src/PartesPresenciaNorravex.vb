' Stores, reconciles and lists daily presence reports in gstpr_prod_partes_presencia_norravex,
' where each report is tied to a work order (id_not) and a line value, and the orders belong to
' the matter held in asunto. Every method opens its own Conexion, runs its statements and closes
' it, so no connection is shared between calls. Reports are first inserted by añadir_datos_parte,
' which calls ConsultarExisteParte to soft-delete any active duplicate.
' leer_Archivo_parte_presencia_norravex later reads a spreadsheet to stamp each report with its
' code and state. The listing and counting methods take the same integer filter codes, and several
' results are class-level DataTables that are cleared and refilled on every call.
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Drawing.Imaging
Imports System.Text


Public Class PartesPresenciaNorravex
    ''' <summary>
    ''' Concatenated directly into INSERT and UPDATE statements as the creating or deleting
    ''' employee, so it must hold numeric text for the SQL to parse.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' Scopes almost every query through n.id_asunto or p.id_asunto. añadir_datos_parte,
    ''' ConsultarExisteParte and GetDatosInformeOT do not read it.
    ''' </summary>
    Public asunto As Integer
    Public _permisos As ArrayList
    Public N_ot_ As Integer
    Public subcontratista As Integer

    Private control As New DataTable
    ''' <summary>
    ''' Holds the database rows read by leer_Archivo_parte_presencia_norravex and is cleared before
    ''' each fill.
    ''' </summary>
    Private tabla01 As New DataTable
    ''' <summary>
    ''' This table and the next three are returned by reference, so the next call to the same method
    ''' clears a table that a caller may still be holding.
    ''' </summary>
    Private todosPartesPresencia As New DataTable
    Private ResumenHorasDia As New DataTable
    Private InformeDiarioNot As New DataTable
    Private InformeDiarioNotfechafin As New DataTable


    ''' <summary>
    ''' asunto arrives as a String and is converted implicitly into the Integer field, so text that
    ''' is not numeric throws at construction.
    ''' </summary>
    Sub New(asunto As String, _auth_id As String, id_cliente As String)
        N_ot_ = N_ot_
        Me.asunto = asunto
        Me._auth_id = _auth_id
    End Sub


    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a single-quoted MySQL
    ''' literal, for example O'Neil becomes O''Neil. Nothing is returned unchanged, and
    ''' leer_Archivo_parte_presencia_norravex uses this only for values read from the spreadsheet.
    ''' </summary>
    Private Shared Function EscaparTexto(valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function


    ''' <summary>
    ''' Each datos_parte entry is "idnot_line_hoursN_hoursE", for example "125_#_7,5_1" gives id_not
    ''' 125, a NULL line, hcl_N 7.5 and hcl_E 1. For every entry it soft-deletes any active report
    ''' with the same date, order and line, then inserts a new row. It returns the id of the last
    ''' row inserted, or 0 when the list is empty.
    ''' </summary>
    Public Function añadir_datos_parte(nombre_excel As String, fecha As String, id_supervisor As Integer, id_contrato As Integer, empresa As String, datos_parte As ArrayList) As Integer

        Dim id_not As Integer
        Dim linea As String
        Dim hcl_N As String
        Dim hcl_E As String
        Dim id_parte_presencia_norravex As Integer
        Dim consulta As String

        ' This connection serves every entry in the loop, while ConsultarExisteParte opens and
        ' closes a separate one of its own.
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        For Each string_parte As String In datos_parte
            ' The entry is split again for each field. An entry with fewer than four
            ' underscore-separated fields, or a non-numeric first field, throws and stops the
            ' loop, leaving earlier entries already written.
            id_not = CInt(string_parte.ToString.Split("_")(0))
            ' "#" marks a report with no line. It becomes the text "Null", which both
            ' ConsultarExisteParte and the @linea binding below recognise.
            linea = CStr(IIf(string_parte.ToString.Split("_")(1) = "#", "Null", string_parte.ToString.Split("_")(1)))
            hcl_N = string_parte.ToString.Split("_")(2)
            hcl_E = string_parte.ToString.Split("_")(3)

            'Comprobar si ya esta cargado y borrar el que exista antes de añadir
            Dim existe_parte As Integer = ConsultarExisteParte(fecha, id_not, linea)
            ' ConsultarExisteParte returns -1 when nothing matches. The old row is stamped with
            ' fecha_eliminar and empleado_eliminar rather than removed, so reloading the same
            ' date, order and line replaces it while keeping the old record.
            If existe_parte > 0 Then
                consulta = "UPDATE gstpr_prod_partes_presencia_norravex SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_parte_presencia_norravex= " & existe_parte
                conexion.manipuladorDatos(consulta)
            End If

            ' asignado starts at 0 and the report code and state are left unset.
            ' leer_Archivo_parte_presencia_norravex fills them in later by matching the date and
            ' supervisor.
            consulta = "INSERT INTO gstpr_prod_partes_presencia_norravex (id_not, nombre_excel, fecha, linea, hcl_N, hcl_E, id_supervisor, empresa_o_subcontrata, id_contrato_cliente, asignado, 
                        fecha_crear, empleado_crear) VALUES (" & id_not & ", @nombre_excel, @fecha, @linea, @hcl_N, @hcl_E, 
                        " & id_supervisor & ", @empresa, " & id_contrato & ", 0, Now(), " & _auth_id & ")"
            Dim comando As New MySqlConnector.MySqlCommand(consulta, conexion.conexion)
            comando.Parameters.AddWithValue("@nombre_excel", nombre_excel)
            comando.Parameters.AddWithValue("@fecha", fecha)
            comando.Parameters.AddWithValue("@linea", If(linea = "Null", CObj(DBNull.Value), CObj(linea)))
            ' Replaces a comma decimal separator with a dot so "7,5" is read by MySQL as 7.5
            ' rather than rejected or truncated.
            comando.Parameters.AddWithValue("@hcl_N", hcl_N.Replace(",", "."))
            comando.Parameters.AddWithValue("@hcl_E", hcl_E.Replace(",", "."))
            comando.Parameters.AddWithValue("@empresa", empresa)
            comando.ExecuteNonQuery()
            ' Overwritten on each pass, so only the id read after the final insert is returned.
            id_parte_presencia_norravex = conexion.ultimo_id("gstpr_prod_partes_presencia_norravex")
        Next
        conexion.cerrarConexion()
        Return id_parte_presencia_norravex

    End Function


    ''' <summary>
    ''' Returns the id of an active report matching fecha, id_not and linea, or -1 when none exists.
    ''' If several match, the loop keeps the last row read.
    ''' </summary>
    Public Function ConsultarExisteParte(fecha As String, id_not As Integer, linea As String) As Integer
        Dim id_parte_presencia_norravex As Integer
        Dim valor_linea As String = linea
        ' A NULL line needs IS NULL because "= NULL" never matches in SQL. @linea is bound in both
        ' cases and is simply not referenced by the IS NULL form.
        If linea = "Null" Then
            linea = " AND linea IS NULL"
        Else
            linea = " AND linea = @linea"
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim reader As MySqlConnector.MySqlDataReader
        Dim consulta As String = "SELECT id_parte_presencia_norravex FROM gstpr_prod_partes_presencia_norravex WHERE fecha_eliminar IS NULL AND fecha = @fecha AND id_not = " & id_not & linea
        Dim comando As New MySqlConnector.MySqlCommand(consulta, conexion.conexion)
        comando.Parameters.AddWithValue("@fecha", fecha)
        comando.Parameters.AddWithValue("@linea", valor_linea)
        reader = comando.ExecuteReader()
        If Not reader.HasRows Then
            id_parte_presencia_norravex = -1
        Else
            While reader.Read
                id_parte_presencia_norravex = reader.Item("id_parte_presencia_norravex")
            End While
        End If
        reader.Close()
        conexion.cerrarConexion()
        Return id_parte_presencia_norravex
    End Function

    Public Function control_not_tarragona(estado_pp As Integer, linea As Integer, certificado As Integer, filtro_fecha_fin As Integer, filtro_fecha_trabajo As Integer, fecha_trabajo As String, fecha_fin As String) As DataTable
        Dim tablatareas As New DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim filtro_estado_pp As String
        Select Case estado_pp
            Case 0
                filtro_estado_pp = ""
            Case 1
                filtro_estado_pp = " And p.estado_parte_norravex = 'Aceptado' "
            Case 2
                filtro_estado_pp = " AND p.estado_parte_norravex = 'Pendiente de Aceptación' "
            Case 3
                filtro_estado_pp = " AND p.estado_parte_norravex = 'Terminado' "
        End Select

        Dim filtro_linea As String
        Select Case linea
            Case 0
                filtro_linea = ""
            Case 1
                filtro_linea = " AND p.linea = 1 "
            Case 2
                filtro_linea = " AND p.linea = 0 "
        End Select

        Dim filtro_certificado As String
        Select Case certificado
            Case 0
                filtro_certificado = ""
            Case 1
                filtro_certificado = " AND n.certificacion IS NOT NULL "
            Case 2
                filtro_certificado = " AND n.certificacion IS NULL "
        End Select

        Dim filtro_fecha_trabajo_ As String
        Select Case filtro_fecha_trabajo
            Case 0
                filtro_fecha_trabajo_ = ""
            Case 1
                filtro_fecha_trabajo_ = " AND p.fecha = @fecha_trabajo "
        End Select

        Dim filtro_fecha_fin_ As String
        Select Case filtro_fecha_fin
            Case 0
                filtro_fecha_fin_ = ""
            Case 1
                filtro_fecha_fin_ = " AND n.fecha_fin = @fecha_fin "
            Case 2
                filtro_fecha_fin_ = " AND n.fecha_fin IS NULL "
        End Select


        ' The condition on n.id_asunto drops reports whose order does not join, so the LEFT JOIN
        ' to gstpr_prod_not acts as an inner join. Grouping by order and line gives one row per
        ' pair, and MySQL takes the non-grouped columns from one row of each group. TOTAL_HORAS is
        ' NULL when either hour column is NULL.
        Dim consultatareas As String = "SELECT
p.parte_presencia_norravex as PT,
ta.tipo_Actividad_cliente as TAC,
n.n_ot,
n.descripcion,
s.cod_supervisor,
pd.id_jefeequipo as j_e,
e.nombre_completo as jefe_equipo,
p.linea as grupo,
p.fecha,
n.fecha_fin,
p.hcl_N as `H.N.`,
p.hcl_E as `H.E.`,
(p.hcl_N+p.hcl_E) as TOTAL_HORAS,
p.estado_parte_norravex as ESTADO,
n.certificacion,
n.estado_norravex as estado_certificacion,
p.nombre_excel,
n.tipo_actividad,
p.id_parte_presencia_norravex,
p.id_not
FROM gstpr_prod_partes_presencia_norravex as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_actividad_cliente as ta on ta.id_tipo_actividad_cliente=n.tipo_actividad
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=p.id_supervisor
LEFT JOIN gstpr_prod_produccion as pd on pd.id_not=p.id_not and pd.fecha=p.fecha
LEFT JOIN empleados as e on e.cod_empleado=pd.id_jefeequipo
WHERE p.fecha_eliminar IS NULL AND n.id_asunto = " & asunto & filtro_estado_pp & filtro_linea & filtro_certificado & filtro_fecha_trabajo_ & filtro_fecha_fin_ & " GROUP BY p.id_not, grupo"

        ' Both date parameters are always bound, and MySQL ignores whichever one the chosen
        ' filters do not reference.
        Dim tareas As New MySqlConnector.MySqlDataAdapter(consultatareas, conexion.conexion)
        tareas.SelectCommand.Parameters.AddWithValue("@fecha_trabajo", fecha_trabajo)
        tareas.SelectCommand.Parameters.AddWithValue("@fecha_fin", fecha_fin)

        tablatareas.Clear()
        tareas.Fill(tablatareas)

        conexion.cerrarConexion()


        Return tablatareas

    End Function

    Public Function Cuenta_control_not_tarragona(estado_pp As Integer, linea As Integer, certificado As Integer, filtro_fecha_fin As Integer, filtro_fecha_trabajo As Integer, fecha_trabajo As String, fecha_fin As String) As DataTable
        Dim tablatareas As New DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim filtro_estado_pp As String
        Select Case estado_pp
            Case 0
                filtro_estado_pp = ""
            Case 1
                filtro_estado_pp = " And p.estado_parte_norravex = 'Aceptado' "
            Case 2
                filtro_estado_pp = " AND p.estado_parte_norravex = 'Pendiente de Aceptación' "
            Case 3
                filtro_estado_pp = " AND p.estado_parte_norravex = 'Terminado' "
        End Select

        Dim filtro_linea As String
        Select Case linea
            Case 0
                filtro_linea = ""
            Case 1
                filtro_linea = " AND p.linea = 1 "
            Case 2
                filtro_linea = " AND p.linea = 0 "
        End Select

        Dim filtro_certificado As String
        Select Case certificado
            Case 0
                filtro_certificado = ""
            Case 1
                filtro_certificado = " AND n.certificacion IS NOT NULL "
            Case 2
                filtro_certificado = " AND n.certificacion IS NULL "
        End Select

        Dim filtro_fecha_trabajo_ As String
        Select Case filtro_fecha_trabajo
            Case 0
                filtro_fecha_trabajo_ = ""
            Case 1
                filtro_fecha_trabajo_ = " AND p.fecha = @fecha_trabajo "
        End Select

        Dim filtro_fecha_fin_ As String
        Select Case filtro_fecha_fin
            Case 0
                filtro_fecha_fin_ = ""
            Case 1
                filtro_fecha_fin_ = " AND n.fecha_fin = @fecha_fin "
            Case 2
                filtro_fecha_fin_ = " AND n.fecha_fin IS NULL "
        End Select


        Dim consultatareas As String = "SELECT
SUM(z.Total) AS Total,
SUM(z.Terminado) as Terminado,
SUM(z.Aceptado) as Aceptado,
SUM(z.Pendiente_Aceptacion) as Pendiente_Aceptacion,
SUM(z.Rechazado) as Rechazado,
SUM(z.Linea_1) as Linea_1,
SUM(z.Linea_0)as Linea_0,
SUM(z.Certificados) as Certificados,
SUM(z.No_Certificados) as No_Certificados,
SUM(z.Sin_asignar) as Sin_asignar
from(
SELECT
IF(p.estado_parte_norravex IS NOT NULL, 1, 0) AS Total,
IF(p.estado_parte_norravex= 'Terminado', 1, 0) as Terminado,
IF(p.estado_parte_norravex= 'Aceptado', 1, 0) as Aceptado,
IF(p.estado_parte_norravex= 'Pendiente de Aceptación', 1, 0) as Pendiente_Aceptacion,
IF(p.estado_parte_norravex= 'Rechazado', 1, 0) as Rechazado,
IF(p.linea= '1', 1, 0) as Linea_1,
IF(p.linea= '0', 1, 0)as Linea_0,
IF(n.certificacion IS NOT NULL, 1, 0) as Certificados,
IF(n.certificacion IS NULL, 1, 0) as No_Certificados,
IF(p.estado_parte_norravex IS NULL, 1, 0) as Sin_asignar
FROM gstpr_prod_partes_presencia_norravex as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE p.parte_presencia_norravex IS NOT NULL AND p.fecha_eliminar IS NULL AND n.id_asunto =  " & asunto & filtro_estado_pp & filtro_linea & filtro_certificado & filtro_fecha_trabajo_ & filtro_fecha_fin_ & "
GROUP BY p.parte_presencia_norravex) as z"

        Dim tareas As New MySqlConnector.MySqlDataAdapter(consultatareas, conexion.conexion)
        tareas.SelectCommand.Parameters.AddWithValue("@fecha_trabajo", fecha_trabajo)
        tareas.SelectCommand.Parameters.AddWithValue("@fecha_fin", fecha_fin)

        tablatareas.Clear()
        tareas.Fill(tablatareas)

        conexion.cerrarConexion()


        Return tablatareas

    End Function

    ''' <summary>
    ''' Lets the user pick a workbook on the Resumen_Asunto form's dialog and reads sheet "Partes"
    ''' from row 2 down to the last filled cell in column A, columns 1 to 9. Column 1 is the report
    ''' code, 7 the state, 8 the date and 9 the group, which is compared with the supervisor code.
    ''' Two passes then update the database rows of this matter that are not yet Terminado.
    ''' </summary>
    Public Sub leer_Archivo_parte_presencia_norravex()
        Dim conexion As New Conexion

        Dim app_excel, libro, hoja, rango As Object
        Dim obbArray As Array


        Dim fechaesxel(), grupoexcel(), n_parteexcel(), fechas_tecnicos() As String
        Dim fila_final As Integer

        app_excel = CreateObject("Excel.Application")
        libro = app_excel.Workbooks.Add()
        ' Cancelling the dialog quits the Excel instance just created and changes nothing in the
        ' database.
        If Resumen_Asunto.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            app_excel.Quit()
            Exit Sub
        End If
        Dim fileNameToLoad As String = Resumen_Asunto.OpenFileDialog1.FileName

        ' The file opens read-only (third argument).
        libro = app_excel.Workbooks.Open(fileNameToLoad, True, True, , "")

        Dim rango_datos As Excel.Range

        hoja = app_excel.Worksheets("Partes")

        ' Jumps up from a very low row in column A to find the last non-empty cell, which sets how
        ' many rows are read.
        fila_final = hoja.Range("A1000000").End(Excel.XlDirection.xlUp).Row

        rango = hoja.Range(hoja.Cells(2, 1), hoja.Cells(fila_final, 9))
        rango_datos = DirectCast(rango, Excel.Range)
        ' Value on a multi-cell range returns a 1-based two-dimensional array, so sheet row r is
        ' obbArray(r - 1, column). Index columna + 1 therefore maps array slot 0 to sheet row 2.
        obbArray = rango_datos.Value

        ' Each array gets fila_final slots, but the loop fills only 0 to fila_final - 2, so the
        ' last slot stays Nothing. The slot numbers line up with obbArray rows minus one, and both
        ' passes below rely on that.
        ReDim fechaesxel(fila_final - 1)
        ReDim grupoexcel(fila_final - 1)
        ReDim n_parteexcel(fila_final - 1)
        'Crear array que resume la fecha y el tecnico
        ReDim fechas_tecnicos(fila_final - 1)
        For columna As Integer = 0 To fila_final - 2
            fechaesxel(columna) = Convert.ToString(obbArray(columna + 1, 8))
            grupoexcel(columna) = Convert.ToString(obbArray(columna + 1, 9))
            n_parteexcel(columna) = Convert.ToString(obbArray(columna + 1, 1))
            If fechaesxel(columna) <> "" Then
                ' The key is the date formatted as yyyy-MM-dd, an underscore and the group, for
                ' example "<date>_S3". Rows with an empty date keep a Nothing key and never match.
                ' CDate reads text dates in the current culture.
                fechas_tecnicos(columna) = Format(CDate(fechaesxel(columna)), "yyyy-MM-dd") & "_" & grupoexcel(columna)
            End If
        Next
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If
        'Leer todos los registros que no esten terminados para ver estado
        Dim consulta As String = "SELECT
p.id_parte_presencia_norravex,
p.parte_presencia_norravex,
p.id_not,
p.fecha,
s.cod_supervisor,
p.estado_parte_norravex
From gstpr_prod_partes_presencia_norravex As p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=p.id_supervisor
WHERE p.fecha_eliminar IS NULL AND n.id_asunto = " & asunto & " And (p.estado_parte_norravex Is NULL Or p.estado_parte_norravex <> 'Terminado')"

        ' Finished reports are excluded, so a spreadsheet never changes a report already marked
        ' Terminado. Rows whose state is still NULL are included.
        Dim datosParte As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        tabla01.Clear()
        datosParte.Fill(tabla01)

        ' First pass: a report without a code is matched to the first sheet row with the same date
        ' and supervisor, and takes that row's code and state with asignado set to 1.
        For Each fila_sql In tabla01.Rows
            'buscamos para asignar parte presencia
            If IsDBNull(fila_sql("parte_presencia_norravex")) Then
                Dim p_fecha_tecnico_ As String = Format(fila_sql("fecha"), "yyyy-MM-dd") & "_" & fila_sql("cod_supervisor")
                Dim fila As Integer = Array.IndexOf(fechas_tecnicos, p_fecha_tecnico_)
                If Not fila = -1 Then
                    Dim parte_presencia_norravex As String = obbArray(fila + 1, 1)
                    Dim estado_parte_norravex As String = obbArray(fila + 1, 7)
                    consulta = "UPDATE gstpr_prod_partes_presencia_norravex SET asignado =1, parte_presencia_norravex= '" & EscaparTexto(parte_presencia_norravex) & "', estado_parte_norravex = '" & EscaparTexto(estado_parte_norravex) & "' 
WHERE fecha_eliminar IS NULL AND id_parte_presencia_norravex= " & fila_sql("id_parte_presencia_norravex")

                    conexion.manipuladorDatos(consulta)
                End If
            End If
        Next

        ' Second pass: rows that already had a code when tabla01 was filled are found by code in
        ' column 1 and get the sheet's current state, such as Rechazado. tabla01 is not refreshed,
        ' so rows assigned in the first pass are not revisited here.
        For Each fila_sql In tabla01.Rows
            'buscamos para dar estado en caso de rechazo
            If Not IsDBNull(fila_sql("parte_presencia_norravex")) Then
                Dim parte As String = fila_sql("parte_presencia_norravex")
                Dim fila As Integer = Array.IndexOf(n_parteexcel, parte)
                If Not fila = -1 Then
                    Dim estado_parte_norravex As String = obbArray(fila + 1, 7)
                    consulta = "UPDATE gstpr_prod_partes_presencia_norravex SET estado_parte_norravex = '" & EscaparTexto(estado_parte_norravex) & "' WHERE fecha_eliminar IS NULL AND id_parte_presencia_norravex= " & fila_sql("id_parte_presencia_norravex")
                    conexion.manipuladorDatos(consulta)
                End If
            End If
        Next
        conexion.cerrarConexion()

        hoja = Nothing
        libro = Nothing
        app_excel = Nothing


    End Sub

    Public Function partes_presencia_para_certificar() As DataTable
        Dim tablatareas As New DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim consultatareas As String = "SELECT
p.id_not,
ta.tipo_Actividad_cliente as TAC,
n.n_ot,
s.cod_supervisor
FROM gstpr_prod_partes_presencia_norravex as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_actividad_cliente as ta on ta.id_tipo_actividad_cliente=n.tipo_actividad
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=p.id_supervisor
LEFT JOIN gstpr_prod_produccion as pd on pd.id_not=p.id_not and pd.fecha=p.fecha
LEFT JOIN empleados as e on e.cod_empleado=pd.id_jefeequipo
WHERE p.fecha_eliminar IS NULL AND n.id_asunto = " & asunto & " AND (p.estado_parte_norravex = 'Aceptado' Or p.estado_parte_norravex = 'Terminado') AND p.linea = 0 AND n.certificacion IS NULL AND n.fecha_fin IS NOT NULL GROUP BY p.id_not"

        Dim tareas As New MySqlConnector.MySqlDataAdapter(consultatareas, conexion.conexion)

        tablatareas.Clear()
        tareas.Fill(tablatareas)


        conexion.cerrarConexion()
        Return tablatareas
    End Function

    ''' <summary>
    ''' Returns each distinct report code of this matter twice, under the columns nombre and codigo.
    ''' Rows without a code are left out.
    ''' </summary>
    Public Function GetPartesPresencia() As DataTable

        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        Dim consulta As String = "SELECT DISTINCT p.parte_presencia_norravex AS nombre, p.parte_presencia_norravex AS codigo FROM gstpr_prod_partes_presencia_norravex as p 
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not WHERE p.fecha_eliminar IS NULL AND n.id_asunto= " & asunto & " AND p.parte_presencia_norravex IS NOT NULL"

        Dim partes_presencia As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        todosPartesPresencia.Clear()
        partes_presencia.Fill(todosPartesPresencia)

        conexion.cerrarConexion()
        Return todosPartesPresencia
    End Function

    ''' <summary>
    ''' filtro 0 matches id_not against valor, 1 matches the report code, 2 keeps reports with no
    ''' code yet, and 3 keeps Rechazado reports. valor is bound in every case and unused for 2 and
    ''' 3. The columns match control_not_tarragona, but rows are grouped per order and source file
    ''' name.
    ''' </summary>
    Public Function GetFiltrarPartePresenciaOt(filtro As Integer, valor As String) As DataTable

        Dim tabla As New DataTable

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim filtro_ As String
        Select Case filtro
            Case 0
                filtro_ = " AND p.id_not = @valor"
            Case 1
                filtro_ = " AND p.parte_presencia_norravex = @valor "
            Case 2
                filtro_ = " AND p.parte_presencia_norravex IS NULL "
            Case 3
                filtro_ = " AND p.estado_parte_norravex = 'Rechazado' "
        End Select


        Dim consulta As String = "SELECT
p.parte_presencia_norravex as PT,
ta.tipo_Actividad_cliente as TAC,
n.n_ot,
n.descripcion,
s.cod_supervisor,
pd.id_jefeequipo as j_e,
e.nombre_completo as jefe_equipo,
p.linea as grupo,
p.fecha,
n.fecha_fin,
p.hcl_N as `H.N.`,
p.hcl_E as `H.E.`,
(p.hcl_N+p.hcl_E) as TOTAL_HORAS,
p.estado_parte_norravex as ESTADO,
n.certificacion,
n.estado_norravex as estado_certificacion,
p.nombre_excel,
n.tipo_actividad,
p.id_parte_presencia_norravex,
p.id_not
FROM gstpr_prod_partes_presencia_norravex as p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
LEFT JOIN gstpr_prod_tipo_actividad_cliente as ta on ta.id_tipo_actividad_cliente=n.tipo_actividad
LEFT JOIN gstpr_prod_supervisores as s on s.id_supervisor=p.id_supervisor
LEFT JOIN gstpr_prod_produccion as pd on pd.id_not=p.id_not and pd.fecha=p.fecha
LEFT JOIN empleados as e on e.cod_empleado=pd.id_jefeequipo
WHERE p.fecha_eliminar IS NULL AND n.id_asunto = " & asunto & filtro_ & " GROUP BY p.id_not, p.nombre_excel"
        Dim cartesSesas As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        cartesSesas.SelectCommand.Parameters.AddWithValue("@valor", valor)
        tabla.Clear()
        cartesSesas.Fill(tabla)

        conexion.cerrarConexion()

        Return tabla

    End Function

    ''' <summary>
    ''' Fills the trimmed informe_tarragona resource template, replacing {{imagen2}} first with an
    ''' image tag that points to content id IMG8, then each text placeholder with its argument as
    ''' given. A placeholder missing from the template is skipped, and a Nothing argument removes
    ''' its placeholder.
    ''' </summary>
    Public Shared Function comvertToHTML(n_ot As String, contrato As String, fecha As String, tag As String, descripcion As String, descripcion_trabajos As String) As String

        Dim stringToReturn As String = ""

        Dim myHelper As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim lr As System.Net.Mail.LinkedResource = Nothing
        'Genera codigo imagen arriba
        Dim img As String = ""
        Dim lr_ As System.Net.Mail.LinkedResource = Nothing
        img = (("<img src='cid:IMG8'/>"))
        'leyendo la imagen
        Dim convertidor_img As New System.Drawing.ImageConverter()

        Dim byte_img() As Byte = convertidor_img.ConvertTo(My.Resources.logo_solvirel1, GetType(Byte()))
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(byte_img)
        lr_ = New System.Net.Mail.LinkedResource(ms, "image/jpeg")
        lr_.ContentId = "IMG8"

        Dim plantillaModificada As String = My.Resources.informe_tarragona.Trim()


        plantillaModificada = plantillaModificada.Replace("{{imagen2}}", img & "<br>")
        plantillaModificada = plantillaModificada.Replace("{{n_ot}}", n_ot)
        plantillaModificada = plantillaModificada.Replace("{{contrato}}", contrato)
        plantillaModificada = plantillaModificada.Replace("{{fecha}}", fecha)
        plantillaModificada = plantillaModificada.Replace("{{tag}}", tag)
        plantillaModificada = plantillaModificada.Replace("{{descripcion}}", descripcion)
        plantillaModificada = plantillaModificada.Replace("{{descripcion_trabajos}}", descripcion_trabajos)

        Return plantillaModificada
    End Function


    ''' <summary>
    ''' Lists the non-deleted orders of this matter whose end date equals fecha_fin, returned in the
    ''' shared InformeDiarioNotfechafin table.
    ''' </summary>
    Public Function GetDatosInformeOT_fechafin(fecha_fin As String) As DataTable

        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If


        Dim consulta As String = "SELECT 
n.id_not,
n.fecha_fin
FROM gstpr_prod_not as n
WHERE n.fecha_fin = @fecha_fin AND n.fecha_eliminacion IS NULL AND n.id_asunto = " & asunto

        Dim datin As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        datin.SelectCommand.Parameters.AddWithValue("@fecha_fin", fecha_fin)
        InformeDiarioNotfechafin.Clear()
        datin.Fill(InformeDiarioNotfechafin)

        conexion.cerrarConexion()
        Return InformeDiarioNotfechafin
    End Function
    ''' <summary>
    ''' Returns the fields comvertToHTML takes for one order, with fecha_fin supplying its fecha. It
    ''' is looked up by id only, without the asunto filter, and a deleted order gives an empty
    ''' table.
    ''' </summary>
    Public Function GetDatosInformeOT(id_not As Integer) As DataTable

        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If


        Dim consulta As String = "SELECT 
n.n_ot,
n.contrato,
n.fecha_fin,
n.tag,
n.descripcion, 
n.descripcion_trabajos 
FROM gstpr_prod_not as n
WHERE n.id_not = " & id_not & " AND n.fecha_eliminacion IS NULL"

        Dim datin As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        InformeDiarioNot.Clear()
        datin.Fill(InformeDiarioNot)

        conexion.cerrarConexion()
        Return InformeDiarioNot
    End Function




    'Resumen de horas por día seleccionado
    Public Function GetResumenHorasDia(fecha As String) As DataTable

        ' Sums production hours for one day of this matter per supervisor, order, employee and
        ' hour type, and HAVING drops groups whose total is zero or less. The supervisor comes
        ' from the order, not from the production row.
        Dim conexion As New Conexion
        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        Dim consulta As String = "SELECT 
p.fecha,
n.n_ot,
ta.tipo_Actividad_cliente as Tipo_actividad,
s.cod_supervisor as supervisor,
e.nombre_completo as empleado, 
t.tipo_hora,
sum(p.hcl) AS horas,
p.grabar_cliente as grabar,
n.descripcion
FROM gstpr_prod_produccion as p
LEFT JOIN empleados as e on e.cod_empleado=p.id_empleado
LEFT JOIN gstpr_prod_tipo_hora as t on t.id_tipo_hora=p.id_tipohora
LEFT JOIN gstpr_prod_not AS n on n.id_not=p.id_not
LEFT JOIN gstpr_prod_supervisores AS s on s.id_supervisor=n.id_supervisor
LEFT JOIN gstpr_prod_tipo_actividad_cliente AS ta on ta.id_tipo_actividad_cliente=n.tipo_actividad
WHERE p.id_asunto = " & asunto & " AND p.fecha_elimina IS NULL AND n.fecha_eliminacion IS NULL AND p.fecha= @fecha 
GROUP BY s.cod_supervisor, n.n_ot, e.nombre_completo, p.id_tipohora HAVING horas>0"

        Dim datin As New MySqlConnector.MySqlDataAdapter(consulta, conexion.conexion)
        datin.SelectCommand.Parameters.AddWithValue("@fecha", fecha)
        ResumenHorasDia.Clear()
        datin.Fill(ResumenHorasDia)

        conexion.cerrarConexion()
        Return ResumenHorasDia
    End Function


End Class
