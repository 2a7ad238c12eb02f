' Runs MySQL queries for reports and lookups on unions, remesa records, production rows, documents
' and test results, shaping each answer as a DataTable or a single value. The two
' calculo_uniones_totales_* functions build one large SQL string from a filter mode, optional ids
' and per-field switches read from the NorlalorWeldingBook form. They bind that form's control
' values as parameters and return counts per material group and union type. The smaller lookups
' each open their own Conexion, read one value, keep the last row read, and return -1 or 0 when
' nothing matches. Several functions clear a class-level table and refill it, so every call
' replaces what the previous caller received. NombreIdentificador backtick-quotes the table and
' column names that IdentificarRegistroporHash reads from the database before it splices them into
' its second query.
Imports MySqlConnector
Imports System.Windows.Forms
Imports System.Math
Imports System.Security.Cryptography
Partial Public Class ConsultasNorlalorWeldingBook
    ''' <summary>
    ''' Returns one row per material group and union type, giving the count of distinct live unions
    ''' (x.Total) and, from remesa detail rows of the given test type, the sums of requerida and
    ''' realizado. For example, Total 20, marcadas 5 and realizadas 4 yield "25 %", "80 %" and
    ''' mostrar "20 - 5 - 4". A group with no remesa rows shows the text '0.00 %'. When z.marcadas
    ''' is 0 but not NULL, MySQL division gives NULL, so `% Realizadas` comes back NULL.
    ''' </summary>
    Function calculo_uniones_totales_requeridas(filtro As Integer, id_ As Integer, id_tipo_ensayo As Integer, material As Integer, tipo_union As Integer, ubicacion As Integer)


        Dim consult_filtro As String
        Dim segunda_consulta As String
        Dim filtro_obra As String
        Dim where As String
        Dim where2 As String
        Dim filtro_diametro As String = Nothing
        Dim filtro_schedule As String = Nothing
        Dim filtro_rating As String = Nothing
        Dim filtro_spool As String = Nothing
        Dim filtro_tiein As String = Nothing
        Dim filtro_pieza1 As String = Nothing
        Dim filtro_pieza2 As String = Nothing


        ' 1 to 4 filter by drawing: in modes Spool (3) and Línea (4) the window still passes the
        ' isometric of TextBox4, so the spool and line cases are not reached. segunda_consulta also
        ' goes into each GROUP BY, so counts are split per filtered drawing or circuit. Only values
        ' 1 to 5 set these strings.
        Select Case filtro
            Case 1, 2, 3, 4
                consult_filtro = "i.id_isometrico = " & id_
                segunda_consulta = " i.id_isometrico"

            Case 3
                consult_filtro = "s.id_spool = " & id_
                segunda_consulta = " s.id_spool"

            Case 4
                consult_filtro = "l.id_linea = " & id_
                segunda_consulta = " l.id_linea"
            Case 5
                consult_filtro = "u.id_circuito = " & id_
                segunda_consulta = " u.id_circuito"

        End Select

        ' -1 acts as the sentinel for "any", leaving the clause empty; any other value is appended
        ' as an equality test on the material group id.
        If material = -1 Then
            where = ""
        Else
            where = " AND me.id_materiales_porcentaje_end = " & material
        End If
        If tipo_union = -1 Then
            where2 = ""
        Else
            where2 = " AND t.id_tipo_union = " & tipo_union
        End If
        If ubicacion = -1 Then
            filtro_obra = ""
        Else
            filtro_obra = " AND u.id_zona_trabajo = " & ubicacion
        End If
        ' Each cofigurar_* flag equal to 1 adds an equality test on a named parameter. Otherwise
        ' the string stays Nothing, which adds no text when concatenated. The same Nothing test
        ' decides later whether the parameter is bound, so a placeholder and its value are always
        ' added together.
        If NorlalorWeldingBook.cofigurar_diametro = 1 Then filtro_diametro = " and u.id_diametro = @id_diametro"
        If NorlalorWeldingBook.cofigurar_schedule = 1 Then filtro_schedule = " and u.id_schedule = @id_schedule"
        If NorlalorWeldingBook.cofigurar_rating = 1 Then filtro_rating = " and u.id_rating = @id_rating"
        If NorlalorWeldingBook.cofigurar_spool = 1 Then filtro_spool = " and u.spool = @spool"
        If NorlalorWeldingBook.cofigurar_Tie_in = 1 Then filtro_tiein = " and u.tie_in = @tie_in"
        If NorlalorWeldingBook.cofigurar_Pieza1 = 1 Then filtro_pieza1 = " and u.Pieza1 = @pieza1"
        If NorlalorWeldingBook.cofigurar_Pieza2 = 1 Then filtro_pieza2 = " and u.Pieza2 = @pieza2"


        Dim db As MySqlDataAdapter
        Dim sql As String
        ' Each call uses its own Conexion, which the Finally block closes.
        Dim conexionLocal As New Conexion

        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If

        ' Although x starts from gstpr_iso_materiales_end and left-joins downward, the WHERE tests
        ' on i and u drop material groups with no matching union. z counts only remesa rows with
        ' no fecha_eliminacion and no id_cod_repeticion. z joins x on material group and
        ' id_tipo_union only, while segunda_consulta appears in both GROUP BY clauses. asunto is a
        ' class member inserted without quotes.
        sql = "SELECT
x.*,
if(z.marcadas IS NULL, 0, z.marcadas) as marcadas,
if(z.realizadas IS NULL, 0, z.realizadas) as realizadas,
if(z.marcadas IS NULL, '0.00 %', CONCAT(ROUND((z.marcadas/x.total)*100, 0), ' %')) as `% Marcadas`,
if(z.realizadas IS NULL, '0.00 %', CONCAT(ROUND((z.realizadas/z.marcadas)*100, 0), ' %')) as `% Realizadas`,
CONCAT(x.Total, ' - ', if(z.marcadas IS NULL, 0, z.marcadas), ' - ', if(z.realizadas IS NULL, 0, z.realizadas)) as mostrar
FROM(
SELECT me.id_materiales_porcentaje_end AS material,
t.tipo_union AS nombre_union,
u.id_tipo_union,
u.id_material,
COUNT( DISTINCT u.id_union ) AS Total
FROM
	gstpr_iso_materiales_end AS me
	LEFT JOIN gstpr_iso_material AS m ON me.id_materiales_porcentaje_end=m.id_material_end
  LEFT JOIN gstpr_iso_union AS u ON m.id_material = u.id_material and u.fecha_eliminar IS NULL
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico AND i.fecha_eliminar IS NULL 
	LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union = u.id_tipo_union
		WHERE " & consult_filtro & " AND i.id_asunto = " & asunto & filtro_obra & where & where2 & filtro_diametro & filtro_schedule & filtro_rating & filtro_spool & filtro_tiein & filtro_pieza1 & filtro_pieza2 & " GROUP BY
	me.id_materiales_porcentaje_end, u.id_tipo_union, " & segunda_consulta & ") as x
	LEFT JOIN (SELECT COUNT( u.id_union ) AS Total,
	sum(if(d.id_tipo_ensayo= " & id_tipo_ensayo & ", d.requerida, 0 )) AS marcadas,
	sum(if(d.id_tipo_ensayo= " & id_tipo_ensayo & ", d.realizado, 0 )) AS realizadas,
	t.tipo_union AS nombre_union,
	u.id_tipo_union,
	u.id_material,
    me.id_materiales_porcentaje_end AS material,
	l.id_linea 
FROM
	gstpr_calidad_datos_remesa AS d
	LEFT JOIN gstpr_iso_union AS u ON u.id_union = d.id_union
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico
	LEFT JOIN gstpr_iso_linea AS l ON l.id_linea = i.id_linea
	LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union = u.id_tipo_union
	LEFT JOIN gstpr_iso_material AS m ON m.id_material = u.id_material
    LEFT JOIN gstpr_iso_materiales_end AS me ON me.id_materiales_porcentaje_end=m.id_material_end
	WHERE " & consult_filtro & " AND i.id_asunto = " & asunto & " and d.fecha_eliminacion IS NULL and d.id_cod_repeticion IS NULL AND d.id_tipo_ensayo = 
    " & id_tipo_ensayo & where & where2 & filtro_obra & filtro_diametro & filtro_schedule & filtro_rating & filtro_spool & filtro_tiein & filtro_pieza1 & filtro_pieza2 & " GROUP BY 
	u.id_tipo_union, 
	me.id_materiales_porcentaje_end, " & segunda_consulta & ") as z on z.material=x.material and z.id_tipo_union=x.id_tipo_union"

        Try
        db = New MySqlDataAdapter(sql, conexionLocal.conexion)
        ' Values are read from the form controls at the moment of the call: TextBox9 supplies its
        ' text, the combos supply SelectedValue.
        If filtro_diametro IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@id_diametro", NorlalorWeldingBook.ComboBox2.SelectedValue)
        If filtro_schedule IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@id_schedule", NorlalorWeldingBook.ComboBox7.SelectedValue)
        If filtro_rating IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@id_rating", NorlalorWeldingBook.ComboBox8.SelectedValue)
        If filtro_spool IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@spool", NorlalorWeldingBook.ComboBox6.SelectedValue)
        If filtro_tiein IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@tie_in", NorlalorWeldingBook.TextBox9.Text)
        If filtro_pieza1 IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@pieza1", NorlalorWeldingBook.ComboBox10.SelectedValue)
        If filtro_pieza2 IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@pieza2", NorlalorWeldingBook.ComboBox11.SelectedValue)
        ' Fill adds to rows already present, so clearing first keeps the previous result from
        ' mixing into this one.
        TodosUnionesTotalesRequeridas.Clear()
        db.Fill(TodosUnionesTotalesRequeridas)
        Finally
            ' Closes the connection even when Fill throws; the exception still reaches the caller.
            conexionLocal.cerrarConexion()
        End Try
        Return TodosUnionesTotalesRequeridas
    End Function

    ''' <summary>
    ''' Same shape as calculo_uniones_totales_requeridas, but z counts gstpr_iso_produccion rows.
    ''' fabricadas counts rows with fecha_armado set, and soldadas counts rows with fecha_soldado
    ''' set. For example, Total 10, fabricadas 8 and soldadas 6 give "80 %", "75 %" and "10 - 8 -
    ''' 6". z applies only the zone and per-field filters; its rows for other materials or types
    ''' find no partner in x and are dropped by the LEFT JOIN.
    ''' </summary>
    Function calculo_uniones_totales_fabricadas(filtro As Integer, id_ As Integer, material As Integer, tipo_union As Integer, ubicacion As Integer)

        Dim consult_filtro As String
        Dim segunda_consulta As String
        Dim filtro_obra As String
        Dim where As String
        Dim where2 As String
        Dim filtro_diametro As String = Nothing
        Dim filtro_schedule As String = Nothing
        Dim filtro_rating As String = Nothing
        Dim filtro_spool As String = Nothing
        Dim filtro_tiein As String = Nothing
        Dim filtro_pieza1 As String = Nothing
        Dim filtro_pieza2 As String = Nothing


        ' 1 to 4 filter by drawing, as in calculo_uniones_totales_requeridas.
        Select Case filtro
            Case 1, 2, 3, 4
                consult_filtro = "i.id_isometrico = " & id_
                segunda_consulta = " i.id_isometrico"

            Case 3
                consult_filtro = "s.id_spool = " & id_
                segunda_consulta = " s.id_spool"

            Case 4
                consult_filtro = "l.id_linea = " & id_
                segunda_consulta = " l.id_linea"
            Case 5
                consult_filtro = "u.id_circuito = " & id_
                segunda_consulta = " u.id_circuito"

        End Select

        If material = -1 Then
            where = ""
        Else
            where = " AND me.id_materiales_porcentaje_end = " & material
        End If
        If tipo_union = -1 Then
            where2 = ""
        Else
            where2 = " AND t.id_tipo_union = " & tipo_union
        End If
        If ubicacion = -1 Then
            filtro_obra = ""
        Else
            filtro_obra = " AND u.id_zona_trabajo = " & ubicacion
        End If
        If NorlalorWeldingBook.cofigurar_diametro = 1 Then filtro_diametro = " and u.id_diametro = @id_diametro"
        If NorlalorWeldingBook.cofigurar_schedule = 1 Then filtro_schedule = " and u.id_schedule = @id_schedule"
        If NorlalorWeldingBook.cofigurar_rating = 1 Then filtro_rating = " and u.id_rating = @id_rating"
        If NorlalorWeldingBook.cofigurar_spool = 1 Then filtro_spool = " and u.spool = @spool"
        If NorlalorWeldingBook.cofigurar_Tie_in = 1 Then filtro_tiein = " and u.tie_in = @tie_in"
        If NorlalorWeldingBook.cofigurar_Pieza1 = 1 Then filtro_pieza1 = " and u.Pieza1 = @pieza1"
        If NorlalorWeldingBook.cofigurar_Pieza2 = 1 Then filtro_pieza2 = " and u.Pieza2 = @pieza2"


        Dim db As MySqlDataAdapter
        Dim sql As String
        Dim conexionLocal As New Conexion

        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If

        sql = "SELECT
x.*,
if(z.fabricadas IS NULL, 0, z.fabricadas) as fabricadas,
if(z.soldadas IS NULL, 0, z.soldadas) as soldadas,
if(z.fabricadas IS NULL, '0.00 %', CONCAT(ROUND((z.fabricadas/x.total)*100, 0), ' %')) as `% fabricadas`,
if(z.soldadas IS NULL, '0.00 %', CONCAT(ROUND((z.soldadas/z.fabricadas)*100, 0), ' %')) as `% soldadas`,
CONCAT(x.Total, ' - ', if(z.fabricadas IS NULL, 0, z.fabricadas), ' - ', if(z.soldadas IS NULL, 0, z.soldadas)) as mostrar
FROM(
SELECT me.id_materiales_porcentaje_end AS material,
t.tipo_union AS nombre_union,
u.id_tipo_union,
u.id_material,
COUNT( DISTINCT u.id_union ) AS Total
FROM
	gstpr_iso_materiales_end AS me
	LEFT JOIN gstpr_iso_material AS m ON me.id_materiales_porcentaje_end=m.id_material_end
  LEFT JOIN gstpr_iso_union AS u ON m.id_material = u.id_material and u.fecha_eliminar IS NULL
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico AND i.fecha_eliminar IS NULL 
	LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union = u.id_tipo_union
		WHERE " & consult_filtro & " AND i.id_asunto = " & asunto & filtro_obra & where & where2 & filtro_obra & filtro_diametro & filtro_schedule & filtro_rating & filtro_spool & filtro_tiein & filtro_pieza1 & filtro_pieza2 & " GROUP BY
	me.id_materiales_porcentaje_end, u.id_tipo_union, " & segunda_consulta & ") as x
	LEFT JOIN (SELECT COUNT( u.id_union ) AS Total,
	sum(if(p.fecha_armado IS NOT NULL, 1, 0 )) AS fabricadas,
	sum(if(p.fecha_soldado IS NOT NULL, 1, 0 )) AS soldadas,
	t.tipo_union AS nombre_union,
	u.id_tipo_union,
	u.id_material,
    me.id_materiales_porcentaje_end AS material,
	l.id_linea 
FROM
	gstpr_iso_produccion AS p
	LEFT JOIN gstpr_iso_union AS u ON u.id_union = p.id_union
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico
	LEFT JOIN gstpr_iso_linea AS l ON l.id_linea = i.id_linea
	LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union = u.id_tipo_union
	LEFT JOIN gstpr_iso_material AS m ON m.id_material = u.id_material
    LEFT JOIN gstpr_iso_materiales_end AS me ON me.id_materiales_porcentaje_end=m.id_material_end
	WHERE " & consult_filtro & " AND i.id_asunto = " & asunto & " AND p.id_cod_repeticion IS NULL AND p.fecha_eliminar IS NULL 
    " & filtro_obra & filtro_diametro & filtro_schedule & filtro_rating & filtro_spool & filtro_tiein & filtro_pieza1 & filtro_pieza2 & " GROUP BY 
	u.id_tipo_union, me.id_materiales_porcentaje_end, " & segunda_consulta & ") as z on z.material=x.material and z.id_tipo_union=x.id_tipo_union"

        ' Parameters are bound under the same rule as in calculo_uniones_totales_requeridas: only
        ' those whose filter string was set.
        db = New MySqlDataAdapter(sql, conexionLocal.conexion)
        If filtro_diametro IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@id_diametro", NorlalorWeldingBook.ComboBox2.SelectedValue)
        If filtro_schedule IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@id_schedule", NorlalorWeldingBook.ComboBox7.SelectedValue)
        If filtro_rating IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@id_rating", NorlalorWeldingBook.ComboBox8.SelectedValue)
        If filtro_spool IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@spool", NorlalorWeldingBook.ComboBox6.SelectedValue)
        If filtro_tiein IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@tie_in", NorlalorWeldingBook.TextBox9.Text)
        If filtro_pieza1 IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@pieza1", NorlalorWeldingBook.ComboBox10.SelectedValue)
        If filtro_pieza2 IsNot Nothing Then db.SelectCommand.Parameters.AddWithValue("@pieza2", NorlalorWeldingBook.ComboBox11.SelectedValue)
        ' Clearing the shared table means a caller still holding the earlier return sees it
        ' emptied and refilled.
        TodosUnionesTotalesFabricadas.Clear()
        Try
            db.Fill(TodosUnionesTotalesFabricadas)
        Finally
            conexionLocal.cerrarConexion()
        End Try
        Return TodosUnionesTotalesFabricadas
    End Function


    ''' <summary>
    ''' Looks up the remesa id by its name. Backslashes and single quotes are doubled so the text
    ''' stays inside the SQL literal. Returns -1 when no row matches; when several rows share the
    ''' name, the loop keeps the last id read.
    ''' </summary>
    Function GetConsultaRemesa(remesa As String) As Integer
        Dim id_remesa As Integer
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa = '" & Replace(Replace(remesa, "\", "\\"), "'", "''") & "'"

        reader = conexionLocal.consulta(sSQL)

        If Not reader.HasRows Then
            id_remesa = -1
            reader.Close()
        Else
            While reader.Read

                id_remesa = reader.Item("id_remesa")

            End While
            reader.Close()
        End If
        conexionLocal.cerrarConexion()

        Return id_remesa
    End Function
    ''' <summary>
    ''' Reverse of GetConsultaRemesa, returning the remesa text of the last row read. When no row
    ''' matches, the String is left at Nothing.
    ''' </summary>
    Function GetConsultaRemesa_id(id_remesa As Integer) As String
        Dim remesa As String
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT remesa FROM gstpr_calidad_remesas WHERE id_remesa = " & id_remesa

        reader = conexionLocal.consulta(sSQL)


        While reader.Read

            remesa = reader.Item("remesa")

        End While
        reader.Close()

        conexionLocal.cerrarConexion()

        Return remesa
    End Function
    ''' <summary>
    ''' Returns the id_ensayo_union of the last non-deleted remesa detail row for the union, or -1
    ''' if there is none. Passing id_tipo_ensayo as -1 drops the test-type condition, so a row of
    ''' any type can be returned.
    ''' </summary>
    Function GetConsultaDatosRemesa(id_union As Integer, id_tipo_ensayo As Integer) As Integer
        Dim id_remesa As Integer
        Dim tipo_ensayo As String

        If id_tipo_ensayo = -1 Then
            tipo_ensayo = ""
        Else
            tipo_ensayo = " AND id_tipo_ensayo= " & id_tipo_ensayo
        End If


        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT id_ensayo_union, id_union FROM gstpr_calidad_datos_remesa WHERE fecha_eliminacion IS NULL AND id_union= " & id_union & tipo_ensayo

        reader = conexionLocal.consulta(sSQL)
        If Not reader.HasRows Then
            id_remesa = -1
            reader.Close()
        Else
            While reader.Read
                id_remesa = reader.Item("id_ensayo_union")

            End While
            reader.Close()
        End If

        conexionLocal.cerrarConexion()

        Return id_remesa
    End Function

    ''' <summary>
    ''' The remesa column is read into an Integer; calculo_de_fechas_end joins that same column to
    ''' gstpr_calidad_remesas.id_remesa, so the result is a remesa id, or -1 when the detail row is
    ''' missing.
    ''' </summary>
    Function GetConsultaRemesaDesdeDatosRemesa(id_datosremesa As Integer) As Integer
        Dim remesa As Integer
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT remesa FROM gstpr_calidad_datos_remesa WHERE id_ensayo_union= " & id_datosremesa

        reader = conexionLocal.consulta(sSQL)
        If Not reader.HasRows Then
            remesa = -1
            reader.Close()
        Else
            While reader.Read

                remesa = reader.Item("remesa")

            End While
            reader.Close()
        End If

        conexionLocal.cerrarConexion()

        Return remesa
    End Function

    ''' <summary>
    ''' Works entirely in memory: Clone copies the schema without rows, and Select applies DataTable
    ''' filter-expression syntax, where an empty filter returns every row. ImportRow copies each
    ''' match with its values and row state, so the source table is left unchanged.
    ''' </summary>
    Function seleccionarDentroTabla(selectFilter As String, sourceDataTable As DataTable) As DataTable
        Dim filteredRows() As DataRow
        Dim filteredTable As DataTable
        Dim row As DataRow


        filteredTable = sourceDataTable.Clone
        filteredRows = sourceDataTable.Select(selectFilter)
        For Each row In filteredRows
            filteredTable.ImportRow(row)
        Next
        Return filteredTable
    End Function
    ''' <summary>
    ''' Returns the id_produccion_iso of the last live, non-repeat production row for the union, or
    ''' -1 when the union has none. A result other than -1 is how callers can tell a production row
    ''' exists.
    ''' </summary>
    Function Comprobar_union_fabricada(id_union As Integer)
        Dim Dato As Integer = -1
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT p.id_produccion_iso, p.id_union, u.cod_union, p.fecha_armado, p.fecha_soldado 
FROM gstpr_iso_produccion AS p
LEFT JOIN gstpr_iso_union AS u ON u.id_union=p.id_union
WHERE p.id_union= " & id_union & " AND p.id_cod_repeticion IS NULL AND p.fecha_eliminar IS NULL"


        reader = conexionLocal.consulta(sSQL)
        If Not reader.HasRows Then
            Dato = -1
            reader.Close()
        Else

            While reader.Read

                Dato = reader.Item("id_produccion_iso")

            End While
            reader.Close()
        End If

        conexionLocal.cerrarConexion()

        Return Dato


    End Function
    ''' <summary>
    ''' Lists, for one union, its non-deleted remesa detail rows grouped by test type, with
    ''' fecha_ensayo taken from the parent remesa. A tipo_ensayo of -1 returns every type.
    ''' </summary>
    Function calculo_de_fechas_end(union As Integer, tipo_ensayo As Integer) As DataTable
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim where As String
        If tipo_ensayo = -1 Then
            where = ""
        Else
            where = " AND dr.id_tipo_ensayo= " & tipo_ensayo
        End If

        Dim sql As String
        sql = "SELECT
dr.id_tipo_ensayo,
dr.id_cod_repeticion,
r.fecha_ensayo
FROM gstpr_calidad_datos_remesa as dr
LEFT JOIN gstpr_calidad_remesas AS r ON r.id_remesa=dr.remesa
WHERE dr.fecha_eliminacion IS NULL AND dr.id_union= " & union & where & " GROUP BY dr.id_tipo_ensayo"
        Dim db As MySqlDataAdapter
        db = New MySqlDataAdapter(sql, conexionLocal.conexion)
        TodosFechasEnd.Clear()
        db.Fill(TodosFechasEnd)
        conexionLocal.cerrarConexion()
        Return TodosFechasEnd

    End Function
    ''' <summary>
    ''' Returns the documentation rows whose id_tabla_documentacion equals tabla, which is bound as
    ''' a parameter rather than concatenated.
    ''' </summary>
    Function DatosDocumentacion(tabla As String) As DataTable
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim sQl As String = "SELECT * FROM gstpr_calidad_documentacion WHERE id_tabla_documentacion = @tabla"
        Dim db As MySqlDataAdapter
        db = New MySqlDataAdapter(sQl, conexionLocal.conexion)
        db.SelectCommand.Parameters.AddWithValue("@tabla", tabla)
        DatosTablaDocumentos.Clear()
        db.Fill(DatosTablaDocumentos)
        conexionLocal.cerrarConexion()
        Return DatosTablaDocumentos
    End Function
    ''' <summary>
    ''' hashdoc "#" is a sentinel that switches the search from the hash to the pair id_tabla /
    ''' id_elemento_general. resultado 0 returns id_gestor_documentacion, and any other value
    ''' returns id_upload. The chosen column name is also used to read the value back, and -1 means
    ''' no live document matched.
    ''' </summary>
    Function ExisteDocumentoEnGestor(id_tabla As Integer, id_documento As Integer, hashdoc As String, resultado As Integer) As Integer
        Dim id_upload As Integer


        Dim where As String = ""
        If hashdoc = "#" Then
            where = " id_tabla = " & id_tabla & " AND id_elemento_general = " & id_documento
        Else
            where = " hash_doc = '" & Replace(Replace(hashdoc, "\", "\\"), "'", "''") & "'"
        End If
        Dim selec As String = ""
        If resultado = 0 Then
            selec = "id_gestor_documentacion"
        Else
            selec = "id_upload"
        End If


        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT " & selec & " FROM gstpr_gestor_documental WHERE fecha_eliminar IS NULL AND " & where

        reader = conexionLocal.consulta(sSQL)

        If Not reader.HasRows Then
            id_upload = -1
            reader.Close()
        Else
            While reader.Read

                id_upload = reader.Item(selec)

            End While
            reader.Close()
        End If

        conexionLocal.cerrarConexion()

        Return id_upload
    End Function

    ''' <summary>
    ''' Works in two steps. It first reads from the gestor row the target table name, the row id
    ''' and, through gstpr_calidad_documentacion, the display and key field names. It then queries
    ''' that target table by those names and returns the display field of the last row read.
    ''' </summary>
    Function IdentificarRegistroporHash(id_gestor_documental As Integer) As String
        Dim dato As String
        Dim tabla As String
        Dim campo_busqueda As String
        Dim campo_id As String
        Dim id_tabla As Integer

        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT g.tabla, g.id_tabla, c.campo_nombre, c.campo_id FROM gstpr_gestor_documental as g LEFT JOIN gstpr_calidad_documentacion as c on c.id_tabla_documentacion = g.id_elemento_general 
WHERE g.id_gestor_documentacion = " & id_gestor_documental
        reader = conexionLocal.consulta(sSQL)
        While reader.Read
            tabla = reader.Item("tabla")
            campo_busqueda = reader.Item("campo_nombre")
            campo_id = reader.Item("campo_id")
            id_tabla = reader.Item("id_tabla")
        End While
        reader.Close()
        ' Each name comes from database data, so it passes through NombreIdentificador to be
        ' backtick-quoted. id_tabla is an Integer and needs no quoting.
        sSQL = "SELECT " & NombreIdentificador(campo_busqueda) & " FROM " & NombreIdentificador(tabla) & " WHERE " & NombreIdentificador(campo_id) & " = " & id_tabla
        reader = conexionLocal.consulta(sSQL)

        While reader.Read
            ' Each double-quote character in the value becomes a space.
            dato = reader.Item(campo_busqueda).ToString.Replace(Chr(34), " ")
        End While
        reader.Close()
        conexionLocal.cerrarConexion()

        Return dato
    End Function
    ''' <summary>
    ''' Returns non-deleted test results for the union and test that are not released. An empty
    ''' table means no rejection is recorded. Rows whose liberado is NULL also fail the &lt;&gt; 1
    ''' test and are left out.
    ''' </summary>
    Function ExisteRechazo(id_tipo_ensayo As Integer, id_union As Integer) As DataTable
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If

        Dim sQl As String

        sQl = "SELECT r.*, i.informe, e.nombre_ensayo FROM gstpr_calidad_resultados_ensayos AS r
LEFT JOIN gstpr_iso_informe AS i ON i.id_informe=r.id_informe
LEFT JOIN gstpr_calidad_tipos_ensayos AS e ON e.id_ensayo=r.id_ensayo
WHERE r.fecha_eliminar IS NULL AND r.id_union = " & id_union & " AND r.id_ensayo = " & id_tipo_ensayo & " AND r.liberado <> 1"

        Dim db As MySqlDataAdapter
        db = New MySqlDataAdapter(sQl, conexionLocal.conexion)
        existe_Rechazo.Clear()
        db.Fill(existe_Rechazo)
        conexionLocal.cerrarConexion()
        Return existe_Rechazo
    End Function
    ''' <summary>
    ''' Counterpart of ExisteRechazo that keeps only results with liberado = 1, adding the report
    ''' name, placas and revision fields.
    ''' </summary>
    Function DatosInformeporUnion(id_tipo_ensayo As Integer, id_union As Integer) As DataTable
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If

        Dim sQl As String

        sQl = "SELECT r.id_resultado_ensayo, r.liberado, i.informe, e.nombre_ensayo, r.placas, r.id_linea_remesa, 
r.id_revision_realizacion FROM gstpr_calidad_resultados_ensayos AS r
LEFT JOIN gstpr_iso_informe AS i ON i.id_informe=r.id_informe
LEFT JOIN gstpr_calidad_tipos_ensayos AS e ON e.id_ensayo=r.id_ensayo
WHERE r.fecha_eliminar IS NULL AND r.id_union = " & id_union & " AND r.id_ensayo = " & id_tipo_ensayo & " AND r.liberado = 1"

        Dim db As MySqlDataAdapter
        db = New MySqlDataAdapter(sQl, conexionLocal.conexion)
        Dato_informe_por_union.Clear()
        db.Fill(Dato_informe_por_union)
        conexionLocal.cerrarConexion()
        Return Dato_informe_por_union
    End Function
    ''' <summary>
    ''' Returns the placas value of the union's diameter. id_tipo_union 6 or 15 always gives 1,
    ''' whatever the diameter. A union id with no row returns 0.
    ''' </summary>
    Function numero_placas(id_union As Integer) As Integer
        Dim dato As Integer
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT d.placas, u.id_tipo_union FROM gstpr_iso_union as u LEFT JOIN gstpr_iso_diametros as d on d.id_diametro=u.id_diametro WHERE u.id_union = " & id_union

        reader = conexionLocal.consulta(sSQL)

        While reader.Read
            If reader.Item("id_tipo_union") = 6 Or reader.Item("id_tipo_union") = 15 Then
                dato = 1
            Else
                dato = reader.Item("placas")
            End If
        End While
        reader.Close()

        conexionLocal.cerrarConexion()

        Return dato
    End Function
    ''' <summary>
    ''' Returns the union's id_cod_repeticion, using 0 both when the union does not exist and when
    ''' the column is NULL.
    ''' </summary>
    Function GetCodigoRepeticion(id_union As Integer) As Integer
        Dim cod_union As Integer
        Dim conexionLocal As New Conexion
        If conexionLocal.isOpen = False Then
            conexionLocal.abrirConexion()
        End If
        Dim reader As MySqlDataReader
        Dim sSQL = "SELECT u.id_cod_repeticion FROM gstpr_iso_union as u WHERE u.id_union = " & id_union

        reader = conexionLocal.consulta(sSQL)
        If Not reader.HasRows Then
            cod_union = 0
            reader.Close()
        Else
            While reader.Read
                If IsDBNull(reader.Item("id_cod_repeticion")) Then
                    cod_union = 0
                Else
                    cod_union = reader.Item("id_cod_repeticion")
                End If
            End While
            reader.Close()
        End If
        conexionLocal.cerrarConexion()

        Return cod_union
    End Function

    ''' <summary>
    ''' Splits on dots so that a qualified name is quoted part by part. Each part is trimmed and its
    ''' backticks are doubled. For example, "db.tabla" becomes "`db`.`tabla`" and "a`b" becomes
    ''' "`a``b`".
    ''' </summary>
    Private Function NombreIdentificador(nombre As String) As String
        Dim partes() As String = nombre.Split("."c)
        For i As Integer = 0 To partes.Length - 1
            partes(i) = "`" & partes(i).Trim().Replace("`", "``") & "`"
        Next
        Return String.Join(".", partes)
    End Function

End Class
